' Runs the regression diagnostics pass: it walks every observation, asks RegressionCalculations
' for its per-row statistics, and accumulates PRESS, mean absolute percent error, lagged residual
' products, Durbin-Watson sums and a compacted residual list. The same loop optionally fills the
' DFBETA grid and writes chosen per-row values to the current procedure data store. After the loop
' it normalises the totals, runs moment, Shapiro-Wilk and Anderson-Darling tests on the sorted
' residuals, and derives PRESS R-squared and Durbin-Watson. The value -1.7E+308 serves throughout
' as the missing marker.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

	Private Sub ComputeDiagnostics()
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(878010))

		' P counts fitted coefficients; for example NAX=3 with NoInt=0 gives P=4, NP=N-4 and
		' NP1=N-5.
		_model.P = _model.NAX + 1.0# - _model.Mdl.NoInt
		_model.NP = _model.N - _model.P
		_model.NP1 = _model.N - _model.P - 1.0#
		_sumSquaredResiduals = 0.0#
		_sumSquaredDiffs = 0.0#
		' With P=3 and N=50 these cutoffs are 0.12, 0.18 and 2*sqrt(0.06), about 0.49; N of zero
		' gets 100 for each, which avoids dividing by zero.
		If _model.N > 0 Then
			_meanValue = 2.0# * _model.P / _model.N
			_offsetAngle = 2.5#
			_minValue = 3.0# * _model.P / _model.N
			_tolerance = 2.0# * Math.Sqrt(1.0# * _model.P / _model.N)
		Else
			_meanValue = 100.0#
			_offsetAngle = 100.0#
			_minValue = 100.0#
			_tolerance = 100.0#
		End If
		_model.Press = 0.0#
		_model.PressAbs = 0.0#
		_model.SumAbsResid = 0.0#
		_previousResidual = -1.7E+308
		'Determine how to calculate modified DFBETA statistic
		If _panelObjects(230).V(0) > 0 Then
			_model.DfBetasFlag = 1
			ReDim _gridValues(_model.Nobs, _model.MC)
		ElseIf _panelObjects(241).V(0) <> 0 Then
			_model.DfBetasFlag = 2
		Else
			_model.DfBetasFlag = 0
		End If
		' Resid holds at most one residual per observation. With no observations, FormError is
		' left for the caller and nothing else is computed.
		If _model.Nobs > 0 Then
			ReDim _model.ArrayData.Resid(_model.Nobs)
		Else
			_model.FormError = StringTable.ReadString(922830)
			Exit Sub
		End If
		' _weights is a window of the last 25 residuals, newest in slot 0, all starting as
		' missing. With Nobs=20 the lag limit drops from 24 to 15.
		_exportDpi = 24
		ReDim _weights(_exportDpi)
		ReDim _model.Mat.SerialCorr(_exportDpi)
		For _rowIndex = 0 To _exportDpi
			_weights(_rowIndex) = -1.7E+308
			_model.Mat.SerialCorr(_rowIndex) = 0.0#
		Next
		If _exportDpi + 5 > _model.Nobs Then _exportDpi = _model.Nobs - 5
		_model.NumNoMissResid = 0
		_model.AAPError = 0.0#
		_model.AAPErrorN = 0.0#
		' RowUsed maps the loop position to a data row. Its sign is kept for case 16, and only its
		' magnitude appears in the progress note.
		For _decimalPlaces = 1 To _model.Nobs
			_dashStyle = _model.ArrayData.RowUsed(_decimalPlaces)
			RegressionCalculations.ComputeObservationStats(_dashStyle, _observation, _model)
			' Every 200th observation checks for cancellation and reports progress.
			If _decimalPlaces Mod 200 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & Math.Abs(_dashStyle))
			End If
			' The window shifts before the missing check, so missing residuals also occupy slots
			' and break lag pairs.
			For _rowIndex = _exportDpi To 1 Step -1
				_weights(_rowIndex) = _weights(_rowIndex - 1)
			Next
			_weights(0) = _observation.Stat.Resid
			' A missing Res2 excludes the row from every accumulator below.
			If _observation.Res2 <> -1.7E+308 Then
				If _model.DfBetasFlag = 1 Then
					' Indices entry 0 has no grid column of its own and is stored in column NAX1.
					For _blockIndex = 0 To _model.NAX
						_rowIndex = _model.Indices(_blockIndex)
						If _rowIndex <> 0 Then
							_gridValues(_decimalPlaces, _rowIndex) = _observation.Stat.Xty_PartRetro(_rowIndex)
						Else
							_gridValues(_decimalPlaces, _model.NAX1) = _observation.Stat.Xty_PartRetro(_rowIndex)
						End If
					Next
				End If 'DfBetasFlag = 1
				_model.SumAbsResid = _model.SumAbsResid + Math.Abs(_observation.Stat.Resid)
				' The percent error divides by Res2 when it exceeds ChartScale, otherwise by Y
				' when Y is nonzero, and otherwise adds the raw absolute residual.
				If Math.Abs(_observation.Res2) > GlobalSettings.ChartScale Then
					_model.AAPError = _model.AAPError + Math.Abs(_observation.Stat.Resid / _observation.Res2)
					_model.AAPErrorN = _model.AAPErrorN + 1.0#
				ElseIf Math.Abs(_observation.Stat.Yvalue) > 0.0# Then
					_model.AAPError = _model.AAPError + Math.Abs(_observation.Stat.Resid / _observation.Stat.Yvalue)
					_model.AAPErrorN = _model.AAPErrorN + 1.0#
				Else
					_model.AAPError = _model.AAPError + Math.Abs(_observation.Stat.Resid)
					_model.AAPErrorN = _model.AAPErrorN + 1.0#
				End If

				For _rowIndex = 0 To _exportDpi
					' A product is added only when the lag does not reach before the first
					' observation and both residuals are present.
					If _decimalPlaces - _rowIndex > 0 AndAlso (_weights(0) <> -1.7E+308 And _weights(_rowIndex) <> -1.7E+308) Then
						_model.Mat.SerialCorr(_rowIndex) = _model.Mat.SerialCorr(_rowIndex) + _weights(0) * _weights(_rowIndex)
					End If
				Next
				' Only rows whose hat diagonal lies strictly between ChartScale and 1 feed PRESS
				' and the Durbin-Watson sums, so the differences skip over the excluded rows.
				If _observation.Stat.HatDiag > GlobalSettings.ChartScale And _observation.Stat.HatDiag < 1.0# Then
					_ratio = _observation.Stat.PressResid
					_model.PressAbs = _model.PressAbs + Math.Abs(_observation.Stat.PressResid)
					_model.Press = _model.Press + _observation.Stat.PressResid ^ 2.0#
					_sumSquaredResiduals = _sumSquaredResiduals + _observation.Stat.Resid ^ 2.0#
					' _previousResidual holds the previous included residual. The sentinel means none
					' yet, so the first term adds no difference.
					If _previousResidual <> -1.7E+308 Then
						'Sum of the squares of the successive differences of residuals
						_sumSquaredDiffs = _sumSquaredDiffs + (_observation.Stat.Resid - _previousResidual) ^ 2.0#
					End If
					_previousResidual = _observation.Stat.Resid
				End If
				' Residuals are packed from index 1 upward, giving the normality tests a gap-free
				' array.
				If _observation.Stat.Resid <> -1.7E+308 Then
					_model.NumNoMissResid = _model.NumNoMissResid + 1
					_model.ArrayData.Resid(_model.NumNoMissResid) = _observation.Stat.Resid
				End If

			ElseIf _model.DfBetasFlag = 1 Then
				' Excluded rows still get a full grid row, marked missing.
				For _blockIndex = 0 To _model.NAX
					_rowIndex = _model.Indices(_blockIndex)
					If _rowIndex = 0 Then _rowIndex = _model.NAX1
					_gridValues(_decimalPlaces, _rowIndex) = -1.7E+308
				Next
			End If

			' Item numbers 1 to 16 and 19 pick per-observation outputs. Items 17 and 18 are matrix
			' outputs written after the loop.
			If GlobalSettings.CurrentProcDataStorage.Active Then
				For _rowIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
					If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_rowIndex) Then
						Select Case _rowIndex
							Case 1
								ProcDataHelpers.StoreDouble(_observation.Stat.Yvalue, _dashStyle, _rowIndex, 0)
							Case 2
								ProcDataHelpers.StoreDouble(_observation.Stat.Resid, _dashStyle, _rowIndex, 0)
							Case 3
								ProcDataHelpers.StoreDouble(_observation.Stat.MeanLimits.SE, _dashStyle, _rowIndex, 0)
							Case 4
								ProcDataHelpers.StoreDouble(_observation.Stat.MeanLimits.Lower, _dashStyle, _rowIndex, 0)
							Case 5
								ProcDataHelpers.StoreDouble(_observation.Stat.MeanLimits.Upper, _dashStyle, _rowIndex, 0)
							Case 6
								ProcDataHelpers.StoreDouble(_observation.Stat.PredLimits.SE, _dashStyle, _rowIndex, 0)
							Case 7
								ProcDataHelpers.StoreDouble(_observation.Stat.PredLimits.Lower, _dashStyle, _rowIndex, 0)
							Case 8
								ProcDataHelpers.StoreDouble(_observation.Stat.PredLimits.Upper, _dashStyle, _rowIndex, 0)
							Case 9
								ProcDataHelpers.StoreDouble(_observation.Stat.StudentResid, _dashStyle, _rowIndex, 0)
							Case 10
								ProcDataHelpers.StoreDouble(_observation.Stat.HatDiag, _dashStyle, _rowIndex, 0)
							Case 11
								ProcDataHelpers.StoreDouble(_observation.Stat.RStudent, _dashStyle, _rowIndex, 0)
							Case 12
								ProcDataHelpers.StoreDouble(_observation.Stat.CooksD, _dashStyle, _rowIndex, 0)
							Case 13
								ProcDataHelpers.StoreDouble(_observation.Stat.Dffits, _dashStyle, _rowIndex, 0)
							Case 14
								ProcDataHelpers.StoreDouble(_observation.Stat.CovRatio, _dashStyle, _rowIndex, 0)
							Case 15
								' The robust weight is stored only when a robust fit is active.
								If _model.Rob.Active <> 0.0# Then
									ProcDataHelpers.StoreDouble(_observation.RobustWeight, _dashStyle, _rowIndex, 0)
								End If
							Case 16
								' Output columns are offset by NoInt so they start at 0.
								If _dashStyle > 0 Then
									For RowIndex = _model.Mdl.NoInt To _model.NAX
										DataIndex = _model.Indices(RowIndex)
										ProcDataHelpers.StoreDouble(_observation.Stat.Xty_PartRetro(DataIndex), _dashStyle, _rowIndex, RowIndex - _model.Mdl.NoInt)
									Next
								End If
							Case 19
								For RowIndex = 1 To _model.NAX
									DataIndex = _model.Indices(RowIndex)
									ProcDataHelpers.StoreDouble(_observation.Predictors.Xd(DataIndex), _dashStyle, _rowIndex, RowIndex - 1)
								Next
						End Select
					End If
				Next
			End If

		Next

		' The inverse is built once and serves both matrix items; the matrix size is NAX plus the
		' absolute Intercept flag.
		If GlobalSettings.CurrentProcDataStorage.Active Then
			If GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(18) Then
				RegressionCalculations.BuildXxInverse(_model)
				If GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Then
					For _rowIndex = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
						For DataIndex = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
							ProcDataHelpers.StoreDouble(_model.Mat.PredictorInverse(_rowIndex, DataIndex), DataIndex, 17, _rowIndex - 1)
						Next
					Next
				End If
				If GlobalSettings.CurrentProcDataStorage.ItemIsActive(18) Then
					For _rowIndex = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
						For DataIndex = 1 To _model.NAX + Math.Abs(_model.Mdl.Intercept)
							' Item 18 scales the inverse by MSE, and a negative MSE stores the
							' missing marker instead.
							If _model.MSE >= 0.0# Then
								ProcDataHelpers.StoreDouble(_model.Mat.PredictorInverse(_rowIndex, DataIndex) * _model.MSE, DataIndex, 18, _rowIndex - 1)
							Else
								ProcDataHelpers.StoreDouble(-1.7E+308, DataIndex, 18, _rowIndex - 1)
							End If
						Next
					Next
				End If
			End If
		End If

		ChartHelpers.PollForCancel()

		' The mean relative error becomes a percent; for example a sum of 5 over 100 rows gives 5.
		If _model.AAPErrorN > 0.0# Then
			_model.AAPError = _model.AAPError / _model.AAPErrorN * 100.0#
		End If

		' Each lag sum is divided by the lag-0 sum while lag 0 keeps its raw value; with sums 4
		' and 1 the lag-1 value becomes 0.25.
		If _model.Mat.SerialCorr(0) > GlobalSettings.ChartScale Then
			For _rowIndex = 1 To _exportDpi
				If Not IsNothing(_model.Mat.SerialCorr(_rowIndex)) Then _
 _model.Mat.SerialCorr(_rowIndex) = _model.Mat.SerialCorr(_rowIndex) / _model.Mat.SerialCorr(0)
			Next
		End If

		StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(597025))

		CriticalValueTable.ResetOmnibusResult(_model.Ntd)

		'Normality tests on the residuals
		If _model.NumNoMissResid > 0 Then
			' The array is trimmed to the packed count before the moments are computed.
			ReDim Preserve _model.ArrayData.Resid(_model.NumNoMissResid)
			Call MultiGroupAnalysis.ComputeSeriesSums(CDbl(_model.NumNoMissResid), _model.ArrayData.Resid, 0.0#, _model.Ntd.MaxMoments, _model.Mat.SsResid, _model.Mat.MuResid, _panel)

			Call CriticalValueTable.ComputeMomentTests(CDbl(_model.NumNoMissResid), _model.Mat.SsResid, _model.Mat.MuResid, _model.Ntd)

			' The sort must come before Shapiro-Wilk and Anderson-Darling, which read the
			' residuals in order.
			Call ArraySorter.SortLeadingDoubles(_model.NumNoMissResid, _model.ArrayData.Resid)
			Call ShapiroWilk.ComputeShapiroWilk(CInt(_model.NumNoMissResid), _model.ArrayData.Resid, _model.SWilk, _model.SWilkProb, _rightOffset)
			Call ShapiroWilk.ComputeAndersonDarling(CInt(_model.NumNoMissResid), _model.ArrayData.Resid, 2, _model.AD, _model.ADProb, _rightOffset)
			ChartHelpers.PollForCancel()
		End If

		'PRESS R-squared cannot be negative
		_model.PressR2 = -1.7E+308
		If _model.Press > 0.0# Then
			' Press=30 with SST=100 gives 0.7; Press=120 would give -0.2, which is raised to 0. A
			' Press of zero leaves the missing marker.
			_model.PressR2 = 1.0# - _model.Press / _model.SST
			If _model.PressR2 < 0.0# Then _model.PressR2 = 0.0#
		End If

		'Durbin-Watson
		If Math.Abs(_sumSquaredResiduals) > GlobalSettings.ChartScale Then
			' Included residuals 1, -1, 1 give diffs 4+4=8 over squares 3, so DW is about 2.67;
			' near-zero squares give the missing marker.
			_model.DW.DW = _sumSquaredDiffs / _sumSquaredResiduals
		Else
			_model.DW.DW = -1.7E+308
		End If

	End Sub

End Class
End Namespace
