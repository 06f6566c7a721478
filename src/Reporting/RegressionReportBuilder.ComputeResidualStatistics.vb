' Computes fit diagnostics for a regression report from per-observation statistics.
' ComputeResidualStatistics first passes every used row through
' RegressionCalculations.ComputeObservationStats. From those results it accumulates mean absolute
' percentage error, squared residuals and successive differences, packs the non-missing residuals,
' and can write per-row values to procedure data storage. It then derives lag autocorrelations and
' Durbin-Watson ratios from two residual series, Resid0 and Resid1, held in _modelResults.CO.
' Throughout, -1.7E+308 marks a missing value, so each accumulation checks for it before use.
Imports System.Math


Namespace Reporting
Partial Friend NotInheritable Class RegressionReportBuilder

#Region " LOCAL VARIABLE DECLARATIONS"
#End Region
#Region " COMPUTATION OF STATISTICS OF FIT"
    Private Sub ComputeResidualStatistics()
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(141))
        ' P counts estimated coefficients: NAX plus one for the intercept, minus Mdl.NoInt. For
        ' example NAX=3 with an intercept (NoInt=0) gives P=4, and with N=50 that makes NP=46 and
        ' NP1=45.
        _modelResults.P = _modelResults.NAX + 1 - _modelResults.Mdl.NoInt
        _modelResults.NP = _modelResults.N - _modelResults.P
        _modelResults.NP1 = _modelResults.N - _modelResults.P - 1
        _sumSquaresLevel = 0
        _sumSquaresDeltaA = 0
        _modelResults.Press = 0
        'Set the previous residual to the minimum value, indicating missing value.
        _previousPredicted = -1.7E+308
        ' DfBetasFlag 1 allocates a row-by-column matrix so missing rows can be marked in the loop
        ' below; flag 2 is set from a second panel control without allocating anything; otherwise
        ' the flag is 0.
        If _panelObjects(230).V(0) > 0 Then
            _modelResults.DfBetasFlag = 1
            ReDim _dfBetasMatrix(_modelResults.Nobs, _modelResults.MC)
        ElseIf _panelObjects(241).V(0) <> 0 Then
            _modelResults.DfBetasFlag = 2
        Else
            _modelResults.DfBetasFlag = 0
        End If

        ' With no observations the method records the error text and exits here, so nothing after
        ' this point runs and the residual array is not reallocated by this call.
        If _modelResults.Nobs > 0 Then
            ReDim _modelResults.ArrayData.Resid(_modelResults.Nobs)
        Else
            _modelResults.FormError = StringTable.ReadString(922830)
            Exit Sub
        End If

        _modelResults.AAPError = 0.0#
        _modelResults.AAPErrorN = 0.0#
        _modelResults.NumNoMissResid = 0
        For _rowIndex = 1 To _modelResults.Nobs
            _currentRowUsed = _modelResults.ArrayData.RowUsed(_rowIndex)
            RegressionCalculations.ComputeObservationStats(_currentRowUsed, _currentStat, _modelResults)
            ' Every 200 rows the loop polls for cancellation and appends a progress note carrying
            ' the absolute value of the row number in use.
            If _rowIndex Mod 200 = 0 Then
                Call ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & Abs(_currentRowUsed))
            End If
            'Compute SSRESID, DW and RESIDUAL ------------------------------------------------------------------------------
            If _currentStat.EndValue <> -1.7E+308 And _currentStat.Curve.Residual <> -1.7E+308 Then
                ' Each non-missing case adds one absolute relative error. The divisor is the
                ' observed end value when its magnitude exceeds ChartScale, otherwise the
                ' prediction when it is nonzero; failing both, the raw absolute residual is added.
                ' For example, residual 2 with observed value 50 adds 0.04.
                If Abs(_currentStat.EndValue) > GlobalSettings.ChartScale Then
                    _modelResults.AAPError = _modelResults.AAPError + Abs(_currentStat.Curve.Residual / _currentStat.EndValue)
                    _modelResults.AAPErrorN = _modelResults.AAPErrorN + 1
                ElseIf Abs(_currentStat.Curve.Predicted) > 0 Then
                    _modelResults.AAPError = _modelResults.AAPError + Abs(_currentStat.Curve.Residual / _currentStat.Curve.Predicted)
                    _modelResults.AAPErrorN = _modelResults.AAPErrorN + 1
                Else
                    _modelResults.AAPError = _modelResults.AAPError + Abs(_currentStat.Curve.Residual)
                    _modelResults.AAPErrorN = _modelResults.AAPErrorN + 1
                End If
                ' The residual's square feeds _sumSquaresLevel. Its difference from the previous
                ' non-missing residual feeds _sumSquaresDeltaA, skipped for the first residual
                ' while _previousPredicted still holds the sentinel.
                If _currentStat.Curve.Residual <> -1.7E+308 Then
                    _sumSquaresLevel += _currentStat.Curve.Residual ^ 2
                    If _previousPredicted <> -1.7E+308 Then
                        _sumSquaresDeltaA += (_currentStat.Curve.Residual - _previousPredicted) ^ 2
                    End If
                    _previousPredicted = _currentStat.Curve.Residual
                    _modelResults.NumNoMissResid = _modelResults.NumNoMissResid + 1
                    ' Non-missing residuals are packed from index 1 in row order, closing the gaps
                    ' left by missing rows, so Resid(NumNoMissResid) is always the latest one.
                    _modelResults.ArrayData.Resid(_modelResults.NumNoMissResid) = _currentStat.Curve.Residual
                End If
            ElseIf _modelResults.DfBetasFlag = 1 Then
                ' For a missing case with DfBetasFlag 1, each model variable's entry in this row
                ' is set to the missing sentinel, with Indices mapping the variable position to
                ' its matrix column.
                For _variableIndex = 1 To _modelResults.NAX1
                    _currentIndex = _modelResults.Indices(_variableIndex)
                    _dfBetasMatrix(_rowIndex, _currentIndex) = -1.7E+308
                Next
            End If
            If GlobalSettings.CurrentProcDataStorage.Active Then
                ' Only active storage items are written, keyed by item index: 1 is the prediction,
                ' 2 the residual, 4 and 5 the RangeBounds, and 7 and 8 the RangeLimits; all other
                ' indices are ignored.
                For _currentIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_currentIndex) Then
                        Select Case _currentIndex
                            Case 1
                                ProcDataHelpers.StoreDouble(_currentStat.Curve.Predicted, _currentRowUsed, _currentIndex, 0)
                            Case 2
                                ProcDataHelpers.StoreDouble(_currentStat.Curve.Residual, _currentRowUsed, _currentIndex, 0)
                            Case 4
                                ProcDataHelpers.StoreDouble(_currentStat.Curve.RangeBounds.Lower, _currentRowUsed, _currentIndex, 0)
                            Case 5
                                ProcDataHelpers.StoreDouble(_currentStat.Curve.RangeBounds.Upper, _currentRowUsed, _currentIndex, 0)
                            Case 7
                                ProcDataHelpers.StoreDouble(_currentStat.Curve.RangeLimits.Lower, _currentRowUsed, _currentIndex, 0)
                            Case 8
                                ProcDataHelpers.StoreDouble(_currentStat.Curve.RangeLimits.Upper, _currentRowUsed, _currentIndex, 0)
                        End Select
                    End If
                Next
            End If
        Next
        Call ChartHelpers.PollForCancel()

        'MEAN ABSOLUTE PERCENTAGE ERROR --------------------------------------------------------------------------------
        If _modelResults.AAPErrorN > 0 Then
            ' Turns the accumulated ratio sum into a mean percentage: ratios 0.04 and 0.06 over
            ' two cases give (0.10/2)*100 = 5. With no cases the sum stays at zero.
            _modelResults.AAPError = _modelResults.AAPError / _modelResults.AAPErrorN * 100
        End If

        'SERIAL CORRELATION ----------------------------------------------------------------------------------------------
        _lagCount = 24
        ' Lags 0 through 24 are allocated. The lag windows start as missing and the correlation
        ' sums start at zero.
        ReDim _residualLagWindow(_lagCount)
        ReDim _modelResults.CO.LR(_lagCount)
        ReDim _modelResults.Mat.SerialCorr(_lagCount)
        ReDim _modelResults.CO.SerialCorr(_lagCount)
        For _currentIndex = 0 To _lagCount
            _residualLagWindow(_currentIndex) = -1.7E+308
            _modelResults.CO.LR(_currentIndex) = -1.7E+308
            _modelResults.Mat.SerialCorr(_currentIndex) = 0.0#
            _modelResults.CO.SerialCorr(_currentIndex) = 0.0#
        Next _currentIndex
        'MAKE SURE THERE ARE AT LEAST 5 CASES ------------------------------------------------------------------------
        If _lagCount + 5 > _modelResults.NumRows.Used Then
            ' The cap keeps at least five rows beyond the largest lag; with 20 used rows, for
            ' example, the lag count becomes 15.
            _lagCount = _modelResults.NumRows.Used - 5
        End If
        'COMPUTE SERIAL CORRELATIONS
        'For rows the survive all missing value tests, we
        'count the number of rows here for use in the durbin-watson
        'numerator and the number of summands whose difference is
        'computed for the serial correlations.  We also sum up the squared
        'residuals for the scaled serial correlations for the Durbin-Watson

        _modelResults.NumNoMissResid = 0
        ' Index 0 of Resid0 and indices 0 and 1 of Resid1 are set missing. This gives the first
        ' difference and the earliest lag products of each series a missing predecessor, so they
        ' are skipped.
        _modelResults.CO.Resid0(0) = -1.7E+308
        _modelResults.CO.Resid1(0) = -1.7E+308
        _modelResults.CO.Resid1(1) = -1.7E+308
        _sumSquaresResidual = 0.0#
        _sumSquaresDeltaB = 0.0#
        _sumSquaresLevelTwo = 0.0#
        _sumSquaresDeltaC = 0.0#
        _modelResults.CO.NR1 = 0
        _modelResults.CO.NR2 = 0
        For _rowIndex = 1 To _modelResults.NumRows.Used
            ' In the Resid0 pass, the sum of squares and the count NR1 of non-missing residuals
            ' form the Durbin-Watson denominator. Squared differences of adjacent non-missing
            ' pairs form its numerator.
            If _modelResults.CO.Resid0(_rowIndex) <> -1.7E+308 Then
                _sumSquaresResidual = _sumSquaresResidual + (_modelResults.CO.Resid0(_rowIndex)) ^ 2
                _modelResults.CO.NR1 = _modelResults.CO.NR1 + 1
            End If
            If _modelResults.CO.Resid0(_rowIndex) <> -1.7E+308 And _modelResults.CO.Resid0(_rowIndex - 1) <> -1.7E+308 Then
                _sumSquaresDeltaB = _sumSquaresDeltaB + (_modelResults.CO.Resid0(_rowIndex) - _modelResults.CO.Resid0(_rowIndex - 1)) ^ 2
            End If
        Next _rowIndex

        _modelResults.NumNoMissResid = _modelResults.CO.NR1
        For _rowIndex = 1 To _modelResults.NumRows.Used
            ' The window shifts one place per row, so element k holds the residual from k rows
            ' back. Multiplying Resid0(row) by that value accumulates the lag-k cross-product, and
            ' lag 0 becomes the sum of squares. Pairs with a missing member, or that reach before
            ' row 1, are skipped.
            For _currentIndex = _lagCount To 1 Step -1
                _residualLagWindow(_currentIndex) = _residualLagWindow(_currentIndex - 1)
            Next _currentIndex
            _residualLagWindow(0) = _modelResults.CO.Resid0(_rowIndex)
            For _currentIndex = 0 To _lagCount
                If _rowIndex - _currentIndex > 0 Then
                    If _residualLagWindow(0) <> -1.7E+308 And _residualLagWindow(_currentIndex) <> -1.7E+308 Then
                        _modelResults.Mat.SerialCorr(_currentIndex) = _modelResults.Mat.SerialCorr(_currentIndex) + _residualLagWindow(0) * _residualLagWindow(_currentIndex)
                    End If
                End If
            Next _currentIndex
        Next _rowIndex

        ' Dividing by the lag-0 sum turns the cross-products into autocorrelations. If that sum
        ' does not exceed ChartScale, the raw sums are kept. Lag 0 itself is never rescaled.
        If _modelResults.Mat.SerialCorr(0) > GlobalSettings.ChartScale Then
            For _currentIndex = 1 To _lagCount
                If Not IsNothing(_modelResults.Mat.SerialCorr(_currentIndex)) Then
                    _modelResults.Mat.SerialCorr(_currentIndex) = _modelResults.Mat.SerialCorr(_currentIndex) / _modelResults.Mat.SerialCorr(0)
                End If
            Next _currentIndex
        End If

        'WE MAY LOSE SOME NONMISSING LEFTOVER RESIDUALS WHERE THE OTHER ARE NOT NONMISSING, SO WE MUST
        'START THE DURBIN WATSONS SLIGHT LATER IN THE DATA SERIES.
        For _rowIndex = 2 To _modelResults.NumRows.Used
            ' The Resid1 series gets the same treatment starting at row 2, filling NR2,
            ' _sumSquaresLevelTwo and _sumSquaresDeltaC.
            If _modelResults.CO.Resid1(_rowIndex) <> -1.7E+308 Then
                _sumSquaresLevelTwo = _sumSquaresLevelTwo + (_modelResults.CO.Resid1(_rowIndex)) ^ 2
                _modelResults.CO.NR2 = _modelResults.CO.NR2 + 1
            End If
            If _modelResults.CO.Resid1(_rowIndex) <> -1.7E+308 And _modelResults.CO.Resid1(_rowIndex - 1) <> -1.7E+308 Then
                _sumSquaresDeltaC = _sumSquaresDeltaC + (_modelResults.CO.Resid1(_rowIndex) - _modelResults.CO.Resid1(_rowIndex - 1)) ^ 2
            End If
        Next _rowIndex

        ' CO.LR serves as the lag window for Resid1, so after this loop it holds the last
        ' lagCount+1 values of that series.
        For _rowIndex = 2 To _modelResults.NumRows.Used
            For _currentIndex = _lagCount To 1 Step -1
                _modelResults.CO.LR(_currentIndex) = _modelResults.CO.LR(_currentIndex - 1)
            Next _currentIndex
            _modelResults.CO.LR(0) = _modelResults.CO.Resid1(_rowIndex)
            For _currentIndex = 0 To _lagCount
                If _rowIndex - _currentIndex > 0 Then
                    If _modelResults.CO.LR(0) <> -1.7E+308 And _modelResults.CO.LR(_currentIndex) <> -1.7E+308 Then
                        _modelResults.CO.SerialCorr(_currentIndex) = _modelResults.CO.SerialCorr(_currentIndex) + _modelResults.CO.LR(0) * _modelResults.CO.LR(_currentIndex)
                    End If
                End If
            Next _currentIndex
        Next _rowIndex

        If _modelResults.CO.SerialCorr(0) > GlobalSettings.ChartScale Then
            For _currentIndex = 1 To _lagCount
                If Not IsNothing(_modelResults.CO.SerialCorr(_currentIndex)) Then
                    _modelResults.CO.SerialCorr(_currentIndex) = _modelResults.CO.SerialCorr(_currentIndex) / _modelResults.CO.SerialCorr(0)
                End If
            Next _currentIndex
        End If

        ' Durbin-Watson is the sum of squared differences divided by the sum of squares. Residuals
        ' 1, -1, 1 give (4+4)/3 ≈ 2.67. A denominator whose magnitude does not exceed ChartScale
        ' stores the missing sentinel instead.
        If Abs(_sumSquaresResidual) > GlobalSettings.ChartScale Then
            _modelResults.DW.DW = _sumSquaresDeltaB / _sumSquaresResidual
        Else
            _modelResults.DW.DW = -1.7E+308
        End If
        If Abs(_sumSquaresLevelTwo) > GlobalSettings.ChartScale Then
            _modelResults.CO.DW.DW = _sumSquaresDeltaC / _sumSquaresLevelTwo
        Else
            _modelResults.CO.DW.DW = -1.7E+308
        End If

        CriticalValueTable.ResetOmnibusResult(_modelResults.Ntd)
        If _modelResults.NumNoMissResid > 0 Then
            ' NumNoMissResid now holds NR1 from the Resid0 pass, not the count packed in the first
            ' loop, and that value sizes the preserved array. The loop then shifts elements down
            ' one place, dropping the first stored residual. The count less one is passed with the
            ' array to ArraySorter.SortLeadingDoubles.
            ReDim Preserve _modelResults.ArrayData.Resid(_modelResults.NumNoMissResid)
            _modelResults.NumNoMissResid = _modelResults.NumNoMissResid - 1
            For _rowIndex = 1 To _modelResults.NumNoMissResid
                _modelResults.ArrayData.Resid(_rowIndex) = _modelResults.ArrayData.Resid(_rowIndex + 1)
            Next _rowIndex
            ArraySorter.SortLeadingDoubles(_modelResults.NumNoMissResid, _modelResults.ArrayData.Resid)
        End If
    End Sub

#End Region

End Class
End Namespace
