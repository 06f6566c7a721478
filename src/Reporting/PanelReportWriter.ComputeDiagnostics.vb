' Computes residual diagnostics for a fitted model held in _model and writes progress notes to the
' panel's notes box. ComputeDiagnostics walks every observation once, asking
' RegressionCalculations.ComputeObservationStats to fill PrimarySeries, and folds each result into
' running totals: absolute residuals, percent errors, PRESS, lagged residual products and the
' squared sums behind the Durbin-Watson ratio. When proc data storage is active, the chosen
' per-observation values are written out through ProcDataHelpers as they are produced, and the
' matrix items are written after the loop. The totals are then turned into final statistics, and
' the kept residuals are sorted and passed to the moment, Shapiro-Wilk and Anderson-Darling tests.
' Throughout, -1.7E+308 marks a missing value.
Namespace Reporting

    Partial Friend NotInheritable Class PanelReportWriter

        Private Sub ComputeDiagnostics()
            Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(878010))
            ' P counts the fitted parameters: NAX terms plus one intercept, less one when NoInt is
            ' set; NP and NP1 are the residual degrees of freedom that follow from it.
            _model.P = _model.NAX + 1.0 - _model.Mdl.NoInt
            _model.NP = _model.N - _model.P
            _model.NP1 = _model.N - _model.P - 1.0
            ' Threshold and Spread start at zero for the Durbin-Watson sums built inside the loop:
            ' Threshold collects squared residuals and Spread collects squared differences between
            ' successive residuals.
            Threshold = 0.0
            Spread = 0.0
            ' With N = 50 and P = 5 this gives Ratio = 0.2, Scale = 0.3 and Offset = 2*sqrt(0.1),
            ' about 0.632. A zero or negative N sets all four to 100 so that nothing divides by
            ' zero.
            If (_model.N > 0) Then
                Ratio = (2.0 * _model.P) / _model.N
                Average = 2.5
                Scale = (3.0 * _model.P) / _model.N
                Offset = 2.0 * Math.Sqrt((1.0 * _model.P) / _model.N)
            Else
                Ratio = 100.0
                Average = 100.0
                Scale = 100.0
                Offset = 100.0
            End If
            _model.Press = 0.0
            _model.PressAbs = 0.0
            _model.SumAbsResid = 0.0
            ' The sentinel means no earlier residual has been seen yet, so the first qualifying
            ' row adds nothing to Spread.
            Residual = -1.7E+308
            ' Only mode 1 allocates Matrix and fills it with per-observation DfBetas; mode 2 is
            ' recorded but fills no matrix here.
            If (_panelObjects(230).V(0) > 0) Then
                _model.DfBetasFlag = 1
                ReDim Matrix(_model.Nobs, _model.MC)
            ElseIf (_panelObjects(241).V(0) <> 0) Then
                _model.DfBetasFlag = 2
            Else
                _model.DfBetasFlag = 0
            End If
            ' With no observations the error text is set and the jump to DN7900 skips every
            ' diagnostic, leaving earlier results as they were.
            If (_model.Nobs > 0) Then
                ReDim _model.ArrayData.Resid(_model.Nobs)
            Else
                _model.FormError = StringTable.ReadString(922830)
                GoTo DN7900
            End If
            ' Values is a shift register of recent residuals, so Values(k) holds the residual from
            ' k rows back. SerialCorr(k) sums the products at lag k, up to 24 lags.
            Rows = 24
            ReDim Values(Rows)
            ReDim _model.Mat.SerialCorr(Rows)
            For _currentIndex = 0 To Rows
                Values(_currentIndex) = -1.7E+308
                _model.Mat.SerialCorr(_currentIndex) = 0.0
            Next
            ' Lags are capped so that at least five rows exceed the largest lag; with Nobs = 20,
            ' Rows becomes 15. With fewer than five rows Rows goes negative, and the lag loops
            ' below then never run.
            If (Rows + 5 > _model.Nobs) Then Rows = _model.Nobs - 5
            _model.NumNoMissResid = 0
            _model.AAPError = 0.0
            _model.AAPErrorN = 0.0

            For Mode = 1 To _model.Nobs

                ' Count is the row key taken from RowUsed; it can be negative, which is why the
                ' progress note shows its absolute value and item 16 checks Count > 0.
                Count = _model.ArrayData.RowUsed(Mode)
                Call RegressionCalculations.ComputeObservationStats(Count, PrimarySeries, _model)
                ' Every 200 rows the user gets a chance to cancel and a progress line is written.
                If (Mode Mod 200 = 0) Then
                    Call ChartHelpers.PollForCancel()
                    Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(Math.Abs(Count)))
                End If

                ' The shift runs from the top down so that each slot is copied before it is
                ' overwritten.
                For _currentIndex = Rows To 1 Step -1
                    Values(_currentIndex) = Values(_currentIndex - 1)
                Next
                Values(0) = PrimarySeries.ObservationData.Resid
                ' Only rows with an observed actual value feed the totals; rows without one get
                ' sentinel DfBetas in Matrix instead.
                If (PrimarySeries.Actual <> -1.7E+308) Then
                    If (_model.DfBetasFlag = 1) Then
                        For _loopIndex = 0 To _model.NAX
                            _currentIndex = _model.Indices(_loopIndex)
                            ' A zero index marks the intercept, which goes to column NAX1 rather
                            ' than column 0.
                            If (_currentIndex <> 0) Then
                                Matrix(Mode, _currentIndex) = PrimarySeries.ObservationData.DfBetas(_currentIndex)
                            Else
                                Matrix(Mode, _model.NAX1) = PrimarySeries.ObservationData.DfBetas(_currentIndex)
                            End If
                        Next
                    End If
                    _model.SumAbsResid = _model.SumAbsResid + Math.Abs(PrimarySeries.ObservationData.Resid)
                    ' The percent error divides by the actual value when its size exceeds the
                    ' ChartScale tolerance, falls back to the predicted value, and uses the raw
                    ' residual only when both are zero. A residual of 2 on an actual of 50 adds
                    ' 0.04, which becomes 4 percent after the final averaging.
                    If (Math.Abs(PrimarySeries.Actual) > GlobalSettings.ChartScale) Then
                        _model.AAPError = _model.AAPError + Math.Abs(PrimarySeries.ObservationData.Resid / PrimarySeries.Actual)
                        _model.AAPErrorN = _model.AAPErrorN + 1.0
                    ElseIf (Math.Abs(PrimarySeries.ObservationData.Predicted) > 0.0) Then
                        _model.AAPError = _model.AAPError + Math.Abs(PrimarySeries.ObservationData.Resid / PrimarySeries.ObservationData.Predicted)
                        _model.AAPErrorN = _model.AAPErrorN + 1.0
                    Else
                        _model.AAPError = _model.AAPError + Math.Abs(PrimarySeries.ObservationData.Resid)
                        _model.AAPErrorN = _model.AAPErrorN + 1.0
                    End If
                    For _currentIndex = 0 To Rows
                        ' Lag 0 builds the sum of squared residuals, which later divides every
                        ' other lag. A lag counts only when that many earlier rows exist and
                        ' neither residual is missing.
                        If ((Mode - _currentIndex) > 0 AndAlso (Not (Values(0) = -1.7E+308) And Not (Values(_currentIndex) = -1.7E+308))) Then _model.Mat.SerialCorr(_currentIndex) = _model.Mat.SerialCorr(_currentIndex) + Values(0) * Values(_currentIndex)
                    Next
                    ' Only rows whose hat value lies strictly between the tolerance and 1 add to
                    ' PRESS and to the Durbin-Watson sums, and Residual tracks the previous
                    ' qualifying row only.
                    If ((PrimarySeries.ObservationData.Hat > GlobalSettings.ChartScale) And (PrimarySeries.ObservationData.Hat < 1.0)) Then
                        Weight = PrimarySeries.ObservationData.PressResid
                        _model.PressAbs = _model.PressAbs + Math.Abs(PrimarySeries.ObservationData.PressResid)
                        _model.Press = _model.Press + (PrimarySeries.ObservationData.PressResid ^ 2)
                        Threshold = Threshold + (PrimarySeries.ObservationData.Resid ^ 2)
                        If (Residual <> -1.7E+308) Then Spread = Spread + ((PrimarySeries.ObservationData.Resid - Residual) ^ 2)
                        Residual = PrimarySeries.ObservationData.Resid
                    End If
                    ' The non-missing residuals are packed from index 1 upward; index 0 of
                    ' ArrayData.Resid is left unused.
                    If (PrimarySeries.ObservationData.Resid <> -1.7E+308) Then
                        _model.NumNoMissResid = _model.NumNoMissResid + 1
                        _model.ArrayData.Resid(_model.NumNoMissResid) = PrimarySeries.ObservationData.Resid
                    End If
                Else
                    If (_model.DfBetasFlag = 1) Then
                        For _loopIndex = 0 To _model.NAX
                            _currentIndex = _model.Indices(_loopIndex)
                            If (_currentIndex = 0) Then _currentIndex = _model.NAX1
                            Matrix(Mode, _currentIndex) = -1.7E+308
                        Next
                    End If
                End If
                If (GlobalSettings.CurrentProcDataStorage.Active) Then
                    ' Item numbers select what is stored for this row under key Count. Items 1 to
                    ' 14 go to column 0, item 16 stores one DfBetas value per term starting at
                    ' column 0, and item 19 stores one Xd value per predictor. Items 17 and 18
                    ' have no case here because they are written once after the loop.
                    For _currentIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                        If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(_currentIndex)) Then
                            Select Case _currentIndex
                                Case 1
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.Predicted, Count, _currentIndex, 0)
                                Case 2
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.Resid, Count, _currentIndex, 0)
                                Case 3
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RangeBounds.SE, Count, _currentIndex, 0)
                                Case 4
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RangeBounds.Lower, Count, _currentIndex, 0)
                                Case 5
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RangeBounds.Upper, Count, _currentIndex, 0)
                                Case 6
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RangeLimits.SE, Count, _currentIndex, 0)
                                Case 7
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RangeLimits.Lower, Count, _currentIndex, 0)
                                Case 8
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RangeLimits.Upper, Count, _currentIndex, 0)
                                Case 9
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.StdResid, Count, _currentIndex, 0)
                                Case 10
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.Hat, Count, _currentIndex, 0)
                                Case 11
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.RStudent, Count, _currentIndex, 0)
                                Case 12
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.CooksD, Count, _currentIndex, 0)
                                Case 13
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.Dffits, Count, _currentIndex, 0)
                                Case 14
                                    Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.CovRatio, Count, _currentIndex, 0)
                                Case 15
                                    ' The robust weight is stored only when a robust fit is
                                    ' active.
                                    If (_model.Rob.Active <> 0) Then Call ProcDataHelpers.StoreDouble(PrimarySeries.RobustWeight, Count, _currentIndex, 0)
                                Case 16
                                    If (Count > 0) Then
                                        For Flags = _model.Mdl.NoInt To _model.NAX
                                            Sequence = _model.Indices(Flags)
                                            Call ProcDataHelpers.StoreDouble(PrimarySeries.ObservationData.DfBetas(Sequence), Count, _currentIndex, Flags - _model.Mdl.NoInt)
                                        Next
                                    End If
                                Case 19
                                    For Flags = 1 To _model.NAX
                                        Sequence = _model.Indices(Flags)
                                        Call ProcDataHelpers.StoreDouble(PrimarySeries.Observations.Xd(Sequence), Count, _currentIndex, Flags - 1)
                                    Next
                            End Select
                        End If
                    Next
                End If
            Next

            If (GlobalSettings.CurrentProcDataStorage.Active) Then
                If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(18)) Then
                    ' The inverse matrix is built only when item 17 or 18 needs it, and it spans
                    ' NAX terms plus one row and column per intercept.
                    Call RegressionCalculations.BuildXxInverse(_model)
                    If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(17)) Then
                        For _currentIndex = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
                            For Sequence = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
                                ' Each matrix row goes under key Sequence, and the column is the
                                ' other index minus one, so the first column is 0.
                                Call ProcDataHelpers.StoreDouble(_model.Mat.PredictorInverse(_currentIndex, Sequence), Sequence, 17, _currentIndex - 1)
                            Next
                        Next
                    End If
                    If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(18)) Then
                        For _currentIndex = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
                            For Sequence = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
                                ' Item 18 stores each inverse entry times MSE, and a negative MSE
                                ' stores the missing sentinel in every cell.
                                If (_model.MSE >= 0.0) Then
                                    Call ProcDataHelpers.StoreDouble(_model.Mat.PredictorInverse(_currentIndex, Sequence) * _model.MSE, Sequence, 18, _currentIndex - 1)
                                Else
                                    Call ProcDataHelpers.StoreDouble(-1.7E+308, Sequence, 18, _currentIndex - 1)
                                End If
                            Next
                        Next
                    End If
                End If
            End If
            Call ChartHelpers.PollForCancel()
            ' Dividing by the row count and multiplying by 100 turns the summed ratios into a mean
            ' absolute percent error.
            If (_model.AAPErrorN > 0.0) Then _model.AAPError = (_model.AAPError / _model.AAPErrorN) * 100.0
            ' Each lag sum divided by the lag-0 sum gives the lag-k autocorrelation. Normalizing
            ' only when the lag-0 sum exceeds the tolerance avoids dividing by a near-zero value.
            If (_model.Mat.SerialCorr(0) > GlobalSettings.ChartScale) Then
                For _currentIndex = 1 To Rows
                    If (Not (IsNothing(_model.Mat.SerialCorr(_currentIndex)))) Then _model.Mat.SerialCorr(_currentIndex) = _model.Mat.SerialCorr(_currentIndex) / _model.Mat.SerialCorr(0)
                Next
            End If
            Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(597025))
            Call CriticalValueTable.ResetOmnibusResult(_model.Ntd)
            If (_model.NumNoMissResid > 0) Then
                ' The array is trimmed to the count of kept residuals before the moment routines
                ' read it.
                ReDim Preserve _model.ArrayData.Resid(_model.NumNoMissResid)
                Call MultiGroupAnalysis.ComputeSeriesSums(CDbl(_model.NumNoMissResid), _model.ArrayData.Resid, 0.0, _model.Ntd.MaxMoments, _model.Mat.SsResid, _model.Mat.MuResid, _panelForm)
                Call CriticalValueTable.ComputeMomentTests(CDbl(_model.NumNoMissResid), _model.Mat.SsResid, _model.Mat.MuResid, _model.Ntd)
                ' The residuals are sorted before the Shapiro-Wilk and Anderson-Darling calls,
                ' which take the residuals in ascending order.
                Call ArraySorter.SortLeadingDoubles(_model.NumNoMissResid, _model.ArrayData.Resid)
                Call ShapiroWilk.Shapiro(CInt(_model.NumNoMissResid), _model.ArrayData.Resid, _model.SWilk, _model.SWilkProb, TestErrorCode)
                Call ShapiroWilk.Anderson(CInt(_model.NumNoMissResid), _model.ArrayData.Resid, 2, _model.AD, _model.ADProb, TestErrorCode)
                Call ChartHelpers.PollForCancel()
            End If

            ' PRESS R-squared stays at the sentinel unless PRESS is positive, and it is floored at
            ' 0. With PRESS = 30 and SST = 120 it is 1 - 0.25 = 0.75.
            _model.PressR2 = -1.7E+308
            If (_model.Press > 0.0) Then
                _model.PressR2 = 1.0 - (_model.Press / _model.SST)
                If (_model.PressR2 < 0.0) Then _model.PressR2 = 0.0
            End If
            ' Durbin-Watson is the ratio of the squared successive differences to the squared
            ' residuals. For residuals 1, -1 and 2, Spread = 4 + 9 = 13 and Threshold = 6, giving
            ' about 2.17; a near-zero Threshold gives the sentinel instead.
            If (Math.Abs(Threshold) > GlobalSettings.ChartScale) Then
                _model.DW.DW = Spread / Threshold
            Else
                _model.DW.DW = -1.7E+308
            End If
' This label is the early exit taken when there are no observations.
DN7900:
        End Sub

    End Class

End Namespace
