' Predicts a group for each row and tallies predicted against known groups, while
' ClassifyMissingness derives a missing-value Status code for a row. CountRecombinants walks the
' rows, and EvaluatePerson loads each row's values into StatusObjects before calling Run. Run
' fills _beliefs with one score per group and sets _bestIndex to the highest. When _mode is 1 the
' scores are raw linear sums; otherwise they are turned into normalized exponentials that sum to
' one.
Namespace Reporting
    Friend NotInheritable Partial Class BeliefPropagator
        Private StatusObjects As Object()

        Private Sub CountRecombinants()
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(90))
            ' Both bounds are inclusive, so the table is (GroupCount+1) square, and row 0 and
            ' column 0 hold totals. It is reset before the ActiveCount check, so an early exit
            ' still leaves a zeroed table.
            _cellFlags = New Integer(GroupCount, GroupCount) {}
            If ActiveCount = 0 Then
                Exit Sub
            End If
            For RowIndex = 1 To NumRows
                If Math.Abs(PlotRecords(RowIndex).Status) <> 1 Then
                    EvaluatePerson()
                    If PlotRecords(RowIndex).Status = 0 Then
                        GroupIndex = PlotRecords(RowIndex).GroupIndex
                        ' Only groups 1..GroupCount are tallied. For example, known group 2
                        ' predicted as 3 adds one to (2,3), (0,3), (2,0) and (0,0).
                        If Not GroupIndex = 0 And GroupIndex <= GroupCount Then
                            _cellFlags(GroupIndex, _bestIndex) += 1
                            _cellFlags(0, _bestIndex) += 1
                            _cellFlags(GroupIndex, 0) += 1
                            _cellFlags(0, 0) += 1
                        End If
                    End If
                End If
            Next
        End Sub

        Private Sub EvaluatePerson()
            ProcDataHelpers.LoadRowValuesOrBlank(PlotRecords(RowIndex).LabelText, Mode, ValueRecords, StatusObjects, Status)
            Run()
            PlotRecords(RowIndex).PredictedGroup = _bestIndex
        End Sub

        Private Sub Run()
            ' _beliefs(0) is later reused as the running maximum in the final selection loop.
            _beliefs(0) = 0
            If _mode = 1 Then
                For SectionIndex = 1 To GroupCount
                    _beliefs(SectionIndex) = _coefficientsTable(SectionIndex, 0)
                    For _colIndex = 1 To SectionCount
                        If _activeFlags(_colIndex) = 1 Then
                            _beliefs(SectionIndex) = _beliefs(SectionIndex) + StatusObjects(Factors(_colIndex).Var.VarNo) * _coefficientsTable(SectionIndex, _colIndex)
                        End If
                    Next
                Next
            Else
                ' The counter grows once per group for each active column, so it ends at
                ' GroupCount times the number of active columns.
                _activeCount = 0
                For SectionIndex = 1 To GroupCount
                    _beliefs(SectionIndex) = _gradientMatrix(SectionIndex, 0)
                    For _colIndex = 1 To SectionCount
                        If _activeFlags(_colIndex) = 1 Then
                            _activeCount += 1
                            _currentValue = StatusObjects(Factors(_colIndex).Var.VarNo)
                            _beliefs(SectionIndex) = _beliefs(SectionIndex) + StatusObjects(Factors(_colIndex).Var.VarNo) * _gradientMatrix(SectionIndex, _colIndex)
                        End If
                    Next
                Next
                _headerFontStyle = 1
                For SectionIndex = 1 To GroupCount
                    _beliefs(SectionIndex) = _beliefs(SectionIndex) + Math.Log(_scales(SectionIndex))
                    If _beliefs(SectionIndex) > _beliefs(_headerFontStyle) Then
                        _headerFontStyle = SectionIndex
                    End If
                Next
                ' Subtracting the largest score before Exp keeps the top term at Exp(0)=1, which
                ' avoids overflow. For scores 1000 and 999, the sum is 1+0.368=1.368, giving about
                ' 0.731 and 0.269.
                _factorLoading = _beliefs(_headerFontStyle)
                _leftOffset = 0
                For SectionIndex = 1 To GroupCount
                    _leftOffset += Math.Exp(_beliefs(SectionIndex) - _factorLoading)
                Next
                For SectionIndex = 1 To GroupCount
                    _beliefs(SectionIndex) = Math.Exp(_beliefs(SectionIndex) - _factorLoading) / _leftOffset
                Next
            End If
            _beliefs(0) = _beliefs(1)
            _bestIndex = 1
            For SectionIndex = 2 To GroupCount
                ' The comparison is strict, so on a tie the lowest group index wins.
                If _beliefs(0) < _beliefs(SectionIndex) Then
                    _beliefs(0) = _beliefs(SectionIndex)
                    _bestIndex = SectionIndex
                End If
            Next
        End Sub

        Private Sub ClassifyMissingness()
            ProcDataHelpers.LoadRowValuesOrBlank(_innerIndex, Mode, ValueRecords, StatusObjects, Status)
            ' Status is recomputed only when the load left it nonzero. It becomes 0 if nothing is
            ' missing, 1 if only section columns are missing, 2 if only the Mode value is missing,
            ' and -1 if both are.
            If Status <> 0 Then
                _pageCursor = 0
                For _tableOffset = 1 To SectionCount
                    If ValueRecords(_tableOffset).IsMissing Then
                        _pageCursor = 1
                        Exit For
                    End If
                Next
                If Not ValueRecords(Mode).IsMissing Then
                    If _pageCursor = 0 Then
                        Status = 0
                    Else
                        Status = 1
                    End If
                ElseIf _pageCursor = 0 Then
                    Status = 2
                Else
                    Status = -1
                End If
            End If
            ' A missing Mode value yields GroupIndex 0, which CountRecombinants excludes from the
            ' tally.
            If Not ValueRecords(Mode).IsMissing Then
                _selectedFactor = StatusObjects(_secondaryFactors(1).Var.VarNo)
                AssignKnownGroup()
            Else
                GroupIndex = 0
            End If
        End Sub
    End Class
End Namespace
