' Writes one group's report block: a title, summary figures, two header rows, then one row per
' enabled delta kind (design, data, custom) with its delta and power, and finally a footer and
' layout settings. Flags on _looks(0) decide which kinds are enabled, and values come from
' _looks(G). TableNo returns the number of rows counted for the group.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps

    Private Sub ProcessLook(ByVal G As Integer, ByRef TableNo As Integer)
        'G is Group; TableNo = 0 if NumDels in all L = 0

        Dim I, T, DelNumId, DelLookId As Integer
        Dim LookName As Object
        Dim ColTitles1(), ColTitles2() As String


        ' An out-of-range group returns at once, so TableNo keeps whatever value the caller passed
        ' in.
        If (G >= Size) Then Exit Sub

        T = 0
        TableNo = 0


        ' Resets the first cumulative slot of this group before the report is written.
        _looks(G).BE.LoSpentCum(0) = 0

        LookName = SpecialFunctions.CountCombinations(G, Size - 1)
        I = 0
        For DelNumId = 1 To _looks(0).NumDels
            ' Design (id 1) and data (id 2) deltas are skipped outright when their flags are off.
            ' Custom ids (3 and up) are filtered later by DelCustomFlag.
            If (DelNumId = 1 And _looks(0).DelDesignFlag = 0) Then GoTo NextDel
            If (DelNumId = 2 And _looks(0).DelDataFlag = 0) Then GoTo NextDel
            ' The header is written on the first pass, and again on later passes while no row has
            ' been counted yet.
            If (TableNo = 0 Or T = 0) Then

                T = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & G.ToString, 0, Output)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(G).InfoMaxVal(G), _numberFormat), 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(G).InfoVal(G), _numberFormat), 0, Output, 3)
                ' The ratio is written only when the maximum is positive, which avoids dividing by
                ' zero.
                If (_looks(G).InfoMaxVal(G) > 0) Then
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(G).InfoVal(G) / _looks(G).InfoMaxVal(G), PropsActFormat), 0, Output, 3)
                End If
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(G).PPwr, ThresholdFormat), 0, Output, 3)
                ColTitles1 = {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                ColTitles2 = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                AutoReportModule.Invoke(ColTitles1(0), 0, ColTitles1(1), 0, ColTitles1(2), 0, Output)
                AutoReportModule.Invoke(ColTitles2(0), 0, ColTitles2(1), 0, ColTitles2(2), 0, Output)
            End If
            ' A fresh buffer is made on every pass, so values from an earlier kind never leak into
            ' this row. Slots 1 to 3 hold the label, delta and power.
            ReDim RowBuffer(10)
            DelLookId = 0
            If G > 0 Then
                Select Case DelNumId

                    Case 1 'Design
                        If (_looks(0).DelDesignFlag <> 0) Then
                            DelLookId += 1
                            RowBuffer(DelLookId) = StringTable.ReadString(602227)
                            DelLookId += 1
                            RowBuffer(DelLookId) = ListSamples.FormatNumberValue(_looks(G).Del(DelNumId).Delta, ThresholdFormat)
                            DelLookId += 1
                            RowBuffer(DelLookId) = ListSamples.FormatNumberValue(_looks(G).CPwr(DelNumId), ThresholdFormat)
                        End If

                    Case 2 'Data
                        If (_looks(0).DelDataFlag <> 0) Then
                            DelLookId += 1
                            RowBuffer(DelLookId) = StringTable.ReadString(201744)
                            DelLookId += 1
                            RowBuffer(DelLookId) = ListSamples.FormatNumberValue(_looks(G).Del(DelNumId).Delta, ThresholdFormat)
                            DelLookId += 1
                            RowBuffer(DelLookId) = ListSamples.FormatNumberValue(_looks(G).CPwr(DelNumId), ThresholdFormat)
                        End If

                    Case Else
                        If (_looks(0).DelCustomFlag <> 0) Then
                            DelLookId += 1
                            ' Custom kinds are numbered from 1: DelNumId 3 gives label suffix "1",
                            ' and 4 gives "2".
                            RowBuffer(DelLookId) = StringTable.ReadString(1123867) & (DelNumId - 2).ToString
                            DelLookId += 1
                            RowBuffer(DelLookId) = ListSamples.FormatNumberValue(_looks(G).Del(DelNumId).Delta, ThresholdFormat)
                            DelLookId += 1
                            RowBuffer(DelLookId) = ListSamples.FormatNumberValue(_looks(G).CPwr(DelNumId), ThresholdFormat)
                        End If

                End Select
                ' A row is written and counted only if a flag check above filled the buffer.
                If DelLookId > 0 Then
                    TableNo += 1
                    AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, Output, "", 0)
                End If
            Else
                ' Group 0 writes no rows, but it still counts every delta kind that was not
                ' skipped.
                TableNo += 1
            End If
NextDel:
        Next
        AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Output, 0)
        ' Layout is applied after the footer, so it covers the whole block just written.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
