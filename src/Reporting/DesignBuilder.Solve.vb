' Builds, for each model term, a triangular block of values taken from a pivoted working matrix
' and stores it as one layer of Tensor; the ErrorTerm layer holds the block left after every
' selected term has been pivoted in. Distances is the source and is never changed here. _matrixB
' is the working copy that PivotTableau changes one column at a time, and Matrix keeps the state
' after all selected terms are pivoted. Selected terms get the change caused by pivoting their own
' columns again on that state. Active unselected terms start from the Distances block and subtract
' the shares of earlier terms whose names they contain. TermDF is then adjusted, and a negative
' TermDF stops the routine with _errorMessage set.
Namespace Reporting
Partial Friend NotInheritable Class DesignBuilder


    ''' <summary>
    ''' The steps run in a fixed order: Matrix must be filled before the per-term pass, and the
    ''' layers of earlier terms must be final before later unselected terms read them.
    ''' </summary>
    Private Sub Solve()

        With _panel

            StyleMapper.AppendLine(.RichTextBox_Notes, _messages(86))

            ' Starts the working copy _matrixB from Distances before any pivoting.
            Call MatrixPrintHelpers.CopyRowsThresholded(1, _intValue98, 1, _intValue97, Distances, _matrixB, 1)

            ChartHelpers.PollForCancel()

            ' _intValue84 is the last pivot column used so far, so each term's range begins one
            ' past it.
            _intValue84 = 0

            ' Gets the triangular storage extents for the LastIndex by LastIndex corner. Tensor,
            ' _realMatrix01 and _realMatrix02 are all sized from these.
            MatrixPrintHelpers.MapTriangularIndexSafe(LastIndex, LastIndex, _intValue83, _intValue82)


            ' ReDim without Preserve clears every layer, so layers of terms that are not handled
            ' below start at zero.
            ReDim Tensor(ErrorTerm, _intValue83, _intValue82)

            For TokenCursor = 1 To Config.TermCount

                If Selected(TokenCursor) = 1 Then
                    ' Selected terms own consecutive pivot columns. TermDF of 2 and 3 give columns
                    ' 1..2 and then 3..5.
                    _intValue81 = _intValue84 + 1

                    _intValue84 = _intValue84 + TermDF(TokenCursor)

                    For _intValue80 = _intValue81 To _intValue84
                        MatrixRoutines.PivotTableau(_intValue80, ScanRow, _matrixB, _intArray21)
                    Next


                End If


            Next

            ChartHelpers.PollForCancel()

            ' Keeps the state with all selected terms pivoted in Matrix, the baseline used by
            ' every later difference.
            Call MatrixPrintHelpers.CopyRowsThresholded(1, _intValue98, 1, _intValue97, _matrixB, Matrix, 1)

            ChartHelpers.PollForCancel()


            ' The block is the lower-right corner at rows and columns
            ' MatrixSize+1..MatrixSize+LastIndex. Only the upper triangle, ColumnCounter >=
            ' Offset, is stored.
            For Offset = 1 To LastIndex

                ColCursor = MatrixSize + Offset

                For ColumnCounter = Offset To LastIndex
                    MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter,
                           LayerIndexD, LayerIndexC)

                    MatrixPrintHelpers.MapTriangularIndex(ColCursor, MatrixSize + ColumnCounter, _intValue75, _intValue74)


                    ' Layer ErrorTerm gets the corner exactly as it stands after all selected
                    ' terms are pivoted.
                    Tensor(ErrorTerm, LayerIndexD, LayerIndexC) = _matrixB(_intValue75, _intValue74)

                Next


            Next

            _intValue84 = 0

            _intValue72 = 0

            For _intValue71 = 1 To Config.TermCount

                If Selected(_intValue71) = 1 Then

                    ChartHelpers.PollForCancel()

                    _intValue72 = _intValue72 + 1

                    ' The first selected term reuses _matrixB and _intArray21 as the first loop
                    ' left them. Later terms restart from Matrix with every flag in _intArray21
                    ' set to 1, so each term is measured alone against the full state.
                    If _intValue72 > 1 Then


                        Call MatrixPrintHelpers.CopyRowsThresholded(1, _intValue98, 1, _intValue97, Matrix, _matrixB, 0)

                        For ColCursor = 1 To ScanRow
                            _intArray21(ColCursor) = 1
                        Next


                    End If

                    _intValue81 = _intValue84 + 1

                    ' The same arithmetic as the first loop, start + TermDF - 1, so each term
                    ' pivots the same columns it used there.
                    _intValue84 = _intValue81 + TermDF(_intValue71) - 1

                    For _intValue80 = _intValue81 To _intValue84
                        MatrixRoutines.PivotTableau(_intValue80, ScanRow, _matrixB, _intArray21)
                    Next

                    For Offset = 1 To LastIndex
                        ColCursor = MatrixSize + Offset

                        MatrixPrintHelpers.MapTriangularIndex(ColCursor, ColCursor,
                        _intValue75, _intValue74)

                        ' The diagonal difference decides the sign of the whole row Offset of this
                        ' layer.
                        RawValue = _matrixB(_intValue75, _intValue74) -
                            Matrix(_intValue75, _intValue74)

                        ' _intValue70 is -1 or 0. In the If below, -1 counts as True, so a row is
                        ' negated only when its diagonal difference is negative. For example, a
                        ' diagonal of -2.5 and an off-diagonal of 0.4 are stored as 2.5 and -0.4.
                        If RawValue < 0.0 Then
                            _intValue70 = -1
                        Else
                            _intValue70 = 0
                        End If

                        For ColumnCounter = Offset To LastIndex
                            _intValue69 = MatrixSize + ColumnCounter

                            MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter,
                              LayerIndexD, LayerIndexC)


                            MatrixPrintHelpers.MapTriangularIndex(ColCursor, _intValue69,
                            _intValue75, _intValue74)


                            Tensor(_intValue71, LayerIndexD, LayerIndexC) = _matrixB(_intValue75, _intValue74) -
                                Matrix(_intValue75, _intValue74)

                            If _intValue70 Then Tensor(_intValue71, LayerIndexD, LayerIndexC) = -Tensor(_intValue71, LayerIndexD, LayerIndexC)

                            ' Differences smaller in size than GlobalSettings.ChartScale are
                            ' stored as exact zero.
                            If Math.Abs(Tensor(_intValue71, LayerIndexD, LayerIndexC)) < GlobalSettings.ChartScale Then Tensor(_intValue71, LayerIndexD, LayerIndexC) = 0

                        Next

                    Next

                End If

            Next


            ' _realMatrix02 holds the block before the latest pivot step and _realMatrix01 holds
            ' one step's contribution. Both use the triangular shape of Tensor.
            ReDim _realMatrix02(_intValue83, _intValue82), _realMatrix01(_intValue83, _intValue82)

            ' The range includes ErrorTerm itself, so that layer is rebuilt here when
            ' ActiveFlags(ErrorTerm) is 1.
            For _intValue71 = 1 To ErrorTerm

                If ActiveFlags(_intValue71) = 1 AndAlso Selected(_intValue71) <> 1 Then
                    For Offset = 1 To LastIndex
                        ChartHelpers.PollForCancel()

                        ColCursor = MatrixSize + Offset

                        For ColumnCounter = Offset To LastIndex
                            _intValue69 = MatrixSize + ColumnCounter
                            MatrixPrintHelpers.MapTriangularIndex(ColCursor, _intValue69,
                             _intValue75, _intValue74)

                            MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter,
                             LayerIndexD, LayerIndexC)

                            _realMatrix02(LayerIndexD, LayerIndexC) = Distances(_intValue75, _intValue74)

                            ' An unselected term starts from the unpivoted Distances block, and
                            ' _realMatrix02 records the same values as the "before" state.
                            Tensor(_intValue71, LayerIndexD, LayerIndexC) = Distances(_intValue75, _intValue74)


                        Next

                    Next

                    ' ReDim clears every flag in _intArray21, and _matrixB is reloaded from
                    ' Distances, so pivoting for this term starts fresh.
                    ReDim _intArray21(ScanRow)

                    Call MatrixPrintHelpers.CopyRowsThresholded(1, _intValue98, 1, _intValue97, Distances, _matrixB, 0)

                    _intValue84 = 0

                    ' Only earlier terms are examined. Their layers were already computed in
                    ' earlier passes of this ascending loop, which the Else branch below relies
                    ' on.
                    For TokenCursor = 1 To _intValue71 - 1
                        If ActiveFlags(TokenCursor) > 0 Then
                            _intValue68 = 1

                            _intValue67 = Len(TermNames(TokenCursor, 0))

                            ' _intValue68 stays 1 only if every character of the earlier term's
                            ' name occurs somewhere in this term's name. "AB" passes against "ABC"
                            ' and "AD" fails. An empty name never enters the loop and so counts as
                            ' contained.
                            For ColCursor = 1 To _intValue67

                                If InStr(TermNames(_intValue71, 0), Mid(TermNames(TokenCursor, 0), ColCursor, 1)) = 0 Then
                                    ' Setting the loop variable to its limit ends the character
                                    ' scan after the first miss.
                                    ColCursor = _intValue67
                                    _intValue68 = 0
                                End If

                            Next

                            If _intValue68 = 1 Then
                                ' Pivots accumulate on _matrixB across contained selected terms.
                                ' The step's share is the block before this pivot minus the block
                                ' after it.
                                If Selected(TokenCursor) = 1 Then

                                    _intValue81 = _intValue84 + 1

                                    _intValue84 = _intValue81 + TermDF(TokenCursor) - 1

                                    For _intValue80 = _intValue81 To _intValue84
                                        MatrixRoutines.PivotTableau(_intValue80, ScanRow, _matrixB, _intArray21)
                                    Next

                                    For Offset = 1 To LastIndex
                                        ColCursor = MatrixSize + Offset

                                        For ColumnCounter = Offset To LastIndex
                                            _intValue69 = MatrixSize + ColumnCounter
                                            MatrixPrintHelpers.MapTriangularIndex(ColCursor, _intValue69,
                                           _intValue75, _intValue74)

                                            MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter,
                                            LayerIndexD, LayerIndexC)

                                            _realMatrix01(LayerIndexD, LayerIndexC) = _realMatrix02(LayerIndexD, LayerIndexC) - _matrixB(_intValue75, _intValue74)

                                            If Math.Abs(_realMatrix01(LayerIndexD, LayerIndexC)) < GlobalSettings.ChartScale Then _realMatrix01(LayerIndexD, LayerIndexC) = 0

                                            ' The new block becomes the "before" state for the
                                            ' next contained selected term.
                                            _realMatrix02(LayerIndexD, LayerIndexC) = _matrixB(_intValue75, _intValue74)

                                        Next

                                    Next
                                Else
                                    ' A contained unselected term contributes its whole finished
                                    ' layer.
                                    For Offset = 1 To LastIndex
                                        For ColumnCounter = Offset To LastIndex
                                            MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)

                                            _realMatrix01(LayerIndexD, LayerIndexC) =
                                                      Tensor(TokenCursor, LayerIndexD, LayerIndexC)
                                        Next
                                    Next

                                End If

                                ' The contained term's degrees of freedom are taken from this
                                ' term's count, which can go negative and is checked at the end.
                                TermDF(_intValue71) = TermDF(_intValue71) - TermDF(TokenCursor)

                                For Offset = 1 To LastIndex
                                    For ColumnCounter = Offset To LastIndex
                                        MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)


                                        ' Removes the contained term's share from this term's
                                        ' layer, then zeroes entries below ChartScale.
                                        Tensor(_intValue71, LayerIndexD, LayerIndexC) =
                                          Tensor(_intValue71, LayerIndexD, LayerIndexC) -
                                                  _realMatrix01(LayerIndexD, LayerIndexC)

                                        If Math.Abs(Tensor(_intValue71, LayerIndexD, LayerIndexC)) < GlobalSettings.ChartScale Then Tensor(_intValue71, LayerIndexD, LayerIndexC) = 0

                                    Next

                                Next


                            Else
                                ' A term whose name is not contained contributes nothing.
                                For Offset = 1 To LastIndex
                                    For ColumnCounter = Offset To LastIndex
                                        MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)

                                        _realMatrix01(LayerIndexD, LayerIndexC) = 0

                                    Next
                                Next

                                ' Skipped selected terms still advance _intValue84, keeping later
                                ' column ranges aligned with the consecutive layout.
                                If Selected(TokenCursor) = 1 Then
                                    _intValue81 = _intValue84 + 1

                                    _intValue84 = _intValue81 + TermDF(TokenCursor) - 1
                                End If

                            End If
                        End If
                    Next

                End If

            Next




            ' Starts from VariableCount - 1 and subtracts every active term's TermDF, already
            ' reduced above. For example, 20 variables and active TermDF values 2 and 3 give 19 -
            ' 5 = 14.
            TermDF(ErrorTerm) = Config.VariableCount - 1   'number of unincorporation vars


            For TokenCursor = 1 To Config.TermCount

                If ActiveFlags(TokenCursor) > 0 Then
                    TermDF(ErrorTerm) = TermDF(ErrorTerm) - TermDF(TokenCursor)
                End If


            Next


            ChartHelpers.PollForCancel()


            ' The error layer was filled before any threshold was applied, so its small entries
            ' are zeroed here.
            For Offset = 1 To LastIndex
                For ColumnCounter = Offset To LastIndex
                    MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)

                    If Math.Abs(Tensor(ErrorTerm, LayerIndexD, LayerIndexC)) < GlobalSettings.ChartScale Then
                        Tensor(ErrorTerm, LayerIndexD, LayerIndexC) = 0
                    End If


                Next
            Next

            ChartHelpers.PollForCancel()


            ' Every layer up to ErrorTerm is checked, whether or not it is active.
            For TokenCursor = 1 To ErrorTerm

                ' A layer with zero degrees of freedom is cleared.
                If TermDF(TokenCursor) = 0 Then
                    For Offset = 1 To LastIndex
                        For ColumnCounter = Offset To LastIndex

                            MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)

                            Tensor(TokenCursor, LayerIndexD, LayerIndexC) = 0
                        Next
                    Next

                ElseIf TermDF(TokenCursor) < 0 Then

                    ' A negative count sets _errorMessage and leaves at once, so later layers are
                    ' not cleared.
                    _errorMessage = StringTable.ReadString(827458)
                    Exit Sub
                End If


            Next

            ChartHelpers.PollForCancel()


        End With


    End Sub


End Class
End Namespace
