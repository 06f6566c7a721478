' Builds one table of normality statistics for every combination of factor levels, where the
' factors come from the letters of a grid label. ParseFactors must run first: it turns the label
' into the report title and sets GroupCount to the number of level combinations. It also primes
' the Indices and Pagination arrays that BuildReport2 advances after each row. BuildReport2 then
' writes one coloured row per combination, adds optional footnotes and lays out the block.
' ComputeDeviations shares the GroupCount and _currentRow fields with both, so calling it between
' them changes how many rows are produced.
Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

    ''' <summary>
    ''' Each pass of the loop fills _rowValues and _Colors in slots 1 to 11 and hands them to
    ''' AutoReportModule.ApplyColorSettings. The order of calls matters: footnotes first, then
    ''' ParseFactors, then the rows, then the footer and layout, and finally the title fields are
    ''' cleared.
    ''' </summary>
    Private Sub BuildReport2()
        ColumnCount = 7
        ' The row counter starts at 7, the value just given to ColumnCount. It grows by one for
        ' each row pass and by one more when the extra header row is appended.
        CurrentRow = ColumnCount
        ' Both arrays hold indices 0 to 11, but only slots 1 to 11 are read below. Slot 1 of
        ' _rowValues is never filled in this method.
        _rowValues = New Object(11) {}
        Dim _Colors As Color() = New Color(11) {}

        WriteFootnotes()
        ' The loop bound below depends on ParseFactors. It sets GroupCount to the product of the
        ' selected factors' group sizes.
        ParseFactors()

        ' The loop runs GroupCount + 1 times, so GroupCount 12 gives 13 passes. _currentRow is a
        ' class field that ComputeDeviations also uses as its loop counter.
        For _currentRow = 1 To GroupCount + 1
            ResetColors()
            _Colors(1) = Color.Black

            ' This is the weighted sum divided by the sample size for the current index. The
            ' sample size is also written to column 2 through ColumnCount2.
            _meanRatio = _weightedSums(_currentIndex) / _sampleSizes(_currentIndex)

            ColumnCount2 = _sampleSizes(_currentIndex)

            ' Only an Alpha of exactly 0.05 compares the lows against High05 and High1. Any other
            ' Alpha compares them against the High05mb and High1mb fields and uses a different
            ' pair of strings. In both cases a low above its high turns the cell red.
            If Alpha = 0.05 Then
                If NormTestResults(_currentIndex).Low05 > NormTestResults(_currentIndex).High05 Then
                    Message = StringTable.ReadString(1388257)
                    _Colors(7) = Color.Red
                Else
                    Message = StringTable.ReadString(1388270)
                    _Colors(7) = Color.Black
                End If
                If NormTestResults(_currentIndex).Low1 > (NormTestResults(_currentIndex).High1) Then
                    Heading = StringTable.ReadString(1388257)
                    _Colors(8) = Color.Red
                Else
                    Heading = StringTable.ReadString(1388270)
                    _Colors(8) = Color.Black
                End If
            Else
                If NormTestResults(_currentIndex).Low05 > (NormTestResults(_currentIndex).High05mb) Then
                    Message = StringTable.ReadString(1388283)
                    _Colors(7) = Color.Red
                Else
                    Message = StringTable.ReadString(1388294)
                    _Colors(7) = Color.Black
                End If
                If NormTestResults(_currentIndex).Low1 > (NormTestResults(_currentIndex).High1mb) Then
                    Heading = StringTable.ReadString(1388283)
                    _Colors(8) = Color.Red
                Else
                    Heading = StringTable.ReadString(1388294)
                    _Colors(8) = Color.Black
                End If
            End If
            _rowValues(2) = ColumnCount2
            _Colors(2) = Color.Black

            _rowValues(3) = ListSamples.FormatNumberValue(NormTests(_currentIndex).Skewness, _ratioFormat.TestStats)
            _Colors(3) = Color.Black
            _rowValues(4) = ListSamples.FormatNumberValue(NormTests(_currentIndex).Kurtosis, _ratioFormat.TestStats)
            _Colors(4) = Color.Black

            _rowValues(5) = ListSamples.FormatNumberValue(NormTestResults(_currentIndex).K2, _ratioFormat.PVals)
            ' Column 5 holds the statistic, so it stays black. ChooseColor receives the p-value and
            ' Alpha together, so the colouring follows the current significance level.
            _Colors(5) = Color.Black
            _rowValues(6) = ListSamples.FormatNumberValue(NormTestResults(_currentIndex).K2p, _ratioFormat.PVals)
            _Colors(6) = ChooseColor(NormTestResults(_currentIndex).K2p, Alpha)
            _rowValues(7) = Message
            _rowValues(8) = Heading
            _rowValues(9) = ListSamples.FormatNumberValue(NormTests(_currentIndex).Sb1Prob, _ratioFormat.PVals)
            _Colors(9) = ChooseColor(NormTests(_currentIndex).Sb1Prob, Alpha)
            _rowValues(10) = ListSamples.FormatNumberValue(NormTests(_currentIndex).B2prob, _ratioFormat.PVals)
            _Colors(10) = ChooseColor(NormTests(_currentIndex).B2prob, Alpha)
            _rowValues(11) = ListSamples.FormatNumberValue(NormTests(_currentIndex).OmniProb, _ratioFormat.PVals)
            _Colors(11) = ChooseColor(NormTests(_currentIndex).OmniProb, Alpha)
            ' An extra row is appended once, before the first group's values, and only when the
            ' header is shown.
            If _currentIndex = 0 AndAlso _showHeader = True Then
                AutoReportModule.AppendRow(_outputState)
                CurrentRow = CurrentRow + 1
            End If
            ' With the header shown, every pass writes its row. Without it, only the pass where
            ' _currentIndex is 0 writes, and CurrentRow still advances on every pass.
            If _showHeader = True Then
                Call AutoReportModule.ApplyColorSettings(_rowValues(1), 0, _Colors(1),
                    _rowValues(2), _decimalPlaces, _Colors(2),
                    _rowValues(3), _decimalPlaces, _Colors(3),
                    _rowValues(4), _decimalPlaces, _Colors(4),
                    _rowValues(5), _decimalPlaces, _Colors(5),
                    _rowValues(6), _decimalPlaces, _Colors(6),
                    _rowValues(7), _decimalPlaces, _Colors(7),
                    _rowValues(8), _decimalPlaces, _Colors(8),
                    _rowValues(9), _decimalPlaces, _Colors(9),
                    _rowValues(10), _decimalPlaces, _Colors(10),
                    _rowValues(11), _decimalPlaces, _Colors(11),
                    _outputState)
            ElseIf _currentIndex = 0 Then
                Call AutoReportModule.ApplyColorSettings(_rowValues(1), 0, _Colors(1),
                    _rowValues(2), _decimalPlaces, _Colors(2),
                    _rowValues(3), _decimalPlaces, _Colors(3),
                    _rowValues(4), _decimalPlaces, _Colors(4),
                    _rowValues(5), _decimalPlaces, _Colors(5),
                    _rowValues(6), _decimalPlaces, _Colors(6),
                    _rowValues(7), _decimalPlaces, _Colors(7),
                    _rowValues(8), _decimalPlaces, _Colors(8),
                    _rowValues(9), _decimalPlaces, _Colors(9),
                    _rowValues(10), _decimalPlaces, _Colors(10),
                    _rowValues(11), _decimalPlaces, _Colors(11),
                    _outputState)
            End If
            CurrentRow = CurrentRow + 1
            ' This receives the Indices and Pagination arrays that ParseFactors set to 1 for the
            ' selected factors and 0 for the others, limited by FactorEntryValue.Offset.
            Call PatternTables.AdvanceCombinationInt(FactorEntryValue.Offset, _groupSizes, Indices, Pagination)
        Next

        ' Nine label and text pairs go into the footer, then a blank line, then one closing line.
        If HasNotes <> 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1388305), 0, StringTable.ReadString(1388316), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1388588), 0, StringTable.ReadString(1388599), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1388815), 0, StringTable.ReadString(1388824), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1388863), 0, StringTable.ReadString(1388872), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1388915), 0, StringTable.ReadString(1388924), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1388969), 0, StringTable.ReadString(1388978), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1389071), 0, StringTable.ReadString(1389080), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1389129), 0, StringTable.ReadString(1389138), 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1389187), 0, StringTable.ReadString(1389196), 0, _outputState, 0)

            AutoReportModule.AddFooterText("", 0, _outputState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1389291), 0, _outputState, 0)
        End If

        Call AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        ' The title built by ParseFactors is cleared after layout, so the next report does not
        ' inherit it.
        Me._reportSubtitle = ""
        Me._reportTitle = ""
        Me.Footer = ""
    End Sub

    ''' <summary>
    ''' Reads the factor letters from GridLabels(1, 0). It builds the title and GroupCount from them
    ''' and marks the chosen factors in Pagination and Indices.
    ''' </summary>
    Private Sub ParseFactors()
        Fold = 1
        ' An empty label gives length 0. The letter loop is then skipped, so GroupCount stays 1
        ' and the title stays empty.
        FactorEntryValue.Length = Len(GridLabels(Fold, 0))
        Dim i As Integer
        Dim CharVal As Integer
        ' Every factor slot is cleared first, so only the factors named in this label end up
        ' marked.
        For i = 1 To FactorEntryValue.Offset
            Pagination(i) = 0
            Indices(i) = 0
        Next
        GroupCount = 1
        _reportTitle = ""
        For i = 1 To FactorEntryValue.Length
            ' Subtracting 64 from the character code maps "A" to factor 1 and "B" to factor 2. For
            ' example, the label "AC" selects factors 1 and 3.
            CharVal = Asc(Mid(GridLabels(Fold, 0), i, 1)) - 64
            _reportTitle = _reportTitle & ProcDataHelpers.GetVarDisplayName(FactorList(CharVal), Marker, 0)
            If i < FactorEntryValue.Length Then
                ' The separator goes only between names, not after the last one.
                _reportTitle = _reportTitle & StringTable.ReadString(37484)
            End If
            Pagination(CharVal) = 1
            Indices(CharVal) = 1
            ' For the label "AC" with group sizes 3 and 4, GroupCount becomes 1 × 3 × 4 = 12.
            GroupCount = GroupCount * _groupSizes(CharVal)
        Next i
        Call PatternTables.ResolveLabel(Fold, FactorEntryValue.Precision, RowNames, GridLabels, Decimals, Unit)
    End Sub
    ''' <summary>
    ''' With a single repetition, this centres the residuals of group 1 on their mean and stores the
    ''' results in Xs, with the mean itself in Xs(0). Otherwise it just sets GroupCount to Shift.
    ''' </summary>
    Private Sub ComputeDeviations()
        ' ReDim without Preserve discards the old contents, so both arrays restart empty and sized
        ' to the factor count.
        ReDim ClassSizes(FactorEntryValue.Offset)
        ReDim Flags(FactorEntryValue.Offset)
        If Repetitions = 1 Then
            GroupCount = _groupSizes(1)
            ' A size of zero skips the work, which avoids dividing by zero when the mean is taken.
            If (GroupCount > 0) Then
                Tilt = 0
                For _currentRow = 1 To GroupCount
                    Tilt += Residuals(_currentRow)
                    Xs(_currentRow) = Residuals(_currentRow)
                Next _currentRow
                ' For residuals 2, 4 and 6, Tilt is 12, so Xs(0) is 4 and the next loop stores -2,
                ' 0 and 2.
                Xs(0) = Tilt / GroupCount

                For RepCount As Integer = 1 To GroupCount
                    Xs(RepCount) = Residuals(RepCount) - Xs(0)
                Next RepCount

            End If
        Else
            ' In this branch GroupCount comes from Shift, not from the group sizes.
            GroupCount = Shift
        End If
    End Sub

End Class
End Namespace
