' Computes one-way grouped summary statistics over the filtered rows. A first pass classifies each
' row, keeps the usable ones in PlotRecords, and sums per-group and overall values into
' _designMatrix, which is then divided into means. Groups left with no cases are removed, and the
' survivors are renumbered. A second pass reloads each complete row and builds three things: the
' total cross-product matrix in packed triangular storage (CapacityMatrix), per-group standard
' deviations (_matrixU), and the between-group correction. Subtracting that correction gives
' FlowMatrix and its scaled form _inputMatrix, and both matrices are copied out at the end.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class BeliefPropagator
        Private Sub ComputeStatistics()
            Dim lastGroup As Short
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(91))
            ' Index 0 of each group-indexed array holds the overall totals, and indices 1 to
            ' GroupCount hold the groups.
            ReDim ElementCounts(GroupCount)
            ReDim _designMatrix(GroupCount, SectionCount)
            ReDim _beliefs(GroupCount)
            ReDim _factorWeights(GroupCount)
            ReDim _matrixU(GroupCount, SectionCount)
            _appendixCount = ProcDataHelpers.GetNonEmptyRowCount()
            '                                 START OF DO FOR EACH CASE

            _headerLineCount = 1
            _footerLineCount = _appendixCount
            ReDim StatusObjects(_pageWidthPx)
            NumRows = 0
            ReDim PlotRecords(_footerLineCount)
            For _innerIndex = _headerLineCount To _footerLineCount
                ' Every 1000th row checks for cancellation and writes a progress line to the notes
                ' box.
                If _innerIndex Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & _innerIndex)
                End If
                If FilterEvaluator.CanShowRow(_innerIndex, True) Then
                    ClassifyMissingness()
                    ' Rows with Status of plus or minus 1 are dropped entirely. Other nonzero
                    ' statuses are recorded but add nothing to counts or sums.
                    If Math.Abs(Status) <> 1 Then
                        NumRows = NumRows + 1
                        PlotRecords(NumRows).LabelText = _innerIndex
                        PlotRecords(NumRows).Status = Status
                        PlotRecords(NumRows).GroupIndex = GroupIndex
                        If Status = 0 Then
                            ElementCounts(GroupIndex) = ElementCounts(GroupIndex) + 1
                            ElementCounts(0) = ElementCounts(0) + 1
                            For _colIndex = 1 To SectionCount
                                ' Each factor's value is read from StatusObjects by its variable
                                ' number and added to both its group's sum and the overall sum.
                                _residualSum = CDbl(StatusObjects(Factors(_colIndex).Var.VarNo))
                                _designMatrix(GroupIndex, _colIndex) = _designMatrix(GroupIndex, _colIndex) + _residualSum
                                _designMatrix(0, _colIndex) = _designMatrix(0, _colIndex) + _residualSum
                            Next _colIndex
                        End If
                    End If
                End If
            Next _innerIndex
            ' With fewer kept rows than groups, the routine sets an error header and returns
            ' before any means are formed.
            If NumRows < GroupCount Then
                _headerText = _messages(31)
                Exit Sub
            End If

            ReDim Preserve PlotRecords(NumRows)
            For SectionIndex = 0 To GroupCount
                If ElementCounts(SectionIndex) > 0 Then
                    For _colIndex = 1 To SectionCount
                        ' Sums become means only where the count is positive, so an empty group
                        ' keeps all-zero means.
                        _designMatrix(SectionIndex, _colIndex) = _designMatrix(SectionIndex, _colIndex) / ElementCounts(SectionIndex)
                    Next _colIndex
                End If
            Next SectionIndex

            lastGroup = CShort(GroupCount)
            ' Walking from the highest group down means each removal shifts only groups that have
            ' already been checked. Row group indices above the removed one are decremented to
            ' match the shifted arrays.
            For _innerIndex = lastGroup To 1 Step -1
                If ElementCounts(_innerIndex) = 0 Then
                    For _colIndex = _innerIndex + 1 To GroupCount
                        _gridCount = _colIndex - 1
                        GroupNames(_gridCount) = GroupNames(_colIndex)
                        _tableCells(1, _gridCount) = _tableCells(1, _colIndex)
                        ElementCounts(_gridCount) = ElementCounts(_colIndex)
                        For _dotCount = 1 To SectionCount
                            _designMatrix(_gridCount, _dotCount) = _designMatrix(_colIndex, _dotCount)
                        Next _dotCount
                    Next _colIndex
                    GroupCount = GroupCount - 1
                    For RowIndex = 1 To NumRows
                        If PlotRecords(RowIndex).GroupIndex > _innerIndex Then
                            PlotRecords(RowIndex).GroupIndex = PlotRecords(RowIndex).GroupIndex - 1
                        End If
                    Next RowIndex
                End If
            Next _innerIndex

            ' Gets the packed-storage bounds for the (SectionCount, SectionCount) entry, which
            ' size every triangular matrix below.
            MatrixPrintHelpers.MapTriangularIndexSafe(SectionCount, (SectionCount), _endPage, _startPage)
            ReDim _weightValues(SectionCount)
            ReDim _residualValues(SectionCount)
            ReDim CapacityMatrix(_endPage, _startPage)
            ReDim FlowMatrix(_endPage, _startPage)
            ReDim _inputMatrix(_endPage, _startPage)
            '                                                 BEGIN MAIN LOOP
            For RowIndex = 1 To NumRows
                If PlotRecords(RowIndex).Status = 0 Then
                    ' The first pass kept only row numbers, so each complete row's values are
                    ' loaded again here.
                    ProcDataHelpers.LoadRowValuesOrBlank(PlotRecords(RowIndex).LabelText, Mode, ValueRecords, StatusObjects, Status)
                    For SectionIndex = 1 To SectionCount
                        ' _weightValues are deviations from the overall means, and _residualValues
                        ' are deviations from the row's own group means.
                        _weightValues(SectionIndex) = CDbl(StatusObjects(Factors(SectionIndex).Var.VarNo) - _designMatrix(0, SectionIndex))
                        _residualValues(SectionIndex) = CDbl(StatusObjects(Factors(SectionIndex).Var.VarNo) - _designMatrix(PlotRecords(RowIndex).GroupIndex, SectionIndex))
                    Next SectionIndex
                    For SectionIndex = 1 To SectionCount
                        _plotTickSize = _weightValues(SectionIndex)
                        ' Only entries with the second index at or above the first are
                        ' accumulated, giving the upper triangle of the total cross-product
                        ' matrix.
                        For _axisIndex = SectionIndex To SectionCount
                            MatrixPrintHelpers.MapTriangularIndex(_axisIndex, SectionIndex, _legendIndex, _labelFontSize)
                            CapacityMatrix(_legendIndex, _labelFontSize) = CapacityMatrix(_legendIndex, _labelFontSize) + _plotTickSize * _weightValues(_axisIndex)
                        Next _axisIndex
                    Next SectionIndex
                    For _colIndex = 1 To SectionCount
                        _currentValue2 = _residualValues(_colIndex) * _residualValues(_colIndex)
                        _matrixU(PlotRecords(RowIndex).GroupIndex, _colIndex) = _matrixU(PlotRecords(RowIndex).GroupIndex, _colIndex) + _currentValue2
                        ' Row 0 sums squared deviations from the overall mean, while group rows
                        ' sum squared deviations from their group mean.
                        _matrixU(0, _colIndex) = _matrixU(0, _colIndex) + _weightValues(_colIndex) * _weightValues(_colIndex)
                    Next _colIndex
                End If
            Next RowIndex

            For SectionIndex = 0 To GroupCount
                ' Dividing by count minus one gives sample standard deviations. Groups with one
                ' case or none get 0 instead of a division by zero.
                _scaleX = ElementCounts(SectionIndex) - 1.0
                If _scaleX > 0 Then
                    For _colIndex = 1 To SectionCount
                        _matrixU(SectionIndex, _colIndex) = Math.Sqrt(_matrixU(SectionIndex, _colIndex) / _scaleX)
                    Next _colIndex
                Else
                    For _colIndex = 1 To SectionCount
                        _matrixU(SectionIndex, _colIndex) = 0
                    Next _colIndex
                End If
            Next SectionIndex

            ' The last group serves as reference, so only the first GroupCount minus 1 groups get
            ' a contrast row in _rightMatrix.
            SelectedCount = GroupCount - 1
            _paperWidth = 1 / ElementCounts(GroupCount)
            ReDim _rightMatrix(GroupCount, SectionCount)
            For SectionIndex = 1 To SelectedCount
                For _colIndex = 1 To SectionCount
                    ' Each contrast is the group count times the gap between the group mean and
                    ' the overall mean.
                    _rightMatrix(SectionIndex, _colIndex) = ElementCounts(SectionIndex) * (_designMatrix(SectionIndex, _colIndex) - _designMatrix(0, _colIndex))
                Next _colIndex
            Next SectionIndex

            ReDim Demand(SectionCount)
            _offset = ElementCounts(0)
            _divisor = SelectedCount
            ' Works out to the overall count minus GroupCount.
            _normalizer = _offset - _divisor - 1

            For SectionIndex = 1 To SectionCount
                MatrixPrintHelpers.MapTriangularIndex(SectionIndex, (SectionIndex), RowIndex2, ColumnIndex)
                ' Demand takes the diagonal of the total cross-product matrix.
                Demand(SectionIndex) = CapacityMatrix(RowIndex2, ColumnIndex)
                For _dotCount = 1 To SectionCount
                    If _dotCount >= SectionIndex Then
                        _labelWidth = 0
                        For _colIndex = 1 To SelectedCount
                            For _innerIndex = 1 To SelectedCount
                                _residualMean = _paperWidth
                                If _colIndex = _innerIndex Then
                                    _residualMean += 1 / ElementCounts(_colIndex)
                                End If
                                ' The double sum weights each contrast pair by 1/n of the
                                ' reference group, plus 1/n of the group on the diagonal. Example
                                ' with one variable: groups of 2 and 3 cases with means 1 and 4
                                ' give an overall mean of 2.8 and a contrast of 2 × (1 − 2.8) =
                                ' −3.6. The sum is then 12.96 × (1/3 + 1/2) = 10.8, which equals 2
                                ' × 1.8² + 3 × 1.2².
                                _labelWidth += _rightMatrix(_colIndex, SectionIndex) * _rightMatrix(_innerIndex, _dotCount) * _residualMean
                            Next _innerIndex
                        Next _colIndex
                        MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _dotCount, _colorIndex, _groupIndex)
                        ' Subtracting that between-group part from the total leaves the
                        ' within-group cross products.
                        FlowMatrix(_colorIndex, _groupIndex) = CapacityMatrix(_colorIndex, _groupIndex) - _labelWidth
                        ' When the overall count does not exceed GroupCount, _inputMatrix keeps
                        ' its zeros rather than dividing by a non-positive normalizer.
                        If ElementCounts(0) > GroupCount Then
                            _inputMatrix(_colorIndex, _groupIndex) = FlowMatrix(_colorIndex, _groupIndex) / _normalizer
                        End If
                    End If
                Next _dotCount
            Next SectionIndex

            GlobalSettings.ChartScale = GlobalSettings.ChartScale
            ReDim _covariance(_endPage, _startPage)
            ReDim _expectedMatrix(_endPage, _startPage)
            ' The copies are taken after all accumulation, so _covariance and _expectedMatrix
            ' match the final total and within-group matrices.
            For SectionIndex = 1 To _endPage
                For _colIndex = 1 To _startPage
                    _covariance(SectionIndex, _colIndex) = CapacityMatrix(SectionIndex, _colIndex)
                    _expectedMatrix(SectionIndex, _colIndex) = FlowMatrix(SectionIndex, _colIndex)
                Next _colIndex
            Next SectionIndex
        End Sub

    End Class
End Namespace
