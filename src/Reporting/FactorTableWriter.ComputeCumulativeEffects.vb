' Computes per-stratum and pooled effect estimates (odds ratio, risk ratio or risk difference,
' chosen by settings.Sequence) from the 2x2 tables held in rows(1) to rows(settings.Delay). Each
' stratum's cells a, b, c, d are read from its Loads and counted for zeros. Depending on
' settings.Sweep, the stratum may be excluded or corrected by adding settings.Timestep. It is then
' turned into components for pooling and into its own estimate with a confidence interval. The
' rows array is then grown to hold one result row per group when settings.Decimals exceeds one,
' plus a final row for all strata; each of these rows is filled through PoolStratum with
' inverse-variance weights. The value -1.7E+308 serves throughout as the missing-value marker and
' is tested by exact equality, so it must always be written identically.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

	''' <summary>
	''' Both parameters are written to: settings receives Retries, Counter, Flags and Mode, and rows
	''' is resized at the end, so the caller sees the enlarged array.
	''' </summary>
	Private Sub ComputeCumulativeEffects(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows As MetaDataModel.RowItem())

		Dim pooled As EstimateTypes.ConLimType
		Dim groupIndex As Integer
		Dim groupTitle, groupAlias As String
		Dim rowCount As Integer
		Dim weights() As Double
		Dim n1, n0, p1, p0, logOR, pooledOR As Double
		Dim estimates() As EstimateTypes.ConLimType
		Dim stratum, resultRow As Integer
		Dim cells(,) As MetaDataModel.EffectEstimate
		' measure fixes the statistic for the whole run: 1 odds ratio, 2 risk ratio, 3 risk
		' difference, as the case labels below show. It also indexes SectionList, Restraints,
		' Constraints and Members.
		Dim measure As Integer = settings.Sequence
		ClearCoefficients(rows(0).SectionList(measure))
		' Retries counts the tables kept for estimation (Order 0); it is reset here and
		' incremented once per kept stratum in the Sweep switch below.
		settings.Retries = 0
		Dim weightSum, cellA, cellB, cellC, cellD As Double
		Dim zeroCells As Integer
		Dim share1, exposedTotal, crossProduct, share0, term1, term0, expectedA, variance As Double
		Dim usable As Integer
		Dim riskRatio As Double
		' Strata are 1-based; index 0 of rows is only cleared above and is never filled by this
		' loop.
		For stratum = 1 To settings.Delay
			'initialize
			rows(stratum).Cycle = 1
			' Each stratum copies the run's Sweep, Iterations and Group so they travel with its
			' row; Cycle 1 marks it as a stratum row.
			rows(stratum).Sweep = settings.Sweep
			rows(stratum).Iterations = settings.Iterations
			rows(stratum).Group = settings.Group
			ClearCoefficients(rows(stratum).SectionList(measure))

			'Handle cases with a zero cell in marginal totals to count empty cells 
			With rows(stratum).Loads
				cellA = 0
				cellB = 0
				cellC = 0
				cellD = 0
				.ConfidenceLevel = settings.Fraction
				.Summary.Alpha = settings.Span
				' Marginals come from the raw cells, before any correction; for example a=10,
				' b=20, c=5, d=40 gives row totals 30 and 45 and column totals 15 and 60.
				.RowTotal1 = .CellA + .CellB
				.RowTotal0 = .CellC + .CellD
				.ColumnTotal1 = .CellA + .CellC
				.ColumnTotal0 = .CellB + .CellD
				' Slots is the number of zero cells, 0 to 4, and decides below both whether the
				' table is kept and whether the correction is added.
				rows(stratum).Slots = 0
				If .CellA = 0 Then
					rows(stratum).Slots += 1
				End If
				If .CellB = 0 Then
					rows(stratum).Slots += 1
				End If
				If .CellC = 0 Then
					rows(stratum).Slots += 1
				End If
				If .CellD = 0 Then
					rows(stratum).Slots += 1
				End If

				' Order 1 marks a table excluded from estimation. Sweep 0 excludes any table with
				' a zero cell, 2, 3 and 4 exclude tables with more than 1, 2 or 3 zero cells, and
				' 1 and 5 keep every table. Counter is raised to 1 once any table is excluded and
				' is never cleared here.
				Select Case settings.Sweep
					Case 0 'never add
						If rows(stratum).Slots > 0 Then
							settings.Counter = 1
							rows(stratum).Order = 1
						Else
							rows(stratum).Order = 0
							settings.Retries += 1
						End If
					Case 1 'add the correction to empty cells only
						rows(stratum).Iterations = 0
						rows(stratum).Order = 0
						settings.Retries += 1
					Case 2 'add the correction as described in Snedecor & Cochran
						If rows(stratum).Slots > 1 Then
							settings.Counter = 1
							rows(stratum).Order = 1
						Else
							rows(stratum).Order = 0
							settings.Retries += 1
						End If
					Case 3 'add the correction as described in Fleiss, 1981
						If rows(stratum).Slots > 2 Then
							settings.Counter = 1
							rows(stratum).Order = 1
						Else
							rows(stratum).Order = 0
							settings.Retries += 1
						End If
					Case 4 'add the correction as described in Agresti
						If rows(stratum).Slots > 3 Then
							settings.Counter = 1
							rows(stratum).Order = 1
						Else
							rows(stratum).Order = 0
							settings.Retries += 1
						End If
					Case 5 'always add the correction
						rows(stratum).Order = 0
						settings.Retries += 1
				End Select
				' Risks use the raw cells, and a zero denominator yields 0 instead of a division
				' by zero; the sample table gives risk1 10/30 = 0.333, risk0 5/45 = 0.111 and
				' pooled risk 15/75 = 0.2.
				.Total = .RowTotal1 + .RowTotal0 'total
				If .RowTotal1 > 0 Then
					.Risk1 = .CellA / .RowTotal1 'risk in group 1
				Else
					.Risk1 = 0
				End If
				If .RowTotal0 > 0 Then
					.Risk0 = .CellC / .RowTotal0 'risk in group 0
				Else
					.Risk0 = 0
				End If
				If .RowTotal1 + .RowTotal0 > 0 Then
					.PooledRisk = (.CellA + .CellC) / (.RowTotal1 + _
					 .RowTotal0) 'pooled risk
				Else
					.PooledRisk = 0
				End If

				'save frequencies as in the original table
				rows(stratum).SectionList(measure).ShearArea = .CellA
				' ShearArea, PlasticModulus, Modulus and Elasticity keep the raw a, b, c, d.
				' Flange, WebThickness, FlangeWidth and Perimeter then receive the values actually
				' used in estimation, which may be corrected.
				rows(stratum).SectionList(measure).PlasticModulus = .CellB
				rows(stratum).SectionList(measure).Modulus = .CellC
				rows(stratum).SectionList(measure).Elasticity = .CellD
			End With

			'flag tables with empty cells
			If rows(stratum).Slots > 0 Then
				' Flags is set as soon as any stratum has a zero cell, whether or not that stratum
				' is excluded.
				settings.Flags = 1
			End If
			' For kept tables Sweep picks the adjustment: 0 copies the cells, and 1 replaces only
			' zero cells by Timestep. Sweeps 2, 3 and 4 add Timestep to all four cells when the
			' zero count is in the tolerated range and otherwise copy, while 5 always adds it.
			' With Timestep 0.5, Sweep 1 turns a=0, b=7 into 0.5 and 7, while Sweep 5 gives 0.5
			' and 7.5.
			If rows(stratum).Order = 0 Then
				Select Case settings.Sweep
					Case 0 'never add
						With rows(stratum).SectionList(measure)
							.Flange = .ShearArea 'a
							.WebThickness = .PlasticModulus 'b
							.FlangeWidth = .Modulus 'c
							.Perimeter = .Elasticity 'd
						End With
					Case 1 'add the correction to empty cells only
						With rows(stratum).SectionList(measure)
							If .ShearArea = 0 Then
								.Flange = settings.Timestep
							Else
								.Flange = .ShearArea
							End If
							If .PlasticModulus = 0 Then
								.WebThickness = settings.Timestep
							Else
								.WebThickness = .PlasticModulus
							End If
							If .Modulus = 0 Then
								.FlangeWidth = settings.Timestep
							Else
								.FlangeWidth = .Modulus
							End If
							If .Elasticity = 0 Then
								.Perimeter = settings.Timestep
							Else
								.Perimeter = .Elasticity
							End If
						End With
					Case 2 'add the correction to all cells if one cell is empty
						Select Case rows(stratum).Slots
							Case 0
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea 'a
									.WebThickness = .PlasticModulus 'b
									.FlangeWidth = .Modulus 'c
									.Perimeter = .Elasticity 'd
								End With
							Case 1
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea + settings.Timestep
									.WebThickness = .PlasticModulus + settings.Timestep
									.FlangeWidth = .Modulus + settings.Timestep
									.Perimeter = .Elasticity + settings.Timestep
								End With
							Case 2 To 4
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea 'a
									.WebThickness = .PlasticModulus 'b
									.FlangeWidth = .Modulus 'c
									.Perimeter = .Elasticity 'd
								End With
							Case Else
								'do nothing
						End Select
					Case 3 'add the correction to all cells if one or two cells are empty
						Select Case rows(stratum).Slots
							Case 0
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea 'a
									.WebThickness = .PlasticModulus 'b
									.FlangeWidth = .Modulus 'c
									.Perimeter = .Elasticity 'd
								End With
							Case 1, 2
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea + settings.Timestep
									.WebThickness = .PlasticModulus + settings.Timestep
									.FlangeWidth = .Modulus + settings.Timestep
									.Perimeter = .Elasticity + settings.Timestep
								End With
							Case 3, 4
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea 'a
									.WebThickness = .PlasticModulus 'b
									.FlangeWidth = .Modulus 'c
									.Perimeter = .Elasticity 'd
								End With
							Case Else
								'do nothing
						End Select
					Case 4 'add the correction to all cells if one to three cells are empty
						Select Case rows(stratum).Slots
							Case 0
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea 'a
									.WebThickness = .PlasticModulus 'b
									.FlangeWidth = .Modulus 'c
									.Perimeter = .Elasticity 'd
								End With
							Case 1, 2, 3
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea + settings.Timestep
									.WebThickness = .PlasticModulus + settings.Timestep
									.FlangeWidth = .Modulus + settings.Timestep
									.Perimeter = .Elasticity + settings.Timestep
								End With
							Case 4
								With rows(stratum).SectionList(measure)
									.Flange = .ShearArea 'a
									.WebThickness = .PlasticModulus 'b
									.FlangeWidth = .Modulus 'c
									.Perimeter = .Elasticity 'd
								End With
							Case Else
								'do nothing
						End Select
					Case 5 'always add the correction
						With rows(stratum).SectionList(measure)
							.Flange = .ShearArea + settings.Timestep
							.WebThickness = .PlasticModulus + settings.Timestep
							.FlangeWidth = .Modulus + settings.Timestep
							.Perimeter = .Elasticity + settings.Timestep
						End With
				End Select
			Else 'table not used
				' Excluded tables get the marker in all four working cells; the Order checks below
				' keep these values out of every formula.
				With rows(stratum).SectionList(measure)
					.Flange = -1.7E+308
					.WebThickness = -1.7E+308
					.FlangeWidth = -1.7E+308
					.Perimeter = -1.7E+308
				End With
			End If

			'add marginals to the last column
			With rows(stratum).SectionList(measure)
				.Order = rows(stratum).Order
				.Rank = rows(stratum).Slots
				.Iterations = rows(stratum).Iterations
				' Radius and SecondMoment are the corrected row totals n1 = a+b and n0 = c+d, and
				' Eccentricity is the corrected total N. CentroidY, CentroidZ and Camber are the
				' same sums taken over the raw cells.
				.Radius = .Flange + .WebThickness
				.SecondMoment = .FlangeWidth + .Perimeter
				.Eccentricity = .Radius + .SecondMoment 'number of cases
				.CentroidY = .ShearArea + .PlasticModulus 'row total 1
				.CentroidZ = .Modulus + .Elasticity 'row total 0
				.Camber = .CentroidY + .CentroidZ 'valid pairs used
				Select Case measure
					Case 1
						'OR
						If .Order = 0 Then
							' With the corrected cells: Slenderness (a+d)/N, Buckling (b+c)/N,
							' Warping ad/N, TorsionConstant bc/N, plus their four cross products.
							' For the sample table, N=75 gives Warping 5.333 and TorsionConstant
							' 1.333.
							If .Eccentricity > 0 Then
								.Slenderness = (.Flange + .Perimeter) / .Eccentricity
								.Buckling = (.WebThickness + .FlangeWidth) / .Eccentricity
								.Warping = .Flange * .Perimeter / .Eccentricity
								.TorsionConstant = .WebThickness * .FlangeWidth / .Eccentricity
								.Rigidity = .Slenderness * .Warping
								.Compliance = .Slenderness * .TorsionConstant
								.Flexibility = .Buckling * .Warping
								.Hardening = .Buckling * .TorsionConstant
							Else
								.Slenderness = -1.7E+308
								.Buckling = -1.7E+308
								.Warping = -1.7E+308
								.TorsionConstant = -1.7E+308
								.Rigidity = -1.7E+308
								.Compliance = -1.7E+308
								.Flexibility = -1.7E+308
								.Hardening = -1.7E+308
							End If
						Else
							.Slenderness = -1.7E+308
							.Buckling = -1.7E+308
							.Warping = -1.7E+308
							.TorsionConstant = -1.7E+308
							.Rigidity = -1.7E+308
							.Compliance = -1.7E+308
							.Flexibility = -1.7E+308
							.Hardening = -1.7E+308
						End If
					Case 2
						'RR
						If .Order = 0 Then
							' Yield = n1·n0·(a+c)/N² − ac/N, Ultimate = a·n0/N and Fatigue =
							' c·n1/N. The sample table gives Yield = 0.4·0.6·15 − 50/75 ≈ 2.933,
							' Ultimate 6 and Fatigue 2.
							If .Eccentricity > 0 Then
								share1 = (.Flange + .WebThickness) / .Eccentricity
								share0 = (.FlangeWidth + .Perimeter) / .Eccentricity
								exposedTotal = .Flange + .FlangeWidth
								crossProduct = .Flange * .FlangeWidth / .Eccentricity
								.Yield = share1 * share0 * exposedTotal - crossProduct
								.Ultimate = .Flange * share0
								.Fatigue = .FlangeWidth * share1
							Else
								.Yield = -1.7E+308
								.Ultimate = -1.7E+308
								.Fatigue = -1.7E+308
							End If
						Else
							.Yield = -1.7E+308
							.Ultimate = -1.7E+308
							.Fatigue = -1.7E+308
						End If
					Case 3
						'RD
						If .Order = 0 Then
							' Both corrected row totals must be positive because each divides one
							' term. term1 = a·b·n0²/(n1·N²), term0 = c·d·n1²/(n0·N²) and
							' Relaxation = n1·n0/N. The sample table gives term1 2.4, term0 0.711,
							' Creep 3.111 and Relaxation 18.
							If .Radius > 0 And .SecondMoment > 0 Then
								term1 = .Flange * .WebThickness * .SecondMoment * .SecondMoment / (.Radius * .Eccentricity * .Eccentricity)
								term0 = .FlangeWidth * .Perimeter * .Radius * .Radius / (.SecondMoment * .Eccentricity * .Eccentricity)
								.Creep = term1 + term0
								.Relaxation = .Radius / .Eccentricity * .SecondMoment
							Else
								.Creep = -1.7E+308
								.Relaxation = -1.7E+308
							End If
						Else
							.Creep = -1.7E+308
							.Relaxation = -1.7E+308
						End If
				End Select
			End With

			'calculate proportions and probabilities based on the main method
			With rows(stratum)
				' cellA to cellD are working copies for this stratum: kept tables take the
				' corrected cells and excluded ones take the marker.
				cellA = 0
				cellB = 0
				cellC = 0
				cellD = 0
				If rows(stratum).Order = 0 Then
					With rows(stratum).SectionList(measure)
						cellA = .Flange
						cellB = .WebThickness
						cellC = .FlangeWidth
						cellD = .Perimeter
					End With
				Else
					With rows(stratum).SectionList(measure)
						cellA = -1.7E+308
						cellB = -1.7E+308
						cellC = -1.7E+308
						cellD = -1.7E+308
					End With
				End If
			End With

			'Count zero cells in each stratum
			zeroCells = 0
			' zeroCells counts zeros after correction, so a table whose zeros were replaced or
			' shifted by Timestep counts 0 here. Excluded tables are set to 4, so every
			' zero-sensitive branch rejects them.
			If rows(stratum).Order = 0 Then
				If cellA = 0 Then zeroCells += 1
				If cellB = 0 Then zeroCells += 1
				If cellC = 0 Then zeroCells += 1
				If cellD = 0 Then zeroCells += 1

				'Calculate proportions
				n1 = cellA + cellB
				n0 = cellC + cellD
				' p1 and p0 take the marker when a corrected row total is zero, and the risk
				' difference branch tests for that.
				If n1 > 0 Then
					p1 = cellA / n1
				Else
					p1 = -1.7E+308
				End If
				If n0 > 0 Then
					p0 = cellC / n0
				Else
					p0 = -1.7E+308
				End If
				' _sampleCount is a class field that carries N from here to the Mantel-Haenszel
				' branch; CInt rounds a corrected total, so 75.5 would become 76.
				_sampleCount = CInt(n1 + n0) 'valid pairs in each stratum
			Else
				zeroCells = 4
			End If

			'estimates of each stratum
			Select Case settings.Sequence
				Case 1 'OR
					' Bays picks the odds-ratio method, and cases 0 and 1 compute the same
					' interval: OR = ad/(bc), SE of log OR = sqrt(1/a+1/b+1/c+1/d), with Fraction
					' as the multiplier. The sample table gives OR 4, log 1.386 and SE 0.612, so
					' with Fraction 1.96 the interval is about 1.20 to 13.3.
					Select Case settings.Bays
						Case 0 'Woolf, in EpiInfo
							If zeroCells = 0 Then
								rows(stratum).Restraints(1).Value = cellA / cellB / (cellC / cellD) 'OR
								With rows(stratum).Constraints(1) 'log OR
									.Value = System.Math.Log(rows(stratum).Restraints(1).Value)
									.SE = System.Math.Sqrt(1 / cellA + 1 / cellB + 1 / cellC + 1 / cellD)
									.Lower = .Value - settings.Fraction * .SE
									.Upper = .Value + settings.Fraction * .SE
								End With
								rows(stratum).Restraints(1).Lower = System.Math.Exp(rows(stratum).Constraints(1).Lower)
								rows(stratum).Restraints(1).Upper = System.Math.Exp(rows(stratum).Constraints(1).Upper)
							Else
								' Any zero cell left after correction excludes the table here too,
								' so the later pooling and weighting steps skip it.
								rows(stratum).Order = 1
								With rows(stratum).Restraints(1)
									.Value = -1.7E+308
									.SE = -1.7E+308
									.Lower = -1.7E+308
									.Upper = -1.7E+308
								End With
								With rows(stratum).Constraints(1) 'log OR
									.Value = -1.7E+308
									.SE = -1.7E+308
									.Lower = -1.7E+308
									.Upper = -1.7E+308
								End With
							End If

						Case 1 'Miettinen's method
							If zeroCells = 0 Then
								rows(stratum).Restraints(1).Value = cellA / cellB / (cellC / cellD) 'OR
								With rows(stratum).Constraints(1) 'log OR
									.Value = System.Math.Log(rows(stratum).Restraints(1).Value)
									.SE = System.Math.Sqrt(1 / cellA + 1 / cellB + 1 / cellC + 1 / cellD)
									.Lower = .Value - settings.Fraction * .SE
									.Upper = .Value + settings.Fraction * .SE
								End With
								rows(stratum).Restraints(1).Lower = System.Math.Exp(rows(stratum).Constraints(1).Lower)
								rows(stratum).Restraints(1).Upper = System.Math.Exp(rows(stratum).Constraints(1).Upper)
							Else
								rows(stratum).Order = 1
								With rows(stratum).Restraints(1)
									.Value = -1.7E+308
									.SE = -1.7E+308
									.Lower = -1.7E+308
									.Upper = -1.7E+308
								End With
								With rows(stratum).Constraints(1) 'log OR
									.Value = -1.7E+308
									.SE = -1.7E+308
									.Lower = -1.7E+308
									.Upper = -1.7E+308
								End With
							End If

						Case 2 ' Robinn's mantel-Haenszel method
							' With fewer than two cases, n - 1 in the variance would be zero or
							' negative, so the table is left unusable. An excluded table is also
							' left unusable.
							If rows(stratum).Order <> 0 Or _sampleCount < 2 Then
								usable = 0
								variance = -1.7E+308
							Else
								usable = 1
								' variance = (n1/N)(n0/N)(m1·m0)/(N−1) with m1 = a+c and m0 = b+d,
								' and expectedA = n1·m1/N. For the sample table, variance =
								' 0.4·0.6·900/74 ≈ 2.919 and expectedA = 6. That gives logOR =
								' (10−6)/2.919 ≈ 1.370 and SE = sqrt(1/variance) ≈ 0.585.
								variance = n1 / _sampleCount * (n0 / _sampleCount) * ((cellA + cellC) * (cellB + cellD) / (_sampleCount - 1)) 'variance
								expectedA = n1 * (cellA + cellC) / _sampleCount
								logOR = -1.7E+308
								pooledOR = -1.7E+308
								If variance > 0 Then
									logOR = (cellA - expectedA) / variance 'used for CI of pooled OR
									pooledOR = System.Math.Exp(logOR)
								Else
									logOR = -1.7E+308
									pooledOR = -1.7E+308
								End If
							End If
							' The result is stored only when both values are real; otherwise both
							' the ratio and its log receive the marker.
							If usable = 1 And Not logOR = -1.7E+308 And Not pooledOR = -1.7E+308 Then
								rows(stratum).Restraints(1).Value = pooledOR
								With rows(stratum).Constraints(1) 'log OR
									.Value = logOR
									If variance > 0 And Not pooledOR = -1.7E+308 Then
										.SE = System.Math.Sqrt(1 / variance)
										.Lower = .Value - settings.Fraction * .SE
										.Upper = .Value + settings.Fraction * .SE
										rows(stratum).Restraints(1).Lower = System.Math.Exp(.Lower)
										rows(stratum).Restraints(1).Upper = System.Math.Exp(.Upper)
									Else
										With rows(stratum).Restraints(1)
											.Value = -1.7E+308
											.SE = -1.7E+308
											.Lower = -1.7E+308
											.Upper = -1.7E+308
										End With
									End If
								End With
							Else
								With rows(stratum).Restraints(1)
									.Value = -1.7E+308
									.SE = -1.7E+308
									.Lower = -1.7E+308
									.Upper = -1.7E+308
								End With
								With rows(stratum).Constraints(1) 'log OR
									.Value = -1.7E+308
									.SE = -1.7E+308
									.Lower = -1.7E+308
									.Upper = -1.7E+308
								End With
							End If
						Case Else
							'do nothing
					End Select
				Case 2 'RR
					If rows(stratum).Order = 0 Then
						' RR = p1/p0, with SE of log RR = sqrt(|1/a − 1/n1 + 1/c − 1/n0|). The
						' sample table gives p1 0.333, p0 0.111, RR 3 and SE about 0.494.
						riskRatio = p1 / p0
						If riskRatio > 0 Then
							rows(stratum).Restraints(2).Value = riskRatio ' RR.Value
							With rows(stratum).Constraints(2) 'log RR
								.Value = System.Math.Log(rows(stratum).Restraints(2).Value)
								.SE = System.Math.Sqrt(System.Math.Abs(1 / cellA - 1 / n1 + 1 / cellC - 1 / n0))
								.Lower = .Value - settings.Fraction * .SE
								.Upper = .Value + settings.Fraction * .SE
							End With
							rows(stratum).Restraints(2).Lower = System.Math.Exp(rows(stratum).Constraints(2).Lower)
							rows(stratum).Restraints(2).Upper = System.Math.Exp(rows(stratum).Constraints(2).Upper)
						Else
							' A ratio not above zero has no logarithm, so the table is excluded
							' here; only the ratio itself is kept, with no interval.
							With rows(stratum).Restraints(2) 'RR
								.Value = riskRatio
								.Lower = -1.7E+308
								.Upper = -1.7E+308
							End With
							With rows(stratum).Constraints(2) 'log RR
								.Value = -1.7E+308
								.Lower = -1.7E+308
								.Upper = -1.7E+308
								.SE = -1.7E+308
							End With
							rows(stratum).Order = 1
						End If
					Else
						With rows(stratum).Restraints(2) 'RR
							.Value = -1.7E+308
							.SE = -1.7E+308
							.Lower = -1.7E+308
							.Upper = -1.7E+308
						End With
						With rows(stratum).Constraints(2) 'log RR
							.Value = -1.7E+308
							.SE = -1.7E+308
							.Lower = -1.7E+308
							.Upper = -1.7E+308
						End With
					End If
				Case 3 'RD
					If rows(stratum).Order = 0 Then
						If Not p1 = -1.7E+308 And Not p0 = -1.7E+308 Then
							' RD = p1 − p0 with SE sqrt(p1(1−p1)/n1 + p0(1−p0)/n0), and both
							' bounds are clipped to [−1, 1]. The sample table gives RD 0.222, SE
							' 0.098 and, with Fraction 1.96, an interval of about 0.030 to 0.414.
							rows(stratum).Restraints(3).Value = p1 - p0 ' RD.Value
							With rows(stratum).Restraints(3)
								.SE = System.Math.Sqrt(System.Math.Abs(p1 * (1 - p1) / n1 + p0 * (1 - p0) / n0)) 'RD.SE
								.Lower = .Value - settings.Fraction * .SE
								If .Lower < -1 Then .Lower = -1
								.Upper = .Value + settings.Fraction * .SE
								If .Upper > 1 Then .Upper = 1
							End With
							' Constraints(3) receives a clone of the same result, so both arrays
							' hold the risk difference for this stratum.
							rows(stratum).Constraints(3) = CType(rows(stratum).Restraints(3).Clone, EstimateTypes.ConLimType)
						Else
							With rows(stratum).Restraints(3) 'RD
								.Value = -1.7E+308
								.SE = -1.7E+308
								.Lower = -1.7E+308
								.Upper = -1.7E+308
							End With
							With rows(stratum).Constraints(3) 'log RD
								.Value = -1.7E+308
								.SE = -1.7E+308
								.Lower = -1.7E+308
								.Upper = -1.7E+308
							End With
						End If
					Else
						With rows(stratum).Restraints(3) 'RD
							.Value = -1.7E+308
							.SE = -1.7E+308
							.Lower = -1.7E+308
							.Upper = -1.7E+308
						End With
						With rows(stratum).Constraints(3) 'log RD
							.Value = -1.7E+308
							.SE = -1.7E+308
							.Lower = -1.7E+308
							.Upper = -1.7E+308
						End With
					End If
				Case Else
					'do nothing
			End Select

		Next

		'save the crude estimation results
		ReDim Preserve rows(settings.Delay + settings.Decimals + 1)
		measure = settings.Sequence 'each table used by MH estimator
		AllocateEntries(settings.Delay + 1, settings.Delay + settings.Decimals + 1, rows)
		resultRow = settings.Delay
		' Per-group pooling runs only when there is more than one group; a stratum joins group g
		' when its Revision equals g.
		If settings.Decimals > 1 Then
			For groupIndex = 1 To settings.Decimals
				resultRow += 1
				rowCount = 0
				ReDim estimates(settings.Delay)
				ReDim cells(settings.Level, settings.Delay)
				For stratum = 1 To settings.Delay
					' Kept strata of the group are packed into slots 1 to rowCount in stratum
					' order. Excluded strata overwrite slot 0, so only the last one remains there.
					If rows(stratum).Revision = groupIndex Then
						If rows(stratum).Order = 0 Then
							groupTitle = rows(stratum).Title
							groupAlias = settings.Aliases(groupIndex)
							rowCount += 1
							cells(measure, rowCount) = rows(stratum).SectionList(measure)
							cells(measure, rowCount).Iterations = rows(stratum).Iterations
							cells(measure, rowCount).Order = rows(stratum).Order
							Select Case measure
								Case 1
									estimates(rowCount) = CType(rows(stratum).Constraints(measure).Clone, EstimateTypes.ConLimType)
									' Shrinkage is the inverse-variance weight 1/SE², so SE 0.612
									' gives about 2.67. OR and RR use the log-scale Constraints,
									' while RD uses Restraints.
									If estimates(rowCount).SE > 0 Then
										cells(measure, rowCount).Shrinkage = 1 / (estimates(rowCount).SE) ^ 2
									Else
										cells(measure, rowCount).Shrinkage = -1.7E+308
									End If
								Case 2
									estimates(rowCount) = CType(rows(stratum).Constraints(measure).Clone, EstimateTypes.ConLimType)
									If estimates(rowCount).SE > 0 Then
										cells(measure, rowCount).Shrinkage = 1 / (estimates(rowCount).SE) ^ 2
									Else
										cells(measure, rowCount).Shrinkage = -1.7E+308
									End If
								Case 3
									estimates(rowCount) = CType(rows(stratum).Restraints(measure).Clone, EstimateTypes.ConLimType)
									If estimates(rowCount).SE > 0 Then
										cells(measure, rowCount).Shrinkage = 1 / (estimates(rowCount).SE) ^ 2
									Else
										cells(measure, rowCount).Shrinkage = -1.7E+308
									End If
							End Select
						Else

							'log OR, kept in slot 0, which is not passed to the pool
							estimates(0) = CType(rows(stratum).Constraints(measure).Clone, EstimateTypes.ConLimType)

							cells(measure, 0) = rows(stratum).SectionList(measure)
							cells(measure, 0).Iterations = rows(stratum).Iterations
							cells(measure, 0).Order = rows(stratum).Order
							cells(measure, 0).Shrinkage = -1.7E+308
						End If
					End If
				Next


				'CI of separately estimated OR
				With rows(resultRow)
					With .Members(measure).Elements(0)
						.Length = settings.Span
						.Kind = settings.ColumnCount
						.Id = settings.Bays
						.Group = settings.Group
						.Sequence = settings.Sequence
					End With
					With .Members(measure).Elements(1)
						.Length = settings.Span
						.Kind = settings.ColumnCount
						.Id = settings.Bays
						.Group = settings.Group
						.Sequence = settings.Sequence
					End With
					' PoolStratum is given rowCount, so slot 0 and any excluded stratum stay out
					' of the group estimate; pooled is read back after the call.
					PoolStratum(settings.Fraction, rowCount, estimates, pooled, cells, weights, .Members(measure))

					.Cycle = 2
					.Index = 1
					.BaseValue = settings.Minimum 'confidence
					.Revision = groupIndex
					.Title = groupTitle
					.Description = groupAlias
					' OR and RR are pooled on the log scale and converted back with Exp, and each
					' bound is converted only when it is not the marker. RD is pooled on its own
					' scale and copied directly.
					Select Case measure
						Case 1
							.Constraints(measure) = CType(pooled.Clone, EstimateTypes.ConLimType) 'log of OR
							If Not .Constraints(measure).Value = -1.7E+308 Then
								.Restraints(measure).Value = System.Math.Exp(.Constraints(measure).Value) 'OR
							Else
								.Restraints(measure).Value = -1.7E+308
							End If
							If Not .Constraints(measure).Lower = -1.7E+308 Then
								.Restraints(measure).Lower = System.Math.Exp(.Constraints(measure).Lower)
							Else
								.Restraints(measure).Lower = -1.7E+308
							End If
							If Not .Constraints(measure).Upper = -1.7E+308 Then
								.Restraints(measure).Upper = System.Math.Exp(.Constraints(measure).Upper)
							Else
								.Restraints(measure).Upper = -1.7E+308
							End If
						Case 2
							.Constraints(measure) = CType(pooled.Clone, EstimateTypes.ConLimType) 'log of RR
							If Not .Constraints(measure).Value = -1.7E+308 Then
								.Restraints(measure).Value = System.Math.Exp(.Constraints(measure).Value) 'RR
							Else
								.Restraints(measure).Value = -1.7E+308
							End If
							If Not .Constraints(measure).Lower = -1.7E+308 Then
								.Restraints(measure).Lower = System.Math.Exp(.Constraints(measure).Lower)
							Else
								.Restraints(measure).Lower = -1.7E+308
							End If
							If Not .Constraints(measure).Upper = -1.7E+308 Then
								.Restraints(measure).Upper = System.Math.Exp(.Constraints(measure).Upper)
							Else
								.Restraints(measure).Upper = -1.7E+308
							End If
						Case 3
							.Restraints(measure) = CType(pooled.Clone, EstimateTypes.ConLimType)
					End Select
				End With
			Next
		End If

		'pool all strata
		resultRow += 1
		' The overall pool takes every stratum, kept or excluded, in its own slot. A stratum
		' without a positive SE gets weight 0 here, whereas group pooling uses the marker.
		ReDim cells(settings.Level, settings.Delay)
		ReDim estimates(settings.Delay)
		For stratum = 1 To settings.Delay
			Select Case measure
				Case 1
					estimates(stratum) = CType(rows(stratum).Constraints(measure).Clone, EstimateTypes.ConLimType)
					cells(measure, stratum) = rows(stratum).SectionList(measure)
					cells(measure, stratum).Iterations = rows(stratum).Iterations
					With cells(measure, stratum)
						.Shrinkage = rows(stratum).Constraints(measure).SE
						If .Shrinkage > 0 Then
							.Shrinkage = 1 / .Shrinkage ^ 2
						Else
							.Shrinkage = 0
						End If
					End With
				Case 2
					estimates(stratum) = CType(rows(stratum).Constraints(measure).Clone, EstimateTypes.ConLimType)
					cells(measure, stratum) = rows(stratum).SectionList(measure)
					cells(measure, stratum).Iterations = rows(stratum).Iterations
					With cells(measure, stratum)
						.Shrinkage = rows(stratum).Constraints(measure).SE
						If .Shrinkage > 0 Then
							.Shrinkage = 1 / .Shrinkage ^ 2
						Else
							.Shrinkage = 0
						End If
					End With
				Case 3
					estimates(stratum) = CType(rows(stratum).Restraints(measure).Clone, EstimateTypes.ConLimType)
					cells(measure, stratum) = rows(stratum).SectionList(measure)
					cells(measure, stratum).Iterations = rows(stratum).Iterations
					With cells(measure, stratum)
						.Shrinkage = rows(stratum).Restraints(measure).SE
						If .Shrinkage > 0 Then
							.Shrinkage = 1 / .Shrinkage ^ 2
						Else
							.Shrinkage = 0
						End If
					End With
			End Select
		Next

		With rows(resultRow)
			With .Members(measure).Elements(0)
				.Kind = settings.ColumnCount
				.Id = settings.Bays
				.Group = settings.Group
				.Sequence = measure
			End With
			With .Members(measure).Elements(1)
				.Kind = settings.ColumnCount
				.Id = settings.Bays
				.Group = settings.Group
				.Sequence = measure
			End With
			' Here the full count Delay is passed, so PoolStratum sees all strata, including those
			' with zero weight.
			PoolStratum(settings.Fraction, settings.Delay, estimates, pooled, cells, weights, .Members(measure))

			'percentage weight of each stratum
			weightSum = 0
			For stratum = 1 To settings.Delay
				If weights(stratum) > 0 And cells(measure, stratum).Order = 0 Then
					weightSum += weights(stratum)
				End If
			Next
			If weightSum > 0 Then
				For stratum = 1 To settings.Delay
					If weights(stratum) > 0 And cells(measure, stratum).Order = 0 Then
						rows(stratum).Pressures(measure) = weights(stratum) / weightSum * 100
					Else
						rows(stratum).Pressures(measure) = -1.7E+308
					End If
				Next
			End If

			' Cycle separates the row kinds: 1 for strata, 2 for group results and 3 for this
			' overall result.
			.Cycle = 3
			.Index = 1
			.BaseValue = settings.Minimum 'confidence
			.Revision = groupIndex
			.Title = groupTitle
			.Description = StringTable.ReadString(622431)
			Select Case measure
				Case 1
					.Constraints(measure) = CType(pooled.Clone, EstimateTypes.ConLimType) 'log of OR
					If .Constraints(measure).Value <> -1.7E+308 Then
						.Restraints(measure).Value = System.Math.Exp(.Constraints(measure).Value) 'OR
					Else
						.Restraints(measure).Value = -1.7E+308
					End If
					If .Constraints(measure).Lower <> -1.7E+308 Then
						.Restraints(measure).Lower = System.Math.Exp(.Constraints(measure).Lower)
					Else
						.Restraints(measure).Lower = -1.7E+308
					End If
					If .Constraints(measure).Upper <> -1.7E+308 Then
						.Restraints(measure).Upper = System.Math.Exp(.Constraints(measure).Upper)
					Else
						.Restraints(measure).Upper = -1.7E+308
					End If
				Case 2
					.Constraints(measure) = CType(pooled.Clone, EstimateTypes.ConLimType) 'log of RR
					If .Constraints(measure).Value <> -1.7E+308 Then
						.Restraints(measure).Value = System.Math.Exp(.Constraints(measure).Value) 'RR
					Else
						.Restraints(measure).Value = -1.7E+308
					End If
					If .Constraints(measure).Lower <> -1.7E+308 Then
						.Restraints(measure).Lower = System.Math.Exp(.Constraints(measure).Lower)
					Else
						.Restraints(measure).Lower = -1.7E+308
					End If
					If .Constraints(measure).Upper <> -1.7E+308 Then
						.Restraints(measure).Upper = System.Math.Exp(.Constraints(measure).Upper)
					Else
						.Restraints(measure).Upper = -1.7E+308
					End If
				Case 3
					.Restraints(measure) = CType(pooled.Clone, EstimateTypes.ConLimType)
			End Select
		End With
		' Mode receives the overall row index: Delay+Decimals+1 when groups were pooled, otherwise
		' Delay+1.
		settings.Mode = resultRow 'row number of pooled OR
	End Sub

End Class
End Namespace
