' Two private routines of a partial report class. ReadColumnMap turns a packed list of panel
' indices into signed column entries and derives a column count from one panel value.
' AccumulateRows walks the data rows and classifies each one by which values are present. For
' complete rows it builds a symmetric 3x3 weighted cross-product matrix, running weighted means,
' centred sums and plot points. The two routines share no state with each other; AccumulateRows
' works only through class fields such as _regression, _rowData, _rowValues and _plotPoints, and
' finishes by setting degrees of freedom unless a centred sum is too small.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

#Region "Methods"

     ''' <summary>
     ''' Reads three string-table entries as one run of fixed-width four-character fields, each
     ''' holding a panel index. A 12-character run gives three fields; with 13 characters, CInt(13 /
     ''' 4) still gives 3, so the trailing characters are ignored.
     ''' </summary>
     Private Sub ReadColumnMap(ByRef Info As RegressionTypes.LinRegType, ByRef FormInfo() As Reporting2.PanelObjType)

          '! Find which column is which variable.

          Dim I As Integer
          Dim K As Integer
          Dim Temp As String
          Temp = StringTable.ReadString(981476)
          Temp = Temp & StringTable.ReadString(981557)
          Temp = Temp & StringTable.ReadString(981646)
          Info.OneHotCount = CInt(Len(Temp) / 4)
          ' The array gets slots 0 to OneHotCount, but the loop below fills only from 1.
          ReDim Info.OneHotColumns(Info.OneHotCount)

          ' A first value of 2, 3 or 4 on panel entry 15 sets _columnCount to 50, 100 or 500 and
          ' then forces AllRows to 1. For example, 3 gives 100 columns and AllRows 1. Any value of
          ' 1 or less leaves _columnCount at 0 and AllRows unchanged, while a value above 4 gives
          ' 0 columns with AllRows 1.
          Info.AllRows = CInt(FormInfo(15).V(0))

          _columnCount = 0
          If Info.AllRows > 1 Then
               Select Case Info.AllRows
                    Case 2
                         _columnCount = 50
                    Case 3
                         _columnCount = 100
                    Case 4
                         _columnCount = 500
               End Select
               Info.AllRows = 1
          End If

          For I = 1 To Info.OneHotCount
               K = CInt(Val(Mid(Temp, (I - 1) * 4 + 1, 4)))
               ' Find the column index of the variables on the main input panel.
               If FormInfo(K).V(0) = 0 Then
                    ' The sign records the panel state: the index is stored negated when that
                    ' panel entry's first value is zero, and positive otherwise.
                    Info.OneHotColumns(I) = -K
               Else
                    Info.OneHotColumns(I) = K
               End If
          Next I
     End Sub

     ''' <summary>
     ''' Resets counters, then makes one pass over rows 1 to Nrows. Only rows that pass
     ''' FilterEvaluator and have X, Y and positive F and W values feed the matrix, means and plot
     ''' points.
     ''' </summary>
     Private Sub AccumulateRows()
          '**
          '* Initialize regression variables
          '
          _regression.Warning = ""

          ReDim _colValues(_regression.MaxColUsed)

          ReDim _regression.RowUsed(_regression.Nrows)

          For _rowIndex = 1 To _regression.VariableCount
               ' -1.7E+308 is the start value for the running extremes and is also the marker
               ' tested below for a missing X or Y.
               _regression.Min(_rowIndex) = 1.7E+308
               _regression.Max(_rowIndex) = -1.7E+308
          Next
          _regression.NRowsUsed = 0
          _regression.NPredOnly = 0
          _regression.NRowsEst = 0
          _regression.NRowsFiltered = 0
          _regression.NumFMiss = 0
          _regression.NumXMiss = 0
          _regression.SampleCount = 0.0#
          _regression.SumWeights = 0.0#

          ReDim _rowValues(2)
          ' While _firstRow is 1, a complete row only sets the means. Because SumWeights then
          ' equals that row's weight, meanDelta becomes value minus the old mean, so the mean
          ' lands exactly on the value.
          _firstRow = 1
          ReDim _plotPoints(_regression.Nrows)
          ReDim _regression.RowComplete(_regression.Nrows)
          For _rowIndex2 = 1 To _regression.Nrows
               StyleMapper.AppendLineEvery(500, _rowIndex2, _panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_rowIndex2))
               If FilterEvaluator.CanShowRow(_rowIndex2, True) Then
                    ' After this call, the row's X, Y, F and W are read from _rowData's
                    ' IntervalScale, IntervalSpread, IntervalStdError and IntervalRatio, and its
                    ' two tracked values from _rowValues(1) and _rowValues(2).
                    Call RegressionReport3.ReadRegressionInputs((_rowIndex2), _regression.CountInModel, _regression.ValueDescriptors, _colValues, _regression.XVariableIndex, _regression.YVariableIndex, _regression.FVariableIndex, _regression.WarningValue, _rowData.IntervalScale, _rowData.IntervalSpread, _rowData.IntervalStdError, _rowData.IntervalRatio, _rowValues)
                    If _rowData.IntervalScale = -1.7E+308 Then
                         '* If here then do not have X Value
                         _regression.NumXMiss = _regression.NumXMiss + 1
                         ' A row without X is listed in RowUsed only if it has Y, and it is marked
                         ' incomplete.
                         If _rowData.IntervalSpread <> -1.7E+308 Then
                              _regression.NRowsUsed = _regression.NRowsUsed + 1
                              _regression.RowUsed(_regression.NRowsUsed) = _rowIndex2
                              _regression.RowComplete(_regression.NRowsUsed) = 0
                         End If
                    Else
                         ' Every row with X is listed. Without Y it counts as predict-only; with Y
                         ' but F or W of zero or less, it counts in NumFMiss.
                         _regression.NRowsUsed = _regression.NRowsUsed + 1
                         _regression.RowComplete(_regression.NRowsUsed) = 0
                         _regression.RowUsed(_regression.NRowsUsed) = _rowIndex2
                         If _rowData.IntervalSpread = -1.7E+308 Then
                              '* If here then do not have Y Value

                              '* Always Count a Predict Only Line
                              _regression.NPredOnly = _regression.NPredOnly + 1
                         Else
                              '* If here then have both X and Y Values
                              If _rowData.IntervalStdError <= 0.0# Or _rowData.IntervalRatio <= 0.0# Then
                                   '* If here then have a Y value but no F Value
                                   _regression.NumFMiss = _regression.NumFMiss + 1
                              Else
                                   ' RowComplete is indexed by position in RowUsed, not by the
                                   ' source row number.
                                   _regression.RowComplete(_regression.NRowsUsed) = 1
                                   _regression.NRowsEst = _regression.NRowsEst + 1

                                   _plotPoints(_regression.NRowsEst).Text = _rowIndex2.ToString()
                                   _plotPoints(_regression.NRowsEst).X = _rowData.IntervalScale
                                   _plotPoints(_regression.NRowsEst).Y = _rowData.IntervalSpread
                                   _plotPoints(_regression.NRowsEst).F = _rowData.IntervalStdError
                                   _plotPoints(_regression.NRowsEst).W = _rowData.IntervalRatio
                                   _plotPoints(_regression.NRowsEst).Row = _rowIndex2
                                   _plotPoints(_regression.NRowsEst).Group = 1


                                   ' Weight is W times F. For example, F = 2 and W = 1.5 give 3,
                                   ' so (0,0) grows by 3 and (0,1) by 3X. Only the upper triangle
                                   ' is summed here.
                                   _obsWeight = _rowData.IntervalRatio * _rowData.IntervalStdError
                                   _regression.CrossProductMatrix(0, 0) = _regression.CrossProductMatrix(0, 0) + _obsWeight
                                   _regression.CrossProductMatrix(0, 1) = _regression.CrossProductMatrix(0, 1) + _obsWeight * _rowData.IntervalScale
                                   _regression.CrossProductMatrix(0, 2) = _regression.CrossProductMatrix(0, 2) + _obsWeight * _rowData.IntervalSpread
                                   _regression.CrossProductMatrix(1, 1) = _regression.CrossProductMatrix(1, 1) + _obsWeight * _rowData.IntervalScale * _rowData.IntervalScale
                                   _regression.CrossProductMatrix(1, 2) = _regression.CrossProductMatrix(1, 2) + _obsWeight * _rowData.IntervalScale * _rowData.IntervalSpread
                                   _regression.CrossProductMatrix(2, 2) = _regression.CrossProductMatrix(2, 2) + _obsWeight * _rowData.IntervalSpread * _rowData.IntervalSpread
                                   ' SampleCount adds F rather than the weight; it feeds the
                                   ' degrees of freedom at the end.
                                   _regression.SampleCount = _regression.SampleCount + _rowData.IntervalStdError
                                   _previousSumWeights = _regression.SumWeights
                                   _regression.SumWeights = _regression.SumWeights + _obsWeight
                                   For _rowIndex = 1 To 2
                                        If _rowValues(_rowIndex) < _regression.Min(_rowIndex) Then
                                             _regression.Min(_rowIndex) = _rowValues(_rowIndex)
                                        End If
                                        If _rowValues(_rowIndex) > _regression.Max(_rowIndex) Then
                                             _regression.Max(_rowIndex) = _rowValues(_rowIndex)
                                        End If
                                        If _firstRow = 0 Then
                                             ' Weighted incremental update using the old means.
                                             ' AdjustedX(2), (3) and (4) hold the centred sums for
                                             ' pairs (1,1), (1,2) and (2,2). For example, old
                                             ' weight 3, mean 2, new value 6 and weight 1 give
                                             ' meanDelta 1 and weightedDelta 3. AdjustedX(2) then
                                             ' grows by 3 * 4 = 12 and the mean becomes 3.
                                             _meanDelta = _obsWeight * (_rowValues(_rowIndex) - _regression.Mean(_rowIndex)) / _regression.SumWeights
                                             _weightedDelta = _previousSumWeights * _meanDelta
                                             For _innerIndex = _rowIndex To 2
                                                  _axIndex = _rowIndex + _innerIndex
                                                  _regression.AdjustedX(_axIndex) = _regression.AdjustedX(_axIndex) + _weightedDelta * (_rowValues(_innerIndex) - _regression.Mean(_innerIndex))
                                             Next
                                        Else
                                             _meanDelta = _obsWeight * (_rowValues(_rowIndex) - _regression.Mean(_rowIndex)) / _regression.SumWeights
                                        End If
                                        _regression.Mean(_rowIndex) = _regression.Mean(_rowIndex) + _meanDelta
                                   Next
                                   _firstRow = 0
                              End If
                         End If
                    End If
               Else
                    _regression.NRowsFiltered = _regression.NRowsFiltered + 1
               End If
          Next
          ' Trims the plot points to the complete rows, with slot 0 unused.
          ReDim Preserve _plotPoints(_regression.NRowsEst)

          '* Check to see if there was a wxx error.
          If _regression.AdjustedX(2) < GlobalSettings.ChartScale Then
               ' Reached when the centred sum for the first value is below
               ' GlobalSettings.ChartScale. The routine leaves with FormError set, so the matrix
               ' mirroring and degrees of freedom are skipped.
               _regression.FormError = StringTable.ReadString(1163135)
               Exit Sub
          Else
               If _regression.AdjustedX(4) < GlobalSettings.ChartScale Then
                    ' The same check applies to the second value's centred sum, AdjustedX(4).
                    _regression.FormError = StringTable.ReadString(1163238)
                    Exit Sub
               End If
          End If

          ' Mirrors the upper triangle so the matrix is symmetric.
          _regression.CrossProductMatrix(1, 0) = _regression.CrossProductMatrix(0, 1)
          _regression.CrossProductMatrix(2, 0) = _regression.CrossProductMatrix(0, 2)
          _regression.CrossProductMatrix(2, 1) = _regression.CrossProductMatrix(1, 2)
          If _regression.NRowsUsed > 0 Then
               ' When no row was used, RowUsed keeps its full Nrows + 1 size.
               ReDim Preserve _regression.RowUsed(_regression.NRowsUsed)
          End If

          ' For example, F values summing to 10 with NoIntercept 0 give 8 degrees of freedom and a
          ' total of 9.
          _regression.DegreesOfFreedom = _regression.SampleCount + _regression.NoIntercept - 2.0#
          _regression.DegreesOfFreedomTotal = _regression.DegreesOfFreedom + 1.0#
    End Sub

#End Region

End Class
End Namespace
