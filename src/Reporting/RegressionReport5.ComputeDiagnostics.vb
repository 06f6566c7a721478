' Computes residual diagnostics after a regression fit. It walks every used observation once and
' gets per-observation statistics from RegressionCalculations. Along the way it accumulates
' absolute residuals, percent errors, lagged residual products, PRESS sums and Durbin-Watson sums
' into the shared _model. Non-missing residuals are packed into ArrayData.Resid and afterwards
' passed to moment tests, then sorted for Shapiro-Wilk and Anderson-Darling. The value -1.7E+308
' marks a missing value throughout.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

#Region "REGRESSION RESIDUAL DIAGNOSTICS"

	Private Sub ComputeDiagnostics()


		StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(878010))

		' Parameter count is NAX predictors plus one, less Mdl.NoInt; NAX=3 with NoInt=0 gives
		' P=4.
		_model.P = _model.NAX + 1 - _model.Mdl.NoInt
		_model.NP = _model.N - _model.P
		_model.NP1 = _model.N - _model.P - 1
		_sumSquaredResiduals = 0 'SAVE SUM OF RESIDUALS SQUARED
		_sumSquaredDiffs = 0 'SAVE SUM OF SQUARED SUCCESSIVE RESIDUAL DIFFERENCES
		If _model.N > 0 Then
			' With P=4 and N=100 the leverage cutoffs are 0.08 and 0.12 and the DFFITS cutoff is
			' 2*Sqrt(0.04)=0.4; the fixed 100 values avoid dividing by a zero N.
			_leverageCutoff2 = 2 * _model.P / _model.N
			_stdError = 2.5   'INFLUENCE STATISTIC CRITERIA CUTOFF
			_leverageCutoff3 = 3 * _model.P / _model.N
			_dffitsCutoff = 2 * Sqrt(_model.P / _model.N)
		Else
			_leverageCutoff2 = 100
			_stdError = 100
			_leverageCutoff3 = 100
			_dffitsCutoff = 100
		End If

		'INIT SUMS FOR PRESS (PREDICTED RESIDUAL SUM OF SQUARES)
		_model.Press = 0
		_model.PressAbs = 0
		_model.SumAbsResid = 0
		' The sentinel means no earlier qualifying residual exists yet, so the first Durbin-Watson
		' difference is skipped.
		_previousResidual = -1.7E+308
		If _panelObjects(230).V(0) > 0 Then
			_model.DfBetasFlag = 1
			' Rows run 1..Nobs by observation order, so the matrix exists only when DfBetasFlag is
			' 1.
			_covarianceMatrix = New Double(_model.Nobs, _model.MC) {}
		ElseIf _panelObjects(241).V(0) <> 0 Then
			_model.DfBetasFlag = 2
		Else
			_model.DfBetasFlag = 0
		End If
		If _model.Nobs > 0 Then
			' Sized for every observation; it is filled compactly from index 1 and trimmed after
			' the loop.
			ReDim _model.ArrayData.Resid(_model.Nobs)
		Else
			_model.FormError = StringTable.ReadString(922830)
			Exit Sub
		End If

		_maxLag = 24
		_lagResiduals = New Double(_maxLag) {}

		ReDim _model.Mat.SerialCorr(_maxLag)

		For RowIndex = 0 To _maxLag
			_lagResiduals(RowIndex) = -1.7E+308
			_model.Mat.SerialCorr(RowIndex) = 0
		Next

		' Keeps the lag at least five below the observation count, e.g. Nobs=20 gives 15; the
		' arrays keep their size of 24.
		If _maxLag + 5 > _model.Nobs Then _maxLag = _model.Nobs - 5

		_model.NumNoMissResid = 0

		_model.AAPError = 0 'sum absolute % errors
		_model.AAPErrorN = 0 'count number of % errors

		For _columnIndex = 1 To _model.Nobs
			_rowNumber = _model.ArrayData.RowUsed(_columnIndex)

			RegressionCalculations.ComputeObservationStats(_rowNumber, _currentObservation, _model)

			' Every 200 observations the user may cancel and a progress note shows the current row
			' number.
			If _columnIndex Mod 200 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(Abs(_rowNumber)))
			End If

			'COMPUTE DW (DURBIN WATSON) AND SERIAL CORRELATION RESIDUALS INFO
			For RowIndex = _maxLag To 1 Step -1
				' Shifting the window makes _lagResiduals(k) hold the residual k observations
				' back. It shifts for missing rows too, so their sentinel blocks the lag pairs
				' that span them.
				_lagResiduals(RowIndex) = _
					_lagResiduals(RowIndex - 1)
			Next
			_lagResiduals(0) = _currentObservation.Curve.Residual

			If _currentObservation.EndValue <> -1.7E+308 And _currentObservation.Curve.Residual <> -1.7E+308 Then
				'COMPUTE SUM ABS RESID AND PRESS ELEMENTS
				If _model.DfBetasFlag = 1 Then
					' Indices maps each parameter slot to a matrix column; slot value 0 is stored
					' in column NAX1 instead.
					For _loopIndex = 0 To _model.NAX
						RowIndex = _model.Indices(_loopIndex)
						If RowIndex <> 0 Then
							_covarianceMatrix(_columnIndex, RowIndex) = _
							_currentObservation.Curve.DfBetas(RowIndex)
						Else
							_covarianceMatrix(_columnIndex, _model.NAX1) = _
							_currentObservation.Curve.DfBetas(RowIndex)
						End If
					Next
				End If

				_model.SumAbsResid = _model.SumAbsResid + Abs(_currentObservation.Curve.Residual)

				' Residual 2 with EndValue 50 adds 0.04. A small EndValue falls back to
				' ActualValue, and a zero actual falls back to the plain absolute residual.
				If Abs(_currentObservation.EndValue) > GlobalSettings.ChartScale Then
					_model.AAPError = _model.AAPError + Abs(_currentObservation.Curve.Residual / _currentObservation.EndValue)
					_model.AAPErrorN = _model.AAPErrorN + 1
				ElseIf Abs(_currentObservation.Curve.ActualValue) > 0 Then
					_model.AAPError = _model.AAPError + Abs(_currentObservation.Curve.Residual / _currentObservation.Curve.ActualValue)
					_model.AAPErrorN = _model.AAPErrorN + 1
				Else 'USE ABSOLUTE ERROR
					_model.AAPError = _model.AAPError + Abs(_currentObservation.Curve.Residual)
					_model.AAPErrorN = _model.AAPErrorN + 1
				End If
				'DW AND SERIAL CORR ELEMENTS
				For RowIndex = 0 To _maxLag
					' Adds r(t)*r(t-k), so lag 0 collects the sum of squares. The index test keeps
					' the lagged observation inside the series.
					If (_columnIndex - RowIndex) > 0 AndAlso _
						(_lagResiduals(0) <> -1.7E+308 And _
							_lagResiduals(RowIndex) <> -1.7E+308) Then
						_model.Mat.SerialCorr(RowIndex) = _model.Mat.SerialCorr(RowIndex) + _lagResiduals(0) * _lagResiduals(RowIndex)
					End If
				Next

				' PRESS AND PRESS(r2)
				If _currentObservation.Curve.Leverage > GlobalSettings.ChartScale And _currentObservation.Curve.Leverage < 1 Then
					' Only leverage strictly between the threshold and 1 counts, so PRESS and the
					' Durbin-Watson sums use just these observations. The successive differences
					' are taken between consecutive qualifying ones.
					_lastResidual = _currentObservation.Curve.PressResidual
					_model.PressAbs = _model.PressAbs + Abs(_currentObservation.Curve.PressResidual) 'SUM OF ABSOLUTE PRESS RESIDUALS
					_model.Press = _model.Press + _currentObservation.Curve.PressResidual ^ 2 'SUM OF SQUARED PRESS RESIDUALS
					_sumSquaredResiduals = _sumSquaredResiduals + _currentObservation.Curve.Residual ^ 2
					If _previousResidual <> -1.7E+308 Then _sumSquaredDiffs = _sumSquaredDiffs + (_currentObservation.Curve.Residual - _previousResidual) ^ 2
					_previousResidual = _currentObservation.Curve.Residual
				End If

				If _currentObservation.Curve.Residual <> -1.7E+308 Then
					_model.NumNoMissResid = _model.NumNoMissResid + 1
					' Residuals are packed without gaps, giving NumNoMissResid values.
					_model.ArrayData.Resid(_model.NumNoMissResid) = _currentObservation.Curve.Residual
				End If

			Else
				'SET DFBETAS ELEMENT = -1.7E+308
				If _model.DfBetasFlag = 1 Then
					' A missing observation gets the sentinel in every DfBetas column it would
					' use.
					For _loopIndex = 0 To _model.NAX
						RowIndex = _model.Indices(_loopIndex)
						If RowIndex = 0 Then RowIndex = _model.NAX1
						_covarianceMatrix(_columnIndex, RowIndex) = -1.7E+308
					Next
				End If
			End If
			If GlobalSettings.CurrentProcDataStorage.Active Then
				For RowIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
					If GlobalSettings.CurrentProcDataStorage.ItemIsActive(RowIndex) Then

						' Item numbers 1 to 4 select actual value, residual, lower fit limit and
						' upper fit limit.
						Select Case RowIndex
							Case Is = 1
								'ACTUAL 
								ProcDataHelpers.StoreDouble(_currentObservation.Curve.ActualValue, _rowNumber, RowIndex, 0)
							Case Is = 2
								'RESIDUAL 
								ProcDataHelpers.StoreDouble(_currentObservation.Curve.Residual, _rowNumber, RowIndex, 0)
							Case Is = 3
								'FITLOWER 
								ProcDataHelpers.StoreDouble(_currentObservation.Curve.RangeLimits.Lower, _rowNumber, RowIndex, 0)
							Case Is = 4
								'FITUPPER 
								ProcDataHelpers.StoreDouble(_currentObservation.Curve.RangeLimits.Upper, _rowNumber, RowIndex, 0)
						End Select
					End If
				Next
			End If
		Next

		ChartHelpers.PollForCancel()

		'CALCULATE AAPERROR -average absolute percent error
		If _model.AAPErrorN > 0 Then _model.AAPError = _model.AAPError / _model.AAPErrorN * 100

		''COMPUTE SERIAL CORRELATION  
		If _model.Mat.SerialCorr(0) > GlobalSettings.ChartScale Then
			' Divides each lag sum by the lag-0 sum, e.g. 3 over 12 gives 0.25; this is skipped
			' when the lag-0 sum is near zero.
			For RowIndex = 1 To _maxLag
				'COMPUTE SERIAL CORRELATION
				If Not IsNothing(_model.Mat.SerialCorr(RowIndex)) Then
					_model.Mat.SerialCorr(RowIndex) = _model.Mat.SerialCorr(RowIndex) / _model.Mat.SerialCorr(0)
				End If
			Next
		End If

		StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(597025))

		CriticalValueTable.ResetOmnibusResult(_model.Ntd)
		If _model.NumNoMissResid > 0 Then 'COMPUTE STATS FOR RESIDUALS
			' The moment sums come first, from the unsorted compacted residuals. Shapiro-Wilk and
			' Anderson-Darling then receive the ascending-sorted copy.
			ReDim Preserve _model.ArrayData.Resid(_model.NumNoMissResid)
			MultiGroupAnalysis.ComputeSeriesSums((_model.NumNoMissResid), _model.ArrayData.Resid, 0, _model.Ntd.MaxMoments, _model.Mat.SsResid, _model.Mat.MuResid, _panel)
			CriticalValueTable.ComputeMomentTests((_model.NumNoMissResid), _model.Mat.SsResid, _model.Mat.MuResid, _model.Ntd)

			ArraySorter.SortLeadingDoubles(_model.NumNoMissResid, _model.ArrayData.Resid)

			''WILK-SHAPIRO AND ANDERSON DARLING STATISTICS
			ShapiroWilk.ShapiroWilkTest((_model.NumNoMissResid), _model.ArrayData.Resid, _model.SWilk, _model.SWilkProb, _testErrorCode)
			ShapiroWilk.AndersonDarlingTest((_model.NumNoMissResid), _model.ArrayData.Resid, 2, _model.AD, _model.ADProb, _testErrorCode)
			ChartHelpers.PollForCancel()
		End If

		''R2 AND ADJ R2 FOR PRESS STAT
		_model.PressR2 = -1.7E+308
		If _model.Press > 0 Then
			' calculation for press uses all data so if missing data due to transformation domain press will be larger
			_model.PressR2 = 1 - _model.Press / _model.SST
			If _model.PressR2 < 0 Then _model.PressR2 = 0
		End If

		''DURBIN WATSON STAT
		If Abs(_sumSquaredResiduals) > GlobalSettings.ChartScale Then
			' Durbin-Watson is the squared-difference sum over the squared-residual sum, e.g.
			' 30/15 gives 2.0.
			_model.DW.DW = _sumSquaredDiffs / _sumSquaredResiduals
		Else : _model.DW.DW = -1.7E+308
		End If
	End Sub

#End Region 'REGRESSION RESIDUAL DIAGNOSTICS

End Class
End Namespace
