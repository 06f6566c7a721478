Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI


	''' <summary>
	''' These values match the codes FlagBoundaryCrossings stores in StageFlags: 1 for efficacy, 2
	''' for futility.
	''' </summary>
	Public Enum _CrossType
		NoCross = 0
		CrossEfficacy = 1
		CrossFutility = 2
	End Enum

	Private Sub BuildGroupSeqPlotType3(ByRef currentLook As Integer)
		'Routine to Generate 1-Sample Hypothesis Testing Designs
		'  and display results.

		Dim look As Integer 'Counter
		Dim plotIndex1 As Integer = Nothing
		Dim plotIndex2 As Integer = Nothing
		Dim numStages As Integer

		numStages = _looks(0).NumStages
		' A numStages of 0 still builds the parameters, but the guard below skips appending any
		' plot.
		If numStages < 0 Then Exit Sub
		Dim GSParms As Reporting.LegendStructures.SpInParmsType
		GSParms.CurveFitFlag = 3
		GSParms.Formtype = Enums._FormType.GrpSeqFrm
		GSParms.VariableLabels = _variableLabels
		'Set the plot indices 
		Select Case _looks(0).GSDesign
			Case 1 : plotIndex1 = 167 : plotIndex2 = 168 'T-Test Design Plots
			Case 2 : plotIndex1 = 280 : plotIndex2 = 281 'Prop Diff Plot
			Case 3 : plotIndex1 = 282 : plotIndex2 = 283 'Odds-Ratio Design Plots
			Case 4 : plotIndex1 = 284 : plotIndex2 = 285 'Var Ratio Design Plots
			Case 5 : plotIndex1 = 286 : plotIndex2 = 287 'Wilcoxon Design Plots
			Case 6 : plotIndex1 = 288 : plotIndex2 = 289 'Log-Rank Design Plots
			Case 7 : plotIndex1 = 290 : plotIndex2 = 291 'Cox Design Plots
			Case 8 : plotIndex1 = 292 : plotIndex2 = 293 'Poisson Design Plots
			Case 9 : plotIndex1 = 294 : plotIndex2 = 295 'Incidence Density Ratio Design Plots
		End Select

		'Set PlotParms 
		GSParms.NumGroups = 1
		' GroupName is 1-based. NumGroups 1 gives indices 0 and 1, and only 1 is filled.
		ReDim GSParms.GroupName(GSParms.NumGroups)
		GSParms.GroupName(1) = Reporting.StringTable.ReadString(121486)
		' EditInteractive comes from the second panel object; every other plot setting comes from
		' the first.
		GSParms.EditInteractive = _panelObjects(plotIndex2).V(0)
		GSParms.Overlay = 0
		GSParms.Labels.XVar = Reporting.StringTable.ReadString(193437)
		GSParms.Labels.YVar = Reporting.StringTable.ReadString(567892)
		GSParms.Labels.LabelT = Reporting.StringTable.ReadString(567922)
		GSParms.DataLabelVar = 0
		GSParms.Labels.LabelX = GSParms.Labels.XVar
		GSParms.Labels.LabelY = GSParms.Labels.YVar
		GSParms.Labels.TextLabel1 = "" : GSParms.OutMsg = GSParms.Labels.LabelT
		GSParms.Labels.LoadVariableInfo(0, 0, 0)


		'Assign values to the PltDisp variables
		GSParms.PlotSubType = _panelObjects(plotIndex1).PlotSubType 'Type of Plot
		GSParms.ShowRadiusPct = _panelObjects(plotIndex1).ShowRadiusPct 'Show Radius Percentages 
		GSParms.ShowAlpha = _panelObjects(plotIndex1).ShowAlpha 'Show Alpha Labels 
		GSParms.ShowNoInt = _panelObjects(plotIndex1).ShowNoInt 'Show No-Interior lines 

		'Put inputs in PlotArrayType 
		Dim PltArrX(numStages) As Reporting.LegendStructures.PlotArrayType
		GSParms.NumRows = numStages
		GSParms.GSParms = GroupSequential.GSParms.Clone
		GSParms.GSParms.GSPlotType = 3
		GSParms.GSParms.CrossedEfficacy = 3
		GSParms.GSParms.CrossedFutility = 2
		GSParms.GSParms.GSDesign = _looks(0).GSDesign
		GSParms.GSParms.GSDirection = _looks(0).AlternativeHypo
		' OrigLabel and ActiveLabel are 1-based; entries 1 to 7 are filled, and 8 and 9 stay
		' empty.
		ReDim GSParms.GSParms.OrigLabel(9)
		ReDim GSParms.GSParms.ActiveLabel(9)
		GSParms.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
		GSParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
		GSParms.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
		GSParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
		GSParms.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
		GSParms.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
		GSParms.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
		' Design 4 replaces both label 2 and label 4. The overrides come before BuildActiveLabels,
		' so it sees the final OrigLabel entries.
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			GSParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
		End If
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			GSParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
		End If
		GSParms.GSParms.BuildActiveLabels()

		'Set up the LineUpDown array
		ReDim GSParms.GSParms.LineUpDown(9)
		' The ReDim above gives a fresh array, so entries SetLineUpDown does not touch keep their
		' default.
		SetLineUpDown(GSParms)

		'Set x values and y values
		For look = 1 To numStages
			'Set y values
			With PltArrX(look)
				' _subjects must hold an entry for every look from 1 to numStages.
				.Text = _subjects(look).Row.ToString
				.W = 1.0
				.F = 1.0
				'Make sure we don't plot meaningless junk.
				If look <= currentLook Then
					.Y = _looks(look).Z
				Else
					.Y = -1.7E+308
				End If
				' Each point carries exactly one GrpSeqDataType entry, at index 0.
				.Group = 1 : ReDim .GS(0) 'PltArrX(look).GS only contains 1 GrpSeqDataType Variable
				With .GS(0) 'Working with the GrpSeqDataType Variable
					'Put Boundary values into PltArrX for the specified plot 
					Select Case _looks(currentLook).BE.TestDirection
						Case 1
							.Eff1 = _looks(currentLook).BE.HiBndZ(look)
							.Eff2 = _looks(currentLook).BH.LoBndZ(look)
							.Fut1 = _looks(currentLook).BFE.LoBndZ(look)
							.Fut2 = _looks(currentLook).BFH.HiBndZ(look)
						Case 0
							.Eff1 = _looks(currentLook).BE.LoBndZ(look)
							.Eff2 = _looks(currentLook).BH.HiBndZ(look)
							.Fut1 = _looks(currentLook).BFE.HiBndZ(look)
							.Fut2 = _looks(currentLook).BFH.LoBndZ(look)
					End Select
					' A boundary equal to plus or minus _missingValue becomes the same -1.7E+308
					' sentinel used for unplotted Y values.
					If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
					If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
					If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
					If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
					'Set Number of Completers and Look Number
					.Info = _looks(currentLook).InfoVal(look)
					.N = _looks(currentLook).N1(look)
					.N1 = _looks(currentLook).N1(look)
					.N2 = _looks(currentLook).N2(look)
					.Look = look
					' Crossings flagged before this call are carried into the plot data through
					' StageFlags.
					.ZType = StageFlags(look)
				End With
				'Set X
				If look > currentLook Then 'not interested in this data
					' Both branches give _looks(currentLook).InfoVal(look), since .GS(0).Info was
					' set from it above.
					.X = _looks(currentLook).InfoVal(look)
				Else
					.X = .GS(0).Info
				End If
			End With
		Next

		'Call fig display and fig toolbar setting routine 
		If numStages > 0 Then
			GSParms.NumRows = numStages
			Reporting.PlotFrameLayout.AppendOutputAndPlot(0, GSParms, PltArrX, GroupSequential.NumPlots1, GroupSequential.WmfName1, _panelObjects(plotIndex1).V(0), _panelForm)
		End If
	End Sub

	Private Sub SetLineUpDown(ByRef parms As Reporting.LegendStructures.SpInParmsType)
		'Set up the LineUpDown array for the design boundaries
		'This routine must account for all types of design by direction combinations
		'LineUpDown values:
		'1 (bounds above the average), 0 (bounds below the average)
		Dim altHypo As Integer
		' An AlternativeHypo other than 1 or 2 sets nothing for the designs that switch on it.
		' Designs 2, 5 and 8 ignore it.
		altHypo = _looks(0).AlternativeHypo
		Select Case _looks(0).GSDesign
			Case 1 '1-Sample t-Test Group Sequential
				Select Case altHypo
					Case 1 'Lower Tailed
						parms.GSParms.LineUpDown(2) = 0
					Case 2 'Upper Tailed
						parms.GSParms.LineUpDown(2) = 1
				End Select
			Case 2 'Proportion Design
				parms.GSParms.LineUpDown(2) = 1
				parms.GSParms.LineUpDown(3) = 0
			Case 3 'Odds-Ratio Design Plots
				Select Case altHypo
					Case 1 'Lower Tailed
						parms.GSParms.LineUpDown(2) = 0
						parms.GSParms.LineUpDown(3) = 1
					Case 2 'Upper Tailed
						parms.GSParms.LineUpDown(2) = 1
						parms.GSParms.LineUpDown(3) = 0
				End Select
			Case 4 'Variance Ratio Design Plots
				Select Case altHypo
					Case 1 'Lower Tailed
						parms.GSParms.LineUpDown(2) = 0
						parms.GSParms.LineUpDown(4) = 1
					Case 2 'Upper Tailed
						parms.GSParms.LineUpDown(2) = 1
						parms.GSParms.LineUpDown(4) = 0
				End Select
			Case 5 'Wilcoxon Design Plots
				parms.GSParms.LineUpDown(2) = 1
				parms.GSParms.LineUpDown(4) = 0
				parms.GSParms.LineUpDown(3) = 0
				parms.GSParms.LineUpDown(5) = 1
			Case 6 'Log-Rank Design Plots
				Select Case altHypo
					Case 1 'Lower Tailed
						parms.GSParms.LineUpDown(2) = 0
						parms.GSParms.LineUpDown(4) = 1
						parms.GSParms.LineUpDown(3) = 1
						parms.GSParms.LineUpDown(5) = 0
					Case 2 'Upper Tailed
						parms.GSParms.LineUpDown(2) = 1
						parms.GSParms.LineUpDown(4) = 0
						parms.GSParms.LineUpDown(3) = 0
						parms.GSParms.LineUpDown(5) = 1
				End Select
			Case 7 'Cox Design Plots
				Select Case altHypo
					Case 1 'Lower Tailed
						parms.GSParms.LineUpDown(4) = 1
					Case 2 'Upper Tailed
						parms.GSParms.LineUpDown(4) = 0
				End Select
			Case 8 'Poisson Design Plots
				parms.GSParms.LineUpDown(4) = 0
				parms.GSParms.LineUpDown(5) = 1
			Case 9 'Incidence Density Ratio Design Plots
				Select Case altHypo
					Case 1 'Lower Tailed
						parms.GSParms.LineUpDown(4) = 1
						parms.GSParms.LineUpDown(5) = 0
					Case 2 'Upper Tailed
						parms.GSParms.LineUpDown(4) = 0
						parms.GSParms.LineUpDown(5) = 1
				End Select
		End Select
	End Sub

	Private Sub FlagBoundaryCrossings(ByVal currentLook As Integer)
		'Check boundaries and define crossing variable
		Dim look As Integer
		Dim tTestText, propText, varRatioText, rankText As String

		_looks(currentLook).BE.LoSpentCum(0) = 0.0
		' StageFlags is only ever set here, never reset to 0. A look that crosses nothing keeps
		' whatever value it held before. Z comes from each look, but every boundary comes from
		' _looks(currentLook).
		For look = 1 To _stageCount
			Select Case _looks(0).GSDesign
				Case 1 '1-Sample t-Test Group Sequential Design
					With _looks(currentLook)
						tTestText = Reporting.StringTable.ReadString(1119611)
						' A Z equal to -1.7E+308 marks a look with no statistic. It gets empty
						' text and no flag.
						If _looks(look).Z = -1.7E+308 Then tTestText = "" : GoTo NextLook1
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(look).Z > .BE.HiBndZ(look) Then
								tTestText = Reporting.StringTable.ReadString(1119628)
								StageFlags(look) = 1 'Crossed Efficacy
							End If
						Else 'Lower Tailed Test
							If _looks(look).Z < .BE.LoBndZ(look) Then
								tTestText = Reporting.StringTable.ReadString(1119628)
								StageFlags(look) = 1 'Crossed Efficacy
							End If
						End If
