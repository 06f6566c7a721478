' Builds two group-sequential plots for a two-means design from the per-look results in _looks and
' passes each to AppendOutputAndPlot. Each routine reads the design number from _looks(0), picks a
' pair of _panelObjects slots for plot options and the edit flag, and fills an SpInParmsType with
' labels and a copy of the shared group-sequential parameters. It then writes one PlotArrayType
' row per stage: the observed Z, plus four boundary values, information and sample sizes read from
' the lastLook entry. The efficacy routine puts the stage number on X, and the boundary routine
' puts the total sample size on X.
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2
Imports Reporting.StringTable
Imports Reporting.PlotFrameLayout
Imports ZENDEZO.Enums

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans


	''' <summary>
	''' Plots observed Z per stage against the stage number. lastLook is only read here, and it must
	''' index both _looks and its per-stage arrays.
	''' </summary>
	Private Sub BuildEfficacyPlot(ByRef lastLook As Integer)
		' sets up  a plot
		Dim numStages As Integer
		Dim editIndex As Integer
		Dim plotIndex As Integer
		numStages = _looks(0).NumStages
		' A negative count leaves before any setup. Zero passes this check, but the final guard
		' skips the plot.
		If (numStages < 0) Then Exit Sub
		Dim parms As SpInParmsType
		parms.CurveFitFlag = 3
		parms.Formtype = _FormType.GrpSeqFrm
		parms.VariableLabels = _labelSetId

		' Each design 1 to 9 maps to a plot slot and the slot after it, for example design 4 gives
		' 244 and 245. Any other design leaves both indexes at 0.
		Select Case _looks(0).GSDesign
			Case 1 : plotIndex = 110 : editIndex = 111
			Case 2 : plotIndex = 240 : editIndex = 241
			Case 3 : plotIndex = 242 : editIndex = 243
			Case 4 : plotIndex = 244 : editIndex = 245
			Case 5 : plotIndex = 246 : editIndex = 247
			Case 6 : plotIndex = 248 : editIndex = 249
			Case 7 : plotIndex = 250 : editIndex = 251
			Case 8 : plotIndex = 252 : editIndex = 253
			Case 9 : plotIndex = 254 : editIndex = 255
		End Select

		parms.NumGroups = 1
		' ReDim gives indexes 0 and 1. The single group name goes in slot 1, which matches the
		' .Group = 1 set on every row below.
		ReDim parms.GroupName(parms.NumGroups)
		parms.GroupName(1) = ReadString(121486)

		parms.EditInteractive = CInt(_panelObjects(editIndex).V(0))
		parms.Overlay = OverLayType.None
		parms.Labels.XVar = ReadString(193426)
		parms.Labels.YVar = ReadString(567892)
		parms.Labels.LabelT = ReadString(567922)
		parms.DataLabelVar = SpDataLabel.None
		parms.Labels.LabelX = parms.Labels.XVar
		parms.Labels.LabelY = parms.Labels.YVar
		parms.Labels.TextLabel1 = ""
		parms.OutMsg = parms.Labels.LabelT
		parms.Labels.LoadVariableInfo(0, 0, 0)
		' Display options come from the plot slot chosen by design, not from the edit slot.
		With _panelObjects(plotIndex)
			parms.PlotSubType = .PlotSubType
			parms.ShowRadiusPct = .ShowRadiusPct
			parms.ShowAlpha = .ShowAlpha
			parms.ShowNoInt = .ShowNoInt

		End With

		parms.NumRows = numStages

		Dim look As Integer
		' The array has numStages + 1 elements. Rows are indexed by look from 1, so element 0
		' stays unused.
		Dim plotData(numStages) As PlotArrayType
		' The GS settings below are written to the Clone result rather than directly to
		' _groupSequential.GSParms.
		parms.GSParms = CType(_groupSequential.GSParms.Clone, SPL_GSType)

		parms.GSParms.GSPlotType = PlotType.BIS
		parms.GSParms.CrossedEfficacy = PlotType.BFHLine
		parms.GSParms.CrossedFutility = PlotType.BEHLine
		parms.GSParms.GSDesign = _looks(0).GSDesign
		parms.GSParms.GSDirection = _looks(0).AlternativeHypo
		' Only label slots 1 to 7 are filled. BuildActiveLabels must run after the design-specific
		' overrides so the active labels include them.
		ReDim parms.GSParms.OrigLabel(9)
		ReDim parms.GSParms.ActiveLabel(9)

		parms.GSParms.OrigLabel(1) = ReadString(190554)
		parms.GSParms.OrigLabel(2) = ReadString(190569)
		parms.GSParms.OrigLabel(3) = ReadString(190598)
		parms.GSParms.OrigLabel(4) = ReadString(190627)
		parms.GSParms.OrigLabel(5) = ReadString(190656)
		parms.GSParms.OrigLabel(6) = ReadString(567965)
		parms.GSParms.OrigLabel(7) = ReadString(568004)

		' Designs 1 and 4 replace label 2, and designs 4 and 7 replace label 4, so design 4 gets
		' both replacements.
		If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then
			parms.GSParms.OrigLabel(2) = ReadString(193801)
		End If
		If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then
			parms.GSParms.OrigLabel(4) = ReadString(193836)
		End If
		parms.GSParms.BuildActiveLabels()
		' LineUpDown is sized here so that SetLineUpDown has slots 0 to 9 to fill.
		ReDim parms.GSParms.LineUpDown(9)

		SetLineUpDown(parms)


		For look = 1 To numStages
			With plotData(look)
				.Text = _subjects(look).Row.ToString
				.W = 1.0
				.F = 1.0
				.X = look
				' Stages after lastLook have no observed Z yet. They get -1.7E+308, the same
				' marker used below for missing boundaries.
				If look <= lastLook Then
					.Y = _looks(look).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS(0)
				With .GS(0)
					' TestDirection 1 takes the upper bound from BE and the lower bound from BFE,
					' and direction 0 swaps every pair. Any other value assigns none of the four.
					Select Case _looks(lastLook).BE.TestDirection
						Case 1 '1 or HiLo direction
							.Eff1 = _looks(lastLook).BE.HiBndZ(look)
							.Eff2 = _looks(lastLook).BH.LoBndZ(look)
							.Fut1 = _looks(lastLook).BFE.LoBndZ(look)
							.Fut2 = _looks(lastLook).BFH.HiBndZ(look)
						Case 0 '0 or Low/Hi direction
							.Eff1 = _looks(lastLook).BE.LoBndZ(look)
							.Eff2 = _looks(lastLook).BH.HiBndZ(look)
							.Fut1 = _looks(lastLook).BFE.HiBndZ(look)
							.Fut2 = _looks(lastLook).BFH.LoBndZ(look)
					End Select
					' A boundary equal to _missingValue with either sign is turned into the
					' -1.7E+308 marker.
					If (.Fut1 = _missingValue Or .Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
					If (.Fut2 = _missingValue Or .Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
					If (.Eff1 = _missingValue Or .Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
					If (.Eff2 = _missingValue Or .Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

					' Information and sample sizes come from the lastLook entry at index look,
					' while Y above comes from each look's own entry.
					.Info = _looks(lastLook).InfoVal(look)
					.N = _looks(lastLook).N1(look) + _looks(lastLook).N2(look)
					.N1 = _looks(lastLook).N1(look)
					.N2 = _looks(lastLook).N2(look)
					.Look = look
					.ZType = _boundaryCrossed(look)
				End With
			End With
		Next look
		' Plot number 1 identifies the efficacy plot to AppendOutputAndPlot.
		If numStages > 0 Then
			parms.NumRows = numStages
			Call AppendOutputAndPlot(1, parms, plotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plotIndex).V(0), _panel)

		End If
	End Sub
	''' <summary>
	''' Same setup as BuildEfficacyPlot, but with plot type BFS, its own panel slots, a different X
	''' label, and the total sample size on X.
	''' </summary>
	Private Sub BuildBoundaryPlot(ByRef lastLook As Integer)
		' sets up  a plot

		Dim numStages As Integer
		Dim editIndex As Integer
		Dim plotIndex As Integer
		numStages = _looks(0).NumStages
		If (numStages < 0) Then Exit Sub
		Dim parms As SpInParmsType
		parms.CurveFitFlag = 3
		parms.Formtype = _FormType.GrpSeqFrm
		parms.VariableLabels = _labelSetId

		' Design 1 maps to slots 164 and 165, and designs 2 to 9 map to slots 260 to 275. Any
		' other design leaves both indexes at 0.
		Select Case _looks(0).GSDesign
			Case 1 : plotIndex = 164 : editIndex = 165
			Case 2 : plotIndex = 260 : editIndex = 261
			Case 3 : plotIndex = 262 : editIndex = 263
			Case 4 : plotIndex = 264 : editIndex = 265
			Case 5 : plotIndex = 266 : editIndex = 267
			Case 6 : plotIndex = 268 : editIndex = 269
			Case 7 : plotIndex = 270 : editIndex = 271
			Case 8 : plotIndex = 272 : editIndex = 273
			Case 9 : plotIndex = 274 : editIndex = 275
		End Select

		parms.NumGroups = 1
		ReDim parms.GroupName(parms.NumGroups)
		parms.GroupName(1) = ReadString(121486)

		parms.EditInteractive = CInt(_panelObjects(editIndex).V(0))
		parms.Overlay = OverLayType.None
		' This X label replaces the stage-number label used by the efficacy plot.
		parms.Labels.XVar = ReadString(568136)
		parms.Labels.YVar = ReadString(567892)
		parms.Labels.LabelT = ReadString(567922)
		parms.DataLabelVar = SpDataLabel.None
		parms.Labels.LabelX = parms.Labels.XVar
		parms.Labels.LabelY = parms.Labels.YVar
		parms.Labels.TextLabel1 = ""
		parms.OutMsg = parms.Labels.LabelT
		parms.Labels.LoadVariableInfo(0, 0, 0)
		With _panelObjects(plotIndex)
			parms.PlotSubType = .PlotSubType
			parms.ShowRadiusPct = .ShowRadiusPct
			parms.ShowAlpha = .ShowAlpha
			parms.ShowNoInt = .ShowNoInt

		End With

		parms.NumRows = numStages

		Dim look As Integer
		Dim plotData(numStages) As PlotArrayType
		parms.GSParms = CType(_groupSequential.GSParms.Clone, SPL_GSType)
		parms.GSParms.GSPlotType = PlotType.BFS
		parms.GSParms.CrossedEfficacy = PlotType.BFHLine
		parms.GSParms.CrossedFutility = PlotType.BEHLine
		parms.GSParms.GSDesign = _looks(0).GSDesign
		parms.GSParms.GSDirection = _looks(0).AlternativeHypo
		ReDim parms.GSParms.OrigLabel(9)
		ReDim parms.GSParms.ActiveLabel(9)

		parms.GSParms.OrigLabel(1) = ReadString(190554)
		parms.GSParms.OrigLabel(2) = ReadString(190569)
		parms.GSParms.OrigLabel(3) = ReadString(190598)
		parms.GSParms.OrigLabel(4) = ReadString(190627)
		parms.GSParms.OrigLabel(5) = ReadString(190656)
		parms.GSParms.OrigLabel(6) = ReadString(567965)
		parms.GSParms.OrigLabel(7) = ReadString(568004)

		If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then
			parms.GSParms.OrigLabel(2) = ReadString(193801)
		End If
		If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then
			parms.GSParms.OrigLabel(4) = ReadString(193836)
		End If
		parms.GSParms.BuildActiveLabels()
		ReDim parms.GSParms.LineUpDown(9)


		SetLineUpDown(parms)


		For look = 1 To numStages
			With plotData(look)
				.Text = _subjects(look).Row.ToString
				.W = 1.0
				.F = 1.0

				' Stages after lastLook are marked unobserved, as in the efficacy plot.
				If look <= lastLook Then
					.Y = _looks(look).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS(0)
				With .GS(0)
					Select Case _looks(lastLook).BE.TestDirection
						Case 1 '1 or HiLo direction
							.Eff1 = _looks(lastLook).BE.HiBndZ(look)
							.Eff2 = _looks(lastLook).BH.LoBndZ(look)
							.Fut1 = _looks(lastLook).BFE.LoBndZ(look)
							.Fut2 = _looks(lastLook).BFH.HiBndZ(look)
						Case 0 '0 or Low/Hi direction
							.Eff1 = _looks(lastLook).BE.LoBndZ(look)
							.Eff2 = _looks(lastLook).BH.HiBndZ(look)
							.Fut1 = _looks(lastLook).BFE.HiBndZ(look)
							.Fut2 = _looks(lastLook).BFH.LoBndZ(look)
					End Select
					If (.Fut1 = _missingValue Or .Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
					If (.Fut2 = _missingValue Or .Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
					If (.Eff1 = _missingValue Or .Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
					If (.Eff2 = _missingValue Or .Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

					.Info = _looks(lastLook).InfoVal(look)
					.N = _looks(lastLook).N1(look) + _looks(lastLook).N2(look)
					.N1 = _looks(lastLook).N1(look)
					.N2 = _looks(lastLook).N2(look)
					.Look = look
					.ZType = _boundaryCrossed(look)
				End With
				' X is set after the inner With because it reads .GS(0).N. Both branches give N1 +
				' N2 from the lastLook entry, for example 40 + 38 = 78.
				If look > lastLook Then
					.X = _looks(lastLook).N1(look) + _looks(lastLook).N2(look)
				Else
					.X = .GS(0).N
				End If
			End With
		Next look
		If numStages > 0 Then
			parms.NumRows = numStages
			' Plot number 2 identifies the boundary plot, and it shares the plot count and file
			' name fields with plot 1.
			Call AppendOutputAndPlot(2, parms, plotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plotIndex).V(0), _panel)

		End If
	End Sub

End Class

End Namespace
