' Computes weighted descriptive statistics for one factor variable over the selected rows. It also
' builds the list of break variables for a panel, and decides which table slot holds data,
' statistics and two grouping items. ComputeDescriptiveStats writes every result into Core.Style
' fields. GetStatisticValue reads those fields back by the same numeric codes that the
' Core.Indices flags use to decide which results get computed. BuildFactors turns panel option
' slots into a 1-based Break array. ResolveTableLayout fills a PanelState with slot assignments
' and, when the layout cannot be resolved, with message lines.
Imports System.Math
Imports ZENDEZO.Enums

Namespace Reporting

	Module PanelAnalysis
		''' <summary>
		''' Walks every item in D and keeps those that pass the row-frequency filter. For each kept
		''' item it reads a weight and the factor value from the sheet row and adds to running sums
		''' in Core.Style. It then derives the mean, weighted percentiles, dispersion, moments and
		''' range, computing each group only when a matching Core.Indices flag is set. A result that
		''' is not requested, or that cannot be computed, stays Nothing after the reset below.
		''' </summary>
		Friend Sub ComputeDescriptiveStats(ByRef D() As Reporting2.ConfigItem, ByRef Factor As Factors.FactorType, ByRef response As Values.ValueType, ByRef Core As Constants.PageSetupType, ByRef parentform As ZENDEZO.PanelFrm)

			Dim j As Integer
			Dim m As Integer
			Dim Weight As Double
			Dim WeightValue As Object
			Dim FactorValue As Object
			Dim NumObs As Integer
			Dim row As Integer

			' LineWeight becomes the running total of weights and MarkerSize the tally of excluded
			' rows, so both must start at zero. Every other field is cleared so that results from
			' an earlier call never survive a skipped branch.
			Core.Style.LineWeight = 0
			Core.Style.MarkerSize = 0

			Core.Style.Pen = Nothing
			Core.Style.Font = Nothing
			Core.Style.Brush = Nothing
			Core.Style.Background = Nothing
			Core.Style.Palette = Nothing
			Core.Style.Foreground = Nothing
			Core.Style.Border = Nothing
			Core.Style.Shadow = Nothing
			Core.Style.Highlight = Nothing
			Core.Style.Theme = Nothing
			Core.Style.Legend = Nothing
			Core.Style.Axis = Nothing
			Core.Style.Grid = Nothing
			Core.Style.TickLabel = Nothing
			Core.Style.Marker = Nothing
			Core.Style.Tooltip = Nothing
			Core.Style.Caption = Nothing
			Core.Style.Outline = Nothing
			Core.Style.Gradient = Nothing
			Core.Style.Texture = Nothing
			Core.Style.Effect = Nothing
			Core.Style.Callout = Nothing

			' Sized by the item count so every kept observation fits. Only slots 1..NumObs are
			' filled, packed in the order items are kept rather than indexed by j.
			Dim YValues(Core.Columns) As Double
			Dim Weights(Core.Columns) As Double
			NumObs = 0

			For j = 1 To Core.Columns

				' Every 1000th item gives the user a chance to cancel and appends a progress note
				' carrying the current index.
				If j Mod 1000 = 0 Then
					ChartHelpers.PollForCancel()
					With parentform
						StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(969537) & j)
					End With

				End If

				' With a positive Core.Rows, an item qualifies only when its frequency at level
				' Core.Total equals Core.Rows. With Offset 0 it is also dropped if it is the
				' single occurrence of any level i2 whose count is exactly one.
				If Core.Rows > 0 Then
					m = FactorVariableBuilder.SelectInt(CInt(D(j).RowFreq(Core.Total) = Core.Rows), 1, 0)
					If m = 1 Then
						If Core.Offset = 0 Then
							Dim i2 As Integer
							For i2 = 1 To Core.Depth
								If Core.Counts(i2) = 1 AndAlso D(j).RowFreq(i2) = 1 Then m = 0
							Next i2
						End If
					End If
				Else
					' Without a Rows requirement every item qualifies, except that with Offset 0
					' the same single-occurrence exclusion applies.
					If Core.Offset = 0 Then
						m = 1
						Dim i2 As Integer
						For i2 = 1 To Core.Depth
							If Core.Counts(i2) = 1 AndAlso D(j).RowFreq(i2) = 1 Then m = 0
						Next i2
					Else
						m = 1
					End If
				End If

				If m Then
					row = D(j).RowNumber

					' A response variable supplies a weight per row: a missing weight becomes 0
					' and a negative one is clamped to 0. Without a response variable, each row
					' weighs 1.
					If response.VarNo > 0 Then
						response.Row = row
						WeightValue = ProcDataHelpers.GetSheetValue(response)
						If response.IsMissing = False Then
							Weight = SpecialFunctions.ToDouble2(WeightValue)
							If Weight < 0 Then Weight = 0
						Else
							Weight = 0
						End If
					Else
						Weight = 1
					End If

					' Only rows with a positive weight can contribute. A missing factor value adds
					' its weight to MarkerSize, while a zero-weight row adds 1 there, so
					' MarkerSize mixes weighted and unweighted counts of excluded rows.
					If Weight > 0 Then
						Factor.Var.Row = row
						FactorValue = ProcDataHelpers.GetSheetValue(Factor.Var)
						If Factor.Var.IsMissing = False Then
							NumObs += 1
							Weights(NumObs) = Weight
							YValues(NumObs) = CDbl(FactorValue)

							' LineWeight accumulates the total weight and Pen the weighted sum, so
							' Pen / LineWeight below is the weighted mean. Example: values 2 and 5
							' with weights 1 and 3 give 17 / 4 = 4.25.
							Core.Style.LineWeight += Weight
							Core.Style.Pen += Weight * FactorValue
						Else
							Core.Style.MarkerSize += Weight
						End If
					Else
						Core.Style.MarkerSize += 1
					End If
				End If
			Next j

			' A row is stored only when its weight is positive, so NumObs > 0 means LineWeight > 0
			' and the mean has a non-zero divisor.
			If NumObs > 0 Then

				Dim mean As Double
				mean = CDbl(Core.Style.Pen / Core.Style.LineWeight)

				' Code 4 in GetStatisticValue returns Font, so flag 4 requests the mean.
				If Core.Indices(4) <> 0 Then
					Core.Style.Font = mean
				End If

				' Percentiles are needed for their own codes (9 and 13 to 17). They are also
				' needed for codes 20 and 22, whose values below are built from the median in
				' Brush.
				If (Core.Indices(9) <> 0 Or Core.Indices(14) <> 0 Or Core.Indices(15) <> 0 Or Core.Indices(16) <> 0 Or Core.Indices(17) <> 0 Or Core.Indices(13) <> 0 Or Core.Indices(20) <> 0 Or Core.Indices(22) <> 0) Then
					Dim Rank(NumObs) As Integer
					Dim Cdf() As Double

					' Rank is used below as the map from sorted position to observation index; the
					' cumulative weight sum walks Weights through Rank(1), Rank(2) and so on.
					ArraySorter.ArgSortDoubles(NumObs, YValues, Rank)

					' With weights, Cdf(i) is the total weight of the first i observations in Rank
					' order. For weights 2, 1 and 3 in that order, Cdf is 2, 3, 6, and its last
					' entry equals LineWeight. An unweighted run passes a one-slot Cdf and a VarNo
					' of 0 to Percentile.
					If response.VarNo > 0 Then
						'Computation of Ridit
						ReDim Cdf(NumObs)
						Cdf(1) = Weights(Rank(1))
						Dim i As Integer
						For i = 2 To NumObs
							If i Mod 1000 = 0 Then
								ChartHelpers.PollForCancel()
								With parentform
									StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & i)
								End With
							End If
							Cdf(i) = Weights(Rank(i)) + Cdf(i - 1)
						Next i
					Else
						ReDim Cdf(1)
					End If

					' Brush gets the 0.5 percentile, Axis 0.1, Grid 0.25, TickLabel 0.75 and
					' Marker 0.9, matching codes 9, 14, 15, 16 and 17.
					Core.Style.Brush = StatisticsCalc.Percentile(1, 0.5, NumObs, YValues, Rank, response.VarNo, Cdf)
					Core.Style.Axis = StatisticsCalc.Percentile(1, 0.1, NumObs, YValues, Rank, response.VarNo, Cdf)
					Core.Style.Grid = StatisticsCalc.Percentile(1, 0.25, NumObs, YValues, Rank, response.VarNo, Cdf)
					Core.Style.TickLabel = StatisticsCalc.Percentile(1, 0.75, NumObs, YValues, Rank, response.VarNo, Cdf)
					Core.Style.Marker = StatisticsCalc.Percentile(1, 0.9, NumObs, YValues, Rank, response.VarNo, Cdf)

					' Legend is the interquartile spread: the 0.75 percentile minus the 0.25
					' percentile (code 13).
					Core.Style.Legend = Core.Style.TickLabel - Core.Style.Grid
					Core.Style.Marker = StatisticsCalc.Percentile(1, 0.9, NumObs, YValues, Rank, response.VarNo, Cdf)
				End If

				' Any dispersion, moment or range code triggers a single pass over the stored
				' observations.
				If (Core.Indices(5) Or Core.Indices(21) Or Core.Indices(22) Or Core.Indices(10) Or Core.Indices(11) _
								 Or Core.Indices(12) Or Core.Indices(6) Or Core.Indices(18) Or Core.Indices(23) Or Core.Indices(24) _
								 Or Core.Indices(19) Or Core.Indices(20) Or Core.Indices(7) Or Core.Indices(8)) Then

					Dim cea_SS As Double
					Dim cea_TS As Double
					Dim cea_FS As Double
					Dim yVal As Double
					Dim SumAbs1 As Double
					Dim SumAbs2 As Double
					Dim minY As Double
					Dim maxY As Double
					Dim i As Integer
					' The pass gathers weighted sums of the second, third and fourth powers of
					' deviations from the mean. It also gathers weighted absolute deviations from
					' the mean and from Brush, plus the unweighted minimum and maximum.
					For i = 1 To NumObs
						yVal = YValues(i)

						If i = 1 Then
							minY = yVal
							maxY = yVal
						Else
							If yVal < minY Then minY = yVal
							If yVal > maxY Then maxY = yVal
						End If

						Dim YDiff As Double
						YDiff = SpecialFunctions.AddValues(yVal, -mean)

						cea_SS += YDiff * YDiff * Weights(i)
						cea_TS += YDiff * YDiff * YDiff * Weights(i)
						cea_FS += YDiff * YDiff * YDiff * YDiff * Weights(i)
						SumAbs1 += Abs(YDiff) * Weights(i)
						' Brush here is the median from the percentile block, which runs whenever
						' code 20 or 22, the codes that use this sum, is requested.
						SumAbs2 += Abs(SpecialFunctions.AddValues(yVal, -Core.Style.Brush)) * Weights(i)
					Next i

					' The bitwise Or of integer flags is non-zero when any flag is. Caption is the
					' mean absolute deviation from the mean (code 19) and Callout the mean
					' absolute deviation from the median (code 20). Border is Callout divided by
					' the median (code 22) and is skipped when the median is zero. All three need
					' a total weight above 1.
					If (Core.Indices(22) Or Core.Indices(19) Or Core.Indices(20)) <> 0 Then
						If Core.Style.LineWeight > 1 Then
							Core.Style.Caption = SumAbs1 / Core.Style.LineWeight
							Core.Style.Callout = SumAbs2 / Core.Style.LineWeight
							If Core.Style.Brush <> 0.0 Then
								Core.Style.Border = Core.Style.Callout / Core.Style.Brush
							End If
						End If
					End If

					If (Core.Indices(5) Or Core.Indices(21) Or Core.Indices(6) Or Core.Indices(18) Or Core.Indices(23) Or Core.Indices(24) Or Core.Indices(7) Or Core.Indices(8)) Then

						If Core.Style.LineWeight > 1 Then
							' Tooltip is the weighted variance with divisor total weight minus 1,
							' Background is its square root, and Palette is Background divided by
							' the square root of total weight. Example: unweighted values 2, 4 and
							' 6 give SS 8, variance 8 / 2 = 4, Background 2 and Palette 2 /
							' sqrt(3) ≈ 1.155.
							Core.Style.Tooltip = Abs(cea_SS / (Core.Style.LineWeight - 1))
							Core.Style.Background = Sqrt(CDbl(Core.Style.Tooltip))
							Core.Style.Palette = Core.Style.Background / Sqrt(Core.Style.LineWeight)
							' Texture and Effect are the mean minus and plus Palette times the
							' 0.975 quantile that ComputeQuantile returns for LineWeight - 1.
							' Together they bound a symmetric interval around the mean.
							Core.Style.Texture = mean - DistributionFunctions.ComputeQuantile(0.975, Core.Style.LineWeight - 1) * Core.Style.Palette
							Core.Style.Effect = mean + DistributionFunctions.ComputeQuantile(0.975, Core.Style.LineWeight - 1) * Core.Style.Palette
						End If

						' Outline is the third central moment over the second moment to the power
						' 1.5, and Gradient is the fourth over the square of the second. Both use
						' total weight as the divisor. An SS of zero, meaning all values are
						' equal, leaves them Nothing.
						If (Core.Indices(23) Or Core.Indices(24)) <> 0 AndAlso Core.Style.LineWeight > 0 And cea_SS <> 0 Then
							Core.Style.Outline = cea_TS / Core.Style.LineWeight / Pow(cea_SS / Core.Style.LineWeight, 1.5)
							Core.Style.Gradient = cea_FS / Core.Style.LineWeight / Pow(cea_SS / Core.Style.LineWeight, 2)
						End If

						' Foreground is the standard deviation divided by the mean and is skipped
						' when the mean is 0.
						If (Core.Indices(21) <> 0) AndAlso mean <> 0 And Core.Style.LineWeight > 1 Then
							Core.Style.Foreground = Core.Style.Background / mean
						End If
					End If

					' Shadow, Highlight and Theme hold the minimum, the maximum and their
					' difference, taken over the unweighted values.
					If Core.Style.LineWeight >= 1 Then
						Core.Style.Shadow = minY
						Core.Style.Highlight = maxY
						Core.Style.Theme = maxY - minY
					End If
				End If
			End If
		End Sub
		'*****************************************************************************************


		Friend Function GetStatisticValue(ByVal CoreStat As Integer, ByVal DescripStructure As Constants.ChartStyle, ByVal PanelFormatLabel As String) As Constants.TableValue
			' Reads back the Core.Style field that ComputeDescriptiveStats stored for a statistic
			' code. The codes are the same indices that gate that computation; for example, 9 is
			' the median in Brush and 13 the interquartile spread in Legend.
			Dim vc As Object

			Select Case CoreStat
				Case 1
					vc = DescripStructure.LineWeight
				Case 2
					vc = DescripStructure.MarkerSize
				Case 4
					vc = DescripStructure.Font
				Case 9
					vc = DescripStructure.Brush
				Case 5
					vc = DescripStructure.Background
				Case 6
					vc = DescripStructure.Palette
				Case 3
					vc = DescripStructure.Pen
				Case 21
					vc = DescripStructure.Foreground
				Case 22
					vc = DescripStructure.Border
				Case 10
					vc = DescripStructure.Shadow
				Case 11
					vc = DescripStructure.Highlight
				Case 12
					vc = DescripStructure.Theme
				Case 13
					vc = DescripStructure.Legend
				Case 14
					vc = DescripStructure.Axis
				Case 15
					vc = DescripStructure.Grid
				Case 16
					vc = DescripStructure.TickLabel
				Case 17
					vc = DescripStructure.Marker
				Case 18
					vc = DescripStructure.Tooltip
				Case 19
					vc = DescripStructure.Caption
				Case 20
					vc = DescripStructure.Callout
				Case 23
					vc = DescripStructure.Outline
				Case 24
					vc = DescripStructure.Gradient
				Case 7
					vc = DescripStructure.Texture
				Case 8
					vc = DescripStructure.Effect
			End Select
			' A code with no matching Case leaves vc Nothing, which is stored as Value and passed
			' to FormatNumberValue with PanelFormatLabel to produce Text.
			GetStatisticValue.Value = vc
			GetStatisticValue.Text = ListSamples.FormatNumberValue(vc, PanelFormatLabel)
		End Function

		''' <summary>
		''' Reads the panel option slots chosen by nvars, parses the requested variable lists and
		''' fills Break(1..NumYVars) in three consecutive groups. The groups are column variables
		''' (inputtype 0, text), row variables with upper limits (inputtype 1) and interval
		''' variables (inputtype 2). buf2 returns the size of the first two groups, so the interval
		''' group follows at Break(buf2 + 1).
		''' </summary>
		Public Sub BuildFactors(ByRef nvars As Integer, ByRef breakparms As Reporting2.BreakParmType, ByRef Break() As Factors.FactorType,
								 ByRef buf1 As Integer, ByRef buf2 As Integer, ByRef NumMissing As Integer, ByRef missings() As Object, ByRef PanelObj() As Reporting2.PanelObjType)

			Dim RowVars() As Integer
			Dim rowVarsObj, labelVarsObj, rowStatObj, decimalsObj As Integer
			Dim ColVars() As Integer
			Dim colVarsObj, intervalMinObj, numIntervalsObj, upperLimitsObj, intervalWidthObj As Integer
			Dim NumRowVars, NumColVars, NumDecimals, NumIntervals As Integer
			Dim UpperLimits As String
			Dim colStatObj As Integer
			Dim Row2Label, UseLabels As Boolean
			Dim CStat, RStat As Integer
			Dim IntervalMin, IntervalWidth As Double
			Dim UseColumns As Boolean

			'    *** Default if panel object is not found
			CStat = -1
			' CStat and RStat stay -1 when nvars matches no Case, and -1 selects neither columns
			' nor labels below.
			RStat = -1

			' nvars 1 and 2 read one set of slots and 3 and 4 another. For nvars 1 and 3 the
			' variable-list slots are 0, so only options are read and no list is parsed.
			Select Case (nvars)
				Case 1
					colStatObj = 90
					rowStatObj = 91
					upperLimitsObj = 8
					intervalMinObj = 122
					intervalWidthObj = 123
					numIntervalsObj = 10
					colVarsObj = 0
					rowVarsObj = 0
					labelVarsObj = 0
					decimalsObj = 42
				Case 2
					colStatObj = 90
					rowStatObj = 91
					upperLimitsObj = 8
					intervalMinObj = 122
					intervalWidthObj = 123
					numIntervalsObj = 10
					colVarsObj = 6
					rowVarsObj = 9
					labelVarsObj = 9
					decimalsObj = 42
				Case 3
					colStatObj = 92
					rowStatObj = 93
					upperLimitsObj = 3
					intervalMinObj = 120
					intervalWidthObj = 121
					numIntervalsObj = 5
					colVarsObj = 0
					rowVarsObj = 0
					labelVarsObj = 0
					decimalsObj = 43
				Case 4
					colStatObj = 92
					rowStatObj = 93
					upperLimitsObj = 3
					intervalMinObj = 120
					intervalWidthObj = 121
					numIntervalsObj = 5
					colVarsObj = 1
					rowVarsObj = 4
					labelVarsObj = 4
					decimalsObj = 43
			End Select

			' A slot index of 0 means the option is not read for this nvars.
			If colStatObj > 0 Then CStat = CInt(PanelObj(colStatObj).V(0))
			If rowStatObj > 0 Then RStat = CInt(PanelObj(rowStatObj).V(0))

			If upperLimitsObj > 0 Then
				UpperLimits = CStr(PanelObj(upperLimitsObj).V(0))
			End If

			If numIntervalsObj > 0 Then
				NumIntervals = CInt(SpecialFunctions.ToDouble2(PanelObj(numIntervalsObj).V(0)))
			End If

			' A minimum that is non-numeric or not read becomes -1.7E+308. A width that is zero,
			' non-numeric or not read gets the same value. That value is then copied into each
			' interval variable.
			If intervalMinObj > 0 Then
				If IsNumeric(PanelObj(intervalMinObj).V(0)) Then
					IntervalMin = SpecialFunctions.ToDouble2(PanelObj(intervalMinObj).V(0))
				Else
					IntervalMin = -1.7E+308
				End If
			Else
				IntervalMin = -1.7E+308
			End If

			If intervalWidthObj > 0 Then
				If IsNumeric(PanelObj(intervalWidthObj).V(0)) Then
					IntervalWidth = SpecialFunctions.ToNumber(PanelObj(intervalWidthObj).V(0))
					If (IntervalWidth = 0) Then
						IntervalWidth = -1.7E+308
					End If
				Else
					IntervalWidth = -1.7E+308
				End If
			Else
				IntervalWidth = -1.7E+308
			End If


			If decimalsObj > 0 Then
				NumDecimals = CInt(SpecialFunctions.ToDouble2(PanelObj(decimalsObj).V(0)))
			End If

			UseColumns = False
			UseLabels = False
			Row2Label = False

			' CStat 0 uses the column list only. CStat 1 adds either the label list (RStat 0) or
			' the row list (RStat 1). Any other CStat leaves all three flags false, so no list is
			' parsed.
			Select Case CStat
				Case 0
					UseColumns = True
				Case 1
					UseColumns = True

					Select Case RStat
						Case 0
							UseLabels = True
						Case 1
							Row2Label = True
					End Select
			End Select

			If (UseColumns And colVarsObj > 0) Then
				SpecParser.ParseIndexList(0, PanelObj(colVarsObj).V(0), GlobalSettings.FirstRowIndex, NumColVars, ColVars, False, "")
			End If

			' Both the row list and the label list parse into RowVars; only one of them is ever
			' parsed, because Row2Label and UseLabels are never both true.
			If Row2Label Then
				If rowVarsObj > 0 Then SpecParser.ParseIndexList(0, PanelObj(rowVarsObj).V(0), GlobalSettings.FirstRowIndex, NumRowVars, RowVars, False, "")
			Else
				If UseLabels Then
					If labelVarsObj > 0 Then SpecParser.ParseIndexList(0, PanelObj(labelVarsObj).V(0), GlobalSettings.FirstRowIndex, buf1, RowVars, False, "")
				End If
			End If

			' buf1 is assigned only by the label-list parse; otherwise its incoming value is
			' counted here. Example: two column variables and three label variables give NumYVars
			' 5, with Break(1..2) as columns, Break(3..5) as intervals, and buf2 = 2. With no
			' variables the routine returns and Break is left as it was.
			breakparms.NumYVars = NumColVars + NumRowVars + buf1
			If (breakparms.NumYVars = 0) Then Return

			ReDim Break(breakparms.NumYVars)
			Dim i As Integer = 0
			Dim j As Integer
			' i is a running index shared by the three loops, which keeps the groups contiguous in
			' Break.
			For j = 1 To NumColVars
				i = i + 1
				With Break(i)
					.Var.VarNo = ColVars(j)
					.Var.Format = ProcDataHelpers.GetValueLabelText(ColVars(j))
					.inputtype = 0
					.DecimalPlaces = NumDecimals
					.Var.InternalType = _InternalType.Text
					ProcDataHelpers.ParseValueOrder(Break(i).Var)
					' Only column variables are also passed to ResetVariable.
					ProcDataHelpers.ResetVariable(Break(i))
				End With
			Next j

			For j = 1 To NumRowVars
				i = i + 1
				With Break(i)
					.Var.VarNo = RowVars(j)
					.Var.Format = ProcDataHelpers.GetValueLabelText(RowVars(j))
					.inputtype = 1
					.DecimalPlaces = NumDecimals
					.UpperLimits = UpperLimits
					.Var.InternalType = _InternalType.Numeric
					ProcDataHelpers.ParseValueOrder(Break(i).Var)
				End With
			Next j

			buf2 = NumRowVars + NumColVars

			For j = 1 To buf1
				i = i + 1
				With Break(i)
					.Var.VarNo = RowVars(j)
					.Var.Format = ProcDataHelpers.GetValueLabelText(RowVars(j))
					.inputtype = 2
					.DecimalPlaces = NumDecimals
					.NumIntervals = NumIntervals
					.IntervalWidth = IntervalWidth
					.IntervalMin = IntervalMin
					.Var.InternalType = _InternalType.Numeric
					ProcDataHelpers.ParseValueOrder(Break(i).Var)
				End With
			Next j

			' This second pass over all groups fills display names and labels. It also copies the
			' shared missing-value list missings(1..NumMissing) into each variable, reusing i as
			' the copy counter. ParseValueOrder is then called again after the missing values are
			' set.
			For j = 1 To breakparms.NumYVars
				With Break(j)
					.Var.Format = ProcDataHelpers.GetValueLabelText(.Var.VarNo)
					.VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, .Var.VarNo)
					.VarLabel = ProcDataHelpers.GetLabelText(.Var.VarNo)
					.VarNameLabel = ProcDataHelpers.GetVarDisplayName(Break(j), GlobalSettings.PrimaryFontInfo, 0)

					If NumMissing > 0 Then
						.Var.NumMissing = NumMissing
						ReDim Break(j).Var.Missing(NumMissing)
						For i = 1 To NumMissing
							.Var.Missing(i) = missings(i)
						Next i
					End If

					ProcDataHelpers.ParseValueOrder(Break(j).Var)
				End With
			Next j
		End Sub
		'*****************************************************************************************


		' ********************************************************
		Friend Sub ResolveTableLayout(ByVal d As PanelKind, ByVal PanelObj As Reporting2.PanelObjType(), ByRef g As Constants.PanelState)

			'*****************************************************************************
			Dim itemFlags() As Integer
			' Places four items into four table slots: Subtitle carries Data, Title carries Stats,
			' Legend carries G1 and Footer carries G2. The slots are row header, column header,
			' cell and total. Explicit locations are applied first, then fixed special cases, then
			' each still-empty slot takes the first Auto item in a set priority order. A slot
			' claimed a second time gets the value -100.
			Dim indexList() As Integer
			Dim numItems As Integer
			Dim itemList() As Integer
			Dim r As Integer
			Dim CanDoColRowAuto As Boolean
			Dim StatTemp As _ItemLoc
			Dim listCount As Integer = 0

			'*****************************************************************************
			'    *** Handles the loc parms for row/column/subcolumn/table

			g.SubtitleLocation = CType(PanelObj(106).V(0), _ItemLoc)

			g.TitleLocation = CType(PanelObj(107).V(0), _ItemLoc)

			g.Bottom = CInt(PanelObj(2).V(0))

			g.Spacing = CInt(PanelObj(7).V(0))

			' Legend is read only when g.Bottom is 1, and Footer only when g.Spacing is 1;
			' otherwise each is NotUsed. g.Top counts how many of the two are active, from 0 to 2.
			g.LegendLocation = CType(If(g.Bottom = 1, PanelObj(109).V(0), _ItemLoc.NotUsed), _ItemLoc)

			g.FooterLocation = CType(If(g.Spacing = 1, PanelObj(111).V(0), _ItemLoc.NotUsed), _ItemLoc)

			g.Top = 0

			If g.Bottom = 1 Then g.Top = g.Top + 1
			If g.Spacing = 1 Then g.Top = g.Top + 1
			g.RowHeaderContents = _TableContents.NotSet
			g.ColumnHeaderContents = _TableContents.NotSet
			g.CellContents = _TableContents.NotSet
			g.TotalContents = _TableContents.NotSet

			'*****************************************************************************

			SpecParser.ParseIndexList(listCount, PanelObj(75).V(0), GlobalSettings.FirstRowIndex, g.Left, indexList, True, "")

			' g.Left comes from the index list in PanelObj(75), and an empty list defaults it to
			' 7. The parsed indices are then discarded.
			If g.Left = 0 Then g.Left = 7


			ReDim indexList(0)
			' g.Right counts the items flagged 1 in the field spec of PanelObj(129), counting up
			' from its incoming value. It becomes 7 when the count is zero.
			PanelLoader.ParseFieldSpec(CStr(PanelObj(129).V(0)), PanelObj(129).ComboList, numItems, itemFlags, itemList)
			For r = 1 To numItems
				If (itemFlags(r)) = 1 Then g.Right = g.Right + 1
			Next r

			If g.Right = 0 Then g.Right = 7


			'*****************************************************************************
			CanDoColRowAuto = False
			' The final swap of Subtitle and Title is allowed only when both start as Auto and
			' neither auto branch below resolves them.
			If g.SubtitleLocation = _ItemLoc.Auto And g.TitleLocation = _ItemLoc.Auto Then
				CanDoColRowAuto = True
			End If

			Select Case g.SubtitleLocation
				Case _ItemLoc.Auto
					'    *** Auto Handling

					If (g.Left = 1) Then
						' An Auto Subtitle is resolved here only when g.Left is 1 and at least one
						' grouping item is active. Any other Auto case waits for the slot-filling
						' passes further down.
						If (g.LegendLocation <> _ItemLoc.NotUsed Or g.FooterLocation <> _ItemLoc.NotUsed) Then

							'        *** Auto(mean) - A/frm c/b r * A, c/b r
							If g.Top = 1 And (g.LegendLocation = _ItemLoc.SubRow Or g.FooterLocation = _ItemLoc.SubRow) And (g.TitleLocation = _ItemLoc.Column Or g.TitleLocation = _ItemLoc.Table) Then
								g.SubtitleLocation = _ItemLoc.Row
								g.RowHeaderContents = _TableContents.Data

								'        *** Auto(count) - A/frm r/b c * A c/b c, r/b sr
							ElseIf g.Top = 1 And (g.LegendLocation = _ItemLoc.Column Or g.FooterLocation = _ItemLoc.Column) And (g.TitleLocation = _ItemLoc.SubRow) Then
								g.SubtitleLocation = _ItemLoc.Row
								g.RowHeaderContents = _TableContents.Data

							ElseIf (g.Top = 2 And (g.TitleLocation = _ItemLoc.Table) And (g.LegendLocation <> _ItemLoc.Auto) And (g.LegendLocation <> _ItemLoc.Row) _
										  And (g.FooterLocation <> _ItemLoc.Auto) And (g.FooterLocation <> _ItemLoc.Row)) Then
								g.SubtitleLocation = _ItemLoc.Row
								g.RowHeaderContents = _TableContents.Data

								'        *** Default is put all contents in the table.
							Else
								g.SubtitleLocation = _ItemLoc.Table
								g.TotalContents = _TableContents.Data
							End If
						End If
						' Reaching g.Left = 1 disables the final row/column swap, whether or not
						' the Subtitle was placed.
						CanDoColRowAuto = False
					End If

				Case _ItemLoc.Row
					'*****************************************************************************
					'    *** Row Format
					g.RowHeaderContents = _TableContents.Data

				Case _ItemLoc.Column
					'*****************************************************************************
					'    *** column Format
					g.ColumnHeaderContents = _TableContents.Data

				Case _ItemLoc.SubRow
					'*****************************************************************************
					'    *** subcolumn Format
					g.CellContents = _TableContents.Data

				Case _ItemLoc.Table
					'*****************************************************************************
					'    *** table Format
					If (g.LegendLocation = _ItemLoc.NotUsed And g.FooterLocation = _ItemLoc.NotUsed) Then
						g.TotalContents = _TableContents.Data
					Else
						If g.TitleLocation = _ItemLoc.Table Then
							g.TotalContents = _TableContents.DataAndStats
						Else
							g.TotalContents = _TableContents.Data
						End If
					End If
			End Select

			'*****************************************************************************

			Select Case g.TitleLocation
				Case _ItemLoc.Auto
					'*****************************************************************************

					If (g.Right = 1) Then
						' Mirrors the Subtitle logic for Title, using g.Right. When Subtitle
						' already sits in the table, Title shares it as DataAndStats; otherwise
						' the table holds Stats alone.
						If (g.LegendLocation <> _ItemLoc.NotUsed Or g.FooterLocation <> _ItemLoc.NotUsed) Then

							'          *** Auto(mean) - A/frm c/b r * A, c/b r
							If g.Top = 1 And (g.LegendLocation = _ItemLoc.SubRow Or g.FooterLocation = _ItemLoc.SubRow) And (g.SubtitleLocation = _ItemLoc.Column Or g.SubtitleLocation = _ItemLoc.Table) Then
								g.TitleLocation = _ItemLoc.Row
								g.RowHeaderContents = _TableContents.Stats

								'          *** Auto(count) - A/frm r/b c * A c/b c, r/b sr
							ElseIf g.Top = 1 And (g.LegendLocation = _ItemLoc.Column Or g.FooterLocation = _ItemLoc.Column) And (g.SubtitleLocation = _ItemLoc.SubRow) Then
								g.TitleLocation = _ItemLoc.Row
								g.RowHeaderContents = _TableContents.Stats

							ElseIf (g.Top = 2 And g.SubtitleLocation = _ItemLoc.Table _
																											And (g.LegendLocation <> _ItemLoc.Auto) And (g.LegendLocation <> _ItemLoc.Row) _
																											And (g.FooterLocation <> _ItemLoc.Auto) And (g.FooterLocation <> _ItemLoc.Row)) Then
								g.TitleLocation = _ItemLoc.Row
								g.RowHeaderContents = _TableContents.Stats

							ElseIf g.SubtitleLocation = _ItemLoc.Table Then
								g.TitleLocation = _ItemLoc.Table
								g.TotalContents = _TableContents.DataAndStats

							Else    '*** Default statistic loc - table
								g.TitleLocation = _ItemLoc.Table
								g.TotalContents = _TableContents.Stats
							End If

							CanDoColRowAuto = False    '*** make sure we don't trigger the following code.
						End If
					End If
				Case _ItemLoc.Row
					'*****************************************************************************
					'      *** Row Format
					g.RowHeaderContents = If(g.RowHeaderContents = _TableContents.NotSet, _TableContents.Stats, CType(-100, _TableContents))
				Case _ItemLoc.Column
					'*****************************************************************************
					'      *** column Format
					g.ColumnHeaderContents = If(g.ColumnHeaderContents = _TableContents.NotSet, _TableContents.Stats, CType(-100, _TableContents))
				Case _ItemLoc.SubRow
					'*****************************************************************************
					'      *** subcolumn Format
					g.CellContents = If(g.CellContents = _TableContents.NotSet, _TableContents.Stats, CType(-100, _TableContents))
				Case _ItemLoc.Table
					'*****************************************************************************
					'      *** table Format
					'      *** Allow the data and stats to be assinged
					If g.TotalContents <> _TableContents.DataAndStats Then
						If g.TotalContents = _TableContents.Data Then
							g.TotalContents = _TableContents.DataAndStats
						Else
							g.TotalContents = If(g.TotalContents = _TableContents.NotSet, _TableContents.Stats, CType(-100, _TableContents))
						End If
					End If
			End Select


			'*****************************************************************************

			Select Case g.LegendLocation
				' NotUsed and Auto need nothing here; Auto grouping items are placed by the passes
				' below.
				Case _ItemLoc.NotUsed
				Case _ItemLoc.Auto
				Case _ItemLoc.Row
					'*****************************************************************************
					'      *** Row Format
					g.RowHeaderContents = If(g.RowHeaderContents = _TableContents.NotSet, _TableContents.G1, CType(-100, _TableContents))
				Case _ItemLoc.Column
					'*****************************************************************************
					'      *** Column Format
					g.ColumnHeaderContents = If(g.ColumnHeaderContents = _TableContents.NotSet, _TableContents.G1, CType(-100, _TableContents))
				Case _ItemLoc.SubRow
					'*****************************************************************************
					'      *** SubRow Format
					g.CellContents = If(g.CellContents = _TableContents.NotSet, _TableContents.G1, CType(-100, _TableContents))
			End Select
			'*****************************************************************************

			Select Case g.FooterLocation
				Case _ItemLoc.NotUsed
				Case _ItemLoc.Auto
				Case _ItemLoc.Row
					'*****************************************************************************
					'      *** Row Format
					g.RowHeaderContents = If(g.RowHeaderContents = _TableContents.NotSet, _TableContents.G2, CType(-100, _TableContents))
				Case _ItemLoc.Column
					'*****************************************************************************
					'      *** Column Format
					g.ColumnHeaderContents = If(g.ColumnHeaderContents = _TableContents.NotSet, _TableContents.G2, CType(-100, _TableContents))
				Case _ItemLoc.SubRow
					'*****************************************************************************
					'      *** SubRow Format
					g.CellContents = If(g.CellContents = _TableContents.NotSet, _TableContents.G2, CType(-100, _TableContents))
			End Select
			'*****************************************************************************

			'*****************************************************************************
			'  *** Handle special case of L/A Mean/F/C over Table, count/B/F/R
			If (g.LegendLocation = _ItemLoc.SubRow And g.FooterLocation = _ItemLoc.NotUsed And g.SubtitleLocation = _ItemLoc.Auto _
							 And g.TitleLocation = _ItemLoc.Auto) Then
				' Fixed layouts for some Auto combinations. For example, Legend in the cells with
				' no Footer, and both Subtitle and Title Auto, puts Data in the column headers and
				' Stats in the row headers.
				g.SubtitleLocation = _ItemLoc.Column
				g.ColumnHeaderContents = _TableContents.Data
				g.TitleLocation = _ItemLoc.Row
				g.RowHeaderContents = _TableContents.Stats

			ElseIf (g.LegendLocation = _ItemLoc.Auto And g.FooterLocation = _ItemLoc.NotUsed And g.SubtitleLocation = _ItemLoc.Auto _
							 And g.TitleLocation = _ItemLoc.Row) Then
				g.SubtitleLocation = _ItemLoc.Column
				g.ColumnHeaderContents = _TableContents.Data
				g.LegendLocation = _ItemLoc.SubRow
				g.CellContents = _TableContents.G1
			ElseIf (g.LegendLocation = _ItemLoc.NotUsed And g.FooterLocation = _ItemLoc.Auto And g.SubtitleLocation = _ItemLoc.Auto _
							 And g.TitleLocation = _ItemLoc.Row) Then
				g.SubtitleLocation = _ItemLoc.Column
				g.ColumnHeaderContents = _TableContents.Data
				g.FooterLocation = _ItemLoc.SubRow
				g.CellContents = _TableContents.G2
			ElseIf (g.LegendLocation = _ItemLoc.Auto And g.FooterLocation = _ItemLoc.Auto And g.SubtitleLocation = _ItemLoc.Row) Then
				g.LegendLocation = _ItemLoc.SubRow
				g.CellContents = _TableContents.G1
				g.FooterLocation = _ItemLoc.Column
				g.ColumnHeaderContents = _TableContents.G2
			ElseIf (g.LegendLocation = _ItemLoc.Auto And g.FooterLocation = _ItemLoc.Auto And g.TitleLocation = _ItemLoc.Row) Then
				g.LegendLocation = _ItemLoc.SubRow
				g.CellContents = _TableContents.G1
				g.FooterLocation = _ItemLoc.Column
				g.ColumnHeaderContents = _TableContents.G2
			End If

			'*****************************************************************************
			'    *** Handle Auto Cases
			If (g.RowHeaderContents = _TableContents.NotSet) Then
				' An empty row header takes an Auto item. With only Legend active, the order is
				' Legend, Subtitle, Title; otherwise it is Legend, Footer, Title, Subtitle.
				If (g.LegendLocation <> _ItemLoc.NotUsed And g.FooterLocation = _ItemLoc.NotUsed) Then
					If (g.LegendLocation = _ItemLoc.Auto) Then
						g.LegendLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.G1
					ElseIf (g.SubtitleLocation = _ItemLoc.Auto) Then
						g.SubtitleLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.Data
					ElseIf (g.TitleLocation = _ItemLoc.Auto) Then
						g.TitleLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.Stats
					End If
				Else
					If (g.LegendLocation = _ItemLoc.Auto) Then
						g.LegendLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.G1
					ElseIf (g.FooterLocation = _ItemLoc.Auto) Then
						g.FooterLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.G2
					ElseIf (g.TitleLocation = _ItemLoc.Auto) Then
						g.TitleLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.Stats
					ElseIf (g.SubtitleLocation = _ItemLoc.Auto) Then
						g.SubtitleLocation = _ItemLoc.Row
						g.RowHeaderContents = _TableContents.Data
					End If
				End If
			End If


			'*****************************************************************************
			If (g.ColumnHeaderContents = _TableContents.NotSet) Then
				' An empty column header takes an Auto item in the order Legend, Footer, Subtitle,
				' Title. The exception: when a grouping item already fills the cells and Title is
				' still Auto, Title goes here instead of Subtitle.
				If (g.LegendLocation = _ItemLoc.Auto) Then
					g.LegendLocation = _ItemLoc.Column
					g.ColumnHeaderContents = _TableContents.G1
				ElseIf (g.FooterLocation = _ItemLoc.Auto) Then
					g.FooterLocation = _ItemLoc.Column
					g.ColumnHeaderContents = _TableContents.G2
				ElseIf (g.SubtitleLocation = _ItemLoc.Auto) Then
					If ((g.CellContents = _TableContents.G1 Or g.CellContents = _TableContents.G2) _
									And g.TitleLocation = _ItemLoc.Auto) Then
						g.TitleLocation = _ItemLoc.Column
						g.ColumnHeaderContents = _TableContents.Stats
					Else
						g.SubtitleLocation = _ItemLoc.Column
						g.ColumnHeaderContents = _TableContents.Data
					End If
				ElseIf (g.TitleLocation = _ItemLoc.Auto) Then
					g.TitleLocation = _ItemLoc.Column
					g.ColumnHeaderContents = _TableContents.Stats
				End If
			End If

			'*****************************************************************************
			If g.CellContents = _TableContents.NotSet Then
				' Empty cells take an Auto item in the order Legend, Footer, Title, Subtitle.
				If (g.LegendLocation = _ItemLoc.Auto) Then
					g.LegendLocation = _ItemLoc.SubRow
					g.CellContents = _TableContents.G1
				ElseIf (g.FooterLocation = _ItemLoc.Auto) Then
					g.FooterLocation = _ItemLoc.SubRow
					g.CellContents = _TableContents.G2
				ElseIf (g.TitleLocation = _ItemLoc.Auto) Then
					g.TitleLocation = _ItemLoc.SubRow
					g.CellContents = _TableContents.Stats
				ElseIf (g.SubtitleLocation = _ItemLoc.Auto) Then
					g.SubtitleLocation = _ItemLoc.SubRow
					g.CellContents = _TableContents.Data
				End If
			End If


			'*****************************************************************************
			If g.TotalContents = _TableContents.NotSet Then
				' The total slot takes an Auto Title before an Auto Subtitle. If neither is left
				' and both grouping items are active, ErrorG1G2Table is set, unless another slot
				' already holds Error.
				If (g.TitleLocation = _ItemLoc.Auto) Then
					g.TitleLocation = _ItemLoc.Table
					g.TotalContents = _TableContents.Stats
				ElseIf (g.SubtitleLocation = _ItemLoc.Auto) Then
					g.SubtitleLocation = _ItemLoc.Table
					g.TotalContents = _TableContents.Data
				ElseIf (g.Top = 2) Then
					If (g.ColumnHeaderContents <> _TableContents.Error And g.RowHeaderContents <> _TableContents.Error And g.CellContents <> _TableContents.Error) Then
						g.TotalContents = _TableContents.ErrorG1G2Table
					End If
				End If
			End If


			'*****************************************************************************
			'    *** Switching between row and column example with L/A A/sr/B F * A, B/F/r
			If CanDoColRowAuto Then
				' When g.Right is smaller than g.Left, Subtitle and Title trade locations and each
				' location's slot is rewritten with its new content. Example: Subtitle at Row and
				' Title at Column, with Right 2 and Left 3, ends with Data in the column headers
				' and Stats in the row headers.
				If g.Right < g.Left Then
					'*****************************************************************************
					StatTemp = g.SubtitleLocation
					g.SubtitleLocation = g.TitleLocation
					Select Case g.SubtitleLocation
						Case _ItemLoc.Row
							g.RowHeaderContents = _TableContents.Data
						Case _ItemLoc.Column
							g.ColumnHeaderContents = _TableContents.Data
						Case _ItemLoc.SubRow
							g.CellContents = _TableContents.Data
						Case _ItemLoc.Table
							g.TotalContents = _TableContents.Data
					End Select

					g.TitleLocation = StatTemp
					Select Case g.TitleLocation
						Case _ItemLoc.Row
							g.RowHeaderContents = _TableContents.Stats
						Case _ItemLoc.Column
							g.ColumnHeaderContents = _TableContents.Stats
						Case _ItemLoc.SubRow
							g.CellContents = _TableContents.Stats
						Case _ItemLoc.Table
							g.TotalContents = _TableContents.Stats
					End Select
				End If
			End If    '*** If CanDoColRowAuto Then 

			'*****************************************************************************
			'    *** If not set then row stats not requested for the table, set flag
			If (g.RowHeaderContents = _TableContents.NotSet And g.CellContents <> _TableContents.NotSet And g.CellContents <> _TableContents.Error) Then g.CellContents = _TableContents.ErrorNoRow

			' DataAndStats in the total slot is only accepted when at least one grouping item is
			' active, that is, when Top is above 0.
			If (g.TotalContents = _TableContents.DataAndStats And g.Top = 0) Then g.TotalContents = _TableContents.Error

			' Precision counts the message entries in ColumnLabels. Entries 1 and 2 start with the
			' same base text, and each slot in Error appends its own text to the next entry.
			' ErrorNoRow, a total Error and ErrorG1G2Table instead replace entries 1 and 2 and
			' reset the count to 2, with the later check winning.
			g.Precision = 0
			If (g.RowHeaderContents = _TableContents.Error Or g.ColumnHeaderContents = _TableContents.Error Or g.CellContents = _TableContents.Error _
			 Or g.CellContents = _TableContents.ErrorNoRow Or g.TotalContents = _TableContents.Error Or g.TotalContents = _TableContents.ErrorG1G2Table) Then

				ReDim g.ColumnLabels(6)
				g.ColumnLabels(1) = StringTable.ReadString(1034772)
				g.ColumnLabels(2) = StringTable.ReadString(1034772)

				If (g.RowHeaderContents = _TableContents.Error) Then
					g.Precision = g.Precision + 1
					g.ColumnLabels(g.Precision) = g.ColumnLabels(g.Precision) & StringTable.ReadString(1034787)

				End If
				If (g.ColumnHeaderContents = _TableContents.Error) Then
					g.Precision = g.Precision + 1
					g.ColumnLabels(g.Precision) = g.ColumnLabels(g.Precision) & StringTable.ReadString(1034945)

				End If
				If (g.CellContents = _TableContents.Error) Then
					g.Precision = g.Precision + 1
					g.ColumnLabels(g.Precision) = g.ColumnLabels(g.Precision) & StringTable.ReadString(1035109)

				End If
				If (g.CellContents = _TableContents.ErrorNoRow) Then
					g.Precision = 1
					g.ColumnLabels(g.Precision) = StringTable.ReadString(1035275)
					g.Precision = g.Precision + 1
					g.ColumnLabels(g.Precision) = StringTable.ReadString(1035451)
				End If
				If (g.TotalContents = _TableContents.Error) Then
					g.Precision = 1
					g.ColumnLabels(g.Precision) = StringTable.ReadString(1035492)
					g.Precision = g.Precision + 1
					g.ColumnLabels(g.Precision) = StringTable.ReadString(1035680)
				End If
				If (g.TotalContents = _TableContents.ErrorG1G2Table) Then
					g.Precision = 1
					g.ColumnLabels(g.Precision) = StringTable.ReadString(1035761)
					g.Precision = g.Precision + 1
					g.ColumnLabels(g.Precision) = StringTable.ReadString(1035941)
				End If

			Else
				' With no error, ColumnLabels keeps only slot 0 and Precision stays 0.
				ReDim g.ColumnLabels(0)
			End If
			'*****************************************************************************
		End Sub


	End Module
End Namespace
