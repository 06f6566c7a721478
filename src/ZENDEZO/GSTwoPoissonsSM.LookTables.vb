' Builds two report tables for one look PC of the staged two-sample design held in the _looks
' array, and writes each one through AutoReportModule into the shared _output target. Both methods
' reuse the class field _row as a scratch row buffer and fill its cells from index 1 upward with
' the inum counter. Each loop pass appends one row, and the block ends with
' ApplyKeepTogetherLayout. Header text is written only before the first data row, and the ByRef TR
' argument returns the number of data rows written. Row values come from _looks(PC) and _looks(0),
' and the summary table also reads _looks(i) for each row i.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM
    ''' <summary>
    ''' Writes one row per look from 1 through PC, so PC = 3 writes three rows and returns TR = 3; a
    ''' PC of zero or less writes no title or headers but still applies the closing layout.
    ''' </summary>
    Private Sub WriteSummaryRows(ByVal PC As Integer, ByRef TR As Integer)
        Dim QuestionCnt As Integer = 0
        TR = 0
        Dim inum As Integer
        For i As Integer = 1 To PC
            ' TR and QuestionCnt are both zero only on the first pass, so the title and the two
            ' header rows are written once, above row 1.
            If TR = 0 Or QuestionCnt = 0 Then
                QuestionCnt = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & PC.ToString, 0, _output)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1136238), 0, "", 0, StringTable.ReadString(1134696), 0, _output)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, StringTable.ReadString(1134770), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, _output)
            End If
            ' ReDim without Preserve clears the shared buffer for each row and gives slots 0 to
            ' 10; only slots 1 to 7 are filled and appended here.
            ReDim _row(10)
            inum = 0
            ' Inside this block the bare members .N1 and .N2 read look PC, while the means, the
            ' difference and its standard deviation are read from _looks(i), the look named by the
            ' row.
            With _looks(PC)
                inum = inum + 1
                _row(inum) = i.ToString
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(.N1(i), 0)
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(.N2(i), 0)
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, DiffFormat)
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(_looks(i).M2.Mean, DiffFormat)
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(_looks(i).Diff, DiffFormat)
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, DiffFormat)
                TR = TR + 1 ' number of lines printed in this table
                AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _output, "", 0)
            End With
        Next i
        ' Runs after all rows so that the title, headers and rows are laid out as one block; it
        ' runs even when the loop wrote nothing.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    ''' <summary>
    ''' Writes one row for every look from 1 through _lookCount, not only up to PC, so the table
    ''' lists the later looks beside the ones reached; TR returns _lookCount.
    ''' </summary>
    Private Sub WriteStepReport(ByVal PC As Integer, ByRef TR As Integer)
        Dim QuestionCnt As Integer = 0
        TR = 0
        Dim inum As Integer
        Dim Titles3() As String
        Dim Titles2() As String
        Dim Titles1() As String
        Dim InfoValue As Double
        Dim Prefix As String
        For i As Integer = 1 To _lookCount
            ' As in the summary table, the header lines and the three title rows are written only
            ' on the first pass.
            If TR = 0 Or QuestionCnt = 0 Then
                QuestionCnt = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & PC.ToString, 0, _output)
                ' The header lines show look PC's maximum information, the alternative-hypothesis
                ' text and NIM from _looks(0), and the class-level _currentValue in PowerFormat.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(PC).InfoMaxVal(PC), ValueFormat), 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_currentValue, PowerFormat), 0, _output, 3)
                ' Each title row has nine entries, indexes 0 to 8, which match the nine cells
                ' appended per data row; a repeated entry puts the same label over adjacent
                ' columns.
                Titles1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Titles2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Titles3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747), StringTable.ReadString(1134752), StringTable.ReadString(1136309), StringTable.ReadString(1136314)}
                AutoReportModule.InvokeWithArguments(Titles1(0), 0, Titles1(1), 0, Titles1(2), 0, Titles1(3), 0, Titles1(4), 0, Titles1(5), 0, Titles1(6), 0, Titles1(7), 0, Titles1(8), 0, _output)
                AutoReportModule.InvokeWithArguments(Titles2(0), 0, Titles2(1), 0, Titles2(2), 0, Titles2(3), 0, Titles2(4), 0, Titles2(5), 0, Titles2(6), 0, Titles2(7), 0, Titles2(8), 0, _output)
                AutoReportModule.InvokeWithArguments(Titles3(0), 0, Titles3(1), 0, Titles3(2), 0, Titles3(3), 0, Titles3(4), 0, Titles3(5), 0, Titles3(6), 0, Titles3(7), 0, Titles3(8), 0, _output)
            End If
            ReDim _row(10)
            inum = 0
            With _looks(PC)
                ' Rows after look PC get the string from entry 195739 as a prefix on the cells
                ' read from look PC; with PC = 2 and _lookCount = 4, rows 3 and 4 are prefixed and
                ' rows 1 and 2 are not.
                If i > PC Then
                    Prefix = StringTable.ReadString(195739)
                Else
                    Prefix = ""
                End If
                inum = inum + 1
                _row(inum) = i.ToString
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), RatioFormat)
                ' Only for the last row of the last look, and only when _lookCount equals
                ' _interimStage, the third cell is look _lookCount's InfoVal divided by
                ' _looks(0)'s InfoVal at that look, always with the 195739 prefix; 36 / 40 gives
                ' 0.9.
                If PC = _lookCount And i = _lookCount And _lookCount = _interimStage Then
                    inum = inum + 1
                    _row(inum) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), RatioFormat)
                Else
                    inum = inum + 1
                    _row(inum) = Prefix & ListSamples.FormatNumberValue(.InfoPropsAct(i), RatioFormat)
                End If
                ' This sentinel is formatted unchanged when the test below fails, which happens
                ' when _looks(0) has a maximum information at look i that is not positive or a
                ' negative proportion at look i.
                InfoValue = -1.7E+308
                ' The test uses InfoMaxVal(i), while the product scales by InfoMaxVal(PC); with
                ' InfoPropsAct(i) = 0.5 and InfoMaxVal(PC) = 40, the cell shows 20.
                If _looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0 Then
                    InfoValue = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(PC)
                End If
                inum = inum + 1
                _row(inum) = ListSamples.FormatNumberValue(InfoValue, ValueFormat)
                inum = inum + 1
                _row(inum) = Prefix & ListSamples.FormatNumberValue(.InfoVal(i), ValueFormat)
                inum = inum + 1
                ' Sample sizes use _nFormat here, while the summary table formats them with 0.
                _row(inum) = Prefix & ListSamples.FormatNumberValue(.N1(i), _nFormat)
                inum = inum + 1
                _row(inum) = Prefix & ListSamples.FormatNumberValue(.N2(i), _nFormat)
                inum = inum + 1
                _row(inum) = Prefix & ListSamples.FormatNumberValue(.Sig1Stg(i), DiffFormat)
                inum = inum + 1
                _row(inum) = Prefix & ListSamples.FormatNumberValue(.Sig2Stg(i), DiffFormat)
                TR = TR + 1 ' number of lines printed in this table
                AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _row(8), 0, _row(9), 0, _output, "", 0)
            End With
        Next i
        ' Before the last look one footer note is written; at the last look a different note is
        ' written only when _lookCount equals _interimStage; in any other case no footer is added.
        If PC < _lookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _output, 0)
        ElseIf PC = _lookCount And _lookCount = _interimStage Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _output, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
