' Writes one report section for look Cnt. It starts with a heading block of information values and
' power, then a three-column table header. It then writes one row per enabled delta, showing the
' label, delta and power, and ends with a footer and a keep-together layout. The loop walks the
' deltas configured on look 0, and the flags on look 0 decide which are enabled, while the values
' come from look Cnt. MaxNPow is returned by reference as the count of enabled deltas reported.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

Private Sub WriteDeletionSummary (ByVal Cnt As Integer, ByRef MaxNPow As Integer)

   Dim BaseDelta As Integer, RowCnt As Integer, TitleCnt As Integer, I As Integer
   Dim Name As Object, ColTitles() As String, ColUnits() As String
   
   ' When Cnt is out of range the method exits before MaxNPow is reset, so the caller's value
   ' stays unchanged.
   If Cnt >= _groupCount Then GoTo GTCalcNExit

        MaxNPow = 0
        _looks(Cnt).BE.LoSpentCum(0) = 0
        Name = SpecialFunctions.CountCombinations(Cnt, _groupCount - 1)
        BaseDelta = 0
        ' Index 1 is the design delta, index 2 the data delta, and indices 3 onward are custom
        ' deltas.
        For I = 1 To _looks(0).NumDels
            If I = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
            If I = 2 And _looks(0).DelDataFlag = 0 Then Continue For
            ' TitleCnt starts at 0, so the heading is written on the first delta that is not
            ' skipped; because of the Or, it is written again on later passes while MaxNPow is
            ' still 0.
            If MaxNPow = 0 Or TitleCnt = 0 Then
                TitleCnt = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Cnt.ToString, 0, _report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Cnt).InfoMaxVal(Cnt), MaxValFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(Cnt).InfoVal(Cnt), MaxValFormat), 0, _report, 3)
                ' The ratio line is left out when the maximum is zero or negative, which avoids a
                ' division by zero.
                If _looks(Cnt).InfoMaxVal(Cnt) > 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(Cnt).InfoVal(Cnt) / _looks(Cnt).InfoMaxVal(Cnt), PropsActFormat), 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(Cnt).PPwr, ReferenceFormat), 0, _report, 3)
                ColTitles = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                ColUnits = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                AutoReportModule.Invoke(ColTitles(0), 0, ColTitles(1), 0, ColTitles(2), 0, _report)
                AutoReportModule.Invoke(ColUnits(0), 0, ColUnits(1), 0, ColUnits(2), 0, _report)
            End If

            ' The cells are cleared for each delta; only indices 1 to 3 are filled, holding the
            ' label, delta and power.
            ReDim _cells(10)
            RowCnt = 0
            If Cnt > 0 Then
                Select Case I
                Case 1
                    If _looks(0).DelDesignFlag Then
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = "Design Delta = "
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = ListSamples.FormatNumberValue(_looks(Cnt).Del(I).Delta, ReferenceFormat)
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = ListSamples.FormatNumberValue(_looks(Cnt).CPwr(I), ReferenceFormat)
                    End If
                Case 2
                    If _looks(0).DelDataFlag Then
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = "Data Delta = "
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = ListSamples.FormatNumberValue(_looks(Cnt).Del(I).Delta, ReferenceFormat)
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = ListSamples.FormatNumberValue(_looks(Cnt).CPwr(I), ReferenceFormat)
                    End If
                Case Else
                    If _looks(0).DelCustomFlag Then
                        RowCnt = RowCnt + 1
                        ' Custom deltas are numbered from 1, so I = 3 gives "Custom Delta 1".
                        _cells(RowCnt) = "Custom Delta " & (I - 2).ToString
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = ListSamples.FormatNumberValue(_looks(Cnt).Del(I).Delta, ReferenceFormat)
                        RowCnt = RowCnt + 1
                        _cells(RowCnt) = ListSamples.FormatNumberValue(_looks(Cnt).CPwr(I), ReferenceFormat)
                    End If
                End Select
                ' A row is added and counted only when a flagged branch filled cells; for example,
                ' custom deltas with DelCustomFlag off add nothing.
                If RowCnt > 0 Then
                    MaxNPow = MaxNPow + 1
                    AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _report, "", 0)
                End If
            Else
            ' For look 0 no table rows are written, but each delta that is not skipped still
            ' counts toward MaxNPow.
            MaxNPow = MaxNPow + 1
            End If
        Next I
        AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _report, 0)
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
GTCalcNExit:
End Sub

End Class
End Namespace
