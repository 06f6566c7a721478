' Builds interim-look boundary tables: a spending routine first splits the total error into
' per-look increments, then each look's boundary is chosen against that look's increment. Look 1
' uses a direct quantile call. From look 2 on, a density held on a grid of spacing 0.05 times the
' square-root information increment is built once by FillDensityGrid. SolveBoundaryRoot and
' EvaluateBoundaryIntegral read that density, and IntegrateStageDensity advances it after every
' look but the last. The value -10 stands for minus infinity and +10 for a bound that never stops,
' and any bound above maxBoundary is capped with its spend recomputed. RunDualSpendingSearch runs
' the scheme twice: once for alpha on a null grid, and once for beta on a grid shifted by the
' drift.
Imports ZENDEZO

Namespace Reporting
Partial Module PowerBoundaryTools
	''' <summary>
	''' Fills cumulativeAlpha, incrementalAlpha, lowerBounds and upperBounds for looks 1 to looks,
	''' with skipOption and skipLooks passed on to the spending step; every array is indexed from 1,
	''' and maxBoundary may be rewritten.
	''' </summary>
	Public Sub BuildBoundaryTable(ByRef looks As Integer, ByRef skipOption As Integer,
								  ByRef skipLooks() As Integer, ByRef alpha As Double,
								  ByRef timeFractions() As Double, ByRef information() As Double,
								  ByRef sides As Double, ByRef spendingType As Integer,
								  ByRef spendingParameter As Double, ByRef userSpending() As Double,
								  ByRef maxBoundary As Double, ByRef cumulativeAlpha() As Double,
								  ByRef incrementalAlpha() As Double, ByRef lowerBounds() As Double,
								  ByRef upperBounds() As Double, ByRef integrationPoints As Integer,
								  ByRef minSpend As Double, ByRef panel As PanelFrm)
		Dim notePrefix As String
		Dim gridStep As Double
		Dim look As Integer
		Dim density() As Double
		Dim infinity As Double
		Dim gridCounts() As Integer
		' Starting capacity of the density buffer; it only grows, to gridCounts(look) + 1,
		' whenever a look needs more grid points.
		Dim densitySize As Integer = 100
		gridStep = .05
		Dim sqrtCumulative() As Double, sqrtIncrement() As Double
		ReDim sqrtIncrement(looks)
		ReDim sqrtCumulative(looks)
		ReDim density(densitySize)
		Dim lowerScaled() As Double
		ReDim lowerScaled(looks)
		Dim upperScaled() As Double
		ReDim upperScaled(looks)
		ReDim gridCounts(looks)
		' Used as minus infinity for one-sided lower bounds, and negated to +10 as the bound for a
		' look that spends nothing.
		infinity = -10
		' A zero or negative cap means no cap, so it becomes 10, which the +10 sentinel never
		' exceeds.
		If maxBoundary <= 0 Then maxBoundary = -infinity
		ComputeSpendingWithSkips(spendingType, spendingParameter, userSpending, looks, skipOption, skipLooks, alpha, sides, timeFractions, cumulativeAlpha, incrementalAlpha, minSpend)
		ComputeSqrtInformation(looks, information, sqrtIncrement, sqrtCumulative)
		' An increment outside 0 to 1 is passed through two SpecialFunctions calls before the
		' three-way choice below; increments in range skip them.
		If incrementalAlpha(1) < 0 Or incrementalAlpha(1) > 1 Then
			incrementalAlpha(1) = SpecialFunctions.CountCombinations(1, incrementalAlpha(1))
			incrementalAlpha(1) = SpecialFunctions.Add(0, incrementalAlpha(1))
		End If
		' At look 1 only an exact zero counts as no spend; later looks compare against minSpend
		' instead.
		If incrementalAlpha(1) = 0 Then
			upperBounds(1) = -infinity
			' This is true only when maxBoundary was given below 10, for example 4, so the bound
			' becomes 4 and the spend is recomputed from it.
			If upperBounds(1) > maxBoundary Then
				upperBounds(1) = maxBoundary
				incrementalAlpha(1) = sides * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
				cumulativeAlpha(1) = incrementalAlpha(1)
				' Capping changes the spend at this look, so the next increment is re-derived from
				' the cumulative totals: with cumulative 0.01 and 0.03 and a capped spend of
				' 0.004, incrementalAlpha(2) becomes 0.026.
				If looks > 1 Then incrementalAlpha(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
			End If
			upperScaled(1) = upperBounds(1) * sqrtIncrement(1)
		ElseIf incrementalAlpha(1) = 1 Then
			upperBounds(1) = 0
			upperScaled(1) = upperBounds(1) * sqrtIncrement(1)
		Else
			' The increment is shared between the sides: with sides 2 and an increment of 0.05 the
			' argument passed is 0.975.
			upperBounds(1) = DistributionFunctions.NormalQuantile(1 - incrementalAlpha(1) / sides)
			If upperBounds(1) > maxBoundary Then
				upperBounds(1) = maxBoundary
				incrementalAlpha(1) = sides * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
				cumulativeAlpha(1) = incrementalAlpha(1)
				If looks > 1 Then incrementalAlpha(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
			End If
			upperScaled(1) = upperBounds(1) * sqrtIncrement(1)
		End If
		' One-sided designs get the -10 sentinel as lower bound; two-sided designs mirror the
		' upper bound.
		If sides = 1 Then
			lowerBounds(1) = infinity
			lowerScaled(1) = lowerBounds(1) * sqrtIncrement(1)
		Else
			lowerBounds(1) = -upperBounds(1)
			lowerScaled(1) = -upperScaled(1)
		End If
		' Number of grid points between the bounds: a spread of 4 with sqrtIncrement(1) of 1 gives
		' 4 / 0.05 = 80 steps, so 81 points.
		gridCounts(1) = Int((upperScaled(1) - lowerScaled(1)) / (gridStep * sqrtIncrement(1))) + 1
		' ReDim Preserve keeps values already stored while the buffer grows to hold every grid
		' point plus one.
		If densitySize < gridCounts(1) + 1 Then
			densitySize = gridCounts(1) + 1
			ReDim Preserve density(densitySize)
		End If
		' A single-look design never enters this loop, so the density is never built.
		For look = 2 To looks
			StyleMapper.AppendLine(panel.RichTextBox_Notes, notePrefix & StringTable.ReadString(1390138) & look)
			' The look-1 density is built here, once, from the look-1 interval; later looks reuse
			' the buffer as IntegrateStageDensity advances it.
			If look = 2 Then FillDensityGrid(lowerScaled(1), upperScaled(1), sqrtIncrement(1), density, gridCounts)
			If incrementalAlpha(look) < 0 Or incrementalAlpha(look) > 1 Then
				incrementalAlpha(look) = SpecialFunctions.CountCombinations(1, incrementalAlpha(look))
				incrementalAlpha(look) = SpecialFunctions.Add(0, incrementalAlpha(look))
			End If
			' Increments below minSpend are treated as no spend, which sets the +10 sentinel
			' instead of calling the solver.
			If incrementalAlpha(look) < minSpend Then
				upperBounds(look) = -infinity
				If upperBounds(look) > maxBoundary Then
					upperBounds(look) = maxBoundary
					' The cap is moved onto the scaled axis with sqrtCumulative and integrated
					' against the previous look's density, grid count and interval.
					incrementalAlpha(look) = sides * EvaluateBoundaryIntegral(upperBounds(look) * sqrtCumulative(look), density, gridCounts(look - 1), lowerScaled(look - 1), upperScaled(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeAlpha(look) = incrementalAlpha(look) + cumulativeAlpha(look - 1)
					' The guard keeps the last look from reading past the end of the cumulative
					' array.
					If looks > look Then incrementalAlpha(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
				End If
				upperScaled(look) = upperBounds(look) * sqrtCumulative(look)
			ElseIf incrementalAlpha(look) = 1 Then
				upperBounds(look) = 0
				upperScaled(look) = upperBounds(look) * sqrtIncrement(look)
			Else
				' The solver receives the per-side target and the scaled bound arrays; its result
				' is read back from upperScaled(look) on the next line.
				SolveBoundaryRoot(density, gridCounts, look, gridStep, incrementalAlpha(look) / sides, sqrtIncrement(look), lowerScaled, upperScaled, integrationPoints)
				' Dividing by sqrtCumulative turns the scaled bound back into the z-scale bound
				' that is compared with maxBoundary.
				upperBounds(look) = upperScaled(look) / sqrtCumulative(look)
				If upperBounds(look) > maxBoundary Then
					upperBounds(look) = maxBoundary
					incrementalAlpha(look) = sides * EvaluateBoundaryIntegral(upperBounds(look) * sqrtCumulative(look), density, gridCounts(look - 1), lowerScaled(look - 1), upperScaled(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeAlpha(look) = incrementalAlpha(look) + cumulativeAlpha(look - 1)
					If looks > look Then incrementalAlpha(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
				End If
				upperScaled(look) = upperBounds(look) * sqrtCumulative(look)
			End If
			If sides = 1 Then
				' From look 2 on, the one-sided sentinel is scaled by sqrtCumulative rather than
				' sqrtIncrement, matching the scaling of the upper bound.
				lowerScaled(look) = infinity * sqrtCumulative(look)
				lowerBounds(look) = infinity
			Else
				lowerScaled(look) = -upperScaled(look)
				lowerBounds(look) = -upperBounds(look)
			End If
			' Same point count as at look 1, now using this look's increment and bounds.
			gridCounts(look) = Int((upperScaled(look) - lowerScaled(look)) / (gridStep * sqrtIncrement(look))) + 1
			If densitySize < gridCounts(look) + 1 Then
				densitySize = gridCounts(look) + 1
				ReDim Preserve density(densitySize)
			End If
			' The final look needs no forward density, so the density is advanced only for looks
			' before it.
			If look <> looks Then IntegrateStageDensity(lowerScaled, upperScaled, look, sqrtIncrement(look), gridStep, density, gridCounts)
		Next
	End Sub
	''' <summary>
	''' Same steps as BuildBoundaryTable; the only difference is that FillStepSpending is called
	''' with no skip arguments.
	''' </summary>
	Public Sub BuildBoundaryTableMirror(ByRef looks As Integer, ByRef alpha As Double,
										ByRef timeFractions() As Double, ByRef information() As Double,
										ByRef sides As Double, ByRef spendingType As Integer,
										ByRef spendingParameter As Double, ByRef userSpending() As Double,
										ByRef maxBoundary As Double, ByRef cumulativeAlpha() As Double,
										ByRef incrementalAlpha() As Double, ByRef lowerBounds() As Double,
										ByRef upperBounds() As Double, ByRef integrationPoints As Integer,
										ByRef minSpend As Double, ByRef panel As PanelFrm)
		Dim notePrefix As String
		Dim gridStep As Double
		Dim look As Integer
		Dim density() As Double
		Dim infinity As Double
		Dim gridCounts() As Integer
		Dim densitySize As Integer = 100
		gridStep = .05
		Dim sqrtCumulative() As Double, sqrtIncrement() As Double
		ReDim sqrtIncrement(looks)
		ReDim sqrtCumulative(looks)
		ReDim density(densitySize)
		Dim lowerScaled() As Double
		ReDim lowerScaled(looks)
		Dim upperScaled() As Double
		ReDim upperScaled(looks)
		ReDim gridCounts(looks)
		infinity = -10
		If maxBoundary <= 0 Then maxBoundary = -infinity
		' Spending increments come from FillStepSpending here, and everything after matches
		' BuildBoundaryTable step for step.
		FillStepSpending(spendingType, spendingParameter, looks, alpha, sides, timeFractions, cumulativeAlpha, incrementalAlpha, minSpend)
		ComputeSqrtInformation(looks, information, sqrtIncrement, sqrtCumulative)
		If incrementalAlpha(1) < 0 Or incrementalAlpha(1) > 1 Then
			incrementalAlpha(1) = SpecialFunctions.CountCombinations(1, incrementalAlpha(1))
			incrementalAlpha(1) = SpecialFunctions.Add(0, incrementalAlpha(1))
		End If
		If incrementalAlpha(1) = 0 Then
			upperBounds(1) = -infinity
			If upperBounds(1) > maxBoundary Then
				upperBounds(1) = maxBoundary
				incrementalAlpha(1) = sides * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
				cumulativeAlpha(1) = incrementalAlpha(1)
				If looks > 1 Then incrementalAlpha(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
			End If
			upperScaled(1) = upperBounds(1) * sqrtIncrement(1)
		ElseIf incrementalAlpha(1) = 1 Then
			upperBounds(1) = 0
			upperScaled(1) = upperBounds(1) * sqrtIncrement(1)
		Else
			upperBounds(1) = DistributionFunctions.NormalQuantile(1 - incrementalAlpha(1) / sides)
			If upperBounds(1) > maxBoundary Then
				upperBounds(1) = maxBoundary
				incrementalAlpha(1) = sides * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
				cumulativeAlpha(1) = incrementalAlpha(1)
				If looks > 1 Then incrementalAlpha(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
			End If
			upperScaled(1) = upperBounds(1) * sqrtIncrement(1)
		End If
		If sides = 1 Then
			lowerBounds(1) = infinity
			lowerScaled(1) = lowerBounds(1) * sqrtIncrement(1)
		Else
			lowerBounds(1) = -upperBounds(1)
			lowerScaled(1) = -upperScaled(1)
		End If
		gridCounts(1) = Int((upperScaled(1) - lowerScaled(1)) / (gridStep * sqrtIncrement(1))) + 1
		If densitySize < gridCounts(1) + 1 Then
			densitySize = gridCounts(1) + 1
			ReDim Preserve density(densitySize)
		End If
		For look = 2 To looks
			' The loop body is identical to BuildBoundaryTable's, so a change to either routine
			' must be copied into the other.
			StyleMapper.AppendLine(panel.RichTextBox_Notes, notePrefix & StringTable.ReadString(1390138) & look)
			If look = 2 Then FillDensityGrid(lowerScaled(1), upperScaled(1), sqrtIncrement(1), density, gridCounts)
			If incrementalAlpha(look) < 0 Or incrementalAlpha(look) > 1 Then
				incrementalAlpha(look) = SpecialFunctions.CountCombinations(1, incrementalAlpha(look))
				incrementalAlpha(look) = SpecialFunctions.Add(0, incrementalAlpha(look))
			End If
			If incrementalAlpha(look) < minSpend Then
				upperBounds(look) = -infinity
				If upperBounds(look) > maxBoundary Then
					upperBounds(look) = maxBoundary
					incrementalAlpha(look) = sides * EvaluateBoundaryIntegral(upperBounds(look) * sqrtCumulative(look), density, gridCounts(look - 1), lowerScaled(look - 1), upperScaled(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeAlpha(look) = incrementalAlpha(look) + cumulativeAlpha(look - 1)
					If looks > look Then incrementalAlpha(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
				End If
				upperScaled(look) = upperBounds(look) * sqrtCumulative(look)
			ElseIf incrementalAlpha(look) = 1 Then
				upperBounds(look) = 0
				upperScaled(look) = upperBounds(look) * sqrtIncrement(look)
			Else
				SolveBoundaryRoot(density, gridCounts, look, gridStep, incrementalAlpha(look) / sides, sqrtIncrement(look), lowerScaled, upperScaled, integrationPoints)
				upperBounds(look) = upperScaled(look) / sqrtCumulative(look)
				If upperBounds(look) > maxBoundary Then
					upperBounds(look) = maxBoundary
					incrementalAlpha(look) = sides * EvaluateBoundaryIntegral(upperBounds(look) * sqrtCumulative(look), density, gridCounts(look - 1), lowerScaled(look - 1), upperScaled(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeAlpha(look) = incrementalAlpha(look) + cumulativeAlpha(look - 1)
					If looks > look Then incrementalAlpha(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
				End If
				upperScaled(look) = upperBounds(look) * sqrtCumulative(look)
			End If
			If sides = 1 Then
				lowerScaled(look) = infinity * sqrtCumulative(look)
				lowerBounds(look) = infinity
			Else
				lowerScaled(look) = -upperScaled(look)
				lowerBounds(look) = -upperBounds(look)
			End If
			gridCounts(look) = Int((upperScaled(look) - lowerScaled(look)) / (gridStep * sqrtIncrement(look))) + 1
			If densitySize < gridCounts(look) + 1 Then
				densitySize = gridCounts(look) + 1
				ReDim Preserve density(densitySize)
			End If
			If look <> looks Then IntegrateStageDensity(lowerScaled, upperScaled, look, sqrtIncrement(look), gridStep, density, gridCounts)
		Next
	End Sub
	''' <summary>
	''' Computes efficacy bounds from alpha increments and futility bounds from beta increments.
	''' Each has its own density grid: null for alpha and alternative for beta. Both are linked
	''' through drift times sqrtCumulative.
	''' </summary>
	Public Sub RunDualSpendingSearch(ByRef looks As Integer, ByRef skipOption As Integer,
									 ByRef skipLooks() As Integer, ByRef secondSkipOption As Integer,
									 ByRef secondSkipLooks() As Integer, ByRef alpha As Double,
									 ByRef beta As Double, ByRef timeFractions() As Double,
									 ByRef information() As Double, ByRef sides As Double,
									 ByRef boundaryOption As Integer, ByRef alphaSpendingType As Integer,
									 ByRef alphaParameter As Double, ByRef alphaUserSpending() As Double,
									 ByRef betaSpendingType As Integer, ByRef betaParameter As Double,
									 ByRef betaUserSpending() As Double, ByRef maxBoundary As Double,
									 ByRef cumulativeAlpha() As Double, ByRef cumulativeBeta() As Double,
									 ByRef incrementalAlpha() As Double, ByRef incrementalBeta() As Double,
									 ByRef lowerBounds() As Double, ByRef upperBounds() As Double,
									 ByRef drift As Double, ByRef auxiliary As Double,
									 ByRef integrationPoints As Integer, ByRef minSpend As Double, ByRef panel As PanelFrm)
		Dim notePrefix As String
		Dim gridStep As Double
		Dim look As Integer
		Dim nullDensity() As Double, altDensity() As Double
		Dim infinity As Double
		Dim nullCounts() As Integer, altCounts() As Integer
		' The two grids grow on their own, each to its own count plus one.
		Dim nullSize As Integer = 100
		Dim altSize As Integer = 100
		gridStep = .05
		Dim sqrtCumulative() As Double, sqrtIncrement() As Double
		ReDim sqrtIncrement(looks)
		ReDim sqrtCumulative(looks)
		ReDim nullDensity(nullSize)
		ReDim altDensity(altSize)
		Dim nullLower() As Double
		ReDim nullLower(looks)
		Dim altLower() As Double, nullUpper() As Double
		ReDim nullUpper(looks)
		ReDim altLower(looks)
		Dim altUpper() As Double
		ReDim altUpper(looks)
		Dim altLowerZ() As Double
		ReDim altLowerZ(looks)
		Dim futilityZ() As Double
		ReDim futilityZ(looks)
		ReDim nullCounts(looks)
		ReDim altCounts(looks)
		infinity = -10
		If maxBoundary <= 0 Then maxBoundary = -infinity
		' A single call fills both the alpha and beta schedules, each with its own skip options.
		ComputeIncrementalSpend(alphaSpendingType, alphaParameter, alphaUserSpending, betaSpendingType, betaParameter, betaUserSpending, looks, skipOption, skipLooks, secondSkipOption, secondSkipLooks, boundaryOption, alpha, beta, sides, timeFractions, cumulativeAlpha, cumulativeBeta, incrementalAlpha, incrementalBeta, minSpend)
		ComputeSqrtInformation(looks, information, sqrtIncrement, sqrtCumulative)
		If incrementalAlpha(1) < 0 Or incrementalAlpha(1) > 1 Then
			incrementalAlpha(1) = SpecialFunctions.CountCombinations(1, incrementalAlpha(1))
			incrementalAlpha(1) = SpecialFunctions.Add(0, incrementalAlpha(1))
		End If
		If incrementalAlpha(1) = 0 Then
			upperBounds(1) = (-infinity)
			If upperBounds(1) > maxBoundary Then
				upperBounds(1) = maxBoundary
				incrementalAlpha(1) = sides * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
				cumulativeAlpha(1) = incrementalAlpha(1)
				If looks > 1 Then incrementalAlpha(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
			End If
		ElseIf incrementalAlpha(1) = 1 Then
			upperBounds(1) = 0
		Else
			' The per-side quantile here comes from NormalQuantileNewton rather than from the
			' NormalQuantile call used by the other two routines.
			upperBounds(1) = DistributionFunctions.NormalQuantileNewton(1 - incrementalAlpha(1) / sides)
			If upperBounds(1) > maxBoundary Then
				upperBounds(1) = maxBoundary
				incrementalAlpha(1) = sides * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
				cumulativeAlpha(1) = incrementalAlpha(1)
				If looks > 1 Then incrementalAlpha(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
			End If
		End If
		' A sentinel bound is stored unscaled as the null-grid top, and the alternative grid's
		' bottom is set to -10 instead of being reflected.
		If upperBounds(1) = -infinity Then
			nullUpper(1) = (-infinity)
			altLowerZ(1) = infinity
			altLower(1) = infinity
		Else
			nullUpper(1) = upperBounds(1) * sqrtIncrement(1)
			' The efficacy bound is reflected about the drift term: with an upper bound of 2 and
			' drift times sqrtCumulative(1) equal to 3, altLowerZ(1) is -(2 - 3) = 1.
			altLowerZ(1) = -(upperBounds(1) - drift * sqrtCumulative(1))
			altLower(1) = altLowerZ(1) * sqrtIncrement(1)
		End If
		If incrementalBeta(1) < 0 Or incrementalBeta(1) > 1 Then
			incrementalBeta(1) = SpecialFunctions.CountCombinations(1, incrementalBeta(1))
			incrementalBeta(1) = SpecialFunctions.Add(0, incrementalBeta(1))
		End If
		' Beta increments follow the same three-way choice as alpha, giving the futility z-value
		' on the alternative scale.
		If incrementalBeta(1) = 0 Then
			futilityZ(1) = (-infinity)
			If futilityZ(1) > maxBoundary Then
				futilityZ(1) = maxBoundary
				incrementalBeta(1) = sides * (1 - DistributionFunctions.NormalCdf(futilityZ(1)))
				cumulativeBeta(1) = incrementalBeta(1)
				If looks > 1 Then incrementalBeta(2) = cumulativeBeta(2) - cumulativeBeta(1)
			End If
		ElseIf incrementalBeta(1) = 1 Then
			futilityZ(1) = 0
		Else
			futilityZ(1) = DistributionFunctions.NormalQuantileNewton(1 - incrementalBeta(1) / sides)
			If futilityZ(1) > maxBoundary Then
				futilityZ(1) = maxBoundary
				incrementalBeta(1) = sides * (1 - DistributionFunctions.NormalCdf(futilityZ(1)))
				cumulativeBeta(1) = incrementalBeta(1)
				If looks > 1 Then incrementalBeta(2) = cumulativeBeta(2) - cumulativeBeta(1)
			End If
		End If
		If futilityZ(1) = -infinity Then
			altUpper(1) = (-infinity)
			lowerBounds(1) = infinity
			nullLower(1) = infinity
		Else
			altUpper(1) = futilityZ(1) * sqrtIncrement(1)
			' The futility z-value is mapped back by the same reflection: futilityZ(1) of 1.5 with
			' a drift term of 3 gives lowerBounds(1) = 1.5.
			lowerBounds(1) = -futilityZ(1) + drift * sqrtCumulative(1)
			nullLower(1) = lowerBounds(1) * sqrtIncrement(1)
		End If
		' Both grids use the same spacing, but each has its own interval and point count.
		nullCounts(1) = Int((nullUpper(1) - nullLower(1)) / (gridStep * sqrtIncrement(1))) + 1
		altCounts(1) = Int((altUpper(1) - altLower(1)) / (gridStep * sqrtIncrement(1))) + 1
		If nullSize < nullCounts(1) + 1 Then
			nullSize = nullCounts(1) + 1
			ReDim Preserve nullDensity(nullSize)
		End If
		If altSize < altCounts(1) + 1 Then
			altSize = altCounts(1) + 1
			ReDim Preserve altDensity(altSize)
		End If
		For look = 2 To looks
			StyleMapper.AppendLine(panel.RichTextBox_Notes, notePrefix & StringTable.ReadString(1390138) & look)
			' The null density is built at look 2, before the alpha step that needs it.
			If look = 2 Then FillDensityGrid(nullLower(1), nullUpper(1), sqrtIncrement(1), nullDensity, nullCounts)
			If incrementalAlpha(look) < 0 Or incrementalAlpha(look) > 1 Then
				incrementalAlpha(look) = SpecialFunctions.CountCombinations(1, incrementalAlpha(look))
				incrementalAlpha(look) = SpecialFunctions.Add(0, incrementalAlpha(look))
			End If
			If incrementalBeta(look) < 0 Or incrementalBeta(look) > 1 Then
				incrementalBeta(look) = SpecialFunctions.CountCombinations(1, incrementalBeta(look))
				incrementalBeta(look) = SpecialFunctions.Add(0, incrementalBeta(look))
			End If
			' The alpha step matches the single-grid version, except that each branch also sets
			' the reflected bottom of the alternative grid.
			If incrementalAlpha(look) < minSpend Then
				upperBounds(look) = (-infinity)
				If upperBounds(look) > maxBoundary Then
					upperBounds(look) = maxBoundary
					incrementalAlpha(look) = sides * EvaluateBoundaryIntegral(upperBounds(look) * sqrtCumulative(look), nullDensity, nullCounts(look - 1), nullLower(look - 1), nullUpper(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeAlpha(look) = incrementalAlpha(look) + cumulativeAlpha(look - 1)
					If looks > look Then incrementalAlpha(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
				End If
				' A sentinel at later looks is stored unscaled, as at look 1, instead of being
				' multiplied by sqrtCumulative.
				If upperBounds(look) = -infinity Then
					nullUpper(look) = (-infinity)
					altLowerZ(look) = infinity
					altLower(look) = infinity
				Else
					nullUpper(look) = upperBounds(look) * sqrtCumulative(look)
					altLowerZ(look) = -(upperBounds(look) - drift * sqrtCumulative(look))
					altLower(look) = altLowerZ(look) * sqrtCumulative(look)
				End If
			ElseIf incrementalAlpha(look) = 1 Then
				upperBounds(look) = 0
				nullUpper(look) = upperBounds(look) * sqrtIncrement(look)
				altLowerZ(look) = -(upperBounds(look) - drift * sqrtCumulative(look))
				altLower(look) = altLowerZ(look) * sqrtIncrement(look)
			Else
				' The null grid supplies the alpha target, and the result is read back from
				' nullUpper(look).
				SolveBoundaryRoot(nullDensity, nullCounts, look, gridStep, incrementalAlpha(look) / sides, sqrtIncrement(look), nullLower, nullUpper, integrationPoints)
				upperBounds(look) = nullUpper(look) / sqrtCumulative(look)
				If upperBounds(look) > maxBoundary Then
					upperBounds(look) = maxBoundary
					incrementalAlpha(look) = sides * EvaluateBoundaryIntegral(upperBounds(look) * sqrtCumulative(look), nullDensity, nullCounts(look - 1), nullLower(look - 1), nullUpper(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeAlpha(look) = incrementalAlpha(look) + cumulativeAlpha(look - 1)
					If looks > look Then incrementalAlpha(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
				End If
				nullUpper(look) = upperBounds(look) * sqrtCumulative(look)
				altLowerZ(look) = -(upperBounds(look) - drift * sqrtCumulative(look))
				altLower(look) = altLowerZ(look) * sqrtCumulative(look)
			End If
			' The alternative density comes from the look-1 futility interval, which was fixed
			' before the loop.
			If look = 2 Then FillDensityGrid(altLower(1), altUpper(1), sqrtIncrement(1), altDensity, altCounts)
			' The beta step mirrors the alpha step on the alternative grid, and its result becomes
			' the futility bound.
			If incrementalBeta(look) < minSpend Then
				futilityZ(look) = (-infinity)
				If futilityZ(look) > maxBoundary Then
					futilityZ(look) = maxBoundary
					incrementalBeta(look) = sides * EvaluateBoundaryIntegral(futilityZ(look) * sqrtCumulative(look), altDensity, altCounts(look - 1), altLower(look - 1), altUpper(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeBeta(look) = incrementalBeta(look) + cumulativeBeta(look - 1)
					If looks > look Then incrementalBeta(look + 1) = cumulativeBeta(look + 1) - cumulativeBeta(look)
				End If
				If futilityZ(look) = -infinity Then
					altUpper(look) = (-infinity)
					lowerBounds(look) = infinity
					nullLower(look) = infinity
				Else
					altUpper(look) = futilityZ(look) * sqrtCumulative(look)
					' Each futility value sets both the reported lower bound and the null grid's
					' bottom for this look.
					lowerBounds(look) = -futilityZ(look) + drift * sqrtCumulative(look)
					nullLower(look) = lowerBounds(look) * sqrtCumulative(look)
				End If
			ElseIf incrementalBeta(look) = 1 Then
				futilityZ(look) = 0
				altUpper(look) = futilityZ(look) * sqrtIncrement(look)
				lowerBounds(look) = -futilityZ(look) + drift * sqrtCumulative(look)
				nullLower(look) = lowerBounds(look) * sqrtIncrement(look)
			Else
				' Solves on the alternative density with the per-side beta target; the result is
				' read back from altUpper(look).
				SolveBoundaryRoot(altDensity, altCounts, look, gridStep, incrementalBeta(look) / sides, sqrtIncrement(look), altLower, altUpper, integrationPoints)
				futilityZ(look) = altUpper(look) / sqrtCumulative(look)
				If futilityZ(look) > maxBoundary Then
					futilityZ(look) = maxBoundary
					incrementalBeta(look) = sides * EvaluateBoundaryIntegral(futilityZ(look) * sqrtCumulative(look), altDensity, altCounts(look - 1), altLower(look - 1), altUpper(look - 1), gridStep, sqrtIncrement(look), integrationPoints)
					cumulativeBeta(look) = incrementalBeta(look) + cumulativeBeta(look - 1)
					If looks > look Then incrementalBeta(look + 1) = cumulativeBeta(look + 1) - cumulativeBeta(look)
				End If
				altUpper(look) = futilityZ(look) * sqrtCumulative(look)
				lowerBounds(look) = -futilityZ(look) + drift * sqrtCumulative(look)
				nullLower(look) = lowerBounds(look) * sqrtCumulative(look)
			End If
			' Counts for both grids are updated after both bounds are known, because each grid's
			' interval depends on the alpha and the beta results.
			nullCounts(look) = Int((nullUpper(look) - nullLower(look)) / (gridStep * sqrtIncrement(look))) + 1
			altCounts(look) = Int((altUpper(look) - altLower(look)) / (gridStep * sqrtIncrement(look))) + 1
			If nullSize < nullCounts(look) + 1 Then
				nullSize = nullCounts(look) + 1
				ReDim Preserve nullDensity(nullSize)
			End If
			If altSize < altCounts(look) + 1 Then
				altSize = altCounts(look) + 1
				ReDim Preserve altDensity(altSize)
			End If
			' Both densities move forward after each look but the last, each with its own bounds
			' and counts.
			If look <> looks Then IntegrateStageDensity(nullLower, nullUpper, look, sqrtIncrement(look), gridStep, nullDensity, nullCounts)
			If look <> looks Then IntegrateStageDensity(altLower, altUpper, look, sqrtIncrement(look), gridStep, altDensity, altCounts)
		Next
	End Sub
End Module
End Namespace
