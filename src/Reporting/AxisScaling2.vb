' Sets up dendrogram plot defaults, copies and mirrors axis label settings, and prepares the
' numeric data behind a dendrogram. ComputeDistances does most of the work. It rescales each
' variable in D.XData in place, derives percentiles and step boundaries from the raw values, and
' fills a pairwise distance matrix that is stored through triangular index mapping. D.MeanAry,
' D.CountDbl and D.Range must be filled before ComputeDistances runs. ScaleFactors and
' StandardDeviations are added to, not reset, so they must start at zero.
Imports ZENDEZO

Namespace Reporting
Module AxisScaling2
	''' <summary>
	''' Row and variable settings get identical defaults: cluster and non-cluster lines shown, fills
	''' hidden, and fills at transparency 90.
	''' </summary>
	Public Sub InitDendroParms(ByRef D As PlotStructures.DblDendroParmsStructure)


		D.Version = 0
		D.Active = 0

		D.iLayOut = 4
		D.SpaceRows = 12
		D.SpaceVars = 12
		D.ShowClusterFillRows = 0
		D.ShowClusterLineRows = 1
		D.ShowNonClusterLineRows = 1
		D.ShowNonClusterFillRows = 0
		D.ShowClusterFillVars = 0
		D.ShowClusterLineVars = 1
		D.ShowNonClusterLineVars = 1
		D.ShowNonClusterFillVars = 0
		D.TrunkRows = 0
		D.TrunkVars = 0
		D.LineDirection = 0

		D.ClusterLineRows.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 1,
				  0, 0, 0, 1, System.Drawing.Color.Black)
		D.ClusterLineRows.LineAddEnds.SetDefaults(0)

		D.ClusterLineVars.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 1,
				 0, 0, 0, 1, System.Drawing.Color.Black)
		D.ClusterLineVars.LineAddEnds.SetDefaults(0)

		D.ClusterFillRows.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.Yellow, 90)

		D.ClusterFillVars.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.Yellow, 90)

		D.NonClusterLineRows.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
		D.NonClusterLineAddEndsRows.SetDefaults(0)

		D.NonClusterLineVars.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
		D.NonClusterLineAddEndsVars.SetDefaults(0)

		D.NonClusterFillRows.Reset(Color.Gray)
		D.NonClusterFillVars.Reset(Color.Gray)

		D.NonClusterTransparencyRows = 90
		D.NonClusterTransparencyVars = 90

		D.DistanceDirection = 0


	End Sub
	''' <summary>
	''' Copies the major-unit settings and the reference-point strings from DA into DB; other
	''' RefStructure fields in DB keep their values.
	''' </summary>
	Private Sub CopyRefStructure(ByRef DA As LegendStructures.RefStructure, ByRef DB As LegendStructures.RefStructure)

		DB.MajorType = DA.MajorType
		DB.MajorUnitIn = DA.MajorUnitIn
		DB.MajorUnitType = DA.MajorUnitType
		DB.MajorCountIn = DA.MajorCountIn
		DB.MajorList = DA.MajorList

		DB.MinRefPtStr = DA.MinRefPtStr
		DB.MaxRefPtStr = DA.MaxRefPtStr

	End Sub

	''' <summary>
	''' Orientations 0 and 1 get the same treatment: layout type 0 on the main label and the ref
	''' label of all four axes. Any other orientation leaves them unchanged.
	''' </summary>
	Public Sub ResetAxisLabelLayouts(ByRef D As PlotStructures.DblDendroStructure)

		Select Case D.PlotData.Orientation
			Case 1
				D.Axis(0).Label.LayType = 0
				D.Axis(1).Label.LayType = 0
				D.Axis(3).Label.LayType = 0
				D.Axis(2).Label.LayType = 0
				D.Axis(0).Ref.Label.LayType = 0
				D.Axis(1).Ref.Label.LayType = 0
				D.Axis(3).Ref.Label.LayType = 0
				D.Axis(2).Ref.Label.LayType = 0

			Case 0
				D.Axis(0).Label.LayType = 0
				D.Axis(1).Label.LayType = 0
				D.Axis(3).Label.LayType = 0
				D.Axis(2).Label.LayType = 0
				D.Axis(0).Ref.Label.LayType = 0
				D.Axis(1).Ref.Label.LayType = 0
				D.Axis(3).Ref.Label.LayType = 0
				D.Axis(2).Ref.Label.LayType = 0
		End Select


	End Sub

	''' <summary>
	''' D gets NS + 1 entries (indices 0 to NS). Each entry gets 5 percentile slots, 5 symbol types
	''' and 11 initialized symbol colors.
	''' </summary>
	Public Sub InitPercentileArrays(ByRef NS As Integer, ByRef D() As AnalysisModels.DblDendro1Type)

		Dim K As Integer
		Dim I As Integer

		ReDim D(NS)

		For K = 0 To NS
			ReDim D(K).Percentile(4)
			ReDim D(K).SymColors(10)
			For I = 0 To 10
				NumberParser2.InitColorEntry(D(K).SymColors(I))
			Next I
			ReDim D(K).SymbolTypes(4)
		Next K

	End Sub

	''' <summary>
	''' The font is assigned from its Clone rather than by the same reference; only font, color and
	''' transparency of the ref label are copied.
	''' </summary>
	Public Sub CopyAxisLabelStyle(ByRef DA As LegendStructures.AxisParmsType, ByRef DB As LegendStructures.AxisParmsType)

		DB.Ref.Label.Font = CType(DA.Ref.Label.Font.Clone, LegendStructures.FontType)
		DB.Ref.Label.Color = DA.Ref.Label.Color
		DB.Ref.Label.Transparency = DA.Ref.Label.Transparency

	End Sub

	Public Sub SwapAxisLabelMargins(ByVal I As Integer, ByRef DA As LegendStructures.AxisParmsType, ByRef DB As LegendStructures.AxisParmsType)

		Select Case I
			Case 0
				DB.Label.MarginAbove = DA.Label.MarginAbove
				DB.Label.MarginBelow = DA.Label.MarginBelow
			Case 1
				DB.Label.MarginAbove = DA.Label.MarginBelow
				DB.Label.MarginBelow = DA.Label.MarginAbove
		End Select

	End Sub

	''' <summary>
	''' Rows are observations and variables are indexed 1 to NumVars. -1.7E+308 marks a missing
	''' value throughout. With Index = 1, pairs from different groups are given a distance above
	''' every within-group distance.
	''' </summary>
	Public Sub ComputeDistances(ByRef D As AnalysisModels.DblDendro1Type, ByRef PanelFrmR As PanelFrm)

		Dim Total() As Double
		Dim YR As Integer
		Dim XC As Integer
		Dim K1 As Integer
		Dim J1 As Integer
		Dim SUM As Double
		Dim Sum1 As Double
		Dim V As Integer
		Dim I1 As Integer
		Dim J As Integer

		Dim Mean As Double
		Dim Diff As Double
		Dim Count As Integer
		Dim CumFact() As Integer
		Dim XObs() As Double
		Dim DataCount As Integer
		Dim NumObs As Integer
		Dim StepSize As Double

		Dim I As Integer
		Dim J2 As Integer

		Dim X As Double
		Dim A As Double
		Dim B As Double
		Dim RI As Integer
		Dim CI As Integer


		' *** Display Message to User as Necessary

		If Not PanelFrmR Is Nothing Then
			StyleMapper.AppendLine(PanelFrmR.RichTextBox_Notes, StringTable.ReadString(833043))
		End If


		' Gives the largest row and column indices needed to hold a NumRows by NumRows triangle,
		' which fixes the DistMat size.
		MatrixPrintHelpers.MapTriangularIndexSafe(D.ClusterInfo.NumRows, D.ClusterInfo.NumRows, D.ClusterInfo.MaxRIndex, D.ClusterInfo.MaxCIndex)

		ReDim D.DistMat(D.ClusterInfo.MaxRIndex, D.ClusterInfo.MaxCIndex)
		ReDim D.DistMatHold(D.ClusterInfo.MaxRIndex, D.ClusterInfo.MaxCIndex)
		ReDim D.RowMatrix(D.ClusterInfo.NumRows, D.ClusterInfo.NumRows)
		ReDim D.ClusterMatrix(D.ClusterInfo.NumRows, D.ClusterInfo.NumRows)

		' *** Store All Data Values
		NumObs = D.ClusterInfo.NumRows * D.NumVars
		ReDim XObs(NumObs)
		DataCount = 0
		For J = 1 To D.NumVars
			Mean = CType(D.MeanAry(J), Double)
			For I = 1 To D.ClusterInfo.NumRows
				If (I Mod 40) = 0 Then
					ChartHelpers.PollForCancel()
				End If
				X = D.XData(J, I)
				' Missing values are skipped here and in every later pass.
				If X <> -1.7E+308 Then
					Diff = X - Mean
					' ScaleFactors collects the sum of absolute deviations and StandardDeviations
					' the sum of squared deviations. For example, values 2, 4, 6 with mean 4 give
					' 4 and 8.
					D.ScaleFactors(J) = D.ScaleFactors(J) + Math.Abs(Diff)
					D.StandardDeviations(J) = D.StandardDeviations(J) + (Diff * Diff)
				End If
			Next I
			' Sample standard deviation with n - 1. For the example above, sqrt(8 / 2) = 2.
			If D.CountDbl(J) > 1 Then
				D.StandardDeviations(J) = Math.Sqrt(D.StandardDeviations(J) / (D.CountDbl(J) - 1))
			Else
				D.StandardDeviations(J) = 0
			End If
		Next J

		' The average of the chosen scale measure over all variables replaces any zero measure
		' below. If ScaleType is not 0 to 2, Count stays 0 and Mean falls back to 1.
		Mean = 0
		Count = 0
		For J1 = 1 To D.NumVars
			Select Case D.ScaleType
				Case 0 'SD
					Mean = Mean + D.StandardDeviations(J1)
					Count = Count + 1
				Case 1 'SF
					Mean = Mean + D.ScaleFactors(J1)
					Count = Count + 1
				Case 2 'Range
					Mean = Mean + D.Range(J1)
					Count = Count + 1
			End Select
		Next J1
		If Count > 0 Then
			Mean = Mean / Count
		Else
			Mean = 1
		End If

		For J1 = 1 To D.NumVars
			Select Case D.ScaleType
				Case 0 'SD
					If D.StandardDeviations(J1) = 0 Then
						D.StandardDeviations(J1) = Mean
					End If
				Case 1 'SF
					If D.ScaleFactors(J1) = 0 Then
						D.ScaleFactors(J1) = Mean
					End If
				Case 2 'Range
					If D.Range(J1) = 0 Then
						D.Range(J1) = Mean
					End If
			End Select
		Next J1

		' Each minimum starts at the top of the range and each maximum at the bottom, so the first
		' value present sets both.
		D.Min(0) = 1.7E+308
		D.Max(0) = -1.7E+308
		D.MinRaw(0) = 1.7E+308
		D.MaxRaw(0) = -1.7E+308

		' *** Fill vector with raw data and initialize for percentile calculations 
		For J1 = 1 To D.NumVars
			' Turns the sum of absolute deviations into a mean absolute deviation. For example, 4
			' / 3 ≈ 1.33.
			D.ScaleFactors(J1) = D.ScaleFactors(J1) / D.CountDbl(J1)
			For I1 = 1 To D.ClusterInfo.NumRows

				X = D.XData(J1, I1)

				If (I1 Mod 40) = 0 Then
					ChartHelpers.PollForCancel()
				End If

				If X <> -1.7E+308 Then

					' *** Return Original Data Values if Appropriate
					DataCount = DataCount + 1
					' XObs keeps the unscaled value, so the percentiles and step boundaries below
					' describe raw data. Min(0) and Max(0) track the scaled values instead.
					XObs(DataCount) = D.XData(J1, I1)


					' ***  Standardize Variables for Later Calculations (IGNORE Missing Values)

					Select Case D.ScaleType
						Case 0 'SD
							If D.StandardDeviations(J1) > 0 Then
								' Scaling only divides and does not subtract the mean. For
								' example, X = 10 with SD 2 becomes 5.
								D.XData(J1, I1) = X / D.StandardDeviations(J1)
							Else
								D.XData(J1, I1) = X
							End If
						Case 1 'Scale Factor
							If D.ScaleFactors(J1) > 0 Then
								D.XData(J1, I1) = X / D.ScaleFactors(J1)
							Else
								D.XData(J1, I1) = X
							End If
						Case 2 'Range
							If D.Range(J1) > 0 Then
								D.XData(J1, I1) = X / D.Range(J1)
							Else
								D.XData(J1, I1) = X
							End If
					End Select

					If D.XData(J1, I1) < D.Min(0) Then
						D.Min(0) = D.XData(J1, I1)
					End If
					If D.XData(J1, I1) > D.Max(0) Then
						D.Max(0) = D.XData(J1, I1)
					End If
					If X < D.MinRaw(0) Then
						D.MinRaw(0) = X
					End If
					If X > D.MaxRaw(0) Then
						D.MaxRaw(0) = X
					End If
				End If
			Next I1
		Next J1

		' *** Sort X Array into Ascending Order
		ReDim CumFact(DataCount)
		ReDim Total(DataCount)
		ArraySorter.SortLeadingDoubles(DataCount, XObs)

		' Runs of equal sorted values collapse into distinct values in Total, with counts in
		' CumFact; J2 ends as the number of distinct values. For example, 1,1,3,5,5,5 gives Total
		' 1,3,5 and counts 2,1,3.
		J2 = 1
		Total(J2) = XObs(J2)
		CumFact(J2) = 1
		For I = 2 To DataCount
			If XObs(I) = Total(J2) Then
				CumFact(J2) = CumFact(J2) + 1
			Else
				J2 = J2 + 1
				CumFact(J2) = 1
				Total(J2) = XObs(I)
			End If
		Next I

		' Makes the counts cumulative, so the example becomes 2,3,6, the form InterpolatedValue
		' takes.
		For I = 2 To J2
			CumFact(I) = CumFact(I) + CumFact(I - 1)
		Next I

		' The middle three use the percentages held in D.Percentile(1) to (3) as fractions, so
		' they are quartiles only if those entries hold 25, 50 and 75.
		D.Percentile0 = Total(1)
		D.Percentile100 = Total(J2)
		D.Percentile25 = StatisticsCalc.InterpolatedValue(1, D.Percentile(1) / 100, J2, Total, CumFact)
		D.Percentile50 = StatisticsCalc.InterpolatedValue(1, D.Percentile(2) / 100, J2, Total, CumFact)
		D.Percentile75 = StatisticsCalc.InterpolatedValue(1, D.Percentile(3) / 100, J2, Total, CumFact)

		' X holds NumSteps + 1 boundaries, indices 0 to NumSteps.
		ReDim D.X(D.NumSteps)

		If D.NumSteps > 1 Then  'Define high-density divisions from Percentile0 to Percentile100 (0% to 100% quantiles)
			Select Case D.Scaling
				Case 0 'Linear Scale... Scale Values for Density Plot from Percentile0 to Percentile100
					' Equal steps, with the outer boundaries pushed out by StepSize / 1E7 so the
					' minimum and maximum fall strictly inside. For example, a range of 0 to 10 in
					' 5 steps gives a step of 2 and outer boundaries of -2E-7 and 10 + 2E-7.
					StepSize = (D.Percentile100 - D.Percentile0) / D.NumSteps
					D.X(0) = D.Percentile0 - (StepSize / 10000000.0)
					For I = 1 To D.NumSteps
						D.X(I) = D.X(I - 1) + StepSize
					Next I
					D.LMin = D.Percentile0
					D.X(D.NumSteps) = D.Percentile100 + (StepSize / 10000000.0)
					D.LMax = D.X(D.NumSteps)

				Case 1 'Non-Linear.  Intervals Based on Sorted Data Percent Quantiles
					' Boundaries sit at the quantiles I / NumSteps, so each step covers about the
					' same share of observations.
					D.X(0) = D.Percentile0
					For I = 1 To D.NumSteps
						Sum1 = I / D.NumSteps
						D.X(I) = StatisticsCalc.InterpolatedValue(1, Sum1, J2, Total, CumFact)
					Next I
					StepSize = (D.Percentile100 - D.Percentile0) / D.NumSteps
					D.LMin = D.Percentile0
					D.LMax = D.Percentile100

				Case 2 'LN Scaled
					' LMin is the smallest positive distinct value, else half of LMax. The steps
					' are equal in natural-log space and then exponentiated, so the boundaries
					' grow geometrically while LMin and LMax stay as logs. For example, 1 to 100
					' in 2 steps gives about 1, 10, 100.
					D.LMax = 1
					If D.Percentile100 > 0 Then
						D.LMax = D.Percentile100
					End If
					D.LMin = D.LMax / 2
					For I = 1 To J2
						If Total(I) > 0 Then
							D.LMin = Total(I)
							Exit For
						End If
					Next I
					D.LMax = Math.Log(D.LMax)
					D.LMin = Math.Log(D.LMin)
					StepSize = (D.LMax - D.LMin) / D.NumSteps
					D.X(0) = D.LMin - StepSize / 10000000.0
					For I = 1 To D.NumSteps
						D.X(I) = D.X(I - 1) + StepSize
					Next I
					D.X(D.NumSteps) = D.LMax + StepSize / 10000000.0
					For I = 0 To D.NumSteps
						D.X(I) = Math.Exp(D.X(I))
					Next I
			End Select
		Else
			' With one step or fewer, only the upper boundary is set, to the largest value.
			D.X(1) = Total(J2)
		End If

		'		*** Compute Distance Matrix Between Observations ***

		D.ClusterInfo.MaxDistance = 0
		' Every ordered pair is visited, so each stored cell is written once from each side. A
		' progress note is added every 40 rows.
		For YR = 1 To D.ClusterInfo.NumRows
			If (YR Mod 40) = 0 Then
				ChartHelpers.PollForCancel()
				If Not PanelFrmR Is Nothing Then
					StyleMapper.AppendLine(PanelFrmR.RichTextBox_Notes, StringTable.ReadString(971753) & CStr(YR))
				End If
			End If
			For XC = 1 To D.ClusterInfo.NumRows
				Sum1 = 0
				If YR <> XC Then
					V = 0
					For K1 = 1 To D.NumVars
						A = D.XData(K1, YR)
						B = D.XData(K1, XC)
						' Only variables present in both rows count, and V tallies them.
						If A <> -1.7E+308 And B <> -1.7E+308 Then
							X = A - B
							If D.DistanceType = 0 Then
								Sum1 = Sum1 + (X * X)
							Else
								Sum1 = Sum1 + Math.Abs(X)
							End If
							V = V + 1
						End If
					Next K1

					' Dividing by V averages over shared variables, so missing values do not
					' shrink a distance. For example, differences 3 and 4 give 25 / 2 = 12.5,
					' which link types 5 to 7 keep as is, while others take sqrt(12.5) ≈ 3.54.
					' With no shared variables, the distance is -1 for DistanceType 0 and 1E10
					' otherwise.
					If D.DistanceType = 0 Then
						If V > 0 Then
							Select Case D.LinkType
								Case 5, 6, 7
									Sum1 = Sum1 / V
								Case Else
									Sum1 = Math.Sqrt(Sum1 / V)
							End Select
						Else
							Sum1 = -1
						End If
					Else
						If V > 0 Then
							Sum1 = Sum1 / V
						Else
							Sum1 = 10000000000.0
						End If
					End If

				Else
					Sum1 = 0
				End If

				' *** Stores Results in Row and Cluster Matrices
				MatrixPrintHelpers.MapTriangularIndex(YR, XC, RI, CI)

				D.RowMatrix(YR, XC) = RI
				D.ClusterMatrix(YR, XC) = CI

				' With Index = 1, pairs in different groups are marked missing, and MaxDistance
				' reflects within-group pairs only.
				If D.Index = 1 Then
					If D.Group(YR) = D.Group(XC) Then
						D.DistMat(RI, CI) = Sum1
						If Sum1 > D.ClusterInfo.MaxDistance Then
							D.ClusterInfo.MaxDistance = Sum1
						End If
					Else
						D.DistMat(RI, CI) = -1.7E+308
					End If
				Else
					D.DistMat(RI, CI) = Sum1
					If Sum1 > D.ClusterInfo.MaxDistance Then
						D.ClusterInfo.MaxDistance = Sum1
					End If
				End If

			Next XC
		Next YR

		' Raised when no pair has a distance above zero.
		If D.ClusterInfo.MaxDistance = 0 Then
			Err.Description = StringTable.ReadString(833226)
			Err.Raise(33000)
		End If

		If (D.Index = 1) And (D.NumGroups > 1) Then
			' Cross-group cells get MaxDistance raised by up to 20% as PropXDendro falls below
			' 100. For example, MaxDistance 10 with PropXDendro 50 gives 10 × 1.1 = 11.
			SUM = D.ClusterInfo.MaxDistance * (1 + (1 - D.PropXDendro / 100) * 0.2)

			For YR = 1 To D.ClusterInfo.NumRows
				For XC = 1 To D.ClusterInfo.NumRows
					If YR <> XC Then
						MatrixPrintHelpers.MapTriangularIndex(YR, XC, RI, CI)

						D.RowMatrix(YR, XC) = RI
						D.ClusterMatrix(YR, XC) = CI

						If D.DistMat(RI, CI) = -1.7E+308 Then
							D.DistMat(RI, CI) = SUM
						End If
					End If
				Next XC
			Next YR
			D.ClusterInfo.MaxDistance = SUM
		End If


	End Sub
End Module
End Namespace
