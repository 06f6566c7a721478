' Writes a statistics table into the shared _outputState, in call order, so whatever is written
' first appears first. BuildBetaReport writes the headers through BuildHeaders and then calls
' ParseFactors. It then adds one row per loop pass from the PredictorTypes and _sampleSizes
' entries at _currentIndex, followed by optional footnotes and a final layout call.
' BuildAlternateHeaders writes a shorter header set: it uses Invoke with five label/width pairs
' per line instead of ten.
Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport



    Private Sub BuildHeaders()
        ' Writes the title and two formatted-number lines, each with argument 3. Then come four
        ' header lines, each with ten label/width pairs. FileName and OutputPath fill the first
        ' pair of the last two lines.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1385642), 0, _outputState)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1385707), 0, _outputState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1385790), 0, _outputState, 3)

        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, _
            StringTable.ReadString(1384078), 0, StringTable.ReadString(826242), 0, "", 0, "", 0, _outputState)
        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, _
            StringTable.ReadString(862538), 0, StringTable.ReadString(84977), 0, StringTable.ReadString(991094) & BinWidthText & StringTable.ReadString(1385913), 0, "", 0, _outputState)
        AutoReportModule.InvokeWithArguments(FileName, 0, "", 0, StringTable.ReadString(828940), 0, StringTable.ReadString(1384078), 0, StringTable.ReadString(875981), 0, "", 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1385930), 0, StringTable.ReadString(1385945), 0, "", 0, _outputState)
        AutoReportModule.InvokeWithArguments(OutputPath, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(862538), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1107840), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & ThirdLabel & StringTable.ReadString(37224), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _outputState)

    End Sub

    Private Sub BuildBetaReport()

        ' CurrentRow starts at 13, the same value as ColumnCount. After that it is incremented
        ' once per loop pass, plus once for the extra appended row.
        ColumnCount = 13
        CurrentRow = ColumnCount

        ' Makes slots 0 to 11. The row writer reads slots 1 to 11, so slot 0 is never output.
        ReDim _rowValues(11)

        BuildHeaders()

        ParseFactors()


        ' Runs GroupCount + 1 times. The counter itself indexes nothing: every value is read at
        ' _currentIndex, which this loop never assigns.
        For _currentRow = 1 To GroupCount + 1

            ' Slots 1 and 11 are never assigned in this loop. They are output as ClearRowValues
            ' leaves them.
            ClearRowValues()

            ColumnCount2 = _sampleSizes(_currentIndex)

            _rowValues(2) = ColumnCount2

            _rowValues(3) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).Corr, _ratioFormat.Corr)
            ' Slots 4 to 10 all read element 1 of their arrays. Slot 8 is the Decision value,
            ' which is copied as is rather than formatted.
            _rowValues(4) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).Beta(1), _ratioFormat.PRB)
            _rowValues(5) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).SeBeta(1), _ratioFormat.PRB)
            _rowValues(6) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).TValue(1), _ratioFormat.TestStats)
            _rowValues(7) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).TProb(1), _ratioFormat.PVals)
            _rowValues(8) = PredictorTypes(_currentIndex).Decision(1)
            _rowValues(9) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).BetaLCL(1), _ratioFormat.PRB)
            _rowValues(10) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).BetaUCL(1), _ratioFormat.PRB)

            ' When _currentIndex is 0 and _showHeader is set, an extra row is appended first.
            ' CurrentRow is bumped so it still counts every appended row.
            If _currentIndex = 0 AndAlso _showHeader Then
                AutoReportModule.AppendRow(_outputState)
                CurrentRow = CurrentRow + 1
            End If

            ' With _showHeader set, every pass writes a row. Otherwise a row is written only while
            ' _currentIndex is 0. CurrentRow still advances on every pass.
            If _showHeader Then
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _rowValues(9), _decimalPlaces, _rowValues(10), _decimalPlaces, _rowValues(11), _decimalPlaces, _outputState, "", 0)
            ElseIf _currentIndex = 0 Then
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _rowValues(9), _decimalPlaces, _rowValues(10), _decimalPlaces, _rowValues(11), _decimalPlaces, _outputState, "", 0)
            End If

            CurrentRow += 1
            PatternTables.AdvanceCombinationInt(FactorEntryValue.ColumnIndex, _groupSizes, Indices, Pagination)


        Next _currentRow

        ' Adds six label/text footnote pairs, but only when HasNotes is nonzero.
        If HasNotes <> 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1385984), 0, StringTable.ReadString(1386025), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1386152), 0, StringTable.ReadString(1386177), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(720843), 0, StringTable.ReadString(1386549), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1386634), 0, StringTable.ReadString(1386651), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1386807), 0, StringTable.ReadString(1386858), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1387110), 0, StringTable.ReadString(1387143), 0, _outputState, 0)

        End If

        AutoReportModule.SetColumnJustificationAt(8, MatrixPrintHelpers.Defaults.Left, _outputState)


        AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


        ' Clears the title, subtitle and footer after layout so that they do not carry over into a
        ' later report built from this state.
        _reportSubtitle = ""
        _reportTitle = ""
        Footer = ""

    End Sub
    Private Sub BuildAlternateHeaders()


        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1387254), 0, _outputState)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1385707), 0, _outputState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1385790), 0, _outputState, 3)

        AutoReportModule.Invoke("", 0, "", 0, "", 0, _
            StringTable.ReadString(983175), 0, StringTable.ReadString(826242), 0, _outputState)

        AutoReportModule.Invoke("", 0, "", 0, "", 0, _
            StringTable.ReadString(831508), 0, StringTable.ReadString(84977), 0, _outputState)

        AutoReportModule.Invoke(FileName, 0, "", 0, StringTable.ReadString(983175), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1385930), 0, _outputState)
        AutoReportModule.Invoke(OutputPath, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & ThirdLabel & StringTable.ReadString(37224), 0, _outputState)

    End Sub

End Class
End Namespace
