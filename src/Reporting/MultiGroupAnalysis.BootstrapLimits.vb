' Builds bootstrap confidence limits for two group means and their difference. The
' LoadBootstrapParams routines fill Info.Boot from panel values. The limit routines then draw Nb
' pairs of resample index arrays and call ComputeGroupDifferences Redos times per draw. The loop
' counter lives in Info.Boot.J, so the current resample number is visible through Info. Each
' statistic then gets its observed Value and wide Min/Max bounds before an interval routine turns
' its X array into LCL/UCL per alpha.
Imports System.Math
Imports ZENDEZO

Namespace Reporting
Partial Module MultiGroupAnalysis

	Public Sub ComputeBootstrapLimits(ByRef Info As PlotStructures.AlphaResult, ByRef Panel As PanelFrm)
		Dim N1 As Integer, N2 As Integer
		Dim Nb As Integer
		Dim B1() As Integer, B2() As Integer
		Dim J1 As Integer
		Nb = Info.Boot.Nb
		N1 = CInt(Info.FirstGroupStats.N)
		N2 = CInt(Info.ComparisonStatistics.N)
		' Exits before the X arrays are resized, so a group with no observations leaves any
		' earlier bootstrap arrays untouched.
		If (N1 <= 0 Or N2 <= 0) Then Exit Sub 'missing values
		' Arrays run 0..Nb, and the resample loop uses slots 1..Nb.
		ReDim Info.Boot.T2B.Diff.X(Nb)
		ReDim Info.Boot.T2B.M1.X(Nb)
		ReDim Info.Boot.T2B.M2.X(Nb)
		For Info.Boot.J = 1 To Nb
			Call ChartHelpers.GenerateRandomIndices(N1, B1)
			Call ChartHelpers.GenerateRandomIndices(N2, B2)

			'Now that we have indexes, compute stats on those rows
			For J1 = 1 To Info.Boot.Redos
				Call ComputeGroupDifferences(N1, N2, B1, B2, Info)
			Next J1
			' Every 100th resample writes a progress note and polls for cancellation, so a
			' 1000-draw run reports 10 times.
			If (Info.Boot.J Mod 100) = 0 Then
				Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(963946) & Info.Boot.J)
				Call ChartHelpers.PollForCancel()
			End If
		Next Info.Boot.J

		Info.Boot.T2B.M1.Value = Info.FirstGroupStats.Mean
		' These bounds sit near the ends of the Double range, so clamping of reflected limits
		' almost never changes a value.
		Info.Boot.T2B.M1.Min = -1.7E+308
		Info.Boot.T2B.M1.Max = Abs(-1.7E+308)
		Call RegressionReport3.ComputeBootLimits(Nb, Info.Boot.NAlphas, Info.Boot.Percentiles, Info.Boot.CL_Type, Info.Boot.Alpha, Info.Boot.T2B.M1)
		Info.Boot.T2B.M2.Value = Info.ComparisonStatistics.Mean
		Info.Boot.T2B.M2.Min = -1.7E+308
		Info.Boot.T2B.M2.Max = Abs(-1.7E+308)
		Call RegressionReport3.ComputeBootLimits(Nb, Info.Boot.NAlphas, Info.Boot.Percentiles, Info.Boot.CL_Type, Info.Boot.Alpha, Info.Boot.T2B.M2)

		Info.Boot.T2B.Diff.Min = -1.7E+308
		Info.Boot.T2B.Diff.Max = Abs(-1.7E+308)
		Info.Boot.T2B.Diff.Value = Info.FirstGroupStats.Mean - Info.ComparisonStatistics.Mean
		Call RegressionReport3.ComputeBootLimits(Nb, Info.Boot.NAlphas, Info.Boot.Percentiles, Info.Boot.CL_Type, Info.Boot.Alpha, Info.Boot.T2B.Diff)
	End Sub

	''' <summary>
	''' Same resampling as ComputeBootstrapLimits, but the limits come from
	''' ComputeBootstrapIntervals in this module instead of RegressionReport3.ComputeBootLimits.
	''' </summary>
	Public Sub ComputeBootstrapLimitsLocal(ByRef Info As PlotStructures.AlphaResult, ByRef Panel As PanelFrm)
		Dim N1 As Integer, N2 As Integer
		Dim Nb As Integer
		Dim B1() As Integer, B2() As Integer
		Dim J1 As Integer
		Nb = Info.Boot.Nb
		N1 = CInt(Info.FirstGroupStats.N)
		N2 = CInt(Info.ComparisonStatistics.N)
		If (N1 <= 0 Or N2 <= 0) Then Exit Sub 'missing values
		ReDim Info.Boot.T2B.Diff.X(Nb)
		ReDim Info.Boot.T2B.M1.X(Nb)
		ReDim Info.Boot.T2B.M2.X(Nb)
		For Info.Boot.J = 1 To Nb
			Call ChartHelpers.GenerateRandomIndices(N1, B1)
			Call ChartHelpers.GenerateRandomIndices(N2, B2)

			'Now that we have indexes, compute stats on those rows
			For J1 = 1 To Info.Boot.Redos
				Call ComputeGroupDifferences(N1, N2, B1, B2, Info)
			Next J1
			If (Info.Boot.J Mod 100) = 0 Then
				Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(963946) & Info.Boot.J)
				Call ChartHelpers.PollForCancel()
			End If
		Next Info.Boot.J

		Info.Boot.T2B.M1.Value = Info.FirstGroupStats.Mean
		Info.Boot.T2B.M1.Min = -1.7E+308
		Info.Boot.T2B.M1.Max = Abs(-1.7E+308)
		Call ComputeBootstrapIntervals(Nb, Info.Boot.NAlphas, Info.Boot.Percentiles, Info.Boot.CL_Type, Info.Boot.Alpha, Info.Boot.T2B.M1)
		Info.Boot.T2B.M2.Value = Info.ComparisonStatistics.Mean
		Info.Boot.T2B.M2.Min = -1.7E+308
		Info.Boot.T2B.M2.Max = Abs(-1.7E+308)
		Call ComputeBootstrapIntervals(Nb, Info.Boot.NAlphas, Info.Boot.Percentiles, Info.Boot.CL_Type, Info.Boot.Alpha, Info.Boot.T2B.M2)

		Info.Boot.T2B.Diff.Min = -1.7E+308
		Info.Boot.T2B.Diff.Max = Abs(-1.7E+308)
		Info.Boot.T2B.Diff.Value = Info.FirstGroupStats.Mean - Info.ComparisonStatistics.Mean
		Call ComputeBootstrapIntervals(Nb, Info.Boot.NAlphas, Info.Boot.Percentiles, Info.Boot.CL_Type, Info.Boot.Alpha, Info.Boot.T2B.Diff)
	End Sub

	''' <summary>
	''' Key picks the panel slot block: 1 reads slots 132–140 and 2 reads slots 102–110. Settings
	''' load only when the square root of the active flag equals 1. Percentiles stores the panel
	''' value plus one. Alpha bounds here are fractions, 0.5 to 0.99999999.
	''' </summary>
	Public Sub LoadBootstrapParamsRaw(ByRef Key As Integer, ByRef Info As PlotStructures.AlphaResult, ByRef Px() As Reporting2.PanelObjType)
		Select Case Key
			Case 1
				With Info.Boot
					.Active = [Math].Sqrt(Px(132).V(0))
					If .Active = 1 Then
						.Azero = GlobalSettings.ChartScale
						' Azero ends up as the smaller of ChartScale and 1e-20.
						If .Azero > 1.0E-20 Then .Azero = 1.0E-20 'Constraint
						.Nb = CInt(SpecialFunctions.ToDouble2(Px(135).V(0)))
						.Method = 0
						.Redos = CInt(SpecialFunctions.ToDouble2(Px(137).V(0)))
						.Percentiles = CInt(Px(138).V(0) + 1)
						.CL_Type = CInt(Px(139).V(0))
						.NAlphas = SeriesModule.BuildSequence(0, Format(Px(140).V(0)), .Alpha, 0.5, 0.99999999)
					End If
				End With

			Case 2
				With Info.Boot
					.Active = [Math].Sqrt(Px(102).V(0))
					If .Active = 1 Then
						.Azero = GlobalSettings.ChartScale
						If .Azero > 1.0E-20 Then .Azero = 1.0E-20 'Constraint
						.Nb = CInt(SpecialFunctions.ToDouble2(Px(105).V(0)))
						.Method = 0
						.Redos = CInt(SpecialFunctions.ToDouble2(Px(107).V(0)))
						.Percentiles = CInt(Px(108).V(0) + 1)
						.CL_Type = CInt(Px(109).V(0))
						.NAlphas = SeriesModule.BuildSequence(0, Format(Px(110).V(0)), .Alpha, 0.5, 0.99999999)
					End If
				End With

		End Select
	End Sub

	''' <summary>
	''' Identical to LoadBootstrapParamsRaw except the alpha sequence is bounded in percent, 50 to
	''' 99.999999. That percent form matches ComputeBootstrapIntervals, which divides each alpha by
	''' 100.
	''' </summary>
	Public Sub LoadBootstrapParamsPercent(ByRef Key As Integer, ByRef Info As PlotStructures.AlphaResult, ByRef Px() As Reporting2.PanelObjType)
		Select Case Key
			Case 1
				With Info.Boot
					.Active = [Math].Sqrt(Px(132).V(0))
					If .Active = 1 Then
						.Azero = GlobalSettings.ChartScale
						If .Azero > 1.0E-20 Then .Azero = 1.0E-20 'Constraint
						.Nb = CInt(SpecialFunctions.ToDouble2(Px(135).V(0)))
						.Method = 0
						.Redos = CInt(SpecialFunctions.ToDouble2(Px(137).V(0)))
						.Percentiles = CInt(Px(138).V(0) + 1)
						.CL_Type = CInt(Px(139).V(0))
						.NAlphas = SeriesModule.BuildSequence(0, Format(Px(140).V(0)), .Alpha, 50.0, 99.999999)
					End If
				End With

			Case 2
				With Info.Boot
					.Active = [Math].Sqrt(Px(102).V(0))
					If .Active = 1 Then
						.Azero = GlobalSettings.ChartScale
						If .Azero > 1.0E-20 Then .Azero = 1.0E-20 'Constraint
						.Nb = CInt(SpecialFunctions.ToDouble2(Px(105).V(0)))
						.Method = 0
						.Redos = CInt(SpecialFunctions.ToDouble2(Px(107).V(0)))
						.Percentiles = CInt(Px(108).V(0) + 1)
						.CL_Type = CInt(Px(109).V(0))
						.NAlphas = SeriesModule.BuildSequence(0, Format(Px(110).V(0)), .Alpha, 50.0, 99.999999)
					End If
				End With

		End Select
	End Sub


	''' <summary>
	''' Merges two 1-based ascending arrays into IV and tags each value's source group in IG. On
	''' ties, the group 1 value comes first. Example: ID1 = {1,3} and ID2 = {3,4} give IV = 1,3,3,4
	''' and IG = 1,1,2,2.
	''' </summary>
	Public Sub MergeSortedSamples(ByVal N1 As Integer, ByVal ID1() As Double, ByVal N2 As Integer, ByVal ID2() As Double, ByRef NV As Integer, ByRef IV() As Double, ByRef IG() As Integer)

		NV = N1 + N2
		ReDim IV(NV)
		ReDim IG(NV)
		If NV = 0 Then Exit Sub

		If N1 = 0 Then
			For I = 1 To N2
				IV(I) = ID2(I)
				IG(I) = 2
			Next I
			Exit Sub
		End If
		If N2 = 0 Then
			For I = 1 To N1
				IV(I) = ID1(I)
				IG(I) = 1
			Next I
			Exit Sub
		End If

		Dim Ja As Integer = 1, J2 As Integer = 1
		For JN = 1 To NV
			If Ja > N1 Then
				IV(JN) = ID2(J2)
				IG(JN) = 2
				J2 = J2 + 1
			ElseIf J2 > N2 Then
				IV(JN) = ID1(Ja)
				IG(JN) = 1
				Ja = Ja + 1
			Else
				If ID1(Ja) < ID2(J2) Then
					IV(JN) = ID1(Ja)
					IG(JN) = 1
					Ja = Ja + 1
				ElseIf ID2(J2) < ID1(Ja) Then
					IV(JN) = ID2(J2)
					IG(JN) = 2
					J2 = J2 + 1
				Else
					IV(JN) = ID1(Ja)
					IG(JN) = 1
					Ja = Ja + 1
					' A tie fills two slots in one pass, so JN is advanced by hand. A tie can only
					' happen with both inputs unexhausted, so the extra slot stays within NV.
					JN = JN + 1
					IV(JN) = ID2(J2)
					IG(JN) = 2
					J2 = J2 + 1
				End If
			End If
		Next JN
	End Sub

	''' <summary>
	''' Computes the mean and SD of Detail.X(1..NB) by a running update, then two-sided limits for
	''' each alpha. Example: X = 2,4,6 gives Mean 4 and SS 8, so S = sqrt(8/2) = 2.
	''' </summary>
	Public Sub ComputeBootstrapIntervals(ByRef NB As Integer, ByRef NAlphas As Integer, ByRef Percentiles As Integer, ByRef CLType As Integer, ByRef Alpha() As Double, ByRef Detail As AnalysisModels.BootDetailType)
		Dim P As Double
		Dim K As Integer
		Dim Lower As Double, Mean As Double
		Dim Count As Double = 0
		Dim PrevCount As Double
		Dim SS As Double = 0
		Mean = 0
		Dim Upper As Double, Delta As Double, Xv As Double

		'Running mean and sum of squares
		For K = 1 To NB
			Xv = Detail.X(K)
			If K > 1 Then
				PrevCount = Count
				Count = Count + 1
				Xv = Xv - Mean
				Delta = Xv / Count
				Mean = Mean + Delta
				SS = SS + PrevCount * Delta * Xv
			Else
				Count = 1
				Mean = Xv
			End If
		Next K
		Detail.Mean = Mean
		' With fewer than two draws, the spread is reported as zero rather than divided by zero.
		If Count >= 2 Then
			Detail.S = Sqrt(Abs(SS / (Count - 1)))
		Else
			Detail.S = 0
		End If

		' The percentile lookups below read Detail.X after this sort.
		Call ArraySorter.SortLeadingDoubles(NB, Detail.X)
		ReDim Detail.LCL(NAlphas)
		ReDim Detail.UCL(NAlphas)
		For K = 1 To NAlphas
			' Alpha is in percent and folds into a two-sided tail of at most 0.5. For example, 95
			' gives P = 0.05, so the quantiles 0.025 and 0.975 are read.
			P = Alpha(K) / 100
			If P > 0.5 Then P = 1 - P
			' Each tail needs at least one draw, so P must be at least 2/Count. With 1000 draws,
			' an alpha of 99.9 gives P = 0.001 < 0.002, and both limits are flagged -1.7E+308.
			' With NB = 0, 2/0 is infinite, so every alpha is flagged.
			If 2 / Count > P Then
				Detail.LCL(K) = -1.7E+308
				Detail.UCL(K) = -1.7E+308
			Else
				Lower = StatisticsCalc.InterpolatedPercentile(Percentiles, P / 2, NB, Detail.X)
				Upper = StatisticsCalc.InterpolatedPercentile(Percentiles, 1 - P / 2, NB, Detail.X)
				' CLType 0 keeps the raw percentiles. Any other value reflects them around Value
				' and clamps to Min/Max. Example: Value 10, Lower 8 and Upper 13 give LCL 7 and
				' UCL 12.
				If CLType = 0 Then
					Detail.LCL(K) = Lower
					Detail.UCL(K) = Upper
				Else
					Detail.LCL(K) = 2 * Detail.Value - Upper
					If Detail.LCL(K) < Detail.Min Then Detail.LCL(K) = Detail.Min
					If Detail.LCL(K) > Detail.Max Then Detail.LCL(K) = Detail.Max
					Detail.UCL(K) = 2 * Detail.Value - Lower
					If Detail.UCL(K) < Detail.Min Then Detail.UCL(K) = Detail.Min
					If Detail.UCL(K) > Detail.Max Then Detail.UCL(K) = Detail.Max
				End If
			End If
		Next K
	End Sub


End Module
End Namespace
