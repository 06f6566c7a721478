Namespace Reporting
Partial Friend NotInheritable Class StatsReport

    Private Sub Initialize()


        ' The loops and the arrays below assume _firstIndex is not above _lastIndex.
        If _lastIndex < _firstIndex Then SpecialFunctions.Swap(_lastIndex, _firstIndex)


        ' Target variables
        ReDim _entryValues(_lastIndex)

        ' Dependent Variable
        _caseCount = _responseIndex
        ReDim _dataRow(_variableCount)

        ReDim _sumMatrix(_lastIndex, _variableCount)


        ReDim _weightRatio(_lastIndex)
        ReDim _dampingFactor(_lastIndex)
        ReDim _groupSizes2(_lastIndex)
        ReDim _assignedSegment(_lastIndex)
        ReDim _means(_variableCount)
        ReDim _stdDevs(_variableCount)
        ReDim _validCounts(_variableCount)

        ' Here we set up the workspace for picking the best k cases
        _expectedPoints = CDbl(_lastIndex - _firstIndex + 1) * _predictorCount

        ' We arbitrarily limit the number of iterations to 30000.  Thus, we might not find the
        '    users best set.
        If _expectedPoints > 30000.0# Then
            ' With _firstIndex 2, _lastIndex 5 and _predictorCount 4 there are 4 * 4 = 16 passes.
            ' Anything above 30000 is cut to the cap so CInt cannot overflow.
            _maxPoints = 30000
        Else
            _maxPoints = CInt(_expectedPoints)
        End If

        ' Slots run from 1 to _maxPoints. Slot 0 is never written because the count is raised
        ' before each store.
        ReDim _groupMeans(_maxPoints)
        ReDim _varOrder(_maxPoints)
        ReDim _entryWeights(_lastIndex)
        ReDim _activeFlags(_lastIndex)
        ReDim _legendOrder(_lastIndex)
        ReDim _entryLabels(_lastIndex)

        ' Set up the dummy variable names
        PrepareStatistics()

        ' PrepareStatistics reports failure through _errorText, and no search runs after it fails.
        If Len(_errorText) > 0 Then Exit Sub

        ' Start with best 1, then best 2, etc.
        ChartHelpers.PollForCancel()

        ' Initialize variables for keeping track of best results
        _defaultEndIndex = 0
        _unusedGroupTotal = 20
        StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _messages(35))
        _evaluationCount = 0.0#

        ' Cycle through all possible groups of best cases
        For _clusterCount = _firstIndex To _lastIndex

            ' Check for ESC key hit
            ChartHelpers.PollForCancel()

            _currentModel = _clusterCount
            For _totalPages = 1 To _predictorCount

                _evaluationCount = _evaluationCount + 1 ' Count the number of cases compared so far.

                ' Check for ESC key hit
                ChartHelpers.PollForCancel()

                ' Initialize the combinations object
                _pageNumber = 0

                ' Set up the first combination
                Do
                    EvaluateSubsets()

                    ' An error set during a pass stops the search at once.
                    If Len(_errorText) > 0 Then Exit Sub

                    ' Check for ESC key hit
                    ChartHelpers.PollForCancel()

                    ' Compute the correlation after re-centering all target variables on their k-averages
                    FindOptimalSplit()

                    ' Check for ESC key hit
                    ChartHelpers.PollForCancel()

                    _pageNumber = _pageNumber + 1 ' Count the number of convergence loops
                    ' Fifty loops with status 5 ends the whole search with an error message, not
                    ' just this pass.
                    If _pageNumber >= 50 Then
                        _errorText = _messages(40)
                        Exit Sub
                    End If
                Loop While _solveStatus = 5 And _pageNumber < 50

                ' Change the best set if appropriate.
                ' Record information about the best' sets of subset of cases
                _defaultEndIndex = _defaultEndIndex + 1    ' Count the number of sets recorded so far.
                ' Within sum as a percent of _degreesOfFreedom, so 12 over 48 gives 25. A zero
                ' divisor gives Infinity or NaN in Double arithmetic, not an exception.
                _inertiaTotal = (100.0# * _withinSum) / _degreesOfFreedom
                ' Every pass is counted, but only the first _maxPoints results are kept, so the
                ' arrays sized in the step above are never overrun.
                If _defaultEndIndex <= _maxPoints Then
                    _varOrder(_defaultEndIndex) = _clusterCount
                    _groupMeans(_defaultEndIndex) = _inertiaTotal
                End If

                ' Initialize the best average[] values
                If _totalPages = 1 Then
                    ' The first predictor pass always stores a baseline for this cluster count.
                    ' Later passes replace it only with a lower _inertiaTotal.
                    StoreEntry()
                    ' Check for ESC key hit
                    ChartHelpers.PollForCancel()

                ElseIf _inertiaTotal < _entryWeights(_clusterCount) Then
                    ' Record information about the best average[] values
                    StoreEntry()
                    ' Check for ESC key hit
                    ChartHelpers.PollForCancel()
                End If
                _improvedFlag = 1
            Next _totalPages
        Next _clusterCount

        _bestModel = -1
    End Sub
    Private Sub StandardizeValues()

        ' _dataValues receives the row for this case. A value that cannot be read holds the
        ' -1.7E+308 marker tested below.
        ProcDataHelpers.LoadRowValuesOrBlank(_caseRecords(_caseIndex).Offset, _variableCount, _valuesX, _dataValues, _errorCode)


        ' Loop through the X variables
        For _tempLimit = 1 To _variableCount

            _caseSum = CDbl(_dataValues(_valuesX(_tempLimit).VarNo))
            ' -1.7E+308 marks a missing value. It is passed through unscaled so later checks still
            ' see it. A value of 14 with _means 10 and _stdDevs 2 standardizes to 2.
            If _caseSum <> -1.7E+308 Then
                _dataRow(_tempLimit) = (_caseSum - _means(_tempLimit)) / _stdDevs(_tempLimit)
            Else
                _dataRow(_tempLimit) = -1.7E+308
            End If
        Next
    End Sub
    Private Sub ComputeStandardError()
        ' Regression:  Calculate the standard error of the estimate.

        _groupDistance = 0.0#
        ' _presentCount counts only the non-missing values.
        _presentCount = 0
        For _currentVar = 1 To _variableCount
            ' Note missing values in Y when testing by jacks
            If _dataRow(_currentVar) <> -1.7E+308 Then
                _presentCount = _presentCount + 1
                _pairDifference = _dataRow(_currentVar) - _sumMatrix(_varIndex, _currentVar)
                _groupDistance = _groupDistance + _pairDifference * _pairDifference
            End If
        Next
        If _presentCount > 0 Then
            ' Mean squared residual over the present values, scaled up to all _variableCount slots
            ' before the root. With a sum of 6 over 3 present values of 4, that is 6 / 3 * 4 = 8,
            ' so the error is about 2.83.
            _groupDistance = _groupDistance / _presentCount * _variableCount
            _groupDistance = Math.Sqrt(_groupDistance)

        Else
            ' With every value missing the error is zero rather than a division by zero.
            _groupDistance = 0.0#
        End If
    End Sub

    Private Sub PlotAllPairs()


        ' Plot the correlation matrix as a scatter plot.

        StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _messages(46))

        If _plotEnabled <> 0 Then

            _convergenceFlag = 1
            _maxLevel = _caseCount


            If _variableCount > 1 Then

                ' Loop through the X variables
                For _firstVar = 1 To _variableCount - 1

                    ' Loop through the matrix columns (X variables)
                    For _secondVar = _firstVar + 1 To _variableCount

                        ' Plot the correlation with column j.
                        BuildScatterPlot()

                        ' Check for ESC key hit
                        ChartHelpers.PollForCancel()
                    Next _secondVar
                Next _firstVar
            Else
                ' With a single variable it is plotted against itself.
                _firstVar = 1
                _secondVar = 1
                ' Plot the correlation with column j.
                BuildScatterPlot()

                ' Check for ESC key hit
                ChartHelpers.PollForCancel()

            End If

        End If
    End Sub
    Private Sub BuildScatterPlot()

        ' Purpose - Set up the plot variables and show the plot.
        '   Only one variable pair is plotted.

        ' Check to see if there is anything to plot.
        If _maxLevel < 1 Then Exit Sub

        Dim plotParms As LegendStructures.SpInParmsType
        Dim plotPoints() As LegendStructures.PlotArrayType

        ' Set the variable names
        plotParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        plotParms.VariableLabels = _factorOffset
        plotParms.EditInteractive = CInt(_panelObjects(46).V(0)) ' 1 to edit interactively.

        ' Set up the overlay
        plotParms.Overlay = 0

        plotParms.NumGroups = _baseRowCount

        ReDim plotParms.GroupName(plotParms.NumGroups)
        ' Group names start at index 1, and a group count of zero leaves the list empty.
        For i = 1 To plotParms.NumGroups
            plotParms.GroupName(i) = StringTable.ReadString(153863) & i.ToString
        Next i

        ' The second variable runs along X and the first along Y, and the reference stored below
        ' uses the same order.
        plotParms.Labels.XVar = _variableLabels(_secondVar)
        plotParms.Labels.YVar = _variableLabels(_firstVar)
        plotParms.Labels.LabelT = StringTable.ReadString(935230) & plotParms.Labels.YVar & StringTable.ReadString(536181) & plotParms.Labels.XVar & StringTable.ReadString(1157439)
        ' Data labels are switched on under the same flags that put text into the point labels
        ' below.
        If _sectionStep = 1 Or _sectionLimit = 1 Then
            plotParms.DataLabelVar = 1
        Else
            plotParms.DataLabelVar = 0
        End If

        plotParms.Labels.LabelX = plotParms.Labels.XVar
        plotParms.Labels.LabelY = plotParms.Labels.YVar
        plotParms.Labels.TextLabel1 = ""
        plotParms.Labels.TextLabel2 = ""
        plotParms.Labels.GroupLabel = StringTable.ReadString(153911)

        plotParms.OutMsg = plotParms.Labels.LabelT


        ' Store reference information used later for saving
        plotParms.Labels.LoadVariableInfo(_valuesX(_secondVar).VarNo, _valuesX(_firstVar).VarNo, 0)

        ' Set up the gauges, titles, etc.
        With _panelObjects(45)
            plotParms.PlotSubType = .PlotSubType
            plotParms.ShowRadiusPct = .ShowRadiusPct
            plotParms.ShowAlpha = .ShowAlpha
            plotParms.ShowNoInt = .ShowNoInt
        End With

        ' Set the number of curves for the body of the report and include the 
        '   case labels label.
        plotParms.NumRows = _maxLevel

        ' Plot each row.
        ReDim plotPoints(plotParms.NumRows)
        _plotRowCount = 0 ' No points yet.

        ' Load the first two variable points.
        ReDim _valuesY(2)
        ' _valuesY holds just this pair, so the row read fetches two values instead of every
        ' variable.
        _valuesY(1) = _valuesX(_firstVar)
        _valuesY(2) = _valuesX(_secondVar)


        ' Step through each group and plot these points.
        For _exportFormat = 1 To _maxLevel

            ' Only records with Padding 0 that load without error are plotted. _plotRowCount rises
            ' only on success, so the points stay packed from index 1.
            If _caseRecords(_exportFormat).Padding = 0 Then

                ' Load the variable names of the data to read.
                ProcDataHelpers.LoadRowValuesOrBlank(_caseRecords(_exportFormat).Offset, 2, _valuesY, _dataValues, _errorCode)

                ' Load the data into the Y() array.
                If _errorCode = 0 Then
                    ' Increment the number of rows
                    _plotRowCount = _plotRowCount + 1

                    ' Set the case label.
                    With plotPoints(_plotRowCount)
                        .Text = Format$(_caseRecords(_exportFormat).Offset, "")

                        ' Labels are the row number plus the caption when both flags are 1, the
                        ' row number alone when only _sectionStep is 1, the caption alone when
                        ' only _sectionLimit is 1, and blank otherwise.
                        If _sectionStep = 1 Then
                            If _sectionLimit = 1 Then .Text = .Text & StringTable.ReadString(50523) & _caseRecords(_exportFormat).Caption
                        Else
                            If _sectionLimit = 1 Then
                                .Text = _caseRecords(_exportFormat).Caption
                            Else
                                .Text = ""
                            End If
                        End If

                        ' Variable selections
                        .W = 1.0#
                        .F = 1.0#
                        ' Scatter plot points
                        .X = _dataValues(_valuesX(_secondVar).VarNo)
                        .Y = _dataValues(_valuesX(_firstVar).VarNo)

                        ' Control group for connected/disconnected values
                        .Group = _caseRecords(_exportFormat).EndIndex
                    End With

                End If
            End If
        Next _exportFormat

        ' Plot the data if some was found.
        If _plotRowCount > 0 Then
            ' The array was sized for every case. The count is cut to the rows actually loaded,
            ' and no dialog is shown when none were.
            plotParms.NumRows = _plotRowCount

            PlotRenderer3.ShowScatterPlotDialog(plotParms, plotPoints, _currentLevel, _outputLabels, _panelObjects(45).V(0), _reportForm)
        End If

    End Sub
End Class
End Namespace
