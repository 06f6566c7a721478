' Writes the results of a fitted model with nonseasonal and seasonal orders into the report
' section _heSection through AutoReportModule. WritePageTable lists the per-iteration values held
' in _weightMatrix. WriteResultsReport writes the model orders and the fit statistics it derives
' from the residual variance. ConfigureMatrixPrint prints _correlationMatrix with the coefficient
' labels, and WriteFooterLines writes a title and two heading rows. The routines share class
' fields such as _heSection, _decimalPlaces, _coefficientLabels, _reportRow and the loop counters,
' and the first two end with the same keep-together layout call.
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator

    ''' <summary>
    ''' Writes one table row per iteration from column _currentIndex + 1 of _weightMatrix, preceded
    ''' once by a title and two heading rows, then adds the convergence message, any error footer
    ''' and the block layout. The loop counters are class fields, so their final values remain after
    ''' the routine returns.
    ''' </summary>
    Private Sub WritePageTable()
        ' Reset here so the heading block is written on the first pass only.
        _printedFlag = 0
        ' Runs _iterationCount + 1 times; for example, _iterationCount 3 writes rows for indexes 0
        ' through 3.
        For _currentIndex = 0 To _iterationCount

            If _printedFlag = 0 Then
                _printedFlag = 1
                Call AutoReportModule.SetReportTitleOnly(_labelTable(2), 0, _heSection)
                ReDim _reportRow(4)
                For _runningIndex = 1 To 4
                    ' Only the first _coefficientCount of the four heading slots get a code label. The
                    ' rest stay empty, because the ReDim above clears them.
                    If _runningIndex <= _coefficientCount Then
                        _reportRow(_runningIndex) = _coefficientLabels(_runningIndex)
                    End If
                Next _runningIndex
                Call AutoReportModule.ApplyRulerJustifications(_rulerTable(7), _heSection)
                Call AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(838371), 0, "", 0, _heSection)
                ' The second heading row has three fixed headings followed by the four label
                ' slots, matching the seven values each data row appends below.
                Call AutoReportModule.Invoke(StringTable.ReadString(132686), 0, StringTable.ReadString(838390), 0, StringTable.ReadString(838411), 0, _reportRow(1), 0, _reportRow(2), 0, _reportRow(3), 0, _reportRow(4), 0, _heSection)
            End If
            ' Cleared on every pass so slots beyond _maxOrder print empty rather than keeping
            ' values from the previous iteration.
            ReDim _reportRow(4)
            For _innerIndex = 1 To _maxOrder
                ' Matrix rows 2 to _maxOrder + 1 fill row slots 1 to _maxOrder, and the column is
                ' offset by one, so _currentIndex 0 reads matrix column 1.
                _reportRow(_innerIndex) = _weightMatrix(_innerIndex + 1, _currentIndex + 1)
            Next _innerIndex
            ' The iteration index is the first value, and matrix row 1 is written before row 0.
            Call AutoReportModule.AppendValues(_currentIndex, 0, _weightMatrix(1, _currentIndex + 1), _decimalPlaces, _weightMatrix(0, _currentIndex + 1), _decimalPlaces, _reportRow(1), _decimalPlaces, _reportRow(2), _decimalPlaces, _reportRow(3), _decimalPlaces, _reportRow(4), _decimalPlaces, _heSection, "", 0)

        Next _currentIndex
        ' An empty convergence message adds nothing.
        If Len(_convergenceMessage) > 0 Then
            Call AutoReportModule.AddBottomInfo1Parts(_convergenceMessage, 0, _heSection, 0)
        End If
        ' Only error states 1 to 3 add a footer, each as a blank line followed by its message; any
        ' other value leaves the footer out.
        Select Case _errorState

            Case 1
                Call AutoReportModule.AddFooterText("", 0, _heSection, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(934028), 0, _heSection, 0)
            Case 2
                Call AutoReportModule.AddFooterText("", 0, _heSection, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(934228), 0, _heSection, 0)
            Case 3
                Call AutoReportModule.AddFooterText("", 0, _heSection, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(934432), 0, _heSection, 0)
        End Select
        ' Same layout arguments as at the end of WriteResultsReport.
        Call AutoReportModule.ApplyKeepTogetherLayout(_heSection, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
    ''' <summary>
    ''' Writes the summary block: model orders, trend or mean removal, error state, iteration count
    ''' and fit statistics derived from the residual variance.
    ''' </summary>
    Private Sub WriteResultsReport()

        Call AutoReportModule.SetReportTitleOnly(_labelTable(5), 0, _heSection)
        ' Example: _residualVariance 2, _dataRowCount 20 and the four counts summing to 5 give 2 * 15 =
        ' 30.
        _residualSumSquares = _residualVariance * (_dataRowCount - _arOrder - _maOrder - _seasonalArOrder - _seasonalMaOrder)
        _percentVarianceExplained = 0
        ' Stays 0 unless _totalSumSquares is positive, which avoids dividing by zero. Example: 30
        ' against a target of 40 gives 100 * (1 - 0.75) = 25.
        If _totalSumSquares > 0 Then _percentVarianceExplained = 100.0# * (1.0# - _residualSumSquares / _totalSumSquares)

        ' Joins the AR, differencing and MA orders, in that order, between fixed text pieces; the
        ' next call passes the label to ListSamples.RemoveAllOccurrences with another fixed
        ' string.
        _sectionLabel = StringTable.ReadString(37525) & _arOrder & StringTable.ReadString(37484) & _differenceOrder & StringTable.ReadString(37484) & _maOrder & StringTable.ReadString(37224)
        Call ListSamples.RemoveAllOccurrences(_sectionLabel, StringTable.ReadString(50523))
        ' With no seasonal period, a fixed label replaces the seasonal order text.
        If _seasonalPeriod = 0 Then
            _seasonalOrderText = StringTable.ReadString(934533)
        Else
            _seasonalOrderText = StringTable.ReadString(37525) & _seasonalArOrder & StringTable.ReadString(37484) & _seasonalDifferenceOrder & StringTable.ReadString(37484) & _seasonalMaOrder & StringTable.ReadString(934582) & _seasonalPeriod
        End If
        Call AutoReportModule.AppendValues(_labelTable(48), 0, _prefixText, 0, _heSection, "", 0)
        Call AutoReportModule.AppendValues(_labelTable(44), 0, _labelTable(45) & _sectionLabel & StringTable.ReadString(934605) & _labelTable(46) & _seasonalOrderText, 0, _heSection, "", 0)
        ' The remove-trend flag takes precedence. The mean line is written only when the remove-trend flag
        ' is not 1.
        If _removeTrendFlag = 1 Then
            ' The intercept and slope are narrowed to Single before being joined into text.
            _sectionLabel = StringTable.ReadString(37525) & CSng(_trendIntercept) & StringTable.ReadString(934614) & CSng(_trendSlope) & _labelTable(43)
            Call ListSamples.RemoveAllOccurrences(_sectionLabel, StringTable.ReadString(50523))
            Call AutoReportModule.AppendValues(_labelTable(42), 0, _sectionLabel, 0, _heSection, "", 0)
        ElseIf _removeMeanFlag = 1 Then
            Call AutoReportModule.AppendValues(_labelTable(6), 0, _seriesMean, _decimalPlaces, _heSection, "", 0)
        End If

        Call AutoReportModule.AppendRow(_heSection)
        Call AutoReportModule.AppendValues(StringTable.ReadString(848662), 0, _sectionCountB, _decimalPlaces, _heSection, "", 0)

        ' Unlike the footer in WritePageTable, a state other than 1 to 3 still produces a row
        ' here, through Case Else.
        Select Case _errorState
            Case 1
                Call AutoReportModule.AppendValues(StringTable.ReadString(620025), 0, StringTable.ReadString(934621), 0, _heSection, "", 0)
            Case 2
                Call AutoReportModule.AppendValues(StringTable.ReadString(620025), 0, StringTable.ReadString(934783), 0, _heSection, "", 0)
            Case 3
                Call AutoReportModule.AppendValues(StringTable.ReadString(620025), 0, StringTable.ReadString(934949), 0, _heSection, "", 0)
            Case Else
                Call AutoReportModule.AppendValues(StringTable.ReadString(620025), 0, StringTable.ReadString(935012), 0, _heSection, "", 0)
        End Select
        Call AutoReportModule.AppendValues(StringTable.ReadString(835720), 0, _iterationCount, _decimalPlaces, _heSection, "", 0)

        Dim pv2, pv2p As String
        pv2 = StringTable.ReadString(848143)
        ' The percentage is formatted to text with a fixed format string first, so the value
        ' appended below is a string rather than the number.
        pv2p = ListSamples.FormatNumberValue(_percentVarianceExplained, StringTable.ReadString(917582))

        Call AutoReportModule.AppendValues(pv2, 0, pv2p, _decimalPlaces, _heSection, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(848687), 0, _residualSumSquares, _decimalPlaces, _heSection, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(848734), 0, _residualVariance, _decimalPlaces, _heSection, "", 0)

        ' Math.Sqrt returns NaN for a negative _residualVariance, so this value is meaningful only when
        ' _residualVariance is not negative.
        Call AutoReportModule.AppendValues(StringTable.ReadString(848769), 0, Math.Sqrt(_residualVariance), _decimalPlaces, _heSection, "", 0)
        ' The limit note is added once the iteration count has reached or passed _maxIterations.
        If _iterationCount >= _maxIterations Then
            Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(935041), 0, _heSection, 0)
        End If

        Call AutoReportModule.ApplyKeepTogetherLayout(_heSection, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    ''' <summary>
    ''' Sets up the print of the square correlation matrix, with _coefficientCount rows and columns
    ''' and at most six columns per block, then hands it to AutoReportModule.FillMatrixTable.
    ''' </summary>
    Private Sub ConfigureMatrixPrint()
        Call AutoReportModule.WriteSectionList(156, 49, _rulerMode, _sectionList)
        ' Leaves room for four rows beyond the matrix's own _coefficientCount rows.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _coefficientCount
        ' The reset comes first so the settings below are applied on top of it.
        MatrixPrintHelpers.ResetPrintOptions(_matPrint)

        _matPrint.Page = _heSection.Ptt
        _matPrint.SectionTitle = StringTable.ReadString(837931)
        _matPrint.Dbl = _decimalPlaces
        ' Gives a format to all six possible columns, matching MaxColumns below.
        For _runningIndex = 1 To 6
            _matPrint.ColFormat(_runningIndex) = StringTable.ReadString(917563)
        Next _runningIndex

        _matPrint.NumHeaders = 1
        ' -1 is the Visual Basic value of True, so these turn bold and underline on.
        _matPrint.BoldHeaders = -1
        _matPrint.BoldRowLabels = -1
        _matPrint.UnderlineHeaders = -1
        _matPrint.MatFormat = 1
        ' The matrix is square, with _coefficientCount rows and columns, and the same code labels serve
        ' for rows, columns and headings.
        _matPrint.NumRows = _coefficientCount
        _matPrint.NumColumns = _coefficientCount
        _matPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        _matPrint.MaxColumns = 6
        _matPrint.LabelRuler = _rulerTable(10)
        _matPrint.DataRuler = _rulerTable(11)
        Dim j As Integer
        j = 0

        Call AutoReportModule.FillMatrixTable(j, _matPrint, _correlationMatrix, _coefficientLabels, _coefficientLabels, _coefficientLabels, _heSection, MatrixPrintHelpers.Defaults.Center)
    End Sub

    ''' <summary>
    ''' Stores the combined nonseasonal plus seasonal term counts in class fields, then writes a
    ''' title and two heading rows laid out by _rulerTable(8). Example: _maOrder 1 and
    ''' _seasonalMaOrder 1 give _maTermCount 2.
    ''' </summary>
    Private Sub WriteFooterLines()

        _maTermCount = _maOrder + _seasonalMaOrder
        _arTermCount = _arOrder + _seasonalArOrder

        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(837791), 0, _heSection)
        Call AutoReportModule.ApplyRulerJustifications(_rulerTable(8), _heSection)
        ' The first two headings read the same string.
        Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(825929), 0, _heSection)
        Call AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(825938), 0, _heSection)

    End Sub

End Class
End Namespace