NextLook1:
					End With
					Continue For
				Case 2, 3 'Group Sequential Prop Diff
					With _looks(currentLook)
						' This writes into _looks(0), so the override stays for every later look
						' in this loop and for SetLineUpDown, which also reads AlternativeHypo.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2 'Override Alt-HypoThesis
						propText = Reporting.StringTable.ReadString(1119611)
						If _looks(look).Z = -1.7E+308 Then propText = "" : GoTo NextLook23
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(look).Z > .BE.HiBndZ(look) Then
								propText = Reporting.StringTable.ReadString(1119679)
								StageFlags(look) = 1 'Crossed Efficacy
							ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
								propText = Reporting.StringTable.ReadString(1119716)
								StageFlags(look) = 1
							End If
						Else 'Lower Tailed Test
							If _looks(look).Z < .BE.LoBndZ(look) Then
								propText = Reporting.StringTable.ReadString(1119679)
								StageFlags(look) = 1 'Crossed Efficacy
							ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
								propText = Reporting.StringTable.ReadString(1119716)
								StageFlags(look) = 1
							End If
						End If
NextLook23:
					End With
					Continue For
				Case 4 'Group Sequential Variance Ratio
					With _looks(currentLook)
						varRatioText = Reporting.StringTable.ReadString(1119611)
						If _looks(look).Z = -1.7E+308 Then varRatioText = "" : GoTo NextLook4
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(look).Z > .BE.HiBndZ(look) Then
								varRatioText = Reporting.StringTable.ReadString(1119753)
								StageFlags(look) = 1 'Crossed Efficacy
							ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
								varRatioText = Reporting.StringTable.ReadString(1119786)
								StageFlags(look) = 2 'Crossed Futility
							End If
						Else 'Lower Tailed Test
							If _looks(look).Z < .BE.LoBndZ(look) Then
								varRatioText = Reporting.StringTable.ReadString(1119753)
								StageFlags(look) = 1 'Crossed Efficacy
							ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
								varRatioText = Reporting.StringTable.ReadString(1119786)
								StageFlags(look) = 2 'Crossed Futility
							End If
						End If
