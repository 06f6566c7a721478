' LoadStudies reads the visible data rows into a compact obs array and collects the distinct
' grouping labels. PoolEffects combines per-study estimates into a fixed-weight result, Gem, and a
' second result, GemK, whose weights include an added between-study variance. PoolEffects then
' copies the weights, the study values and Gem.Value into Z.Elements(0), and only then calls
' ComputeHeterogeneity and the other Compute routines. ComputeHeterogeneity turns those weights
' and values into weighted sums and chi-square tail probabilities on the same element.
Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

	Private Sub Reset(ByRef estimate As MetaDataModel.EffectEstimate)
	End Sub

	Private Sub LoadStudies(ByRef info As MetaDataModel.AnalysisInput, ByRef obs() As MetaDataModel.RowItem)
		Dim part As String
		Dim mtemp As Integer
		Dim altCount As Integer

		Dim ir As Integer
		Dim ia As Integer
		Dim j As Integer

		Dim rCount As Integer
		Dim frq As Integer

		Dim p() As Object
		ReDim p(GlobalSettings.FirstRowIndex)

		'count the number data rows in data table
		info.Delay = ProcDataHelpers.GetNonEmptyRowCount()
		info.Timeout = info.Delay

		' With no rows, only Material is set, and obs, Labels and the counters are left as they
		' were.
		If info.Delay < 1 Then
			info.Material = StringTable.ReadString(1225657)
			Return
		End If

		'load data
		ReDim obs(info.Delay)

		AllocatePlotGroups(0, info.Delay, obs)

		ReDim info.Labels(info.Delay), info.Aliases(info.Delay)

		'counter
		info.Decimals = 0

		'counter
		altCount = 0

		info.Coefficient = 0.0

		info.Path = ""

		'counter
		info.Attempts = 0

		'counter
		info.Limit = 0

		'counter
		info.Retries = 0

		info.Precision = 0

		' Rows hidden by the filter only add to Limit. Rows whose values fail to load or hold
		' invalid limits add to Attempts and append their row number to Path. All other rows are
		' packed into obs from index 1 through altCount, so obs positions drift from sheet rows
		' once any row is skipped.
		rCount = 1
		Do While rCount <= info.Delay
			If FilterEvaluator.CanShowRow(rCount, True) = False Then
				info.Limit += 1
			Else
				'read row data
				ProcDataHelpers.LoadFactorValues(rCount, info.Interval, info.Factors, p, mtemp)

				j = 0
				CountInvalidLimits(mtemp, info.Factors, p, j)

				If mtemp <> 0 Or j <> 0 Then
					info.Attempts += 1
					If info.Attempts = 1 Then
						info.Path = info.Path & rCount.ToString
					Else
						' Row numbers after the first are joined with a separator from the string
						' table.
						info.Path = info.Path & StringTable.ReadString(193492) & rCount.ToString
					End If
				Else
					altCount += 1
					If info.Periods > 0 Then
						' Distinct non-empty grouping values go into Labels in first-seen order,
						' and a repeated value adds nothing.
						part = Trim(CStr(p(info.Factors(info.Periods).Var.VarNo)))

						If Len(part) > 0 Then
							frq = 0

							For ia = 1 To info.Decimals
								If part = info.Labels(ia) Then
									frq = ia
									Exit For
								End If
							Next ia

							If frq = 0 Then
								info.Decimals += 1
								info.Labels(info.Decimals) = part
							End If
						End If
					Else
						part = ""
					End If

					With obs(altCount)
						.Title = part
						' Factors 1 to 3 fill EndRelease and factors 4 to 6 fill StartRelease as
						' count, mean and standard deviation, so factor order is fixed by
						' position.
						.EndData.EndRelease.Count = CDbl(p(info.Factors(1).Var.VarNo))
						.EndData.EndRelease.Mean = CDbl(p(info.Factors(2).Var.VarNo))
						.EndData.EndRelease.StdDev = CDbl(p(info.Factors(3).Var.VarNo))
						.EndData.StartRelease.Count = CDbl(p(info.Factors(4).Var.VarNo))
						.EndData.StartRelease.Mean = CDbl(p(info.Factors(5).Var.VarNo))
						.EndData.StartRelease.StdDev = CDbl(p(info.Factors(6).Var.VarNo))
						' CInt rounds the running total at every step, while BaseValue keeps the
						' unrounded per-row sum and Coefficient tracks the largest one.
						info.Precision = CInt(info.Precision + (.EndData.StartRelease.Count + .EndData.EndRelease.Count))
						.BaseValue = .EndData.StartRelease.Count + .EndData.EndRelease.Count

						If .BaseValue > info.Coefficient Then
							info.Coefficient = .BaseValue
						End If

						'get row header
						If info.Sections > 0 Then
							' The row header falls back to the sheet row number when there is no
							' Sections factor or its value formats to empty.
							.Description = ProcDataHelpers.FormatValue(p(info.Factors(info.Sections).Var.VarNo), info.Factors(info.Sections))

							If Len(.Description) = 0 Then
								.Description = CStr(rCount)
							End If
						Else
							.Description = CStr(rCount)
						End If

						'save original row number
						.Stage = rCount
					End With 'obs
				End If
			End If

			rCount += 1
		Loop

		'number of used data rows
		info.Retries = altCount

		'number of used data rows
		info.Delay = altCount

		'number of active categories
		If info.Decimals = 0 Then info.Decimals = 1

		If info.Periods > 0 Then
			' Labels are reordered after collection, so categories are numbered by that order
			' rather than by first appearance.
			CellClassifier.ReorderStrings(info.Factors(info.Periods).Var.VarNo, info.Decimals, info.Labels)

			For ia = 1 To info.Decimals
				info.Aliases(ia) = ProcDataHelpers.FormatValue(info.Labels(ia), info.Factors(info.Periods))
			Next ia
		End If

		If info.Periods > 0 Then
			For ir = 1 To info.Delay
				'get category
				For ia = 1 To info.Decimals
					' Revision is the 1-based category number and Index is one higher; a row
					' matching no label keeps its earlier values.
					If info.Labels(ia) = obs(ir).Title Then
						obs(ir).Revision = ia
						obs(ir).Index = ia + 1

						Exit For
					End If
				Next ia
			Next ir
		Else
			'without a grouping factor all rows belong to the first group
			For ir = 1 To info.Delay
				obs(ir).Revision = 1
			Next ir
		End If
	End Sub

	Private Sub PoolEffects(ByRef alpha As Double, ByRef noOfPoints As Integer, ByRef Gr() As EstimateTypes.ConLimType, ByRef Gem As EstimateTypes.ConLimType, ByRef GemK As EstimateTypes.ConLimType, ByRef wi() As Double, ByRef ThetaM() As Double, ByRef Z As MetaDataModel.MemberData)

		ReDim wi(noOfPoints), ThetaM(noOfPoints)

		' With one study its limits are copied unchanged into both Gem and GemK; with none, both
		' are left untouched. In both cases Z is not set.
		If noOfPoints <= 1 Then
			If noOfPoints = 1 Then
				Gem.SE = Gr(1).SE
				Gem.Value = Gr(1).Value
				Gem.Lower = Gr(1).Lower
				Gem.Upper = Gr(1).Upper
				GemK = Gem
			End If

			Exit Sub
		End If

		Dim numerator, c, cStar, j, M, denomin, d, Pert, tCrit As Double
		Dim i As Integer

		numerator = 0
		denomin = 0

		' Each weight is 1/SE², and a zero standard error gets weight 1.0. Example: SE 1 and 2
		' with values 0 and 3 give weights 1 and 0.25, so Gem.Value = 0.75/1.25 = 0.6 and Gem.SE =
		' √0.8 ≈ 0.894.
		For i = 1 To noOfPoints
			With Gr(i)
				wi(i) = .SE * .SE

				If wi(i) > 0.0 Then
					wi(i) = 1 / wi(i)
				Else
					wi(i) = 1.0
				End If

				numerator = numerator + wi(i) * .Value
				denomin = denomin + wi(i)
			End With 'Gr(i)
		Next i

		If denomin > 0.0 Then
			Gem.SE = Math.Sqrt(1 / denomin)
			Gem.Value = numerator / denomin
			' alpha is used directly as the multiplier on SE, not as a probability.
			Gem.Lower = Gem.Value - alpha * Gem.SE
			Gem.Upper = Gem.Value + alpha * Gem.SE
		Else
			Gem.Value = -1.7E+308
			Gem.Lower = -1.7E+308
			Gem.Upper = -1.7E+308
			Gem.SE = -1.7E+308
		End If

		numerator = 0
		denomin = 0

		For i = 1 To noOfPoints
			With Gr(i)
				ThetaM(i) = .SE * .SE

				If ThetaM(i) > 0.0 Then
					ThetaM(i) = 1 / ThetaM(i)
				Else
					ThetaM(i) = 1.0
				End If

				denomin = denomin + ThetaM(i)
				numerator = numerator + ThetaM(i) * .Value
			End With 'Gr(i)
		Next i

		If denomin > 0.0 Then
			' cStar equals Σw − Σw²/Σw, written through the mean weight M and the sample variance
			' j of the weights. In the example, M = 0.625, j = 0.28125 and cStar = 0.4; when cStar
			' is 0, GemK is left as passed in.
			M = denomin / noOfPoints
			c = numerator / denomin
			j = 0

			For i = 1 To noOfPoints
				d = ThetaM(i) - M
				j = j + d * d
			Next i

			j = j / (noOfPoints - 1)
			cStar = (noOfPoints - 1) * (M - j / (noOfPoints * M))

			If cStar <> 0 Then
				tCrit = 0.0

				' When tCrit, the weighted squared spread about c, does not exceed noOfPoints − 1,
				' Pert is 0 and GemK equals Gem. In the example, tCrit = 0.36 + 1.44 = 1.8, so
				' Pert = 0.8/0.4 = 2.
				For i = 1 To noOfPoints
					tCrit = tCrit + ThetaM(i) * Math.Pow(Gr(i).Value - c, 2.0)
				Next i

				If tCrit <= (noOfPoints - 1) Then
					Pert = 0.0
				Else
					Pert = (tCrit - (noOfPoints - 1)) / cStar
				End If

				denomin = 0.0
				numerator = 0.0

				' Each weight is turned back into a variance, increased by Pert and inverted
				' again. The example then gives weights 1/3 and 1/6, GemK.Value = 1.0 and GemK.SE
				' = √2.
				For i = 1 To noOfPoints
					If ThetaM(i) > 0.0 Then
						ThetaM(i) = 1 / ThetaM(i) + Pert
					Else
						ThetaM(i) = 1.0 + Pert
					End If

					If ThetaM(i) <> 0.0 Then
						ThetaM(i) = 1 / ThetaM(i)
					Else
						ThetaM(i) = 1.0
					End If

					numerator = numerator + ThetaM(i) * Gr(i).Value
					denomin = denomin + ThetaM(i)
				Next i

				If denomin > 0.0 Then
					GemK.SE = Math.Sqrt(1 / denomin)
					GemK.Value = numerator / denomin
					GemK.Lower = GemK.Value - alpha * GemK.SE
					GemK.Upper = GemK.Value + alpha * GemK.SE
				Else
					GemK.Value = -1.7E+308
					GemK.Lower = -1.7E+308
					GemK.Upper = -1.7E+308
					GemK.SE = -1.7E+308
				End If
			End If
		End If

		' Z is filled only when at least two studies are pooled, and it receives the unadjusted
		' weights wi.
		With Z.Elements(0)
			.Spacing = noOfPoints
			.Length = _analysis.Span
			.Id = _analysis.Bays
			ReDim .Samples(CInt(.Spacing))
			ReDim .Spectrum(CInt(.Spacing))
			.Phase = Gem.Value

			For i = 1 To noOfPoints
				.Samples(i) = wi(i)
				.Spectrum(i) = Gr(i).Value
			Next i

			Call ComputeHeterogeneity(Z)
			Call ComputeLogNormalLimits(Z)
			Call ComputeRowMetrics(Z)
			Call ComputeStatistics(Z)
		End With
	End Sub

	Private Sub ComputeHeterogeneity(ByRef Z As MetaDataModel.MemberData)
		Dim i As Integer

		With Z.Elements(0)
			.Deflection = 0.0
			.Curvature = 0.0
			.Energy = 0.0
			.Area = 0.0
			.Depth = 0.0
			.Inertia = 0.0
			.Resistance = 0.0
			.Reactance = 0.0

			' Profile(i) holds w·(y − Phase)². Studies with non-positive weight keep -1.7E+308
			' there and are left out of every sum and count.
			ReDim .Profile(CInt(.Spacing))

			For i = 1 To .Spacing
				.Profile(i) = -1.7E+308

				If .Samples(i) > 0.0 Then
					.Resistance = .Resistance + .Samples(i)
					.Reactance = .Reactance + .Samples(i) * .Samples(i)
					.Profile(i) = .Samples(i) * Math.Pow(.Spectrum(i) - .Phase, 2.0)
					.Deflection = .Deflection + .Profile(i)
					.Curvature = .Curvature + .Samples(i) * .Spectrum(i)
					.Energy = .Energy + .Samples(i) * .Spectrum(i) * .Spectrum(i)
					.Area = .Area + 1.0
					.Inertia = .Inertia + 1.0
					.Depth = .Depth + 1.0
				End If
			Next i

			' Area becomes the degrees of freedom, one less than the number of contributing
			' studies, and Ordinate is the upper chi-square tail of Deflection.
			.Area = .Area - 1.0

			If .Area > 0.0 And .Deflection >= 0.0 Then
				.Ordinate = 1.0 - DistributionFunctions.ChiSquareCdf(.Deflection, .Area)
			Else
				.Deflection = -1.7E+308
				.Ordinate = -1.7E+308
			End If

			.Profile(0) = .Deflection

			' Capping Inertia at 1 tests (Σw·y)²/Σw, stored in Curvature, on one degree of
			' freedom.
			If .Inertia > 1 Then
				.Inertia = 1
			End If

			.Curvature = .Curvature * .Curvature

			If .Resistance > 0.0 Then
				.Curvature = .Curvature / .Resistance
			End If

			If .Inertia > 0.0 And .Curvature >= 0.0 Then
				.Abscissa = 1.0 - DistributionFunctions.ChiSquareCdf(.Curvature, .Inertia)
			Else
				.Curvature = -1.7E+308
				.Abscissa = -1.7E+308
			End If

			If .Depth > 0.0 And .Curvature >= 0.0 Then
				' Energy, Σw·y², is tested with one degree of freedom per contributing study.
				.Elevation = 1.0 - DistributionFunctions.ChiSquareCdf(.Energy, .Depth)
			Else
				.Energy = -1.7E+308
				.Elevation = -1.7E+308
			End If

			.Impedance = -1.7E+308
			.Admittance = -1.7E+308

			If .Resistance > 0.0 And .Reactance > 0.0 Then
				Dim fr, r2 As Double

				' fr is (Σw)² − Σw², and Impedance is Σw times the degrees of freedom over fr. For
				' weights 1 and 0.25, fr = 0.5 and Impedance = 1.25/0.5 = 2.5.
				fr = .Resistance * .Resistance - .Reactance
				r2 = .Resistance * .Area

				If fr > 0.0 Then
					.Impedance = r2 / fr
					.Admittance = Math.Sqrt(Math.Abs(.Impedance))
				End If
			End If
		End With
	End Sub

End Class
End Namespace
