' Computes test statistics and association measures for a contingency table held in Cells. Row 1
' and column 0 hold labels, column _columnCount holds row totals, row _rowCount+1 holds column
' totals, and Cells(_rowCount+1, _columnCount) holds the grand total. The code first finds where
' the data starts and how many rows and columns are all zero, which gives the degrees of freedom.
' One pass over the cells then accumulates the Pearson, continuity-corrected and likelihood-ratio
' chi-square sums, plus a symmetry test for square tables, and copies two-level tables into
' Coordinates or LoadMatrix for the helper routines. Lambda, phi, Cramér's V, tau and gamma
' follow; if the total or the degrees of freedom are zero, every result gets a -1.7E+308 sentinel
' instead.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3
#Region "CODE"

	Private Sub ComputeIndices()

		' The sums start at zero, and the three p-values start at 1.
		Margin = 0
		Depth = 0
		Tolerance = 0
		Elevation = 1
		Span = 1
		Pressure = 1
		Notes = ""
		LastColumn = _columnCount - 1
		LastRow = _rowCount - 1
		' Iterations and Grade are the column and row offsets of the first data cell, chosen by
		' whether Cells(1,1) and Cells(2,0) are empty; when Lag is 1, the stored Revision and
		' Cohort override both.
		Iterations = FactorVariableBuilder.SelectInt(CInt(Cells(1, 1) = ""), 1, 0)
		Grade = FactorVariableBuilder.SelectInt(CInt(Cells(2, 0) = ""), 1, 0)
		If Lag = 1 Then
			Iterations = Revision
			Grade = Cohort
		End If
		Bay = 0
		' FirstRowOffset and Bay count the data rows and columns whose cells sum to zero, so they
		' can be removed from the degrees of freedom and from the table size used for Cramér's V
		' and tau-c.
		FirstRowOffset = 0
		FirstRowIndex = 1 + Grade
		FirstColumnIndex = 1 + Iterations
		For row As Integer = FirstRowIndex To LastRow
			Load = 0
			For column As Integer = FirstColumnIndex To LastColumn
				Load = Load + Cells(row + 1, column + 1 - 1)
			Next
			If Load = 0 Then FirstRowOffset = FirstRowOffset + 1
		Next
		For column As Integer = FirstColumnIndex To LastColumn
			Load = 0
			For row As Integer = FirstRowIndex To LastRow
				Load = Load + Cells(row + 1, column + 1 - 1)
			Next
			If Load = 0 Then Bay = Bay + 1
		Next
		Angle = Cells(_rowCount + 1, _columnCount + 1 - 1)
		' A square table enables the symmetry test, which compares each cell with its mirror
		' across the diagonal.
		If LastRow = LastColumn Then
			IsLocked = True
		Else
			IsLocked = False
		End If
		If Panel <> 0 Then
			Left = 0
			Gauge = LastColumn - FirstColumnIndex + 1
			Pitch = LastRow - FirstRowIndex + 1
			' Left is 1 for exactly two data rows and 2 for exactly two data columns; in a 2x2
			' table the column check runs second and wins.
			If Pitch = 2 Then Left = 1
			If Gauge = 2 Then Left = 2
			If Left > 0 Then
				'pocet pozorovanych jevu
				If Left = 1 Then
					Version = Gauge
				Else
					Version = Pitch
				End If
				If Version >= 2 Then
					' The two-level dimension always uses the first index (1 to 2), and index 0 of
					' each dimension holds margins, so the array is 3 by Version+1.
					ReDim Coordinates(3 - 1, Version + 1 - 1)
					ReDim Tags(Version + 1 - 1)
				Else
					Left = 0
				End If
			End If
		Else
			Left = 0
		End If
		If Segment <> 0 Then
			BeamCount = 0
			' Same two-level detection as for Panel, sized separately for the Segment trend
			' statistics.
			Top = LastColumn - FirstColumnIndex + 1
			Bottom = LastRow - FirstRowIndex + 1
			If Bottom = 2 Then BeamCount = 1
			If Top = 2 Then BeamCount = 2
			If BeamCount > 0 Then
				'pocet pozorovanych jevu
				If BeamCount = 1 Then
					SectionCount = Top
				Else
					SectionCount = Bottom
				End If
				If SectionCount >= 2 Then
					'pozorovane cetnosti
					ReDim LoadMatrix(3 - 1, SectionCount + 1 - 1)
					ReDim LabelList(SectionCount + 1 - 1)
				Else
					BeamCount = 0
				End If
			End If
		Else
			BeamCount = 0
		End If
		ChartHelpers.PollForCancel()
		' CShort(True) is -1, so a label offset removes one more level. Example: LastRow 3, Grade
		' 1, no empty rows gives 3-1-0-1 = 1 row factor for rows 2 to 3.
		Strain = CShort(LastRow - 1 - FirstRowOffset + CShort(Grade > 0)) * CShort(LastColumn - 1 - Bay + CShort(Iterations > 0))
		'-----vypocet statistik-----
		If Angle > 0 And Strain > 0 Then
			Factor = 0
			Length = 0
			For row As Integer = FirstRowIndex To LastRow
				For column As Integer = FirstColumnIndex To LastColumn
					If BeamCount > 0 Or Left > 0 Then
						Precision = row - FirstRowIndex + 1
						Order = column - FirstColumnIndex + 1
						If Left > 0 Then
							' Case 2 stores the cell transposed so the two-level dimension stays
							' first; labels then come from the row-label column instead of the
							' header row.
							Select Case Left
								Case 1
									Coordinates(Precision, Order) = Cells(row + 1, column + 1 - 1)
									Coordinates(Precision, 0) = Coordinates(Precision, 0) + Coordinates(Precision, Order)
									Coordinates(0, Order) = Coordinates(0, Order) + Coordinates(Precision, Order)
									Coordinates(0, 0) = Coordinates(0, 0) + Coordinates(Precision, Order)
									Tags(Order) = Cells(1, Order)
								Case 2
									Coordinates(Order, Precision) = Cells(row + 1, column + 1 - 1)
									Coordinates(Order, 0) = Coordinates(Order, 0) + Coordinates(Order, Precision)
									Coordinates(0, Precision) = Coordinates(0, Precision) + Coordinates(Order, Precision)
									Coordinates(0, 0) = Coordinates(0, 0) + Coordinates(Order, Precision)
									Tags(Precision) = Cells(Precision + 1, 0)
							End Select
						End If
						If BeamCount > 0 Then
							If BeamCount = 1 Then
								LoadMatrix(Precision, Order) = Cells(row + 1, column + 1 - 1)
								LoadMatrix(Precision, 0) = LoadMatrix(Precision, 0) + LoadMatrix(Precision, Order)
								LoadMatrix(0, Order) = LoadMatrix(0, Order) + LoadMatrix(Precision, Order)
								LoadMatrix(0, 0) = LoadMatrix(0, 0) + LoadMatrix(Precision, Order)
								LabelList(Order) = Cells(1, Order)
							Else
								LoadMatrix(Order, Precision) = Cells(row + 1, column + 1 - 1)
								LoadMatrix(Order, 0) = LoadMatrix(Order, 0) + LoadMatrix(Order, Precision)
								LoadMatrix(0, Precision) = LoadMatrix(0, Precision) + LoadMatrix(Order, Precision)
								LoadMatrix(0, 0) = LoadMatrix(0, 0) + LoadMatrix(Order, Precision)
								LabelList(Precision) = Cells(Precision + 1, 0)
							End If
						End If
					End If
					' Either note is set when an observed or expected count is under 5; a later
					' hit overwrites an earlier one with the same text.
					If Cells(row + 1, column + 1 - 1) < 5 Then
						Notes = StringTable.ReadString(1410847)
					End If
					If Angle > 0 Then
						' Expected count is row total times column total over N. Example: 20 and
						' 30 with N = 100 gives 6.
						Inertia = Cells(row + 1, _columnCount + 1 - 1) * Cells(_rowCount + 1, column + 1 - 1) / Angle
					Else
						Inertia = 0
					End If
					If Inertia < 5 Then Notes = StringTable.ReadString(1410950)
					If Inertia > 0 Then
						Force = (Cells(row + 1, column + 1 - 1) - Inertia) * (Cells(row + 1, column + 1 - 1) - Inertia) / Inertia
						Margin = Margin + Force
						' The continuity-corrected term subtracts 0.5 from |O−E| before squaring,
						' giving the Yates sum in Depth.
						Moment = SpecialFunctions.Add(0, Abs(CDbl(Cells(row + 1, column + 1 - 1)) - Inertia) - 0.5)
						Moment = Moment ^ 2 / Inertia
						Depth = Depth + Moment
						' Zero cells are skipped, which treats 0·ln 0 as 0 and keeps the
						' likelihood-ratio sum finite.
						If Cells(row + 1, column + 1 - 1) > 0 Then
							Stress = Cells(row + 1, column + 1 - 1) * Log(Cells(row + 1, column + 1 - 1) / Inertia)
							Tolerance = Tolerance + Stress
						End If
					End If
					If IsLocked AndAlso row < column Then
						Area = Cells(row + 1, column + 1 - 1) + Cells(column + 1, row + 1 - 1)
						If Area <> 0 Then
							' Each pair above the diagonal adds (a−b)²/(a+b) and one degree of
							' freedom; pairs that are both zero add neither.
							Factor = Factor + (Cells(row + 1, column + 1 - 1) - Cells(column + 1, row + 1 - 1)) ^ 2 / Area
							Length += 1
						End If
					End If
				Next
			Next
			Tolerance = 2 * Tolerance
			' Each p-value is the upper chi-square tail at Strain degrees of freedom.
			Elevation = 1 - DistributionFunctions.ChiSquareCdf(Margin, Strain)
			Span = 1 - DistributionFunctions.ChiSquareCdf(Depth, Strain)
			Pressure = 1 - DistributionFunctions.ChiSquareCdf(Tolerance, Strain)
			ChartHelpers.PollForCancel()
			'ukonceni v pripade nevyzadani
			If Segment = 0 And Panel = 0 And Line = 0 And Plate = 0 Then Exit Sub
			If Plate <> 0 AndAlso IsLocked Then
				If Length > 0 Then
					Mass = 1 - DistributionFunctions.ChiSquareCdf(Factor, Length)
					' With a single off-diagonal pair (a 2x2 table), Cells(2,2) and Cells(3,1) are
					' the two discordant cells, and the exact result goes to Velocity.
					If Length = 1 Then
						Dim pairTotal As Double = Cells(2, 2) + Cells(3, 1)
						BoundsCalculator.SumBinomialTailProbability(pairTotal, Factor, Velocity)
					End If
				Else
					Mass = 1
				End If
			End If
			If Panel <> 0 AndAlso Left > 0 Then
				'priprava promenych
				ReDim Materials(3 - 1)
				Select Case Left
					Case 1
						Materials(1).SourceName = StringTable.ReadString(1411073) & Cells(1, 0)
						Materials(1).SourceNote = Cells(3, 0)
					Case 2
						Materials(1).SourceName = StringTable.ReadString(1411114) & Remarks
						Materials(1).SourceNote = If(Cells(0, 2) IsNot Nothing, Cells(0, 2) & StringTable.ReadString(50523), "") & Cells(1, 2)
				End Select
				Materials(1).Orientation = Left
				Materials(2).Orientation = Left
				Materials(2).SourceName = Materials(1).SourceName
				Materials(2).SourceNote = Materials(1).SourceNote
				' Option flags are added and the sum is tested as a Boolean under Option Strict
				' Off, so any nonzero flag in the range triggers the call.
				If Material.Options(4) + Material.Options(5) + Material.Options(6) + Material.Options(7) Then
					BuildMatrices(Version, Material.Threshold, Material.Options, Coordinates, Material.DecimalPlaces, Materials(1))
				End If
				If Material.Options(21) + Material.Options(22) + Material.Options(23) + Material.Options(24) + Material.Options(25) Then
					CalculateComparisons(Version, Material.Threshold, Material.Options, Coordinates, Material.DecimalPlaces, Materials(2))
				End If
			End If
			If Segment <> 0 AndAlso BeamCount > 0 Then
				'priprava promenych
				ReDim Entries(4 - 1)
				If BeamCount = 1 Then
					Entries(1).LeftLabel = StringTable.ReadString(1411073) & Cells(1, 0)
					Entries(1).RightLabel = Cells(3, 0)
				Else
					Entries(1).LeftLabel = StringTable.ReadString(1411114) & Remarks
					Entries(1).RightLabel = If(Cells(0, 2) IsNot Nothing, Cells(0, 2) & StringTable.ReadString(50523), "") & Cells(1, 2)
				End If
				Entries(2).LeftLabel = Entries(1).LeftLabel
				Entries(2).RightLabel = Entries(1).RightLabel
				Entries(3).LeftLabel = Entries(1).LeftLabel
				Entries(3).RightLabel = Entries(1).RightLabel
				If Node <> 0 Then
					AgreementStatistics.ComputeOrderedTrend(SectionCount, LabelList, LoadMatrix, Entries(1), False)
				End If
				If Element <> 0 Then AgreementStatistics.ComputeOrderedTrend(SectionCount, LabelList, LoadMatrix, Entries(2), True)
				If Block <> 0 Then AgreementStatistics.ComputeTrendStatistic(SectionCount, LoadMatrix, Entries(3))
			End If
			If Angle > 0 Then
				' Phi is the square root of the Pearson sum over N.
				Mean = Sqrt(Margin / Angle)
			Else
				Mean = 0
			End If
			' Section is the smaller of the nonempty row and column counts, so Cramér's V divides
			' phi squared by that count minus one.
			Section = LastRow - Grade - FirstRowOffset
			If LastColumn - Iterations - Bay < Section Then
				Section = LastColumn - Iterations - Bay
			End If
			If Section - 1 > 0 Then
				LowerQuartile = Mean * Mean / (Section - 1)
			Else
				LowerQuartile = 0
			End If
			LowerQuartile = Sqrt(LowerQuartile)
			' Coefficient ends as the largest row total and Stiffness as the sum of each row's
			' largest cell.
			Coefficient = Cells(FirstRowIndex + 1, _columnCount + 1 - 1)
			Stiffness = 0
			For row As Integer = FirstRowIndex To LastRow
				If Coefficient < Cells(row + 1, _columnCount + 1 - 1) Then Coefficient = Cells(row + 1, _columnCount + 1 - 1)
				Clearance = Cells(row + 1, FirstColumnIndex + 1 - 1)
				For column As Integer = FirstColumnIndex To LastColumn
					If Clearance < Cells(row + 1, column + 1 - 1) Then Clearance = Cells(row + 1, column + 1 - 1)
				Next
				Stiffness = Stiffness + Clearance
			Next
			' Bulk ends as the largest column total and Reduction as the sum of each column's
			' largest cell.
			Bulk = Cells(_rowCount + 1, FirstColumnIndex + 1 - 1)
			Reduction = 0
			For column As Integer = FirstColumnIndex To LastColumn
				If Bulk < Cells(_rowCount + 1, column + 1 - 1) Then Bulk = Cells(_rowCount + 1, column + 1 - 1)
				Gain = Cells(FirstRowIndex + 1, column + 1 - 1)
				For row As Integer = FirstRowIndex To LastRow
					If Gain < Cells(row + 1, column + 1 - 1) Then Gain = Cells(row + 1, column + 1 - 1)
				Next
				Reduction = Reduction + Gain
			Next
			If Angle - Coefficient <> 0 Then
				' These are Goodman-Kruskal lambdas. Example: N = 100, largest row total 60 and
				' column maxima summing to 70 give (70−60)/(100−60) = 0.25; Ratio pools both
				' directions.
				Minimum = (Reduction - Coefficient) / (Angle - Coefficient)
			Else
				Minimum = 0
			End If
			If Angle - Bulk <> 0 Then
				Median = (Stiffness - Bulk) / (Angle - Bulk)
			Else
				Median = 0
			End If
			If Angle + Angle - Bulk - Coefficient <> 0 Then
				Ratio = (Reduction + Stiffness - Bulk - Coefficient) / (Angle + Angle - Bulk - Coefficient)
			Else
				Ratio = 0
			End If
			WindLoad = 0
			Tau = 0
			' Live and Alpha are N(N−1) minus the pairs tied within a row or within a column, used
			' by tau-b.
			Live = Angle * (Angle - 1)
			Alpha = Live
			For row As Integer = FirstRowIndex To LastRow
				Beta = Cells(row + 1, _columnCount + 1 - 1)
				Live = Live - Beta * (Beta - 1)
			Next
			For column As Integer = FirstColumnIndex To LastColumn
				Gamma = Cells(_rowCount + 1, column + 1 - 1)
				Alpha = Alpha - Gamma * (Gamma - 1)
			Next
			' Each cell is paired with every cell in an earlier row, so each pair is counted once;
			' Snow is always -1 here because Position stops at row−1.
			For row As Integer = FirstRowIndex To LastRow
				For column As Integer = FirstColumnIndex To LastColumn
					Phases = row - 1
					For Position = FirstRowIndex To Phases
						For Priority = FirstColumnIndex To LastColumn
							Snow = 0
							Seismic = Snow
							Sigma = Snow
							If row > Position Then Snow = -1
							If column > Priority Then Seismic = -1
							If column < Priority Then Sigma = -1
							' A later column in the later row adds to the concordant sum WindLoad;
							' an earlier column adds to the discordant sum Tau; same-column pairs
							' add to neither.
							If Snow + Seismic = -2 Then WindLoad = WindLoad + Cells(row + 1, column + 1 - 1) * Cells(Position + 1, Priority + 1 - 1)
							If Snow + Sigma = -2 Then Tau = Tau + Cells(row + 1, column + 1 - 1) * Cells(Position + 1, Priority + 1 - 1)
						Next
					Next
				Next
			Next
			If Angle > 1 Then
				' Tau-a: concordant minus discordant over all N(N−1)/2 pairs.
				Fraction = 2 * (WindLoad - Tau) / (Angle * (Angle - 1))
			Else
				Fraction = 0
			End If
			If Live * Alpha > 0 Then
				' Tau-b scales by the untied pair counts; a zero or negative product gives 0.
				Ceiling = (WindLoad - Tau) / Sqrt(Abs(Live * Alpha / 4))
			Else
				Ceiling = 0
			End If
			Ordinal = LastColumn - Iterations - Bay
			If Ordinal > LastRow - Grade - FirstRowOffset Then Ordinal = LastRow - Grade - FirstRowOffset
			' Ordinal is the smaller of the nonempty row and column counts. Any nonzero product is
			' treated as True.
			If Angle * Angle * (Ordinal - 1) Then
				' Stuart's tau-c, using the smaller table dimension Ordinal.
				Modulus = 2 * Ordinal * (WindLoad - Tau) / (Angle * Angle * (Ordinal - 1))
			Else
				Modulus = 0
			End If
			If WindLoad + Tau <> 0 Then
				' Goodman-Kruskal gamma, which ignores tied pairs entirely.
				Distance = (WindLoad - Tau) / (WindLoad + Tau)
			Else
				Distance = 0
			End If
		Else
			'inicializace promennych pri chybe
			Margin = -1.7E+308
			Depth = -1.7E+308
			Tolerance = -1.7E+308
			Elevation = -1.7E+308
			Span = -1.7E+308
			Pressure = -1.7E+308
			Strain = 0
			' Entries 1 to 3 are reset to the sentinel with empty labels and zero tie correction,
			' matching the degree-of-freedom counts Strain and Length set to 0.
			For entryIndex As Integer = 1 To 3
				Entries(entryIndex).Statistic = -1.7E+308
				Entries(entryIndex).StandardDeviation = -1.7E+308
				Entries(entryIndex).ZScore = -1.7E+308
				Entries(entryIndex).TwoSidedPValue = -1.7E+308
				Entries(entryIndex).LowerTailProbability = -1.7E+308
				Entries(entryIndex).UpperTailProbability = -1.7E+308
				Entries(entryIndex).TieCorrection = 0
				Entries(entryIndex).LeftLabel = ""
				Entries(entryIndex).RightLabel = ""
			Next
			Mass = -1.7E+308
			Factor = -1.7E+308
			Length = 0
			Velocity = -1.7E+308
			Mean = -1.7E+308
			LowerQuartile = -1.7E+308
			Minimum = -1.7E+308
			Median = -1.7E+308
			Ratio = -1.7E+308
			Fraction = -1.7E+308
			Ceiling = -1.7E+308
			Modulus = -1.7E+308
			Distance = -1.7E+308
		End If
	End Sub
#End Region
End Class
End Namespace
