Imports ZENDEZO.Enums
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator
    ''' <summary>
    ''' Writes one report row per estimate with its label, the estimate, its standard error, their
    ''' ratio and a two-sided normal probability. The first loop covers _firstBlockTermCount rows and the
    ''' second covers _secondBlockTermCount rows.
    ''' </summary>
    Private Sub WriteResultTable()
        ' -------------------------------------------------------------------------------
        WriteFooterLines()
        ' -------------------------------------------------------------------------------
        'Statistical Tests
        ' -------------------------------------------------------------------------------
        '80%
        For _runningIndex = 1 To _firstBlockTermCount
            If _runningIndex <= _countF Then
                _firstBlockTermNumber = _runningIndex
                _firstBlockLagStep = 1
                _firstBlockEstimate = _heDensities(_runningIndex)
                _firstBlockStandardError = _diagonalSqrt(_runningIndex)
                _firstBlockTermLabel = StringTable.ReadString(933865) & _firstBlockTermNumber & StringTable.ReadString(37224)
            Else
                ' Rows after the first _countF switch to _spacingB, starting again at 1. For
                ' example, with _countF = 2, running row 3 reads _spacingB(1).
                _firstBlockTermNumber = _runningIndex - _countF
                _firstBlockLagStep = _groupsPerRow
                _firstBlockEstimate = _spacingB(_firstBlockTermNumber)
                ' _diagonalSqrt is indexed by the running row, not by the split index, so its
                ' entries run on continuously across both parts.
                _firstBlockStandardError = _diagonalSqrt(_runningIndex)
                _firstBlockTermLabel = StringTable.ReadString(933872) & _firstBlockTermNumber & StringTable.ReadString(37224)
            End If
            If _firstBlockTermNumber > 0 Then
                If _firstBlockStandardError > 0 Then
                    _firstBlockZValue = _firstBlockEstimate / _firstBlockStandardError
                    ' This gives the two-sided p = 2(1 − Φ(|z|)). For example, z = 1.96 gives
                    ' about 0.05 and z = 0 gives 1.
                    _firstBlockPValue = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(_firstBlockZValue)))
                Else
                    ' With a zero or negative standard error there is no division. Both the ratio
                    ' and p are reported as 0.
                    _firstBlockZValue = 0
                    _firstBlockPValue = 0
                End If
            End If
            AutoReportModule.AppendValues(_firstBlockTermLabel, 0, _firstBlockEstimate, _decimalPlaces, _firstBlockStandardError, _decimalPlaces, _
                ListSamples.FormatNumberValue(_firstBlockZValue, StringTable.ReadString(935199)), _decimalPlaces, _
                ListSamples.FormatNumberValue(_firstBlockPValue, StringTable.ReadString(917582)), _decimalPlaces, _
                _heSection, "", 0)
        Next
        '90%
        For _runningIndex = 1 To _secondBlockTermCount
            If _runningIndex <= _countD Then
                _secondBlockTermNumber = _runningIndex
                _secondBlockLagStep = 1
                _secondBlockEstimate = _spacingA(_runningIndex)
                ' The standard errors for this block follow the first block's _firstBlockTermCount
                ' entries. For example, with _firstBlockTermCount = 3, row 1 here reads
                ' _diagonalSqrt(4).
                _secondBlockStandardError = _diagonalSqrt(_runningIndex + _firstBlockTermCount)
                _secondBlockTermLabel = StringTable.ReadString(933881) & _secondBlockTermNumber & StringTable.ReadString(37224)
            Else
                _secondBlockTermNumber = _runningIndex - _countD
                _secondBlockLagStep = _groupsPerRow
                _secondBlockEstimate = _spacingC(_secondBlockTermNumber)
                _secondBlockStandardError = _diagonalSqrt(_runningIndex + _firstBlockTermCount)
                _secondBlockTermLabel = StringTable.ReadString(933888) & _secondBlockTermNumber & StringTable.ReadString(37224)
            End If
            If _secondBlockStandardError > 0 Then
                _secondBlockZValue = _secondBlockEstimate / _secondBlockStandardError
                _secondBlockPValue = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(_secondBlockZValue)))
            Else
                _secondBlockZValue = 0
                _secondBlockPValue = 0
            End If
            AutoReportModule.AppendValues(_secondBlockTermLabel, 0, _secondBlockEstimate, _decimalPlaces, _secondBlockStandardError, _decimalPlaces, _
                ListSamples.FormatNumberValue(_secondBlockZValue, StringTable.ReadString(935199)), _decimalPlaces, _
                ListSamples.FormatNumberValue(_secondBlockPValue, StringTable.ReadString(917582)), _decimalPlaces, _
                _heSection, "", 0)
        Next
        ' This is applied once, after both loops, so the layout covers every row appended above.
        AutoReportModule.ApplyKeepTogetherLayout(_heSection, _
                              MatrixPrintHelpers.Defaults.Left, True, "", "", _
                              AutoReportModule.BlockKind.Default2, _
                                    _Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

    ''' <summary>
    ''' Fills column _iterationCount + 1. Rows 0 and 1 hold the step size and converged value, and
    ''' rows 2 to 5 hold at most four estimates. The matrix needs at least 6 rows for this.
    ''' </summary>
    Private Sub StoreResultsToArray()
        'Put To Array
        _weightMatrix(0, _iterationCount + 1) = _stepSizeAdjust
        _weightMatrix(1, _iterationCount + 1) = _convergedValue
        ' _frameIndex is shared by all four loops. Once four values are stored, each later loop
        ' exits on its first pass, so earlier arrays take priority in the order _heDensities,
        ' _spacingB, _spacingA, _spacingC.
        _frameIndex = 0
        For _runningIndex = 1 To _countF
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _heDensities(_runningIndex)
        Next
        For _runningIndex = 1 To _countA
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _spacingB(_runningIndex)
        Next
        For _runningIndex = 1 To _countD
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _spacingA(_runningIndex)
        Next
        For _runningIndex = 1 To _countB
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _spacingC(_runningIndex)
        Next
    End Sub

    Private Sub PlotSignsChart()
        'Signed-Rank Test Plot one: 90%
        Dim plotLabels As LegendStructures.LabelSubstitutesType
        Dim plotSeries As LegendStructures.LinePlotLineDataType()
        ' Any failure while building or exporting the plot is caught. Only _errorMessage is set
        ' and nothing is rethrown.
        Try
            'SRTestPlotScatData
            ReDim plotSeries(2)
            'set the groups
            For groupIndex As Integer = 1 To 2
                ' Only indices 1 and up are filled; element 0 of each array is left unused.
                plotSeries(groupIndex).NumGroups = 1
                ReDim plotSeries(groupIndex).Groups(1)
            Next
            'group 1, the negative
            _extraMode = 24
            _lastIndex = 25
            'Send negative points
            For _currentIndex = 1 To _validCount
                If _interpolationFlag = 0 OrElse _seriesValues(_currentIndex) = -1.7E+308 Then
                    _currentTabulatedValue = _seriesValues(_currentIndex)
                Else
                    ' A nonzero _interpolationFlag means the stored values are base-10 logs, so
                    ' they are converted back here. For example, 2 becomes 100.
                    _currentTabulatedValue = 10 ^ _seriesValues(_currentIndex)
                End If
                If _dimensionX = 0 Then
                    _pressureLow = _seriesIndices(_currentIndex)
                Else
                    _pressureLow = _gridPositions(_currentIndex)
                End If
                ' Entries exactly equal to -1.7E+308 are skipped and never plotted.
                If _currentTabulatedValue <> -1.7E+308 Then
                    ' The same point is added to both series.
                    KMPlotFileModule.AddDataPoint(_pressureLow, _currentTabulatedValue, plotSeries(1).Groups(1))
                    KMPlotFileModule.AddDataPoint(_pressureLow, _currentTabulatedValue, plotSeries(2).Groups(1))
                End If
            Next
            'group 2, the positive
            For _innerIndex = _validCount + 1 To _extendedCount
                If _displacementVector(_innerIndex) <> -1.7E+308 Then
                    If _dimensionX = 0 Then
                        _pressureLow = _seriesIndices(_innerIndex)
                    Else
                        _pressureLow = _gridPositions(_innerIndex)
                    End If
                    ' Points past _validCount go to series 1 only and carry lower and upper
                    ' bounds.
                    KMPlotFileModule.AddDataPoint(_pressureLow, _displacementVector(_innerIndex), _lowerVector(_innerIndex), _upperVector(_innerIndex), -1, plotSeries(1).Groups(1))
                End If
            Next
            'Show to user
            plotLabels.LabelY = _prefixText
            plotLabels.LabelX = StringTable.ReadString(193483)
            plotLabels.LabelT = StringTable.ReadString(935230) + plotLabels.LabelY 'Plot of signs 
            plotLabels.LoadVariableInfo(0, _tableIndex, 0)
            KMPlotFileModule.ExportSinglePlotNoLabel(KMPlotFileModule.PlotKind.LegendBox, _
                  SpecialFunctions.Add(_validCount, _extendedCount), plotSeries, plotLabels, _
                  _extraMode, _lastIndex, _pointCount, _formatStrings, _panelObjects, _panelForm)
        Catch e As Exception
            _errorMessage = StringTable.ReadString(935247) 'Signed-Rank Test Plot one: 90%
        End Try
    End Sub

    ''' <summary>
    ''' Plots _chainVector against pass number, from 1 to _passCount, as a step line.
    ''' </summary>
    Private Sub PlotTrendChart()
        'Signed-Rank Test Plot one: 90%
        Dim plotLabels As LegendStructures.LabelSubstitutesType
        Dim plotSeries As LegendStructures.LinePlotLineDataType()
        Try
            'SRTestPlotScatData
            ReDim plotSeries(1)
            plotSeries(1).NumGroups = 1
            ReDim plotSeries(1).Groups(1)
            'group 1, the negative
            _extraMode = 28
            _lastIndex = 29
            'Send negative points
            For _currentIndex = 1 To _passCount
                ' The x value is the pass number itself, converted to Double.
                Call KMPlotFileModule.AddDataPoint(CDbl(_currentIndex), _
                        _chainVector(_currentIndex), plotSeries(1).Groups(1))
            Next
            'Show to user
            With plotLabels
                .LabelM = StringTable.ReadString(14010)
                .TextLabel2 = .LabelM
                .LabelY = StringTable.ReadString(231219)
                ' The title is the Y label, then a separator string, then the M label.
                .LabelT = .LabelY + StringTable.ReadString(278327) + .LabelM
                .LabelX = StringTable.ReadString(848916)
            End With
            Call KMPlotFileModule.ExportSinglePlotNoLabel(KMPlotFileModule.PlotKind.StepLine, _
                    _passCount, plotSeries, plotLabels, _
                    _extraMode, _lastIndex, _tableRowCount, _
                    _unitNames, _panelObjects, _panelForm)
        Catch e As Exception
            _errorMessage = StringTable.ReadString(935308) 'Signed-Rank Test Plot one: %90
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is written unless _pointCount &gt; 0.
    ''' </summary>
    Private Sub WriteSignsSection()
        'Prepare to paste out the above Tables and Plots with text
        If _pointCount > 0 Then
            'Prepare to paste to next page or reset section
            AutoReportModule.WriteBlankLine(_heSection)
            'The next command determines if you want the tables HALF or FULL page size
            If _cellIndex = 0 Then ' If only printing tables, it doesn't matter
                ' A value of 0 is used when only tables are printed. Any nonzero _cellIndex
                ' selects 1.
                _heSection.PictureSizeFlag = 0
            Else
                _heSection.PictureSizeFlag = 1
            End If
            'The next command to determines if this is the first table in a series of tables
            _heSection.FirstSectionTitle = 1      'No, it is not the first table in the series
            'The next command paste out the tables & text
            AutoReportModule.SyncState(_pointCount, _labelTable(30), 30, 30, 7, _formatStrings, _rulerMode, _labelTable, _rulerTable, _sectionList, _heSection)
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written unless _tableRowCount &gt; 0.
    ''' </summary>
    Private Sub WriteTrendSection()
        'Prepare to paste out the above Tables and Plots with text
        If _tableRowCount > 0 Then
            'Prepare to paste to next page or reset section
            AutoReportModule.WriteBlankLine(_heSection)
            'The next command determines if you want the tables HALF or FULL page size
            If _cellIndex = 0 Then ' If only printing tables, it doesn't matter
                _heSection.PictureSizeFlag = 0
            Else
                _heSection.PictureSizeFlag = 1
            End If
            'The next command to determines if this is the first table in a series of tables
            _heSection.FirstSectionTitle = 1      'No, it is not the first table in the series
            'The next command paste out the tables & text
            AutoReportModule.SyncState(_tableRowCount, _labelTable(68), 68, 68, 7, _unitNames, _rulerMode, _labelTable, _rulerTable, _sectionList, _heSection)
        End If
    End Sub

    ''' <summary>
    ''' The section titles come from _labelTable entries 1 and 4, followed by _prefixText.
    ''' </summary>
    Private Sub PrepareReportTitles()
        'Preparation for general output to report window
        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        GlobalSettings.CurrentSheetFormat.Anchored = 0
        'Fill in Titles in output
        _heSection.Ptt.Title = _labelTable(1)
        _heSection.Ptt.Line1a = _labelTable(4)
        _heSection.Ptt.Line1b = _prefixText
    End Sub
End Class
End Namespace
