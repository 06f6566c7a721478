' Works through the fitted model's rows to gather residual diagnostics, then computes the summary
' statistics built from them. Per-row values come from
' RegressionCalculations.ComputeObservationStats into _currentRow. Each row feeds running sums for
' absolute percent error, lagged residual products, PRESS and the Durbin-Watson ratio, and
' optionally writes saved columns through ProcDataHelpers. After the loop the sums become final
' statistics, and the kept residuals go to the moment, Shapiro-Wilk and Anderson-Darling tests.
' The value -1.7E+308 serves throughout as the marker for an absent value, both as input and as
' output.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReportWriter

        Private Sub ComputeResidualDiagnostics()

            'Package the residuals
            ' ----------------------------------------------------------------------------

            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, _labels(141))
            End With

            ' P counts fitted coefficients: NAX terms plus one intercept unless NoInt removes it.
            ' For example, NAX = 3 and NoInt = 0 give P = 4, NP = N - 4 and NP1 = N - 5.
            _modelResult.P = _modelResult.NAX + 1.0# - _modelResult.Mdl.NoInt
            _modelResult.NP = _modelResult.N - _modelResult.P
            _modelResult.NP1 = _modelResult.N - _modelResult.P - 1
            _confidenceLevel = 0.0#
            _pValue = 0.0#
            ' With P = 4 and N = 100 this gives 0.08, 0.12 and 2 * Sqrt(0.04) = 0.4. When N is
            ' zero, the fixed 100 avoids a division by zero.
            If _modelResult.N > 0 Then
                _tStatistic = 2 * _modelResult.P / _modelResult.N
                _standardError = 2.5
                _rSquared = 3 * _modelResult.P / _modelResult.N
                _betaLevel = 2 * Math.Sqrt(1.0# * _modelResult.P / _modelResult.N)
            Else
                _tStatistic = 100.0#
                _standardError = 100.0#
                _rSquared = 100.0#
                _betaLevel = 100.0#
            End If
            _modelResult.Press = 0.0#
            _modelResult.PressAbs = 0.0#
            _modelResult.SumAbsResid = 0.0#
            ' _alphaLevel holds the previous residual for the Durbin-Watson differences; the
            ' marker means no earlier residual has been seen yet.
            _alphaLevel = -1.7E+308

            ' Flag 1 allocates a row-by-coefficient table that the row loop fills with each row's
            ' Beta values. Flag 2 is only recorded here.
            If _panelObjects(230).V(0) > 0 Then   'only show this if option set
                _modelResult.DfBetasFlag = 1
                _matrixValues = New Double(_modelResult.Nobs, _modelResult.MC) {}
            ElseIf _panelObjects(260).V(0) <> 0 And _panelObjects(241).V(0) <> 0 Then
                _modelResult.DfBetasFlag = 2
            Else
                _modelResult.DfBetasFlag = 0
            End If

            ' Residuals are stored from index 1 upward, so the array needs Nobs + 1 slots. With no
            ' rows the method stops with a form error before any sums are built.
            If _modelResult.Nobs > 0 Then
                ReDim _modelResult.ArrayData.Resid(_modelResult.Nobs)
            Else
                _modelResult.FormError = StringTable.ReadString(922830)
                Return
            End If

            ' Lag products are kept for lags 0 to 24; the arrays are sized for 25 entries before
            ' the limit below can shrink the lag count.
            _stepCount = 24
            _valueArray = New Double(_stepCount) {}
            ReDim _modelResult.Mat.SerialCorr(_stepCount)
            For _termNumber = 0 To _stepCount
                _valueArray(_termNumber) = -1.7E+308
                _modelResult.Mat.SerialCorr(_termNumber) = 0.0#
            Next
            ' With few rows the largest lag drops to Nobs - 5, so 20 rows allow lags up to 15.
            ' With fewer than 5 rows the value goes negative and the lag loops do not run.
            If _stepCount + 5 > _modelResult.Nobs Then _stepCount = _modelResult.Nobs - 5
            '  DATA ARE NOW READ IN. CONTINUE WITH INITIAL COMPUTATIONS
            _modelResult.NumNoMissResid = 0
            _modelResult.AAPError = 0.0#
            _modelResult.AAPErrorN = 0.0#
            For _rowIndex = 1 To _modelResult.Nobs
                _bootstrapCount = _modelResult.ArrayData.RowUsed(_rowIndex)
                RegressionCalculations.ComputeObservationStats(_bootstrapCount, _currentRow, _modelResult)

                ' Every 200 rows the user gets a chance to cancel and sees a progress note with
                ' the current data row.
                If _rowIndex Mod 200 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & Math.Abs(_bootstrapCount))
                End If

                ' Shifting the window by one slot means _valueArray(k) holds the residual from k
                ' rows earlier, with slot 0 taking the current residual.
                For _termNumber = _stepCount To 1 Step -1
                    _valueArray(_termNumber) = _valueArray(_termNumber - 1)
                Next

                _valueArray(0) = _currentRow.AM.ResidE

                ' Adjusted Absolute Prct Error

                If _currentRow.Actual <> -1.7E+308 Then

                    'this is for residuals and 'leave out one observation"
                    If _modelResult.DfBetasFlag = 1 Then

                        ' Indices maps each model term to its Beta slot; the intercept slot 0 is
                        ' stored in column NAX1 so it does not overwrite a term column.
                        For _alphaIndex = 0 To _modelResult.NAX
                            _termNumber = _modelResult.Indices(_alphaIndex)
                            If _termNumber <> 0 Then
                                _matrixValues(_rowIndex, _termNumber) = _currentRow.AM.Beta(_termNumber)

                            Else
                                _matrixValues(_rowIndex, _modelResult.NAX1) = _currentRow.AM.Beta(_termNumber)
                            End If
                        Next
                    End If

                    _modelResult.SumAbsResid = _modelResult.SumAbsResid + Math.Abs(_currentRow.AM.ResidE)
                    ' The percent error divides by the actual value when its size is above
                    ' ChartScale, else by DepVar if that is nonzero, else uses the raw residual.
                    ' For example, residual 2 and actual 50 add 0.04.
                    If Math.Abs(_currentRow.Actual) > GlobalSettings.ChartScale Then

                        _modelResult.AAPError = _modelResult.AAPError + Math.Abs(_currentRow.AM.ResidE / _currentRow.Actual)
                        _modelResult.AAPErrorN = _modelResult.AAPErrorN + 1.0#

                    ElseIf Math.Abs(_currentRow.AM.DepVar) > 0.0# Then

                        _modelResult.AAPError = _modelResult.AAPError + Math.Abs(_currentRow.AM.ResidE / _currentRow.AM.DepVar)
                        _modelResult.AAPErrorN = _modelResult.AAPErrorN + 1.0#

                    Else

                        _modelResult.AAPError = _modelResult.AAPError + Math.Abs(_currentRow.AM.ResidE)
                        _modelResult.AAPErrorN = _modelResult.AAPErrorN + 1.0#

                    End If

                    ' The product for lag k is added only when a row k steps back exists and
                    ' neither residual is the marker.
                    For _termNumber = 0 To _stepCount
                        If (_rowIndex - _termNumber > 0) AndAlso ((_valueArray(0) <> -1.7E+308) And (_valueArray(_termNumber) <> -1.7E+308)) Then
                            _modelResult.Mat.SerialCorr(_termNumber) = _modelResult.Mat.SerialCorr(_termNumber) + _valueArray(0) * _valueArray(_termNumber)
                        End If
                    Next

                    ' Only rows with leverage between ChartScale and 1 add to PRESS and the
                    ' Durbin-Watson sums. This keeps out rows whose leave-one-out residual is
                    ' unusable.
                    If _currentRow.AM.HatDiag > GlobalSettings.ChartScale And _currentRow.AM.HatDiag < 1.0# Then

                        _threshold = _currentRow.AM.ResidP1
                        _modelResult.PressAbs = _modelResult.PressAbs + Math.Abs(_currentRow.AM.ResidP1)
                        _modelResult.Press = _modelResult.Press + _currentRow.AM.ResidP1 ^ 2
                        _confidenceLevel = _confidenceLevel + _currentRow.AM.ResidE ^ 2

                        ' A squared difference needs a previous residual, so the first qualifying
                        ' row only sets _alphaLevel.
                        If _alphaLevel <> -1.7E+308 Then

                            _pValue = _pValue + (_currentRow.AM.ResidE - _alphaLevel) ^ 2

                        End If

                        _alphaLevel = _currentRow.AM.ResidE

                    End If

                    ' Valid residuals are packed at the front of Resid, so NumNoMissResid is both
                    ' a count and the last filled index.
                    If _currentRow.AM.ResidE <> -1.7E+308 Then
                        _modelResult.NumNoMissResid = _modelResult.NumNoMissResid + 1
                        _modelResult.ArrayData.Resid(_modelResult.NumNoMissResid) = _currentRow.AM.ResidE

                    End If

                Else
                    ' Excluded rows still get marker entries in the Beta table so every row index
                    ' stays filled.
                    If _modelResult.DfBetasFlag = 1 Then
                        For _alphaIndex = 0 To _modelResult.NAX
                            _termNumber = _modelResult.Indices(_alphaIndex)
                            If _termNumber <> 0 Then _matrixValues(_rowIndex, _termNumber) = -1.7E+308 Else _matrixValues(_rowIndex, _modelResult.NAX1) = -1.7E+308
                        Next
                    End If
                End If 'forced to take out observation
                ' Each active saved variable writes this row's value into its own column FCol, on
                ' the row given by RowUsed.
                If _modelResult.S.NumSVC > 0 Then
                    For _termNumber = 1 To _modelResult.S.NumSV
                        If _modelResult.S.SV(_termNumber).Active = 1 Then

                            Select Case _termNumber
                                Case 1 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.DepVar, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 2 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.ResidE, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 3 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.PredMean.SE, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 4 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.PredMean.Lower, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 5 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.PredMean.Upper, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 6 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.Pred.SE, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 7 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.Pred.Lower, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 8 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.Pred.Upper, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 9 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.AIC, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 10 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.HatDiag, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 11 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.StudRes, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 12 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.InvVol, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 13 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.LevCode, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 14 : ProcDataHelpers.WriteDoubleCell(_currentRow.AM.CookD, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 15
                                    ' The influence column is written only when the robust fit is
                                    ' active; otherwise that saved variable is skipped.
                                    If _modelResult.Rob.Active = 0 Then Continue For
                                    ProcDataHelpers.WriteDoubleCell(_currentRow.Influence, _bootstrapCount, _modelResult.S.SV(_termNumber).FCol)
                                Case 16
                                    ' Betas go into consecutive columns starting at FCol; the
                                    ' offset subtracts NoInt so the first written term lands on
                                    ' FCol itself.
                                    For _columnIndex2 = _modelResult.Mdl.NoInt To _modelResult.NAX
                                        _mappedIndex = _modelResult.Indices(_columnIndex2)

                                        ProcDataHelpers.WriteDoubleCell(_currentRow.AM.Beta(_mappedIndex), _bootstrapCount, _modelResult.S.SV(_termNumber).FCol + _columnIndex2 - _modelResult.Mdl.NoInt)

                                    Next
                                Case 19

                                    For _columnIndex2 = 1 To _modelResult.NAX
                                        _mappedIndex = _modelResult.Indices(_columnIndex2)
                                        ProcDataHelpers.WriteDoubleCell(_currentRow.Observations.Xd(_mappedIndex), _bootstrapCount, _modelResult.S.SV(_termNumber).FCol + _columnIndex2 - 1)
                                    Next
                                Case Else
                                    Continue For
                            End Select
                        End If
                    Next
                End If
            Next

            Dim Temp As Double
            If _modelResult.S.NumSVC > 0 Then
                ' The inverse matrix is built once, and only if either matrix output is requested.
                If _modelResult.S.SV(17).Active = 1 Or _modelResult.S.SV(18).Active = 1 Then
                    RegressionCalculations.BuildXxInverse(_modelResult)
                End If
                If _modelResult.S.SV(17).Active = 1 Then

                    ' The matrix is square, with NAX terms plus one more row and column when the
                    ' intercept is on. Column j of the output holds row j of the inverse, and the
                    ' sheet row is the inner index.
                    For _termNumber = 1 To _modelResult.NAX + Math.Abs(_modelResult.Mdl.Intercept)

                        For _mappedIndex = 1 To _modelResult.NAX + Math.Abs(_modelResult.Mdl.Intercept)
                            ProcDataHelpers.WriteDoubleCell(_modelResult.Mat.PredictorInverse(_termNumber, _mappedIndex), _mappedIndex, _modelResult.S.SV(17).FCol + _termNumber - 1)
                        Next

                    Next

                End If
                If _modelResult.S.SV(18).Active = 1 Then

                    For _termNumber = 1 To _modelResult.NAX + Math.Abs(_modelResult.Mdl.Intercept)

                        For _mappedIndex = 1 To _modelResult.NAX + Math.Abs(_modelResult.Mdl.Intercept)
                            ' The second matrix scales the inverse by MSE. A negative MSE writes
                            ' the marker in every cell instead.
                            If (_modelResult.MSE >= 0.0#) Then

                                Temp = _modelResult.Mat.PredictorInverse(_termNumber, _mappedIndex) * _modelResult.MSE
                                ProcDataHelpers.WriteDoubleCell(Temp, _mappedIndex, _modelResult.S.SV(18).FCol + _termNumber - 1)
                            Else

                                Temp = -1.7E+308
                                ProcDataHelpers.WriteDoubleCell(Temp, _mappedIndex, _modelResult.S.SV(18).FCol + _termNumber - 1)
                            End If
                        Next
                    Next
                End If
            End If
            ChartHelpers.PollForCancel()

            ' Turns the summed ratios into a mean percentage, so an average ratio of 0.04 becomes
            ' 4.
            If _modelResult.AAPErrorN > 0.0# Then _modelResult.AAPError = _modelResult.AAPError / _modelResult.AAPErrorN * 100.0#
            ' Each lag sum is divided by the lag-0 sum of squares. Normalizing is skipped when
            ' that sum is not above ChartScale, which avoids dividing by a near-zero total.
            If _modelResult.Mat.SerialCorr(0) > GlobalSettings.ChartScale Then
                For _termNumber = 1 To _stepCount
                    If IsNothing(_modelResult.Mat.SerialCorr(_termNumber)) = 0 Then
                        _modelResult.Mat.SerialCorr(_termNumber) = _modelResult.Mat.SerialCorr(_termNumber) / _modelResult.Mat.SerialCorr(0)
                    End If
                Next
            End If

            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, _labels(142))
            End With

            CriticalValueTable.ResetOmnibusResult(_modelResult.Ntd)

            If _modelResult.NumNoMissResid > 0 Then

                Dim LargeR As Double

                ' Trims Resid to the residuals that were kept, so the later routines see only
                ' valid values.
                ReDim Preserve _modelResult.ArrayData.Resid(_modelResult.NumNoMissResid)
                LargeR = _modelResult.NumNoMissResid
                ' The series sums and moments fill SsResid and MuResid, which the moment tests
                ' read next.
                MultiGroupAnalysis.ComputeSeriesSums(LargeR, _modelResult.ArrayData.Resid, 0.0#, _modelResult.Ntd.MaxMoments, _modelResult.Mat.SsResid, _modelResult.Mat.MuResid, _panel)

                CriticalValueTable.ComputeMomentTests(CDbl(_modelResult.NumNoMissResid), _modelResult.Mat.SsResid, _modelResult.Mat.MuResid, _modelResult.Ntd)
                ' Sorting must come before the next two calls because both tests work on ordered
                ' values. The parentheses pass the count by value, so the callees cannot change
                ' NumNoMissResid.
                ArraySorter.SortLeadingDoubles(_modelResult.NumNoMissResid, _modelResult.ArrayData.Resid)
                ShapiroWilk.ShapiroWilks((_modelResult.NumNoMissResid), _modelResult.ArrayData.Resid, _modelResult.SWilk, _modelResult.SWilkProb, _iterationCount)
                ShapiroWilk.AndersonDarling((_modelResult.NumNoMissResid), _modelResult.ArrayData.Resid, 2, _modelResult.AD, _modelResult.ADProb, _iterationCount)
                ChartHelpers.PollForCancel()
            End If

            ' PRESS R-squared stays at the marker unless some PRESS residual was summed. It is
            ' clamped at zero, so Press 20 with SST 100 gives 0.8, while Press 150 gives 0.
            _modelResult.PressR2 = -1.7E+308
            If _modelResult.Press > 0.0# Then
                _modelResult.PressR2 = 1.0# - _modelResult.Press / _modelResult.SST
                If _modelResult.PressR2 < 0.0# Then _modelResult.PressR2 = 0.0#
            End If
            ' Durbin-Watson is the sum of squared differences between successive residuals over
            ' their sum of squares. It falls back to the marker when that sum is too small to
            ' divide by.
            If Math.Abs(_confidenceLevel) > GlobalSettings.ChartScale Then
                _modelResult.DW.DW = _pValue / _confidenceLevel
            Else
                _modelResult.DW.DW = -1.7E+308
            End If

        End Sub

    End Class
End Namespace
