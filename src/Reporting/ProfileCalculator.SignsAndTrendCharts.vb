Imports ZENDEZO.Enums
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator
    ''' <summary>
    ''' Writes one report row per estimate with its label, the estimate, its standard error, their
    ''' ratio and a two-sided normal probability. The first loop covers _arTermCount rows and the
    ''' second covers _maTermCount rows.
    ''' </summary>
    Private Sub WriteResultTable()
        ' -------------------------------------------------------------------------------
        WriteFooterLines()
        ' -------------------------------------------------------------------------------
        'Statistical Tests
        ' -------------------------------------------------------------------------------
        '80%
        For _runningIndex = 1 To _arTermCount
            If _runningIndex <= _arOrder Then
                _arTermNumber = _runningIndex
                _arLagStep = 1
                _arEstimate = _arCoefficients(_runningIndex)
                _arStandardError = _standardErrors(_runningIndex)
                _arTermLabel = StringTable.ReadString(933865) & _arTermNumber & StringTable.ReadString(37224)
            Else
                ' Rows after the first _arOrder switch to _seasonalArCoefficients, starting again at 1. For
                ' example, with _arOrder = 2, running row 3 reads _seasonalArCoefficients(1).
                _arTermNumber = _runningIndex - _arOrder
                _arLagStep = _seasonalPeriod
                _arEstimate = _seasonalArCoefficients(_arTermNumber)
                ' _standardErrors is indexed by the running row, not by the split index, so its
                ' entries run on continuously across both parts.
                _arStandardError = _standardErrors(_runningIndex)
                _arTermLabel = StringTable.ReadString(933872) & _arTermNumber & StringTable.ReadString(37224)
            End If
            If _arTermNumber > 0 Then
                If _arStandardError > 0 Then
                    _arZValue = _arEstimate / _arStandardError
                    ' This gives the two-sided p = 2(1 − Φ(|z|)). For example, z = 1.96 gives
                    ' about 0.05 and z = 0 gives 1.
                    _arPValue = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(_arZValue)))
                Else
                    ' With a zero or negative standard error there is no division. Both the ratio
                    ' and p are reported as 0.
                    _arZValue = 0
                    _arPValue = 0
                End If
            End If
            AutoReportModule.AppendValues(_arTermLabel, 0, _arEstimate, _decimalPlaces, _arStandardError, _decimalPlaces, _
                ListSamples.FormatNumberValue(_arZValue, StringTable.ReadString(935199)), _decimalPlaces, _
                ListSamples.FormatNumberValue(_arPValue, StringTable.ReadString(917582)), _decimalPlaces, _
                _heSection, "", 0)
        Next
        '90%
        For _runningIndex = 1 To _maTermCount
            If _runningIndex <= _maOrder Then
                _maTermNumber = _runningIndex
                _maLagStep = 1
                _maEstimate = _maCoefficients(_runningIndex)
                ' The standard errors for this block follow the first block's _arTermCount
                ' entries. For example, with _arTermCount = 3, row 1 here reads
                ' _standardErrors(4).
                _maStandardError = _standardErrors(_runningIndex + _arTermCount)
                _maTermLabel = StringTable.ReadString(933881) & _maTermNumber & StringTable.ReadString(37224)
            Else
                _maTermNumber = _runningIndex - _maOrder
                _maLagStep = _seasonalPeriod
                _maEstimate = _seasonalMaCoefficients(_maTermNumber)
                _maStandardError = _standardErrors(_runningIndex + _arTermCount)
                _maTermLabel = StringTable.ReadString(933888) & _maTermNumber & StringTable.ReadString(37224)
            End If
            If _maStandardError > 0 Then
                _maZValue = _maEstimate / _maStandardError
                _maPValue = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(_maZValue)))
            Else
                _maZValue = 0
                _maPValue = 0
            End If
            AutoReportModule.AppendValues(_maTermLabel, 0, _maEstimate, _decimalPlaces, _maStandardError, _decimalPlaces, _
                ListSamples.FormatNumberValue(_maZValue, StringTable.ReadString(935199)), _decimalPlaces, _
                ListSamples.FormatNumberValue(_maPValue, StringTable.ReadString(917582)), _decimalPlaces, _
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
        ' exits on its first pass, so earlier arrays take priority in the order _arCoefficients,
        ' _seasonalArCoefficients, _maCoefficients, _seasonalMaCoefficients.
        _frameIndex = 0
        For _runningIndex = 1 To _arOrder
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _arCoefficients(_runningIndex)
        Next
        For _runningIndex = 1 To _seasonalArOrder
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _seasonalArCoefficients(_runningIndex)
        Next
        For _runningIndex = 1 To _maOrder
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _maCoefficients(_runningIndex)
        Next
        For _runningIndex = 1 To _seasonalMaOrder
            _frameIndex = _frameIndex + 1
            If _frameIndex > 4 Then Exit For
            _weightMatrix(_frameIndex + 1, _iterationCount + 1) = _seasonalMaCoefficients(_runningIndex)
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
                If _logTransformFlag = 0 OrElse _seriesValues(_currentIndex) = -1.7E+308 Then
                    _observedValue = _seriesValues(_currentIndex)
                Else
                    ' A nonzero _logTransformFlag means the stored values are base-10 logs, so
                    ' they are converted back here. For example, 2 becomes 100.
                    _observedValue = 10 ^ _seriesValues(_currentIndex)
                End If
                If _dimensionX = 0 Then
                    _plotXValue = _seriesIndices(_currentIndex)
                Else
                    _plotXValue = _gridPositions(_currentIndex)
                End If
                ' Entries exactly equal to -1.7E+308 are skipped and never plotted.
                If _observedValue <> -1.7E+308 Then
                    ' The same point is added to both series.
                    KMPlotFileModule.AddDataPoint(_plotXValue, _observedValue, plotSeries(1).Groups(1))
                    KMPlotFileModule.AddDataPoint(_plotXValue, _observedValue, plotSeries(2).Groups(1))
                End If
            Next
            'group 2, the positive
            For _innerIndex = _validCount + 1 To _extendedCount
                If _predictedValues(_innerIndex) <> -1.7E+308 Then
                    If _dimensionX = 0 Then
                        _plotXValue = _seriesIndices(_innerIndex)
                    Else
                        _plotXValue = _gridPositions(_innerIndex)
                    End If
                    ' Points past _validCount go to series 1 only and carry lower and upper
                    ' bounds.
                    KMPlotFileModule.AddDataPoint(_plotXValue, _predictedValues(_innerIndex), _lowerLimits(_innerIndex), _upperLimits(_innerIndex), -1, plotSeries(1).Groups(1))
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
