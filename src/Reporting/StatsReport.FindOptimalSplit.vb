' Assigns each case to a cluster by k-means style relocation and measures the resulting spread. It
' first finds each case's nearest and second-nearest starting centres held in _sumMatrix and
' records them in _caseRecords as StartIndex and StepSize. It then rebuilds the centres from those
' assignments and checks that every cluster has data for every variable. RecomputeLinkages and
' IterateClusters run in alternation until a stop condition or the pass limit. Centres are then
' rebuilt once more, and the within-cluster sum of squares and largest scaled distance are
' gathered. Values equal to -1.7E+308 are treated as missing throughout, and distances are
' rescaled to the full variable count.
Namespace Reporting
Partial Friend NotInheritable Class StatsReport

    ''' <summary>
    ''' _solveStatus ends as 3 when the cluster count is not between 2 and the case count minus one,
    ''' 5 when some cluster lacks a value for some variable, 2 when the last allowed pass runs
    ''' without an earlier exit, and otherwise 0.
    ''' </summary>
    Private Sub FindOptimalSplit()
        ' Slots 1 and 2 hold the nearest and second-nearest scaled distances for the current case;
        ' slot 0 is unused.
        ReDim _bestDistances(2)
        ' This large value becomes the weight of any cluster with a single member, where n/(n-1)
        ' would divide by zero.
        _infinityValue = 1.0E+10F
        _solveStatus = 3
        If _clusterCount <= 1 Or _clusterCount >= _caseCount Then Exit Sub

        'loop through stable loop
        For _caseIndex = 1 To _caseCount

            'show progress
            If (_caseIndex Mod 1000) = 0 Then
                ' Every 1000 cases, the user gets a chance to cancel, and a progress line with the
                ' case number, _totalPages and the cluster count is appended.
                ChartHelpers.PollForCancel()
                With _reportForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex & StringTable.ReadString(1157407) & _totalPages & StringTable.ReadString(1157418) & _clusterCount)
                End With
            End If

            'initialize vectors
            StandardizeValues()

            'now store the best two clusters
            _caseRecords(_caseIndex).StartIndex = 1
            _caseRecords(_caseIndex).StepSize = 2

            ' Clusters 1 and 2 fill the best and second-best slots before any other cluster is
            ' compared.
            For _currentIndex = 1 To 2
                _bestDistances(_currentIndex) = 0
                _presentCount = 0

                For _currentVar = 1 To _variableCount
                    ' A value of -1.7E+308 is skipped and does not count toward _presentCount.
                    If _dataRow(_currentVar) = -1.7E+308 Then GoTo l765
                    _groupDistance = (_dataRow(_currentVar) - _sumMatrix(_currentIndex, _currentVar))
                    _bestDistances(_currentIndex) = _bestDistances(_currentIndex) + _groupDistance * _groupDistance
                    ' Only present values are counted, so the sum is scaled up to all variables:
                    ' with 4 variables, 3 present and a sum of 6, the distance becomes 6 / 3 * 4 =
                    ' 8.
                    _presentCount = _presentCount + 1
l765:
                Next _currentVar
                'scale the sum of squares for each cluster
                _bestDistances(_currentIndex) = _bestDistances(_currentIndex) / _presentCount * _variableCount
            Next _currentIndex

            'if the sum of squares in the first cluster is greater than that
            'of the second then interchange them
            If _bestDistances(1) > _bestDistances(2) Then
                ' StartIndex always names the nearer cluster and StepSize the runner-up, so both
                ' indices and distances are swapped together.
                _caseRecords(_caseIndex).StartIndex = 2
                _caseRecords(_caseIndex).StepSize = 1
                SpecialFunctions.Swap(_bestDistances(1), _bestDistances(2))
            End If

            'if number of clusters is only 2, everything else is already determined
            If _clusterCount = 2 Then GoTo l790

            'loop for clusters 3 to the desired number of clusters
            For _groupIndex = 3 To _clusterCount
                ' Each further cluster either displaces the runner-up or, if it is nearer than the
                ' best, takes slot 1 and pushes the old best down.
                _pairDifference = 0
                _presentCount = 0

                For _currentVar = 1 To _variableCount
                    If _dataRow(_currentVar) = -1.7E+308 Then GoTo l770
                    _candidateSum = (_dataRow(_currentVar) - _sumMatrix(_groupIndex, _currentVar))
                    _presentCount = _presentCount + 1
                    _pairDifference = _pairDifference + _candidateSum * _candidateSum
                    ' Stop early once this partial sum reaches the second-best distance. The
                    ' scaling factor _variableCount / _presentCount is at least 1, so the scaled
                    ' value still fails the test below.
                    If _pairDifference >= _bestDistances(2) Then Exit For
l770:
                Next _currentVar

                'scale the sum of squares for this cluster
                _pairDifference = _pairDifference / _presentCount * _variableCount

                'if the sum of squares of this cluster is smaller than that of the
                'best clusters then interchange them
                If _pairDifference < _bestDistances(2) Then
                    ' The new cluster falls between the best and the runner-up, so only the
                    ' runner-up changes.
                    If _pairDifference >= _bestDistances(1) Then
                        _bestDistances(2) = _pairDifference
                        _caseRecords(_caseIndex).StepSize = _groupIndex
                    Else
                        ' The new cluster is nearer than the best, so the old best becomes the
                        ' runner-up in both distance and StepSize before StartIndex is
                        ' overwritten; reversing this order would lose the old best.
                        _bestDistances(2) = _bestDistances(1)
                        _caseRecords(_caseIndex).StepSize = _caseRecords(_caseIndex).StartIndex
                        _bestDistances(1) = _pairDifference
                        _caseRecords(_caseIndex).StartIndex = _groupIndex
                    End If
                End If
            Next _groupIndex
l790:
        Next _caseIndex

        ' ReDim without Preserve zeroes these arrays, so _sumMatrix switches from holding centres
        ' to holding per-cluster sums built from each case's nearest cluster.
        ReDim _groupSizes2(_clusterCount)
        ReDim _countMatrix(_clusterCount, _variableCount)
        ReDim _sumMatrix(_lastIndex, _variableCount)
        For _caseIndex = 1 To _caseCount

            'show progress
            If (_caseIndex Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()
                With _reportForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex & StringTable.ReadString(1157407) & _totalPages & StringTable.ReadString(1157418) & _clusterCount)
                End With
            End If

            StandardizeValues()
            _groupIndex = _caseRecords(_caseIndex).StartIndex
            _groupSizes2(_groupIndex) = _groupSizes2(_groupIndex) + 1
            For _currentVar = 1 To _variableCount
                If _dataRow(_currentVar) <> -1.7E+308 Then
                    _sumMatrix(_groupIndex, _currentVar) = _sumMatrix(_groupIndex, _currentVar) + _dataRow(_currentVar)
                    _countMatrix(_groupIndex, _currentVar) = _countMatrix(_groupIndex, _currentVar) + 1
                End If
            Next _currentVar
        Next _caseIndex

        'check to be sure of having sufficient initial set of individual seeds
        _solveStatus = 1  'all ok
        ' Every cluster needs at least one present value for every variable, or its mean below
        ' would divide by zero.
        For _groupIndex = 1 To _clusterCount
            For _currentVar = 1 To _variableCount
                If _countMatrix(_groupIndex, _currentVar) = 0 Then  'too few seeds; stop
                    ' Setting both loop variables to their limits ends the nested loops after this
                    ' pass.
                    _currentVar = _variableCount
                    _groupIndex = _clusterCount
                    _solveStatus = 5
                End If
            Next _currentVar
        Next _groupIndex
        If _solveStatus = 5 Then Exit Sub
        ' Once the check passes, status 1 is replaced by 0.
        _solveStatus = 0

        'calculate the initial cluster means
        For _groupIndex = 1 To _clusterCount
            _groupCountValue = _groupSizes2(_groupIndex)
            For _currentVar = 1 To _variableCount
                _sumMatrix(_groupIndex, _currentVar) = _sumMatrix(_groupIndex, _currentVar) / _countMatrix(_groupIndex, _currentVar)
            Next _currentVar

            ' For a cluster of n members this stores n/(n+1) and, below, n/(n-1): with n = 4 these
            ' are 0.8 and about 1.33, while a single member keeps the large value set at the
            ' start.
            _dampingFactor(_groupIndex) = _groupCountValue / (_groupCountValue + 1.0)
            _weightRatio(_groupIndex) = _infinityValue

            'if cluster has more than one member
            If _groupCountValue > 1 Then _weightRatio(_groupIndex) = _groupCountValue / (_groupCountValue - 1.0)

            ' Every cluster starts marked active with segment -1 before the first call to
            ' RecomputeLinkages.
            _activeFlags(_groupIndex) = 1
            _assignedSegment(_groupIndex) = -1
        Next _groupIndex

        ChartHelpers.PollForCancel()
        _iterationCount = 0
        ' Each pass runs RecomputeLinkages and then IterateClusters. The loop stops early when
        ' _iterationCount, reset to zero above, equals the case count after RecomputeLinkages, or
        ' after one pass when there are only two clusters.
        For _groupCount = 1 To _maxIterations
            ChartHelpers.PollForCancel()
            RecomputeLinkages()

            If _iterationCount = _caseCount Then Exit For
            IterateClusters()

            If _clusterCount = 2 Then Exit For
            ' Between passes every cluster's segment is reset to 0, unlike the -1 used before the
            ' first pass.
            For _groupIndex = 1 To _clusterCount
                _assignedSegment(_groupIndex) = 0
            Next _groupIndex

            'last pass
            If _groupCount = _maxIterations Then _solveStatus = 2
        Next _groupCount

        _withinSum = 0.0
        _averageValue = 0.0
        ' The arrays are zeroed again so the final centres are rebuilt from the assignments left
        ' by the iterations.
        ReDim _sumMatrix(_lastIndex, _variableCount)
        ReDim _countMatrix(_clusterCount, _variableCount)

        For _caseIndex = 1 To _caseCount

            'show progress
            If (_caseIndex Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()
                With _reportForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex & StringTable.ReadString(1157407) & _totalPages & StringTable.ReadString(1157418) & _clusterCount)
                End With
            End If

            StandardizeValues()
            _rowGroup = _caseRecords(_caseIndex).StartIndex

            For _currentVar = 1 To _variableCount
                If _dataRow(_currentVar) <> -1.7E+308 Then
                    _sumMatrix(_rowGroup, _currentVar) = _sumMatrix(_rowGroup, _currentVar) + _dataRow(_currentVar)
                    _countMatrix(_rowGroup, _currentVar) = _countMatrix(_rowGroup, _currentVar) + 1
                End If
            Next _currentVar
        Next _caseIndex

        'calculate cluster means
        ChartHelpers.PollForCancel()
        For _currentVar = 1 To _variableCount
            For _groupIndex = 1 To _clusterCount
                ' A cluster with no present value for a variable keeps a zero centre for it
                ' instead of dividing by zero.
                If _countMatrix(_groupIndex, _currentVar) > 0 Then _sumMatrix(_groupIndex, _currentVar) = _sumMatrix(_groupIndex, _currentVar) / _countMatrix(_groupIndex, _currentVar)
            Next _groupIndex
        Next _currentVar

        'calculate pooled variance
        _maxSpread = 0.0
        For _caseIndex = 1 To _caseCount

            'show progress
            If (_caseIndex Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()
                With _reportForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex)
                End With
            End If
            StandardizeValues()
            _groupOfCase = _caseRecords(_caseIndex).StartIndex
            ' Each case is measured against every centre up to _currentModel. Only the squared
            ' terms against the case's own cluster add to the within sum and to its count of
            ' present values.
            For _varIndex = 1 To _currentModel
                _clusterStdDev = 0
                _centrePresentCount = 0
                For _currentVar = 1 To _variableCount
                    If _dataRow(_currentVar) = -1.7E+308 Then GoTo l1125
                    _groupDistance = (_dataRow(_currentVar) - _sumMatrix(_varIndex, _currentVar))
                    _groupDistance = _groupDistance * _groupDistance
                    If _groupOfCase = _varIndex Then
                        _withinSum = _withinSum + _groupDistance
                        _averageValue = _averageValue + 1
                    End If
                    _clusterStdDev = _clusterStdDev + _groupDistance
                    _centrePresentCount = _centrePresentCount + 1
l1125:
                Next _currentVar
                If _centrePresentCount > 0 Then
                    ' The largest of these distances, scaled as in the first pass and
                    ' square-rooted, is kept in _maxSpread.
                    _clusterStdDev = Math.Sqrt(_clusterStdDev / _centrePresentCount * _variableCount)
                    If _maxSpread < _clusterStdDev Then _maxSpread = _clusterStdDev
                End If
            Next _varIndex
        Next _caseIndex
        ' This turns the mean squared term per present value into a total over all cases and
        ' variables: a sum of 50 over 100 present values with 20 cases and 5 variables gives 50 /
        ' 100 * 20 * 5 = 50.
        _withinSum = _withinSum / _averageValue * _caseCount * _variableCount
    End Sub

End Class
End Namespace
