' Walks every observation after a regression fit, letting
' RegressionCalculations.ComputeObservationStats fill _currentRow for each row, and accumulates
' PRESS, absolute residual sums, an average absolute percentage error, lagged residual
' cross-products and Durbin-Watson sums from it. Per-row values go out through ProcDataHelpers
' when CurrentProcDataStorage is active, and after the loop items 17 and 18 store the X'X inverse
' and that inverse scaled by MSE. Nonmissing residuals are packed into ArrayData.Resid, used for
' the moment tests, then sorted for Shapiro-Wilk and Anderson-Darling. Throughout, -1.7E+308 marks
' a missing value.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    Private Sub ComputeDiagnostics()
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(878010))
        End With

        ' With NoInt 0 and NAX 3 this gives P = 4; with NoInt 1 it gives P = 3, so NoInt moves P
        ' by one.
        _results.P = _results.NAX + 1.0 - _results.Mdl.NoInt   ' Number of parameters (excluding intercept counted as one parameter)
        _results.NP = _results.N - _results.P  ' Degrees of freedom corrected total
        _results.NP1 = _results.N - _results.P - 1   ' Degrees of freedom residual
        _sumSquaredResiduals = 0
        _sumSquaredDiffs = 0

        If _results.N > 0 Then
            ' Screening thresholds are taken from P and N; for example P = 4 and N = 100 give 0.08
            ' here, 0.12 for _minValue and 2*sqrt(0.04) = 0.4 for _pressure.
            _gravity = (2 * _results.P) / _results.N   ' Half of the total sum of the leverage HH[i] for i=1 to N is P
            _variance = 2.5
            _minValue = (3 * _results.P / _results.N)
            _pressure = (2 * (Math.Sqrt(_results.P / _results.N)))
        Else
            ' With no observations the ratios would divide by zero, so all four thresholds are set
            ' to 100 instead.
            _gravity = 100
            _variance = 100
            _minValue = 100
            _pressure = 100
        End If

        _results.Press = 0
        _results.PressAbs = 0
        _results.SumAbsResid = 0
        ' Starting at the missing marker means the first row that enters the Durbin-Watson sums
        ' adds no difference term.
        _previousResidual = -1.7E+308

        ' Flag 1 (panel object 230 positive) allocates _matrixData with one row per observation
        ' and columns up to MC, and only that flag fills it below; flag 2 comes from object 241
        ' and otherwise the flag is 0.
        If (_panelObjects(230).V(0) > 0) Then
            _results.DfBetasFlag = 1
            ReDim _matrixData(_results.Nobs, _results.MC)
        Else
            If _panelObjects(241).V(0) <> 0 Then
                _results.DfBetasFlag = 2
            Else
                _results.DfBetasFlag = 0
            End If
        End If

        ' The method stops before any array is sized when there are no observations, leaving the
        ' error text in FormError.
        If (_results.Nobs < 1) Then
            _results.FormError = StringTable.ReadString(922830)
            Exit Sub
        End If
        ReDim _results.ArrayData.Resid(_results.Nobs)

        ' Up to 24 lags are tracked; _weights holds the current residual at index 0 and the
        ' earlier ones at higher indexes, and all start missing so lags before the first rows are
        ' skipped.
        _sectionStart = 24  'Residual Statistics

        ReDim _weights(_sectionStart)
        ReDim _results.Mat.SerialCorr(_sectionStart)

        For _currentIndex = 0 To _sectionStart
            _weights(_currentIndex) = -1.7E+308
            _results.Mat.SerialCorr(_currentIndex) = 0
        Next _currentIndex

        '---- Check the number of Lags desired for Durbin-Watson and Serial Correlation Coefficient R[j]
        If (_sectionStart + 5 > _results.Nobs) Then
            ' Lags are capped at Nobs minus 5, so Nobs = 20 gives 15 lags; with fewer than 5
            ' observations the count goes negative and the shift and lag loops below do not run.
            _sectionStart = _results.Nobs - 5
        End If


        _results.NumNoMissResid = 0
        _results.AAPError = 0
        _results.AAPErrorN = 0
        For _cellCount = 1 To _results.Nobs
            ' RowUsed maps loop position to the row passed on; its sign matters, since the DfBetas
            ' store in case 16 needs it positive and the progress note prints its absolute value.
            _convergenceSteps = _results.ArrayData.RowUsed(_cellCount)
            RegressionCalculations.ComputeObservationStats(_convergenceSteps, _currentRow, _results)

            ' Cancel polling and the progress note run only on every 200th row.
            If _cellCount Mod 200 = 0 Then ' Only change Notes every 200 rows computed so as not to slow down the process
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & Math.Abs(_convergenceSteps))
            End If

            '---- Move The Autocorrelation Residuals In The DW Array
            '---- and Compute the serial Autocorrelations

            For _currentIndex = _sectionStart To 1 Step -1
                ' The window shifts on every row, including rows with a missing residual, so lags
                ' count rows and a missing entry stays in place until the test in the lag loop
                ' skips it.
                _weights(_currentIndex) = _weights(_currentIndex - 1)
            Next _currentIndex
            _weights(0) = _currentRow.ObservationData.CDX

            ' A missing Resid excludes the row from every sum; the Else branch only marks its
            ' DfBetas as missing.
            If (_currentRow.Resid <> -1.7E+308) Then

                If (_results.DfBetasFlag = 1) Then
                    'Saves the DfBeta coefficients generated for this observation
                    For _rowIndex = 0 To _results.NAX
                        ' A model index of 0 is written to column MC rather than column 0.
                        _currentIndex = _results.Indices(_rowIndex)
                        If _currentIndex <> 0 Then
                            _matrixData(_cellCount, _currentIndex) = _currentRow.ObservationData.DfBetas(_currentIndex)
                        Else
                            _matrixData(_cellCount, _results.MC) = _currentRow.ObservationData.DfBetas(_currentIndex)
                        End If
                    Next _rowIndex
                End If
                _results.SumAbsResid = _results.SumAbsResid + Math.Abs(_currentRow.ObservationData.CDX)

                ' The percentage error divides CDX by Resid when Resid is large enough, otherwise
                ' by YHat when it is nonzero, otherwise takes CDX itself; for example CDX 2 and
                ' Resid 50 add 0.04, and every row in this branch adds one to the count.
                If (Math.Abs(_currentRow.Resid) > GlobalSettings.ChartScale) Then
                    _results.AAPError = _results.AAPError + Math.Abs(_currentRow.ObservationData.CDX / _currentRow.Resid) : _results.AAPErrorN = _results.AAPErrorN + 1 ' Calculate the AAPError excluding NULL Dependent Variables
                ElseIf Math.Abs(_currentRow.ObservationData.YHat) > 0 Then
                    _results.AAPError = _results.AAPError + Math.Abs(_currentRow.ObservationData.CDX / _currentRow.ObservationData.YHat) : _results.AAPErrorN = _results.AAPErrorN + 1
                Else
                    _results.AAPError = _results.AAPError + Math.Abs(_currentRow.ObservationData.CDX) : _results.AAPErrorN = _results.AAPErrorN + 1
                End If


                ' Lag k adds the product of the current and k-rows-back values only when k earlier
                ' rows exist and neither value is missing; lag 0 becomes the sum of squares used
                ' later as the divisor.
                For _currentIndex = 0 To _sectionStart
                    If ((_cellCount - _currentIndex) > 0) Then
                        If ((_weights(0) <> -1.7E+308) And (_weights(_currentIndex) <> -1.7E+308)) Then
                            _results.Mat.SerialCorr(_currentIndex) = _results.Mat.SerialCorr(_currentIndex) + _weights(0) * _weights(_currentIndex)
                        End If
                    End If
                Next _currentIndex

                ' Only rows whose leverage lies above ChartScale and below 1 enter PRESS and the
                ' Durbin-Watson sums, so a leverage of exactly 1 is left out of the PRESS terms.
                If ((_currentRow.ObservationData.HatDiagonal > GlobalSettings.ChartScale) And (_currentRow.ObservationData.HatDiagonal < 1)) Then
                    _density = _currentRow.ObservationData.PRESS
                    _results.PressAbs = _results.PressAbs + Math.Abs(_currentRow.ObservationData.PRESS)
                    _results.Press = _results.Press + _currentRow.ObservationData.PRESS ^ 2
                    _sumSquaredResiduals = _sumSquaredResiduals + _currentRow.ObservationData.CDX ^ 2

                    ' The difference is taken against the last row that passed the leverage test,
                    ' so excluded rows are bridged rather than breaking the sequence.
                    If (_previousResidual <> -1.7E+308) Then
                        _sumSquaredDiffs = _sumSquaredDiffs + (_currentRow.ObservationData.CDX - _previousResidual) ^ 2
                    End If

                    _previousResidual = _currentRow.ObservationData.CDX
                End If

                If _currentRow.ObservationData.CDX <> -1.7E+308 Then
                    ' Residuals are packed from index 1 upward, so NumNoMissResid is both the
                    ' count and the last filled index.
                    _results.NumNoMissResid = _results.NumNoMissResid + 1  'keep track of no missing values
                    _results.ArrayData.Resid(_results.NumNoMissResid) = _currentRow.ObservationData.CDX
                End If
            Else
                If _results.DfBetasFlag = 1 Then
                    For _rowIndex = 1 To _results.NAX1

                        _currentIndex = _results.Indices(_rowIndex)
                        _matrixData(_cellCount, _currentIndex) = -1.7E+308
                    Next _rowIndex
                End If
            End If

            ' Each active storage item number selects one per-row value; the last argument is the
            ' column offset within that item, 0 for single-value items.
            If GlobalSettings.CurrentProcDataStorage.Active Then
                For _currentIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_currentIndex) Then
                        Select Case _currentIndex

                            Case 1 ' YHat
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.YHat, _convergenceSteps, _currentIndex, 0)

                            Case 2 ' Residual
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.CDX, _convergenceSteps, _currentIndex, 0)

                            Case 3
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RangeBounds.SE, _convergenceSteps, _currentIndex, 0)

                            Case 4
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RangeBounds.Lower, _convergenceSteps, _currentIndex, 0)

                            Case 5
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RangeBounds.Upper, _convergenceSteps, _currentIndex, 0)

                            Case 6
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RangeLimits.SE, _convergenceSteps, _currentIndex, 0)

                            Case 7
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RangeLimits.Lower, _convergenceSteps, _currentIndex, 0)

                            Case 8
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RangeLimits.Upper, _convergenceSteps, _currentIndex, 0)

                            Case 9 ' PopVar
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.PopVar, _convergenceSteps, _currentIndex, 0)

                            Case 10 ' HatDiagonal
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.HatDiagonal, _convergenceSteps, _currentIndex, 0)

                            Case 11
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.Var_Names, _convergenceSteps, _currentIndex, 0)

                            Case 12 ' Rank
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RRank, _convergenceSteps, _currentIndex, 0)

                            Case 13 ' RowCol Number One
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RowColOne, _convergenceSteps, _currentIndex, 0)

                            Case 14 ' RowCol Number Two
                                ProcDataHelpers.StoreDouble(_currentRow.ObservationData.RowColTwo, _convergenceSteps, _currentIndex, 0)

                            Case 15 ' PercentSort

                                If _results.Rob.Active Then ProcDataHelpers.StoreDouble(_currentRow.PercentSort, _convergenceSteps, _currentIndex, 0)


                                'This code puts the DF BETAS into the diagnostic spreadsheet
                            Case 16 ' DfBetas

                                If _convergenceSteps > 0 Then
                                    ' With NoInt 0 and NAX 3, indexes 0 to 3 go to columns 0 to 3;
                                    ' with NoInt 1, indexes 1 to 3 go to columns 0 to 2.
                                    For _xIndex = _results.Mdl.NoInt To _results.NAX
                                        _modelIndex = _results.Indices(_xIndex)
                                        ProcDataHelpers.StoreDouble(_currentRow.ObservationData.DfBetas(_modelIndex), _convergenceSteps, _currentIndex, _xIndex - _results.Mdl.NoInt)
                                    Next
                                End If

                                'This code puts the original data into the diagnostic spreadsheet

                            Case 19
                                For _xIndex = 1 To _results.NAX
                                    _modelIndex = _results.Indices(_xIndex)
                                    ProcDataHelpers.StoreDouble(_currentRow.Observations.Xd(_modelIndex), _convergenceSteps, _currentIndex, _xIndex - 1)
                                Next
                        End Select
                    End If
                Next
            End If
        Next _cellCount

        If (GlobalSettings.CurrentProcDataStorage.Active) Then
            If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(18)) Then
                ' The inverse is built only when item 17 or 18 is requested, and the loops cover
                ' NAX plus the absolute Intercept value in each dimension.
                Call RegressionCalculations.BuildXxInverse(_results)  'creates matrix Mat.XXI
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Then
                    For _currentIndex = 1 To _results.NAX + Math.Abs(_results.Mdl.Intercept)
                        For _modelIndex = 1 To _results.NAX + Math.Abs(_results.Mdl.Intercept)
                            ProcDataHelpers.StoreDouble(_results.Mat.PredictorInverse(_currentIndex, _modelIndex), _modelIndex, 17, _currentIndex - 1)
                        Next
                    Next
                End If
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(18) Then
                    For _currentIndex = 1 To _results.NAX + Math.Abs(_results.Mdl.Intercept)
                        For _modelIndex = 1 To _results.NAX + Math.Abs(_results.Mdl.Intercept)
                            ' A negative MSE stores the missing marker instead of a scaled entry.
                            If _results.MSE >= 0 Then
                                ProcDataHelpers.StoreDouble(_results.Mat.PredictorInverse(_currentIndex, _modelIndex) * _results.MSE, _modelIndex, 18, _currentIndex - 1)
                            Else
                                ProcDataHelpers.StoreDouble(-1.7E+308, _modelIndex, 18, _currentIndex - 1)
                            End If
                        Next
                    Next
                End If
            End If
        End If

        '----- Compute the serial correlation coefficient ------

        Call ChartHelpers.PollForCancel()
        ' The mean is turned into a percentage, so a sum of 3.0 over 60 rows gives 5.
        If _results.AAPErrorN > 0 Then _results.AAPError = _results.AAPError / _results.AAPErrorN * 100
        ' Each lag sum is divided by the lag-0 sum, which is skipped when that sum is not above
        ' ChartScale.
        If (_results.Mat.SerialCorr(0) > GlobalSettings.ChartScale) Then
            For _currentIndex = 1 To _sectionStart
                If Not IsNothing(_results.Mat.SerialCorr(_currentIndex)) Then _results.Mat.SerialCorr(_currentIndex) = _results.Mat.SerialCorr(_currentIndex) / _results.Mat.SerialCorr(0)
            Next _currentIndex
        End If

        '----- Output Residual Statistics To Notes Window ------- Anova Statistics
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(597025))
        End With

        ' The omnibus result is reset before the moment tests write their results into Ntd.
        Call CriticalValueTable.ResetOmnibusResult(_results.Ntd)

