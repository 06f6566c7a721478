' Turns per-observation regression statistics into model-level residual diagnostics, then fills
' the report's title lines. ComputeResidualDiagnostics calls
' RegressionCalculations.ComputeObservationStats once per used row, which fills the shared
' ObservationRow S. It then folds S into running totals for the PRESS statistic, the mean absolute
' percentage error, residual autocorrelations up to lag 24 and a Durbin-Watson style ratio. It
' also collects the non-missing residuals for the moment and normality tests. The value -1.7E+308
' marks a missing value both on input and on output.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8
#Region "Methods"
	''' <summary>
	''' Results go into MyModel's fields. Dfbetas is allocated here only when Panel(230) is
	''' positive. If MyModel.Nobs is not positive, FormError is set and nothing else is computed.
	''' </summary>
	Private Sub ComputeResidualDiagnostics(ByRef MyModel As PlotStructures.MRType, ByRef Panel() As Reporting2.PanelObjType, ByRef Dfbetas(,) As Double, ByRef S As AnalysisModels.ObservationRow, ByRef PanelForm As ZENDEZO.PanelFrm)

		Dim LeverageCutoff As Double
		Dim ResidLag() As Double
		Dim NumberLags As Integer
		Dim PRESSR, ResidualCutoff, SumResidSq, SumDif As Double
		Dim ms5, ms4, ms1, ms11, Ms14, ms13 As Integer
		Dim seTmp As Double
		Dim ms8, ms9, ms3 As Integer
		Dim ErrorExitNotUsed As Integer

		With PanelForm

			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(878010))

		End With

		' P counts the estimated coefficients. For example, NAX=3 with NoInt=0 gives P=4, and with
		' N=50 that gives NP=46 and NP1=45.
		MyModel.P = MyModel.NAX + 1.0# - MyModel.Mdl.NoInt
		MyModel.NP = MyModel.N - MyModel.P
		MyModel.NP1 = MyModel.N - MyModel.P - 1.0#

		SumResidSq = 0.0#
		SumDif = 0.0#

		If MyModel.N > 0 Then

			LeverageCutoff = 2.0# * MyModel.P / MyModel.N
			ResidualCutoff = 2.5

		Else

			LeverageCutoff = 100.0#
			ResidualCutoff = 100.0#

		End If

		MyModel.Press = 0.0#
		MyModel.PressAbs = 0.0#
		MyModel.SumAbsResid = 0.0#
		' PRESSR holds the previous qualifying residual. The marker means no residual has been
		' seen yet, so the first row adds no difference to SumDif.
		PRESSR = -1.7E+308

		' DfBetasFlag 1 stores DFBETAS per row in the matrix allocated here. Flag 2 is set when
		' both other panel values are nonzero. Flag 0 stores nothing.
		If Panel(230).V(0) > 0 Then

			MyModel.DfBetasFlag = 1

			Dfbetas = New Double(MyModel.Nobs, MyModel.MC) {}

		ElseIf Panel(260).V(0) <> 0 And Panel(241).V(0) <> 0 Then

			MyModel.DfBetasFlag = 2

		Else

			MyModel.DfBetasFlag = 0

		End If

		If MyModel.Nobs > 0 Then

			MyModel.ArrayData.Resid = New Double(MyModel.Nobs) {}

		Else

			MyModel.FormError = StringTable.ReadString(922830)

			Exit Sub

		End If

		NumberLags = 24

		' ResidLag works as a shift register: slot k holds the residual from k rows earlier. It is
		' pre-filled with the marker so that unfilled lags are skipped.
		ReDim ResidLag(NumberLags)

		MyModel.Mat.SerialCorr = New Double(NumberLags) {}

		For ms5 = 0 To NumberLags

			ResidLag(ms5) = -1.7E+308
			MyModel.Mat.SerialCorr(ms5) = 0.0#

		Next

		' The lag count is capped at Nobs-5, so 20 observations give 15 lags. With fewer than 5
		' observations the count goes negative and the lag loops do not run.
		If NumberLags + 5 > MyModel.Nobs Then NumberLags = MyModel.Nobs - 5

		MyModel.NumNoMissResid = 0

		MyModel.AAPError = 0.0#
		MyModel.AAPErrorN = 0.0#


		For ms4 = 1 To MyModel.Nobs

			ms1 = MyModel.ArrayData.RowUsed(ms4)

			Call RegressionCalculations.ComputeObservationStats(ms1, S, MyModel)

			' Every 200th row the code checks for cancellation and appends a progress note with
			' the row number.
			If ms4 Mod 200 = 0 Then

				Call ChartHelpers.PollForCancel()

				With PanelForm

					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & Math.Abs(ms1))

				End With

			End If

			' Shifting runs from the top down so each slot receives the older value before that
			' value is overwritten.
			For ms11 = NumberLags To 1 Step -1

				ResidLag(ms11) = ResidLag(ms11 - 1)

			Next

			ResidLag(0) = S.Curve.Residual

			' A marker EndValue means the row has no usable result. Such rows skip every
			' accumulator and get marker DFBETAS instead.
			If S.EndValue <> -1.7E+308 Then

				If MyModel.DfBetasFlag = 1 Then

					For ms13 = 0 To MyModel.NAX

						Ms14 = MyModel.Indices(ms13)

						If Ms14 <> 0 Then

							Dfbetas(ms4, Ms14) = S.Curve.Dfbetas(Ms14)

						Else

							' Index 0 in MyModel.Indices cannot serve as a column, so its DFBETAS
							' value is stored in column NAX1.
							Dfbetas(ms4, MyModel.NAX1) = S.Curve.Dfbetas(Ms14)

						End If

					Next

				End If


				'Abs Error Percent

				MyModel.SumAbsResid += Math.Abs(S.Curve.Residual)

				' The percentage error divides by EndValue when EndValue is larger than
				' ChartScale. Otherwise it divides by Actual, and if Actual is zero it uses the
				' raw residual. For example, residual 2 with EndValue 40 adds 0.05.
				If Math.Abs(S.EndValue) > GlobalSettings.ChartScale Then

					MyModel.AAPError += Math.Abs(S.Curve.Residual / S.EndValue)

					MyModel.AAPErrorN += 1.0#

				Else

					If Math.Abs(S.Curve.Actual) > 0.0# Then

						MyModel.AAPError += Math.Abs(S.Curve.Residual / S.Curve.Actual)

						MyModel.AAPErrorN += 1.0#

					Else

						MyModel.AAPError += Math.Abs(S.Curve.Residual)

						MyModel.AAPErrorN += 1.0#

					End If

				End If


				For ms5 = 0 To NumberLags

					' The condition ms4-ms5>0 keeps lag k from using rows that come before the
					' first observation.
					If ms4 - ms5 > 0 Then

						If Not ResidLag(0) = -1.7E+308 And Not ResidLag(ms5) = -1.7E+308 Then

							MyModel.Mat.SerialCorr(ms5) += ResidLag(0) * ResidLag(ms5)

						End If

					End If

				Next


				' Only rows with leverage strictly between ChartScale and 1 add to PRESS and to
				' the Durbin-Watson sums.
				If S.Curve.Leverage > GlobalSettings.ChartScale And S.Curve.Leverage < 1.0# Then

					seTmp = S.Curve.PressResidual

					MyModel.PressAbs += Math.Abs(S.Curve.PressResidual)

					MyModel.Press += S.Curve.PressResidual ^ 2

					SumResidSq += S.Curve.Residual ^ 2

					If PRESSR <> -1.7E+308 Then

						SumDif += (S.Curve.Residual - PRESSR) ^ 2

					End If

					PRESSR = S.Curve.Residual

				End If

				' Non-missing residuals are packed into Resid starting at index 1, which keeps
				' them contiguous for the tests below.
				If S.Curve.Residual <> -1.7E+308 Then

					MyModel.NumNoMissResid += 1

					MyModel.ArrayData.Resid(MyModel.NumNoMissResid) = S.Curve.Residual

				End If


			Else

				If MyModel.DfBetasFlag = 1 Then

					For ms9 = 0 To MyModel.NAX

						ms8 = MyModel.Indices(ms9)

						If ms8 <> 0 Then Dfbetas(ms4, ms8) = -1.7E+308 Else Dfbetas(ms4, MyModel.NAX1) = -1.7E+308

					Next

				End If

			End If

			If GlobalSettings.CurrentProcDataStorage.Active Then

				For ms3 = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable

					If GlobalSettings.CurrentProcDataStorage.ItemIsActive(ms3) Then

						Select Case ms3
							Case 1

								ProcDataHelpers.StoreDouble(S.Curve.Actual, ms1, ms3, 0)

							Case 2

								ProcDataHelpers.StoreDouble(S.Curve.Residual, ms1, ms3, 0)

							Case 3

								ProcDataHelpers.StoreDouble(S.Curve.PredictionInterval.SE, ms1, ms3, 0)

							Case 4

								ProcDataHelpers.StoreDouble(S.Curve.PredictionInterval.Lower, ms1, ms3, 0)

							Case 5

								ProcDataHelpers.StoreDouble(S.Curve.PredictionInterval.Upper, ms1, ms3, 0)

							Case 6

								ProcDataHelpers.StoreDouble(S.Curve.MeanInterval.SE, ms1, ms3, 0)

							Case 7

								ProcDataHelpers.StoreDouble(S.Curve.MeanInterval.Lower, ms1, ms3, 0)

							Case 8

								ProcDataHelpers.StoreDouble(S.Curve.MeanInterval.Upper, ms1, ms3, 0)

							Case 9

								ProcDataHelpers.StoreDouble(S.Curve.StandardizedResidual, ms1, ms3, 0)

							Case 10

								ProcDataHelpers.StoreDouble(S.Curve.Leverage, ms1, ms3, 0)

							Case 11

								ProcDataHelpers.StoreDouble(S.Curve.StudentizedResidual, ms1, ms3, 0)

							Case 12

								ProcDataHelpers.StoreDouble(S.Curve.CooksD, ms1, ms3, 0)

							Case 13

								ProcDataHelpers.StoreDouble(S.Curve.Dffits, ms1, ms3, 0)

							Case 14

								ProcDataHelpers.StoreDouble(S.Curve.CovRatio, ms1, ms3, 0)

							Case 15

								' When MyModel.Rob.Active is zero, item 15 is skipped and the loop
								' moves on to the next item.
								If MyModel.Rob.Active = 0.0# Then Continue For
								ProcDataHelpers.StoreDouble(S.StartValue, ms1, ms3, 0)

							Case 16

								If ms1 > 0 Then

									For ms13 = MyModel.Mdl.NoInt To MyModel.NAX

										Ms14 = MyModel.Indices(ms13)

										' Offsets start at 0 whether or not the model has an
										' intercept, because ms13 - NoInt rebases the index.
										ProcDataHelpers.StoreDouble(S.Curve.Dfbetas(Ms14), ms1, ms3, ms13 - MyModel.Mdl.NoInt)

									Next

								End If

							Case 19

								For ms13 = 1 To MyModel.NAX

									Ms14 = MyModel.Indices(ms13)

									ProcDataHelpers.StoreDouble(S.Observations.Xd(Ms14), ms1, ms3, ms13 - 1)

								Next

						End Select

					End If

				Next

			End If

		Next

		If GlobalSettings.CurrentProcDataStorage.Active Then

			' Items 17 and 18 hold whole matrices rather than per-row values, so they are written
			' once after the loop. Both are built from the inverse that BuildXxInverse computes.
			If GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(18) Then

				' Get covariance matrix or estimate matrix
				Call RegressionCalculations.BuildXxInverse(MyModel)

				If GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Then

					For ms13 = 1 To MyModel.NAX + Math.Abs(MyModel.Mdl.Intercept)

						For Ms14 = 1 To MyModel.NAX + Math.Abs(MyModel.Mdl.Intercept)

							ProcDataHelpers.StoreDouble(MyModel.Mat.PredictorInverse(ms13, Ms14), Ms14, 17, ms13 - 1)

						Next

					Next

				End If

				If GlobalSettings.CurrentProcDataStorage.ItemIsActive(18) Then

					For ms13 = 1 To MyModel.NAX + Math.Abs(MyModel.Mdl.Intercept)

						For Ms14 = 1 To MyModel.NAX + Math.Abs(MyModel.Mdl.Intercept)

							' A negative MSE has no meaning as a variance scale, so every cell of
							' item 18 is stored as the marker.
							If MyModel.MSE >= 0.0# Then

								ProcDataHelpers.StoreDouble(MyModel.Mat.PredictorInverse(ms13, Ms14) * MyModel.MSE, Ms14, 18, ms13 - 1)

							Else

								ProcDataHelpers.StoreDouble(-1.7E+308, Ms14, 18, ms13 - 1)

							End If

						Next

					Next

				End If

			End If

		End If

		Call ChartHelpers.PollForCancel()

		If MyModel.AAPErrorN > 0.0# Then

			' The average is turned into a percentage: a total of 0.5 over 10 rows gives 5.
			MyModel.AAPError = MyModel.AAPError / MyModel.AAPErrorN * 100.0#

		End If

		' Each lag sum is divided by the lag-0 sum of squares. This step is skipped when that sum
		' is not above ChartScale, which avoids dividing by near zero.
		If MyModel.Mat.SerialCorr(0) > GlobalSettings.ChartScale Then

			For ms4 = 1 To NumberLags

				If IsNothing(MyModel.Mat.SerialCorr(ms4)) = 0 Then

					MyModel.Mat.SerialCorr(ms4) = MyModel.Mat.SerialCorr(ms4) / MyModel.Mat.SerialCorr(0)

				End If

			Next

		End If


		With PanelForm

			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(597025))

		End With


		' Earlier test results are reset first, so a model with no residuals does not keep stale
		' values.
		Call CriticalValueTable.ResetOmnibusResult(MyModel.Ntd)


		If MyModel.NumNoMissResid > 0 Then

			' The array is trimmed to the residual count before the moment sums and the sort run
			' over it.
			ReDim Preserve MyModel.ArrayData.Resid(MyModel.NumNoMissResid)

			Call MultiGroupAnalysis.ComputeSeriesSums _
			(CDbl(MyModel.NumNoMissResid), MyModel.ArrayData.Resid, 0, MyModel.Ntd.MaxMoments, MyModel.Mat.SsResid, _
			 MyModel.Mat.MuResid, PanelForm)

			Call CriticalValueTable.ComputeMomentTests(CDbl(MyModel.NumNoMissResid), MyModel.Mat.SsResid, MyModel.Mat.MuResid, MyModel.Ntd)

			' Sorting happens after the moments are taken and before Shapiro-Wilk and
			' Anderson-Darling, which work on ordered data.
			Call ArraySorter.SortLeadingDoubles(MyModel.NumNoMissResid, MyModel.ArrayData.Resid)

			Call ShapiroWilk.Normality _
			(CInt(MyModel.NumNoMissResid), MyModel.ArrayData.Resid, MyModel.SWilk, MyModel.SWilkProb, ErrorExitNotUsed)

			Call ShapiroWilk.AndersonDarling _
			(CInt(MyModel.NumNoMissResid), MyModel.ArrayData.Resid, 2, MyModel.AD, MyModel.ADProb, ErrorExitNotUsed)

			Call ChartHelpers.PollForCancel()

		End If


		MyModel.PressR2 = -1.7E+308

		' PRESS R² is 1 - PRESS/SST, clamped at zero. PRESS=30 with SST=120 gives 0.75, while
		' PRESS=150 would give a negative value and is stored as 0. It stays as the marker when
		' PRESS is zero.
		If MyModel.Press > 0.0# Then

			MyModel.PressR2 = 1.0# - MyModel.Press / MyModel.SST

			If MyModel.PressR2 < 0.0# Then

				MyModel.PressR2 = 0.0#

			End If

		End If

		' The ratio is the sum of squared successive residual differences divided by the sum of
		' squared residuals. It becomes the marker when the denominator is too small.
		If Math.Abs(SumResidSq) > GlobalSettings.ChartScale Then

			MyModel.DW.DW = SumDif / SumResidSq

		Else

			MyModel.DW.DW = -1.7E+308

		End If

	End Sub

	''' <summary>
	''' Builds the header lines: the title, the response label, the frequency label when a frequency
	''' column exists, and optional warning lines. It also clears the sheet format's active flag.
	''' </summary>
	Private Sub PopulateReportHeader(ByRef MyModel As PlotStructures.MRType, ByRef Panel() As Reporting2.PanelObjType, ByRef S As AnalysisModels.ObservationRow, ByRef SubModel As PlotStructures.MRType, ByRef NDrr(,) As Double, ByRef PageNumber As Integer, ByRef LineNumber As Integer, ByRef Headings() As String, ByRef Rulers() As Reporting2.RulerType, ByRef Footnotes() As String, ByRef LineCount As Integer, ByRef Sections() As Reporting2.SectionListType, ByRef PanelForm As ZENDEZO.PanelFrm, ByRef htd As Reporting2.HeType)

		htd.Ptt.Title = StringTable.ReadString(887093)

		MyModel.NumFlexLines = RegressionEngine.CountLongLabelsInRange(MyModel.NAX, MyModel.Mdl.NoInt, MyModel.Indices, MyModel.Mdl.XLab, MyModel.SkipChars)

		htd.Ptt.Line1a = StringTable.ReadString(838095)
		htd.Ptt.Line1b = MyModel.Mdl.VLab(MyModel.YPos)

		If MyModel.FreqColumn > 0 Then

			htd.Ptt.Line2a = StringTable.ReadString(835205)
			htd.Ptt.Line2b = MyModel.Mdl.VLab(MyModel.FreqPos)

		Else

			htd.Ptt.Line2a = ""
			htd.Ptt.Line2b = ""

		End If

		htd.Ptt.Line3a = ""
		htd.Ptt.Line3b = ""

		' Line3a gets the page label only when ZWarn is nonzero. Otherwise it stays blank.
		If MyModel.ZWarn <> 0 Then _
			htd.Ptt.Line3a = AutoReportModule.BuildPageLabel()

		If Len(MyModel.Warning) > 0 Then

			' Line4a is written only when a warning exists, so an empty warning leaves its
			' previous content untouched.
			htd.Ptt.Line4a = MyModel.Warning

		End If

		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

	End Sub
#End Region

End Class
End Namespace
