' Fills two parallel sample buffers for a box-plot comparison, either from two separate numeric
' variables or from one variable split into two groups by row classification. Both routines reset
' the same shared arrays, statistics and t-test accumulator, then walk rows _startRowIndex to
' _endRowIndex, skipping rows the filter hides and cells that are missing. Each kept value goes
' into a 1-based slot of its group's array with its row number as text, while the group's Mean
' field accumulates a running sum rather than an average. Progress is reported and cancellation
' polled every thousand rows.
Namespace Reporting
    Partial Friend NotInheritable Class BoxPlotBuilder

        ''' <summary>
        ''' Treats the two chosen variables as the two samples, so a row can feed one, both or
        ''' neither group and the two counts may differ.
        ''' </summary>
        Private Sub ComputeTwoSampleStats()
            StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, _labelNames(89))
            _variableCell.VarNo = _allFactors(_selectedFactor).Var.VarNo
            _controlCell.VarNo = _allFactors(_selectedLevel).Var.VarNo
            _variableCell.InternalType = ZENDEZO.Enums._InternalType.Numeric
            _controlCell.InternalType = ZENDEZO.Enums._InternalType.Numeric
            _leftNumberText = ProcDataHelpers.GetVarDisplayName(_allFactors(_selectedFactor), _outputColumn, 0)
            _rightNumberText = ProcDataHelpers.GetVarDisplayName(_allFactors(_selectedLevel), _outputColumn, 0)
            _leftReportText = _leftNumberText
            _rightReportText = _rightNumberText
            ' Arrays are written from index 1 because N is incremented before use, leaving slot 0
            ' unused, so _lastIndex must be at least the number of non-missing rows.
            ReDim _groupOneValues(_lastIndex)
            ReDim _groupTwoValues(_lastIndex)
            ReDim _groupOneNames(_lastIndex)
            ReDim _groupTwoNames(_lastIndex)
            MultiGroupAnalysis.ResetMean(_groupOneStats)
            MultiGroupAnalysis.ResetMean(_groupTwoStats)
            MultiGroupAnalysis.ResetTwoMeansTTest(_twoMeansTestA)
            For _currentRow = _startRowIndex To _endRowIndex
                ' Fires whenever the row number is a multiple of 1000, including row 0 if the
                ' range starts there.
                If _currentRow Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
                End If
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _variableCell.Row = _currentRow
                    _cellCacheValue = ProcDataHelpers.GetSheetValue(_variableCell)
                    If Not _variableCell.IsMissing Then
                        _groupOneStats.N = _groupOneStats.N + 1
                        _groupOneValues(CInt(_groupOneStats.N)) = CDbl(_cellCacheValue)
                        _groupOneNames(CInt(_groupOneStats.N)) = CStr(_currentRow)
                        ' Mean holds a sum at this point: values 4, missing, 6 give N = 2, slots 1
                        ' and 2 holding 4 and 6, and Mean = 10.
                        _groupOneStats.Mean = _groupOneStats.Mean + _cellCacheValue
                    End If
                    _controlCell.Row = _currentRow
                    _cellCacheValue = ProcDataHelpers.GetSheetValue(_controlCell)
                    If Not _controlCell.IsMissing Then
                        _groupTwoStats.N = _groupTwoStats.N + 1
                        _groupTwoValues(CInt(_groupTwoStats.N)) = CDbl(_cellCacheValue)
                        _groupTwoNames(CInt(_groupTwoStats.N)) = CStr(_currentRow)
                        _groupTwoStats.Mean = _groupTwoStats.Mean + _cellCacheValue
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Compares one variable across two classification groups; visible rows whose group code
        ''' matches neither _groupOneCode nor _groupTwoCode add nothing.
        ''' </summary>
        Private Sub BuildComparisonReport()
            StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, _labelNames(3))
            _variableCell.VarNo = _allFactors(_selectedFactor).Var.VarNo
            _variableCell.InternalType = ZENDEZO.Enums._InternalType.Numeric
            _factorLabel = ProcDataHelpers.GetVarDisplayName(_allFactors(_selectedFactor), _outputColumn, 0)
            ReDim _groupOneValues(_lastIndex)
            ReDim _groupTwoValues(_lastIndex)
            ReDim _groupOneNames(_lastIndex)
            ReDim _groupTwoNames(_lastIndex)
            MultiGroupAnalysis.ResetMean(_groupOneStats)
            MultiGroupAnalysis.ResetMean(_groupTwoStats)
            MultiGroupAnalysis.ResetTwoMeansTTest(_twoMeansTestA)
            _factorOneText = ProcDataHelpers.GetVarDisplayName(_allFactors(_selectedFactor), _outputColumn, 0)
            _leftNumberText = CellClassifier.FormatFactorLabel(_groupOneCode, _breakParameters, _factors, _factorLevelTable, _outputColumn, _valueCode, False)
            _rightNumberText = CellClassifier.FormatFactorLabel(_groupTwoCode, _breakParameters, _factors, _factorLevelTable, _outputColumn, _valueCode, False)
            ' Report labels join the factor's display name, a fixed string from the table, and
            ' each group's formatted level label.
            _leftReportText = _factorOneText & StringTable.ReadString(950758) & _leftNumberText
            _rightReportText = _factorOneText & StringTable.ReadString(950758) & _rightNumberText
            For _currentRow = _startRowIndex To _endRowIndex
                If _currentRow Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
                End If
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    ' Classified once per visible row; _lastRowStatus keeps the code of the last
                    ' visible row after the loop ends.
                    _lastRowStatus = CellClassifier.ClassifyRowGroup(_currentRow, _breakParameters, _factors, _factorLevelTable)
                    If _lastRowStatus = _groupOneCode Then
                        _variableCell.Row = _currentRow
                        _cellCacheValue = ProcDataHelpers.GetSheetValue(_variableCell)
                        If Not _variableCell.IsMissing Then
                            _groupOneStats.N = _groupOneStats.N + 1
                            _groupOneValues(CInt(_groupOneStats.N)) = CDbl(_cellCacheValue)
                            _groupOneNames(CInt(_groupOneStats.N)) = CStr(_currentRow)
                            _groupOneStats.Mean = _groupOneStats.Mean + _cellCacheValue
                        End If
                    End If
                    ' A separate If rather than ElseIf, so if both group codes were equal a row
                    ' would be read twice and counted in both samples.
                    If _lastRowStatus = _groupTwoCode Then
                        _variableCell.Row = _currentRow
                        _cellCacheValue = ProcDataHelpers.GetSheetValue(_variableCell)
                        If Not _variableCell.IsMissing Then
                            _groupTwoStats.N = _groupTwoStats.N + 1
                            _groupTwoValues(CInt(_groupTwoStats.N)) = CDbl(_cellCacheValue)
                            _groupTwoNames(CInt(_groupTwoStats.N)) = CStr(_currentRow)
                            _groupTwoStats.Mean = _groupTwoStats.Mean + _cellCacheValue
                        End If
                    End If
                End If
            Next
        End Sub
    End Class
End Namespace