'----- Computes the Shapiro-Wilkes test for Normality -----
        If (_results.NumNoMissResid > 0) Then
            ' The array is trimmed to the packed residuals so the tests see only nonmissing
            ' values.
            ReDim Preserve _results.ArrayData.Resid(_results.NumNoMissResid)
            Call MultiGroupAnalysis.ComputeSeriesSums((_results.NumNoMissResid), _results.ArrayData.Resid, 0.0#, _results.Ntd.MaxMoments, _results.Mat.SsResid, _results.Mat.MuResid, _panel)


            Call CriticalValueTable.ComputeMomentTests((_results.NumNoMissResid), _results.Mat.SsResid, _results.Mat.MuResid, _results.Ntd)
            ' Sorting comes after the moment tests and before Shapiro-Wilk and Anderson-Darling,
            ' which work on the ordered sample.
            Call ArraySorter.SortLeadingDoubles(_results.NumNoMissResid, _results.ArrayData.Resid)
            Call ShapiroWilk.ComputeShapiroWilk((_results.NumNoMissResid), _results.ArrayData.Resid, _results.SWilk, _results.SWilkProb, _seriesCount)
            Call ShapiroWilk.ComputeAndersonDarling((_results.NumNoMissResid), _results.ArrayData.Resid, 2, _results.AD, _results.ADProb, _seriesCount)

            Call ChartHelpers.PollForCancel()
        End If

        _results.PressR2 = -1.7E+308
        ' PressR2 stays missing when Press is zero; otherwise Press 20 with SST 100 gives 0.8, and
        ' Press 150 gives -0.5, which is raised to 0.
        If _results.Press > 0 Then
            _results.PressR2 = 1 - _results.Press / _results.SST
            If _results.PressR2 < 0 Then
                _results.PressR2 = 0
            End If
        End If

        'Compute Durbin-Watson
        If Math.Abs(_sumSquaredResiduals) > GlobalSettings.ChartScale Then
            ' The statistic is the sum of squared successive differences over the sum of squared
            ' residuals, so 8 over 4 gives 2.0.
            _results.DW.DW = _sumSquaredDiffs / _sumSquaredResiduals
        Else
            ' A sum of squares within ChartScale of zero leaves the statistic missing.
            _results.DW.DW = -1.7E+308
        End If


    End Sub

End Class
End Namespace
