' Builds a mean-centred cross-product matrix over the design columns of the selected terms, using
' two passes over the cases with positive weight. The first pass sums each column to get its mean.
' The second pass adds the product of every pair of deviations into a packed triangular array.
' Both passes rebuild each case's columns the same way, through group statistics, index sums and
' LoadVariables filling Coefficients, so the means and deviations describe the same values.
' Progress goes to the notes box, and cancellation is polled between stages.
Namespace Reporting
    Friend NotInheritable Partial Class DesignBuilder


        ''' <summary>
        ''' Builds the design columns for each active case and accumulates
        ''' their means and the cross-products of their deviations.
        ''' </summary>
        Private Sub RunAnalysis()
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, _messages(85))
            End With

            MatrixSize = 0
            ' ActiveFlags keeps the selection as it was before terms are dropped from Selected,
            ' and it marks the error term active even though Selected excludes it.
            ReDim ActiveFlags(ErrorTerm)

            For TokenCursor = 1 To Config.StartIndex
                ActiveFlags(TokenCursor) = Selected(TokenCursor)

                If Selected(TokenCursor) = 1 Then
                    ' A term whose first name contains the table string is deselected and adds no
                    ' columns; any other selected term adds its TermDF, so two terms with 2 and 3
                    ' df give MatrixSize 5.
                    If InStr(TermNames(TokenCursor, 0), StringTable.ReadString(37525)) > 0 Then
                        Selected(TokenCursor) = 0
                    Else
                        MatrixSize = MatrixSize + TermDF(TokenCursor)
                    End If
                End If
            Next TokenCursor

            ChartHelpers.PollForCancel()

            Selected(ErrorTerm) = 0
            ActiveFlags(ErrorTerm) = 1

            ' The total column count is the existing columns up to LastIndex plus the design
            ' degrees of freedom.
            ScanRow = LastIndex + MatrixSize
            ProcessSelectedRows()

            ' Above 2000 columns the error message is set and the routine returns before any
            ' matrix is allocated.
            If ScanRow > 2000 Then
                _errorMessage = _messages(66)
                Exit Sub
            End If

            ' Mapping the last diagonal cell gives the largest packed indices, which size the
            ' three triangular arrays below.
            MatrixPrintHelpers.MapTriangularIndexSafe(ScanRow, ScanRow, _intValue98, _intValue97)
            ChartHelpers.PollForCancel()

            ReDim Coefficients(ScanRow)
            ReDim Targets(ScanRow)
            ReDim _intArray21(ScanRow)
            ReDim Distances(_intValue98, _intValue97)
            ReDim _matrixB(_intValue98, _intValue97)
            ReDim Matrix(_intValue98, _intValue97)
            _activeCount = 0

            'Accumulate the column sums
            For _caseIndex2 = _firstCase To ObsCount
                If _caseIndex2 Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(920710) & CStr(_caseIndex2))
                End If

                ' The weight only decides whether a case is used, and the same test is applied in
                ' both passes, so the sums are unweighted counts over the same cases.
                If _caseWeights(_caseIndex2) > 0 Then
                    ProcDataHelpers.LoadRowValuesOrBlank(_caseIndex2, _blockSize, _valueEntries, _numericValues, _blockLength)

                    For CharCode = 1 To Config.ColumnIndex
                        ShiftedCounts(CharCode) = PatternTables.ComputeGroupStatistic(_numericValues(FactorTypes(CharCode).Var.VarNo), FirstSeen(CharCode), CharCode, FactorTypes(CharCode).Var.DataType, _missingValues)
                    Next CharCode

                    PatternTables.ComputeLinearSumFactors(Config, ShiftedCounts, Mapping, StateCursor)
                    PatternTables.ComputeLinearSumWithOffset(Config.ColumnIndex, ShiftedCounts, _cellProducts, TargetState)
                    ' Reach counts the cases falling in each cell index, and only in the first
                    ' pass, so each case is counted once.
                    Reach(StateCursor) = Reach(StateCursor) + 1
                    LoadVariables()
                    _activeCount = _activeCount + 1

                    For ColCursor = 1 To ScanRow
                        Targets(ColCursor) = Targets(ColCursor) + Coefficients(ColCursor)
                    Next ColCursor
                End If
            Next _caseIndex2

            ' With no qualifying case, the means and cross-products stay zero and there is no
            ' division by zero.
            If _activeCount > 0 Then
                'Column means
                For ColCursor = 1 To ScanRow
                    Targets(ColCursor) = Targets(ColCursor) / _activeCount
                Next ColCursor

                'Accumulate the cross-products of the deviations
                For _caseIndex2 = _firstCase To ObsCount
                    If _caseIndex2 Mod 50 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(920735) & CStr(_caseIndex2))
                    End If

                    If _caseWeights(_caseIndex2) > 0 Then
                        ProcDataHelpers.LoadRowValuesOrBlank(_caseIndex2, _blockSize, _valueEntries, _numericValues, _blockLength)

                        For CharCode = 1 To Config.ColumnIndex
                            ShiftedCounts(CharCode) = PatternTables.ComputeGroupStatistic(_numericValues(FactorTypes(CharCode).Var.VarNo), FirstSeen(CharCode), CharCode, FactorTypes(CharCode).Var.DataType, _missingValues)
                        Next CharCode

                        PatternTables.ComputeLinearSumFactors(Config, ShiftedCounts, Mapping, StateCursor)
                        PatternTables.ComputeLinearSumWithOffset(Config.ColumnIndex, ShiftedCounts, _cellProducts, TargetState)
                        LoadVariables()

                        For ColCursor = 1 To ScanRow
                            ' This is the deviation of the outer column from its mean, computed
                            ' once per column and reused for the whole inner loop.
                            _realValue40 = SpecialFunctions.SafeAdd(Coefficients(ColCursor), -Targets(ColCursor))

                            ' Only pairs whose row is at or after the column are visited, so each
                            ' pair is stored once; with ScanRow 3 there are 6 updates per case.
                            For _intValue87 = ColCursor To ScanRow
                                MatrixPrintHelpers.MapTriangularIndex(_intValue87, ColCursor, _intValue86, _colIndex)
                                Distances(_intValue86, _colIndex) = Distances(_intValue86, _colIndex) + _realValue40 * SpecialFunctions.SafeAdd(Coefficients(_intValue87), -Targets(_intValue87))
                            Next _intValue87
                        Next ColCursor
                    End If
                Next _caseIndex2
            End If

            ' Height is set to the number of cases used, which was also the divisor for the means.
            Config.Height = _activeCount
        End Sub

    End Class
End Namespace