NextLook4:
					End With
					Continue For
				Case 5, 6 'Group Sequential Wilcoxon, Logrank Design
					With _looks(currentLook)
						' This writes into _looks(0), so the override stays for every later look
						' and for any later reader of AlternativeHypo.
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2 'Override Alt-HypoThesis
						rankText = Reporting.StringTable.ReadString(1119611)
						If _looks(look).Z = -1.7E+308 Then rankText = "" : GoTo NextLook56
						' Order matters: a Z above BFH's upper bound is tested for efficacy first,
						' then futility. The later ElseIf branches run only when Z is outside both
						' first ranges.
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(look).Z > .BFH.HiBndZ(look) Then
								If _looks(look).Z > .BE.HiBndZ(look) Then
									rankText = Reporting.StringTable.ReadString(1119819)
									StageFlags(look) = 1
								ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
									rankText = Reporting.StringTable.ReadString(1119866)
									StageFlags(look) = 2 'Crossed Futility
								End If
							ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
								If _looks(look).Z < .BH.LoBndZ(look) Then
									rankText = Reporting.StringTable.ReadString(1119950)
									StageFlags(look) = 1
								End If
							ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
								rankText = Reporting.StringTable.ReadString(1119716)
								StageFlags(look) = 1
							ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
								rankText = Reporting.StringTable.ReadString(1119679)
								StageFlags(look) = 1 'Crossed Efficacy
							End If
						Else 'Lower Tailed Test
							If _looks(look).Z < .BFH.LoBndZ(look) Then
								If _looks(look).Z < .BE.LoBndZ(look) Then
									rankText = Reporting.StringTable.ReadString(1119819)
									StageFlags(look) = 1
								ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
									rankText = Reporting.StringTable.ReadString(1119866)
									StageFlags(look) = 2 'Crossed Futility
								End If
							ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
								If _looks(look).Z > .BH.HiBndZ(look) Then
									rankText = Reporting.StringTable.ReadString(1119950)
									StageFlags(look) = 1
								End If
							ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
								rankText = Reporting.StringTable.ReadString(1119716)
								StageFlags(look) = 1
							ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
								rankText = Reporting.StringTable.ReadString(1119679)
								StageFlags(look) = 1 'Crossed Efficacy
							End If
						End If
