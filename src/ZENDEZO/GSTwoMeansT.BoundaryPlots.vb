' Builds two group-sequential boundary plots for the two-means test: one against total sample size
' and one against information. Both plot methods follow the same sequence. They pick panel indices
' from the design code, fill the legend and label parameters, and copy the shared group-sequential
' plot settings. They then set line directions through SetLineUpDown and fill one PlotData row per
' planned look before passing everything to PlotFrameLayout.AppendOutputAndPlot. _looks(0)
' supplies the design-level settings, _looks(LookCount) supplies the boundaries for every row, and
' _looks(I) supplies each observed Z.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

#Region "Define Variables"

#End Region

#Region "Zt Plots"

	''' <summary>
	'''Purpose:     Group Sequential Zt Plot
	''' </summary>
	Private Sub BuildGroupSequentialPlot2(ByRef LookCount As Integer)

		Dim ZType As Integer
		Dim PlotIndex As Integer
		Dim MaxLooks As Integer



		' A negative stage count exits at once. Zero still runs the setup, but the loop and the
		' plot call are both skipped.
		MaxLooks = _looks(0).NumStages
		If MaxLooks < 0 Then Exit Sub


		Dim InParms As LegendStructures.SpInParmsType
		InParms.CurveFitFlag = 3
		InParms.Formtype = Enums._FormType.GrpSeqFrm
		InParms.VariableLabels = _factorPosition

		'Assign Plot Array
		Select Case _looks(0).GSDesign
			' Each design code 1–9 maps to a pair of adjacent panel entries. PlotIndex supplies
			' display options and the V(0) passed to the plot routine, and ZType (the next index)
			' supplies EditInteractive. A code outside 1–9 leaves both at 0.
			Case 1
				PlotIndex = 164
				ZType = 165
			Case 2
				PlotIndex = 260
				ZType = 261
			Case 3
				PlotIndex = 262
				ZType = 263
			Case 4
				PlotIndex = 264
				ZType = 265
			Case 5
				PlotIndex = 266
				ZType = 267
			Case 6
				PlotIndex = 268
				ZType = 269
			Case 7
				PlotIndex = 270
				ZType = 271
			Case 8
				PlotIndex = 272
				ZType = 273
			Case 9
				PlotIndex = 274
				ZType = 275
		End Select


		InParms.NumGroups = 1
		' The array is sized to NumGroups so that index 1 is valid; index 0 is left unused.
		ReDim InParms.GroupName(InParms.NumGroups)
		InParms.GroupName(1) = "Design Plot"

		InParms.EditInteractive = CInt(_panelObjects(ZType).V(0))

		InParms.Overlay = 0
		InParms.Labels.XVar = "Sample Size"
		InParms.Labels.YVar = "Z-Value"
		InParms.Labels.LabelT = "Z Test"

		InParms.DataLabelVar = 0
		InParms.Labels.LabelX = InParms.Labels.XVar
		InParms.Labels.LabelY = InParms.Labels.YVar
		InParms.Labels.TextLabel1 = ""
		InParms.OutMsg = InParms.Labels.LabelT


		InParms.Labels.LoadVariableInfo(0, 0, 0)

		' The display options come from the panel entry chosen by design, so each design keeps its
		' own plot settings.
		With _panelObjects(PlotIndex)
			InParms.PlotSubType = .PlotSubType
			InParms.ShowRadiusPct = .ShowRadiusPct
			InParms.ShowAlpha = .ShowAlpha
			InParms.ShowNoInt = .ShowNoInt
		End With

		InParms.NumRows = MaxLooks
		' The array covers 0..MaxLooks, but rows are filled from 1, matching the 1-based look
		' arrays; row 0 stays default.
		Dim PlotData(MaxLooks) As LegendStructures.PlotArrayType


		' The edits below are made to the result of Clone, not to _groupSequential.GSParms itself.
		InParms.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType) 'Specify Which Plot
		InParms.GSParms.GSPlotType = 2

		InParms.GSParms.CrossedEfficacy = 3 'Default
		InParms.GSParms.CrossedFutility = 2 'Default

		InParms.GSParms.GSDesign = _looks(0).GSDesign
		InParms.GSParms.GSDirection = _looks(0).AlternativeHypo

		ReDim InParms.GSParms.OrigLabel(9)
		ReDim InParms.GSParms.ActiveLabel(9)

		InParms.GSParms.OrigLabel(1) = "Z-Boundary"
		InParms.GSParms.OrigLabel(2) = "Efficacy"
		InParms.GSParms.OrigLabel(3) = "Futility"
		InParms.GSParms.OrigLabel(4) = "Upper Efficacy"
		InParms.GSParms.OrigLabel(5) = "Lower Efficacy"
		InParms.GSParms.OrigLabel(6) = "Z-Statistic"
		InParms.GSParms.OrigLabel(7) = "Upper Futility"

		' Designs 1 and 4 relabel entry 2, and designs 4 and 7 relabel entry 4, so design 4 gets
		' both. These overrides must come before BuildActiveLabels so that the active labels pick
		' them up.
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			InParms.GSParms.OrigLabel(2) = "Two-Sided Efficacy"
		End If

		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			InParms.GSParms.OrigLabel(4) = "Two-Sided Upper Futility"
		End If

		InParms.GSParms.BuildActiveLabels()
		' LineUpDown is reallocated to 0..9 with every entry 0. SetLineUpDown then sets only the
		' entries its design uses, and the rest stay 0.
		ReDim InParms.GSParms.LineUpDown(9)

		Call SetLineUpDown(InParms)

		Dim I As Integer

		'Z-Statistics
		For I = 1 To MaxLooks
			With PlotData(I)
				.Text = _subjects(I).Row.ToString
				.W = 1.0
				.F = 1.0
				' Looks not yet reached get the -1.7E+308 marker instead of a Z. For example, with
				' LookCount = 2 and MaxLooks = 4, rows 1–2 take _looks(1).Z and _looks(2).Z, while
				' rows 3–4 get the marker but still carry boundaries.
				If I <= LookCount Then
					.Y = _looks(I).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1

				ReDim .GS(0)

				' Boundaries for every row, including future looks, come from _looks(LookCount),
				' so the plot shows the latest boundary set. Direction 1 takes the high efficacy
				' and low futility bounds as Eff1/Fut1, and direction 0 mirrors that choice. Any
				' other direction leaves these fields at their defaults. Each bound passes through
				' ConvertZtoT with that look's df entry.
				Select Case _looks(LookCount).BE.TestDirection
					Case 1
						.GS(0).Eff1 = ConvertZtoT(_looks(LookCount).BE.HiBndZ(I), _looks(LookCount).df(I))
						.GS(0).Eff2 = ConvertZtoT(_looks(LookCount).BH.LoBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut1 = ConvertZtoT(_looks(LookCount).BFE.LoBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut2 = ConvertZtoT(_looks(LookCount).BFH.HiBndZ(I), _looks(LookCount).df(I))
					Case 0
						.GS(0).Eff1 = ConvertZtoT(_looks(LookCount).BE.LoBndZ(I), _looks(LookCount).df(I))
						.GS(0).Eff2 = ConvertZtoT(_looks(LookCount).BH.HiBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut1 = ConvertZtoT(_looks(LookCount).BFE.HiBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut2 = ConvertZtoT(_looks(LookCount).BFH.LoBndZ(I), _looks(LookCount).df(I))
				End Select
				' A converted bound equal to plus or minus _epsilon is replaced with the same
				' -1.7E+308 marker used for unobserved looks.
				If .GS(0).Fut1 = _epsilon Or .GS(0).Fut1 = -_epsilon Then .GS(0).Fut1 = -1.7E+308
				If .GS(0).Fut2 = _epsilon Or .GS(0).Fut2 = -_epsilon Then .GS(0).Fut2 = -1.7E+308
				If .GS(0).Eff1 = _epsilon Or .GS(0).Eff1 = -_epsilon Then .GS(0).Eff1 = -1.7E+308
				If .GS(0).Eff2 = _epsilon Or .GS(0).Eff2 = -_epsilon Then .GS(0).Eff2 = -1.7E+308

				.GS(0).Info = _looks(LookCount).InfoVal(I)
				' N is the sum of both arm sizes at look I, taken from the LookCount row.
				.GS(0).N = _looks(LookCount).N1(I) + _looks(LookCount).N2(I)
				.GS(0).N1 = _looks(LookCount).N1(I)
				.GS(0).N2 = _looks(LookCount).N2(I)

				.GS(0).Look = I

				' StageIndexMap(I) sets the per-row ZType, which is separate from the panel index
				' ZType chosen above.
				.GS(0).ZType = StageIndexMap(I)
				' Both branches give N1 + N2 from _looks(LookCount), so X is the planned total
				' sample size for every row.
				If I > LookCount Then
					.X = _looks(LookCount).N1(I) + _looks(LookCount).N2(I)
				Else
				.X = .GS(0).N
				End If

			End With
		Next


		'Call the Plot Routine

		If MaxLooks > 0 Then
			InParms.NumRows = MaxLooks
			' The mode argument 2 here differs from the 0 used in the information plot. The plot
			' counter, file name and panel value are shared through _groupSequential.
			PlotFrameLayout.AppendOutputAndPlot(2, InParms, PlotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PlotIndex).V(0), _panelForm)
		End If

	End Sub

	''' <summary>
	'''Purpose:     Group Sequential Zt Plot
	''' </summary>
	Private Sub PrepareGroupSequentialPlot(ByRef LookCount As Integer)

		' Built the same way as BuildGroupSequentialPlot2, except for the panel indices (167/168
		' and 280–295), the "Information" X label, GSPlotType 3, X taken from InfoVal, and mode 0
		' in the plot call.
		Dim ZType As Integer
		Dim PlotIndex As Integer
		Dim I As Integer
		Dim MaxLooks As Integer

		MaxLooks = _looks(0).NumStages
		If MaxLooks < 0 Then Exit Sub


		Dim InParms As LegendStructures.SpInParmsType
		InParms.CurveFitFlag = 3
		InParms.Formtype = Enums._FormType.GrpSeqFrm
		InParms.VariableLabels = _factorPosition

		'Assign Plot Array
		Select Case _looks(0).GSDesign
			' Design codes map to pairs from a different panel range than the sample-size plot, so
			' the two plots keep separate settings.
			Case 1
				PlotIndex = 167
				ZType = 168
			Case 2
				PlotIndex = 280
				ZType = 281
			Case 3
				PlotIndex = 282
				ZType = 283
			Case 4
				PlotIndex = 284
				ZType = 285
			Case 5
				PlotIndex = 286
				ZType = 287
			Case 6
				PlotIndex = 288
				ZType = 289
			Case 7
				PlotIndex = 290
				ZType = 291
			Case 8
				PlotIndex = 292
				ZType = 293
			Case 9
				PlotIndex = 294
				ZType = 295
		End Select


		InParms.NumGroups = 1
		ReDim InParms.GroupName(InParms.NumGroups)
		InParms.GroupName(1) = "Design Plot"

		InParms.EditInteractive = CInt(_panelObjects(ZType).V(0))

		InParms.Overlay = 0
		InParms.Labels.XVar = "Information"
		InParms.Labels.YVar = "Z-Value"
		InParms.Labels.LabelT = "Z Test"

		InParms.DataLabelVar = 0
		InParms.Labels.LabelX = InParms.Labels.XVar
		InParms.Labels.LabelY = InParms.Labels.YVar
		InParms.Labels.TextLabel1 = ""
		InParms.OutMsg = InParms.Labels.LabelT


		InParms.Labels.LoadVariableInfo(0, 0, 0)

		With _panelObjects(PlotIndex)
			InParms.PlotSubType = .PlotSubType
			InParms.ShowRadiusPct = .ShowRadiusPct
			InParms.ShowAlpha = .ShowAlpha
			InParms.ShowNoInt = .ShowNoInt
		End With

		InParms.NumRows = MaxLooks
		Dim PlotData(MaxLooks) As LegendStructures.PlotArrayType


		InParms.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType) 'Specify Which Plot
		' Plot type 3 separates this information-scale plot from type 2, the sample-size plot.
		InParms.GSParms.GSPlotType = 3

		InParms.GSParms.CrossedEfficacy = 3 'Default
		InParms.GSParms.CrossedFutility = 2 'Default

		InParms.GSParms.GSDesign = _looks(0).GSDesign
		InParms.GSParms.GSDirection = _looks(0).AlternativeHypo

		ReDim InParms.GSParms.OrigLabel(9)
		ReDim InParms.GSParms.ActiveLabel(9)

		InParms.GSParms.OrigLabel(1) = "Z-Boundary"
		InParms.GSParms.OrigLabel(2) = "Efficacy"
		InParms.GSParms.OrigLabel(3) = "Futility"
		InParms.GSParms.OrigLabel(4) = "Upper Efficacy"
		InParms.GSParms.OrigLabel(5) = "Lower Efficacy"
		InParms.GSParms.OrigLabel(6) = "Z-Statistic"
		InParms.GSParms.OrigLabel(7) = "Upper Futility"

		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			InParms.GSParms.OrigLabel(2) = "Two-Sided Efficacy"
		End If

		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			InParms.GSParms.OrigLabel(4) = "Two-Sided Upper Futility"
		End If

		InParms.GSParms.BuildActiveLabels()
		ReDim InParms.GSParms.LineUpDown(9)

		Call SetLineUpDown(InParms)


		'Z-Statistics
		For I = 1 To MaxLooks
			With PlotData(I)
				.Text = _subjects(I).Row.ToString
				.W = 1.0
				.F = 1.0
				' This uses the same rule as the sample-size plot: only looks up to LookCount
				' carry an observed Z.
				If I <= LookCount Then
					.Y = _looks(I).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1

				ReDim .GS(0)

				' The boundary selection by TestDirection matches the sample-size plot exactly, so
				' both plots show identical vertical values.
				Select Case _looks(LookCount).BE.TestDirection
					Case 1
						.GS(0).Eff1 = ConvertZtoT(_looks(LookCount).BE.HiBndZ(I), _looks(LookCount).df(I))
						.GS(0).Eff2 = ConvertZtoT(_looks(LookCount).BH.LoBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut1 = ConvertZtoT(_looks(LookCount).BFE.LoBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut2 = ConvertZtoT(_looks(LookCount).BFH.HiBndZ(I), _looks(LookCount).df(I))
					Case 0
						.GS(0).Eff1 = ConvertZtoT(_looks(LookCount).BE.LoBndZ(I), _looks(LookCount).df(I))
						.GS(0).Eff2 = ConvertZtoT(_looks(LookCount).BH.HiBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut1 = ConvertZtoT(_looks(LookCount).BFE.HiBndZ(I), _looks(LookCount).df(I))
						.GS(0).Fut2 = ConvertZtoT(_looks(LookCount).BFH.LoBndZ(I), _looks(LookCount).df(I))
				End Select
				If .GS(0).Fut1 = _epsilon Or .GS(0).Fut1 = -_epsilon Then .GS(0).Fut1 = -1.7E+308
				If .GS(0).Fut2 = _epsilon Or .GS(0).Fut2 = -_epsilon Then .GS(0).Fut2 = -1.7E+308
				If .GS(0).Eff1 = _epsilon Or .GS(0).Eff1 = -_epsilon Then .GS(0).Eff1 = -1.7E+308
				If .GS(0).Eff2 = _epsilon Or .GS(0).Eff2 = -_epsilon Then .GS(0).Eff2 = -1.7E+308

				.GS(0).Info = _looks(LookCount).InfoVal(I)
				.GS(0).N = _looks(LookCount).N1(I) + _looks(LookCount).N2(I)
				.GS(0).N1 = _looks(LookCount).N1(I)
				.GS(0).N2 = _looks(LookCount).N2(I)
				.GS(0).Look = I
				.GS(0).ZType = StageIndexMap(I)
				If I > LookCount Then
					.X = _looks(LookCount).InfoVal(I)
				Else
					.X = .GS(0).Info
				End If

			End With
		Next

		'Call the Plot Routine
		If MaxLooks > 0 Then
			InParms.NumRows = MaxLooks
			' Mode 0 selects the information layout in the shared plot routine.
			PlotFrameLayout.AppendOutputAndPlot(0, InParms, PlotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PlotIndex).V(0), _panelForm)
		End If

	End Sub

	'depending on the alternative hypothesis and the study design, we turn on various z, t, or p value bars.
	Private Sub SetLineUpDown(ByRef InParms As LegendStructures.SpInParmsType)


		' Sets entries 2–5 of LineUpDown to 0 or 1, depending on the design code and on
		' AlternativeHypo (1 for the lower tail, 2 for the upper tail). For each design that
		' depends on the tail, the lower-tail settings are the exact inverse of the upper-tail
		' ones. Hypothesis values other than 1 or 2, and design codes outside 1–9, leave the zeros
		' from the ReDim unchanged.
		Select Case _looks(0).GSDesign
			Case 1 'symmetric efficacy bounds

				' For example, an upper-tail design 1 sets entry 2 to 1, and a lower-tail one sets
				' it to 0.
				Select Case _looks(0).AlternativeHypo
					Case 1 'Lower Tail
						InParms.GSParms.LineUpDown(2) = 0
					Case 2 'Upper Tail
						InParms.GSParms.LineUpDown(2) = 1
				End Select

			' Design 2 sets its entries without reading AlternativeHypo.
			Case 2 'two sided

				InParms.GSParms.LineUpDown(2) = 1
				InParms.GSParms.LineUpDown(3) = 0

			Case 3 'one sided with futility tail

				Select Case _looks(0).AlternativeHypo
					Case 1 'Lower Tail
						InParms.GSParms.LineUpDown(2) = 0
						InParms.GSParms.LineUpDown(3) = 1
					Case 2 'Upper Tail
						InParms.GSParms.LineUpDown(2) = 1
						InParms.GSParms.LineUpDown(3) = 0
				End Select

			Case 4 'symmetric with futility tail

				Select Case _looks(0).AlternativeHypo
					Case 1 'Lower Tail
						InParms.GSParms.LineUpDown(2) = 0
						InParms.GSParms.LineUpDown(4) = 1
					Case 2 'Upper Tail
						InParms.GSParms.LineUpDown(2) = 1
						InParms.GSParms.LineUpDown(4) = 0
				End Select

			' Design 5, like design 2, uses fixed values: entries 2 and 4 as 1 and 0, plus outer
			' entries 3 and 5 as 0 and 1.
			Case 5


				InParms.GSParms.LineUpDown(2) = 1
				InParms.GSParms.LineUpDown(4) = 0

				'Dual Outer Boundaries
				InParms.GSParms.LineUpDown(3) = 0
				InParms.GSParms.LineUpDown(5) = 1

			Case 6 'dual outer with inner boundaries

				' Design 6 sets all four entries 2–5, with the lower-tail pattern inverting the
				' upper-tail one.
				Select Case _looks(0).AlternativeHypo
					Case 1 'Lower Tail
						InParms.GSParms.LineUpDown(2) = 0
						InParms.GSParms.LineUpDown(4) = 1
						InParms.GSParms.LineUpDown(3) = 1
						InParms.GSParms.LineUpDown(5) = 0
					Case 2 'Upper Tail
						InParms.GSParms.LineUpDown(2) = 1
						InParms.GSParms.LineUpDown(4) = 0
						InParms.GSParms.LineUpDown(3) = 0
						InParms.GSParms.LineUpDown(5) = 1
				End Select

			' Design 7 sets only entry 4, leaving entries 2, 3 and 5 at 0.
			Case 7

				Select Case _looks(0).AlternativeHypo
					Case 1 'Lower Tail
						InParms.GSParms.LineUpDown(4) = 1

					Case 2 'Upper Tail
						InParms.GSParms.LineUpDown(4) = 0
				End Select

			' Design 8 ignores the hypothesis, like designs 2 and 5.
			Case 8

				'Dual Outer Boundaries
				InParms.GSParms.LineUpDown(4) = 0
				InParms.GSParms.LineUpDown(5) = 1


			Case 9 'dual outer with inner boundaries

				' Design 9 uses only entries 4 and 5, inverted between the two tails.
				Select Case _looks(0).AlternativeHypo
					Case 1 'Lower Tail

						InParms.GSParms.LineUpDown(4) = 1
						InParms.GSParms.LineUpDown(5) = 0

					Case 2 'Upper Tail

						InParms.GSParms.LineUpDown(4) = 0
						InParms.GSParms.LineUpDown(5) = 1

				End Select

		End Select

	End Sub

#End Region

End Class

End Namespace
