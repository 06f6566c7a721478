' Appends a coefficient results table to the report that `_panelForm` and `HeSettings` build,
' followed by fit statistics. Each table row holds an estimate, its standard error, a z statistic,
' a p-value and a confidence interval. The standard error is the square root of the absolute
' diagonal entry of `CensorRegion.Vc`, and the interval width uses a normal quantile computed once
' before the rows. Regression coefficients get symmetric intervals. The scale rows chosen by
' `CensorRegion.distribution` get log-scale intervals, which stay positive. The case 8 reciprocal
' row reads interval bounds left in shared fields by the row before it, so the order of these
' blocks matters.
Namespace Reporting
Partial Friend NotInheritable Class CensorSummaryReport

	''' <summary>
	''' Writes the note line, title and ruler justifications before any table rows, so the rows
	''' follow the header and two column-heading rows.
	''' </summary>
	Private Sub RenderResults()


		With _panelForm
			StyleMapper.AppendLine(.RichTextBox_Notes, Headers(2))
			AutoReportModule.SetReportTitleOnly(Headers(2), 0, HeSettings)
			AutoReportModule.ApplyRulerJustifications(_rulers(2), HeSettings)

			'======================================================
			'	Base Case
			'======================================================

			AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeSettings)
			' The confidence percentage is joined into the last two column headings, which sit
			' over the interval bounds in `Extras(6)` and `Extras(7)`.
			AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(190554), 0, StringTable.ReadString(825938), 0, ConfidencePercent & StringTable.ReadString(938636), 0, ConfidencePercent & StringTable.ReadString(938636), 0, HeSettings)

			' The two-sided critical value is |quantile(alpha/2)|; for example, `CLAlpha` = 0.05
			' gives |quantile(0.025)| ≈ 1.96, reused by every interval below.
			Dim AllParamsConst As Double = CensorRegion.CLAlpha / 2.0#
			RangeStart = Math.Abs(DistributionFunctions.NormalQuantile(AllParamsConst))
			' Coefficient `RightIndex` pairs with `B(RightIndex)` and the diagonal entry
			' `Vc(RightIndex, RightIndex)`; row 1 takes a fixed label instead of `Aliases(1)`.
			For RightIndex = 1 To CensorRegion.Nx1
				' ReDim clears the previous row, so when the standard error is not positive,
				' columns 4 to 7 reach `AppendValues` empty rather than stale.
				ReDim Extras(7)
				If RightIndex = 1 Then
					Extras(1) = StringTable.ReadString(341265)
				Else
					Extras(1) = Aliases(RightIndex)
				End If
				MarginLeft = CensorRegion.B(RightIndex)
				TickSpacingY = Math.Sqrt(Math.Abs(CensorRegion.Vc(RightIndex, RightIndex)))
				Extras(2) = MarginLeft
				Extras(3) = TickSpacingY
				If (TickSpacingY > 0.0#) Then
					TickSpacingX = (MarginLeft / TickSpacingY)
					Extras(4) = ListSamples.FormatNumberValue(TickSpacingX, StringTable.ReadString(935199))
					' Two-sided p = 2(1 − Φ(|z|)); estimate 2 with standard error 0.5 gives z = 4
					' and an interval of 2 ± 1.96·0.5 = 1.02 to 2.98.
					Extras(5) = ListSamples.FormatNumberValue(2.0# * (1.0# - DistributionFunctions.NormalCdf(Math.Abs(TickSpacingX))), StringTable.ReadString(917582))
					Extras(6) = MarginLeft - RangeStart * TickSpacingY
					Extras(7) = MarginLeft + RangeStart * TickSpacingY
				End If

				AutoReportModule.AppendValues(Extras(1), 0, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, Extras(7), ValuePrecision, HeSettings, "", 0)
			Next RightIndex


			' Adds the scale-parameter rows; a distribution code not listed here adds no extra
			' rows.
			Select Case CensorRegion.distribution
				Case 5, 8

					'L1 Observed
					ReDim Extras(7)
					Extras(1) = StringTable.ReadString(1277122)
					MarginLeft = CensorRegion.S
					TickSpacingY = Math.Sqrt(Math.Abs(CensorRegion.Vc(Limit, Limit)))
					Extras(2) = MarginLeft
					Extras(3) = TickSpacingY
					If (TickSpacingY > 0.0#) Then
						TickSpacingX = MarginLeft / TickSpacingY
						Extras(4) = ListSamples.FormatNumberValue(TickSpacingX, StringTable.ReadString(935199))
						' Scale rows use a one-sided p-value, 1 − Φ(|z|), without the factor of 2
						' used for coefficients.
						Extras(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(TickSpacingX)), StringTable.ReadString(917582))

						If (MarginLeft > 0.0#) Then
							' Log-scale interval S·exp(∓c·se/S) keeps both bounds positive; with S
							' = 2, se = 0.4 and c = 1.96, the ratio 0.392 gives a lower bound of
							' ≈1.351 and an upper bound of ≈2.96.
							AxisMaxY = MarginLeft * Math.Exp(-RangeStart * TickSpacingY / MarginLeft)
							Extras(6) = AxisMaxY
							AxisMinY = AxisMaxY
							' Skipping `Exp` once the exponent reaches 300 keeps the upper bound
							' far below double overflow.
							If (RangeStart * TickSpacingY / MarginLeft < 300.0#) Then
								AxisMaxX = MarginLeft * Math.Exp(RangeStart * TickSpacingY / MarginLeft)
								Extras(7) = AxisMaxX
							End If

							' `AxisMinX` and `AxisMinY` carry the upper and lower bounds of S into
							' the case 8 row below.
							AxisMinX = AxisMaxX
						End If
					End If
					AutoReportModule.AppendValues(Extras(1), 0, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, Extras(7), ValuePrecision, HeSettings, "", 0)

					If CensorRegion.distribution = 8 Then


						'Alpha Observed
						ReDim Extras(7)
						Extras(1) = StringTable.ReadString(1277182)
						If (CensorRegion.S <> 0.0#) Then
							' The reciprocal row reports 1/S with standard error se/S², and the
							' zero check on S avoids dividing by zero.
							MarginLeft = 1.0# / CensorRegion.S
							Extras(2) = MarginLeft
							TickSpacingY = Math.Sqrt(Math.Abs(CensorRegion.Vc(Limit, Limit))) / CensorRegion.S / CensorRegion.S
							Extras(3) = TickSpacingY
							If (TickSpacingY > 0.0#) Then
								TickSpacingX = MarginLeft / TickSpacingY
								Extras(4) = ListSamples.FormatNumberValue(MarginLeft / TickSpacingY, StringTable.ReadString(935199))
								Extras(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(TickSpacingX)), StringTable.ReadString(917582))

								' The bounds invert and swap; in the example above the lower bound
								' becomes 1/2.96 ≈ 0.338 and the upper 1/1.351 ≈ 0.740.
								If (AxisMinX <> 0.0#) Then
									Extras(6) = 1.0# / AxisMinX
								End If
								If (AxisMinY <> 0.0#) Then
									Extras(7) = 1.0# / AxisMinY
								End If
							End If
						End If
						AutoReportModule.AppendValues(Extras(1), 0, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, Extras(7), ValuePrecision, HeSettings, "", 0)
					End If
				' Same positive log-scale interval as above, with the log half-width c·se/S held
				' in `AxisMinY` and guarded by its absolute value.
				Case 1, 2, 3, 6, 7

					'L1 Observed
					ReDim Extras(7)
					Extras(1) = StringTable.ReadString(868656)
					Extras(2) = CensorRegion.S
					TickSpacingY = Math.Sqrt(Math.Abs(CensorRegion.Vc(Limit, Limit)))
					Extras(3) = TickSpacingY
					If (TickSpacingY > 0.0#) Then
						TickSpacingX = CensorRegion.S / TickSpacingY
						Extras(4) = ListSamples.FormatNumberValue(TickSpacingX, StringTable.ReadString(935199))
						Extras(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(TickSpacingX)), StringTable.ReadString(917582))

						If (CensorRegion.S > 0.0#) Then
							AxisMinY = RangeStart * TickSpacingY / CensorRegion.S
							If (Math.Abs(AxisMinY) < 300.0#) Then
								Extras(6) = CensorRegion.S * Math.Exp(-AxisMinY)
								Extras(7) = CensorRegion.S * Math.Exp(AxisMinY)
							End If

						End If
					End If
					AutoReportModule.AppendValues(Extras(1), 0, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, Extras(7), ValuePrecision, HeSettings, "", 0)
				' Case 9 repeats the scale row and then adds one more parameter taken from `B` and
				' `Vc` one position past the scale entry.
				Case 9

					'L1 Observed
					ReDim Extras(7)
					Extras(1) = StringTable.ReadString(868656)
					Extras(2) = CensorRegion.S
					TickSpacingY = Math.Sqrt(Math.Abs(CensorRegion.Vc(Limit, Limit)))
					Extras(3) = TickSpacingY
					If (TickSpacingY > 0.0#) Then
						TickSpacingX = CensorRegion.S / TickSpacingY
						Extras(4) = ListSamples.FormatNumberValue(TickSpacingX, StringTable.ReadString(935199))
						Extras(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(TickSpacingX)), StringTable.ReadString(917582))

						If (CensorRegion.S > 0.0#) Then
							AxisMinY = RangeStart * TickSpacingY / CensorRegion.S
							If (Math.Abs(AxisMinY) < 300.0#) Then
								Extras(6) = CensorRegion.S * Math.Exp(-AxisMinY)
								Extras(7) = CensorRegion.S * Math.Exp(AxisMinY)
							End If
						End If
					End If
					AutoReportModule.AppendValues(Extras(1), 0, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, Extras(7), ValuePrecision, HeSettings, "", 0)

					ReDim Extras(7)
					Extras(1) = StringTable.ReadString(106504)

					' The extra estimate sits at `B(Nx1 + 2)`, and its variance sits at `Vc(Limit
					' + 1, Limit + 1)`, just after the scale entry at `Limit`.
					MarginLeft = CensorRegion.B(CensorRegion.Nx1 + 2)
					Extras(2) = MarginLeft
					TickSpacingY = Math.Sqrt(Math.Abs(CensorRegion.Vc(Limit + 1, Limit + 1)))
					Extras(3) = TickSpacingY
					If (TickSpacingY > 0.0#) Then
						TickSpacingX = (MarginLeft / TickSpacingY)
						Extras(4) = ListSamples.FormatNumberValue(TickSpacingX, StringTable.ReadString(935199))
						Extras(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(TickSpacingX)), StringTable.ReadString(917582))

						If (MarginLeft > 0.0#) Then
							AxisMinY = RangeStart * TickSpacingY / MarginLeft
							If (Math.Abs(AxisMinY) < 300.0#) Then
								Extras(6) = MarginLeft * Math.Exp(-AxisMinY)
								Extras(7) = MarginLeft * Math.Exp(AxisMinY)
							End If
						End If
					End If
					AutoReportModule.AppendValues(Extras(1), 0, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, Extras(7), ValuePrecision, HeSettings, "", 0)
			End Select

			'Reports
			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(955025), 0, HeSettings, 0)
			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeSettings, 0)

			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(653860), 0, ListSamples.FormatNumberValue(CensorRegion.RSquared, StringTable.ReadString(917582)), ValuePrecision, HeSettings, 0)

			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(938607), 0, CensorRegion.LogLikelihood, ValuePrecision, HeSettings, 0)

			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(835720), 0, CensorRegion.iter, ValuePrecision, HeSettings, 0)

			AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeSettings, 0)

			' An extra two-part note is added only when the iteration count has reached
			' `MaxIters`.
			If CensorRegion.iter >= CensorRegion.MaxIters Then
				AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1405433), 0, StringTable.ReadString(1405472), 0, HeSettings, 0)
			End If

			' Lays out the finished block as one keep-together unit using the fixed spacing and
			' size values passed here.
			AutoReportModule.ApplyKeepTogetherLayout(HeSettings, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End With 'Me.
	End Sub


End Class
End Namespace
