' Writes a report block for one look, I, to ReportSheet. The block has a heading, then one
' three-column row per enabled effect-size slot, then a footer and a keep-together layout. Which
' slots are enabled (the design, data and custom flags, plus the slot count NumDels) is read from
' _looks(0). The printed values come from _looks(I). The row counter is handed back to the caller
' through the ByRef Row parameter.
Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class GSTwoPoissons

        ''' <summary>
        ''' Row is reset on entry and then counts the loop iterations that produced a row. For I = 0
        ''' it also counts the iterations that printed nothing.
        ''' </summary>
        Private Sub WriteLookupReport(I As Integer, ByRef Row As Integer)

            Dim J As Integer
            Dim G As Integer, Obj As Object
            Dim HeaderDone As Integer

            ' Looks at or past _lastIndex produce no output, and Row keeps whatever value the
            ' caller passed in.
            If I < _lastIndex Then
                Row = 0
                HeaderDone = 0
                ' Resets the first cumulative-spent entry of this look's BE data before anything
                ' is written.
                _looks(I).BE.LoSpentCum(0) = 0.0#
                Obj = SpecialFunctions.CountCombinations(I, _lastIndex - 1)
                G = 0
                'Output delta and power for each effect size at this look
                For J = 1 To _looks(0).NumDels
                    ' Slot 1 is the design effect and slot 2 the data effect; each is skipped
                    ' entirely when its flag in look 0 is zero.
                    If J = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If J = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    ' The heading is written at the first iteration that is not skipped, and again
                    ' on any later iteration reached while Row is still zero.
                    If Row = 0 Or HeaderDone = 0 Then
                        HeaderDone = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & I.ToString, 0, ReportSheet)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(I).InfoMaxVal(I), _maxValFormat), 0, ReportSheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(I).InfoVal(I), _maxValFormat), 0, ReportSheet, 3)
                        ' The information ratio is printed only when the maximum is positive,
                        ' which avoids dividing by zero. For example, InfoVal 50 against
                        ' InfoMaxVal 200 prints 0.25.
                        If _looks(I).InfoMaxVal(I) > 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(I).InfoVal(I) / _looks(I).InfoMaxVal(I), _propsActFormat), 0, ReportSheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(I).PPwr, _runningTotalFormat), 0, ReportSheet, 3)
                        Dim HeadRow1() As String = {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                        Dim HeadRow2() As String = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                        AutoReportModule.Invoke(HeadRow1(0), 0, HeadRow1(1), 0, HeadRow1(2), 0, ReportSheet)
                        AutoReportModule.Invoke(HeadRow2(0), 0, HeadRow2(1), 0, HeadRow2(2), 0, ReportSheet)
                    End If
                    ' The buffer is rebuilt for every slot and filled from index 1, so G ends as
                    ' the number of cells set: either 0 or 3.
                    ReDim RowBuffer(10)
                    G = 0
                    ' Look 0 gets the heading and footer but no value rows.
                    If I > 0 Then
                        Select Case J
                            Case 1
                                If _looks(0).DelDesignFlag Then
                                    G = G + 1
                                    RowBuffer(G) = StringTable.ReadString(602227)
                                    G = G + 1
                                    RowBuffer(G) = ListSamples.FormatNumberValue(_looks(I).Del(J).Delta, _runningTotalFormat)
                                    G = G + 1
                                    RowBuffer(G) = ListSamples.FormatNumberValue(_looks(I).CPwr(J), _runningTotalFormat)
                                End If
                            Case 2
                                If _looks(0).DelDataFlag Then
                                    G = G + 1
                                    RowBuffer(G) = StringTable.ReadString(201744)
                                    G = G + 1
                                    RowBuffer(G) = ListSamples.FormatNumberValue(_looks(I).Del(J).Delta, _runningTotalFormat)
                                    G = G + 1
                                    RowBuffer(G) = ListSamples.FormatNumberValue(_looks(I).CPwr(J), _runningTotalFormat)
                                End If
                            Case Else
                                If _looks(0).DelCustomFlag Then
                                    G = G + 1
                                    ' Custom slots are numbered from 1, so J = 4 is labelled with
                                    ' the string followed by "2".
                                    RowBuffer(G) = StringTable.ReadString(1123867) & (J - 2).ToString
                                    G = G + 1
                                    RowBuffer(G) = ListSamples.FormatNumberValue(_looks(I).Del(J).Delta, _runningTotalFormat)
                                    G = G + 1
                                    RowBuffer(G) = ListSamples.FormatNumberValue(_looks(I).CPwr(J), _runningTotalFormat)
                                End If
                        End Select
                        ' When DelCustomFlag is off for a slot above 2, G stays 0 and no row is
                        ' appended.
                        If G > 0 Then
                            Row = Row + 1
                            AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, ReportSheet, "", 0)
                        End If
                    Else
                        ' This counts the slot for look 0 even though nothing is written.
                        Row = Row + 1
                    End If
                Next J
                AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, ReportSheet, 0)
                ' Closes the block with a layout that keeps it together, using fixed margin and
                ' spacing values.
                AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

        End Sub

    End Class

End Namespace