NextLook56:
					End With
					Continue For
				Case 7 'Cox Group Sequential Design
					With _looks(currentLook)
						rankText = Reporting.StringTable.ReadString(1119611)
						If _looks(look).Z = -1.7E+308 Then rankText = "" : GoTo NextLook7
						If _looks(0).AlternativeHypo = 2 Then
							' A Z past the efficacy bound leaves the look unflagged. In this
							' design only futility sets StageFlags.
							If _looks(look).Z > .BE.HiBndZ(look) Then GoTo NextLook7
							If _looks(look).Z < .BFE.LoBndZ(look) Then
								rankText = Reporting.StringTable.ReadString(1119786)
								StageFlags(look) = 2 'Crossed Futility
							End If
						Else 'Lower Tailed Test
							If _looks(look).Z < .BE.LoBndZ(look) Then GoTo NextLook7
							If _looks(look).Z > .BFE.HiBndZ(look) Then
								rankText = Reporting.StringTable.ReadString(1119786)
								StageFlags(look) = 2 'Crossed Futility
							End If
						End If
NextLook7:
					End With
					Continue For
				' Cases 8 and 9 have empty bodies, so they leave the Select and reach the shared
				' block below. Every other design ends in Continue For and never gets there.
				Case 8 'Poisson Group Sequential Design
				Case 9 'Incidence Density Ratio Group Sequential Design
				Case Else
					Continue For
			End Select
			'Common code for groups 8 and 9
			With _looks(currentLook)
				Dim countText As String
				' This writes into _looks(0), so the override stays for every later look and for
				' any later reader of AlternativeHypo.
				If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2 'Override Alt-HypoThesis
				countText = Reporting.StringTable.ReadString(1119611)
				If _looks(look).Z = -1.7E+308 Then countText = ""
				If _looks(look).Z = -1.7E+308 Then GoTo NextLook89

				' For designs 8 and 9, only a futility crossing sets a flag. The empty efficacy
				' branches leave StageFlags unchanged.
				If _looks(0).AlternativeHypo = 2 Then
					If _looks(look).Z > .BFH.HiBndZ(look) Then
						If _looks(look).Z > .BE.HiBndZ(look) Then
						ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
							countText = Reporting.StringTable.ReadString(1119866)
							StageFlags(look) = 2 'Crossed Futility
						End If
					ElseIf _looks(look).Z < .BFE.LoBndZ(look) Then
						If _looks(look).Z < .BH.LoBndZ(look) Then
						End If
					ElseIf _looks(look).Z < .BH.LoBndZ(look) Then
					ElseIf _looks(look).Z > .BE.HiBndZ(look) Then
					End If
				Else 'Lower Tailed Test
					If _looks(look).Z < .BFH.LoBndZ(look) Then
						If _looks(look).Z < .BE.LoBndZ(look) Then
						ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
							countText = Reporting.StringTable.ReadString(1119866)
							StageFlags(look) = 2 'Crossed Futility
						End If
					ElseIf _looks(look).Z > .BFE.HiBndZ(look) Then
						If _looks(look).Z > .BH.HiBndZ(look) Then
						End If
					ElseIf _looks(look).Z > .BH.HiBndZ(look) Then
					ElseIf _looks(look).Z < .BE.LoBndZ(look) Then
					End If
				End If
			End With
NextLook89:
		Next
	End Sub

End Class
End Namespace
