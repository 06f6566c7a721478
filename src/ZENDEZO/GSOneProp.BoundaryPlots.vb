' Builds two group sequential monitoring plots: one places each stage's Z statistic by look
' number, the other by sample size. Each routine picks a pair of _panelObjects indices from the
' design number in _looks(0), then fills an SpInParmsType with labels and display options and
' works on a clone of _groupSequence.GSParms. It then fills one PlotArrayType row per stage, with
' every boundary taken from the _looks(lastLook) entry. Both pass the result to
' PlotFrameLayout.AppendOutputAndPlot with plot type 1 or 2, the same number set in GSPlotType.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp
	
	
	''' <summary>
	''' Plots observed Z values against stage number (X = i), with efficacy and futility boundaries
	''' from the lastLook entry for every stage.
	''' </summary>
	Private Sub BuildGroupSequentialPlotOne(ByRef lastLook As Integer)
		Dim La, WhP As Integer
		Dim parms As LegendStructures.SpInParmsType
		Dim i, n As Integer
		Dim plotData() As LegendStructures.PlotArrayType
		n = _looks(0).NumStages
		' A negative stage count stops here; a count of zero runs through but draws nothing,
		' because of the n > 0 check at the end.
		If n < 0 Then Exit Sub
		With parms
			.CurveFitFlag = 3
			.Formtype = Enums._FormType.GrpSeqFrm
			.VariableLabels = _variableLabels
		End With
		' Designs 1 to 9 each map to a display panel (WhP) and an edit panel (La); any other
		' design leaves both at 0, so panel 0 is read.
		Select Case _looks(0).GSDesign
			Case 1
				WhP = 110
				La = 111
			Case 2
				WhP = 240
				La = 241
			Case 3
				WhP = 242
				La = 243
			Case 4
				WhP = 244
				La = 245
			Case 5
				WhP = 246
				La = 247
			Case 6
				WhP = 248
				La = 249
			Case 7
				WhP = 250
				La = 251
			Case 8
				WhP = 252
				La = 253
			Case 9
				WhP = 254
				La = 255
		End Select
		With parms
			.NumGroups = 1
			ReDim .GroupName(.NumGroups)
			.GroupName(1) = StringTable.ReadString(121486)
			.EditInteractive = _panelObjects(La).V(0)
			.Overlay = 0
			.Labels.XVar = StringTable.ReadString(193426)
			.Labels.YVar = StringTable.ReadString(567892)
			.Labels.LabelT = StringTable.ReadString(567922)
			.DataLabelVar = 0
			.Labels.LabelX = .Labels.XVar
			.Labels.LabelY = .Labels.YVar
			.Labels.TextLabel1 = ""
			.OutMsg = .Labels.LabelT
			.Labels.LoadVariableInfo(0, 0, 0)
		End With
		With _panelObjects(WhP)
			parms.PlotSubType = .PlotSubType
			parms.ShowRadiusPct = .ShowRadiusPct
			parms.ShowAlpha = .ShowAlpha
			parms.ShowNoInt = .ShowNoInt
		End With
		' Set up plot structure
		parms.NumRows = n
		ReDim plotData(n)
		' GSPlotType 1 matches the first argument passed to AppendOutputAndPlot below.
		parms.GSParms = _groupSequence.GSParms.Clone()
		parms.GSParms.GSPlotType = 1
		parms.GSParms.CrossedEfficacy = 3
		parms.GSParms.CrossedFutility = 2
		parms.GSParms.GSDesign = _looks(0).GSDesign
		parms.GSParms.GSDirection = _looks(0).AlternativeHypo
		' Label Stuff
		ReDim parms.GSParms.OrigLabel(9)
		' Both label arrays run 0 to 9; only OrigLabel 1 to 7 are filled here.
		ReDim parms.GSParms.ActiveLabel(9)
		parms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
		parms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
		parms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
		parms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
		parms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
		parms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
		parms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
		' Design 4 meets both conditions, so it replaces label 2 and label 4.
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			parms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
		End If
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			parms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
		End If
		' BuildActiveLabels runs after every OrigLabel override is in place, so the active labels
		' include the design-specific replacements.
		parms.GSParms.BuildActiveLabels()
		ReDim parms.GSParms.LineUpDown(9)
		Call SetLineUpDown(parms)
		' Rows run 1 to n, so plotData(0) stays unused.
		For i = 1 To n
			With plotData(i)
				.Text = _subjects(i).Row.ToString()
				.W = 1
				.F = 1
				.X = i
				' Stages not yet reached get -1.7E+308 as Y, the same marker used for missing
				' boundaries. For example, with n = 4 and lastLook = 2, rows 3 and 4 have no
				' observed Z.
				If i <= lastLook Then
					.Y = _looks(i).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS(0)
				With .GS(0)
					' TestDirection 1 takes the high BE and low BH bounds for efficacy; 0 swaps
					' every high/low pair. Any other value leaves the four fields at their
					' defaults.
					Select Case _looks(lastLook).BE.TestDirection
						Case 1
							.Eff1 = _looks(lastLook).BE.HiBndZ(i)
							.Eff2 = _looks(lastLook).BH.LoBndZ(i)
							.Fut1 = _looks(lastLook).BFE.LoBndZ(i)
							.Fut2 = _looks(lastLook).BFH.HiBndZ(i)
						Case 0
							.Eff1 = _looks(lastLook).BE.LoBndZ(i)
							.Eff2 = _looks(lastLook).BH.HiBndZ(i)
							.Fut1 = _looks(lastLook).BFE.HiBndZ(i)
							.Fut2 = _looks(lastLook).BFH.LoBndZ(i)
					End Select
					' The missing-value code, of either sign, is turned into the -1.7E+308 marker.
					If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
					If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
					If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
					If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
					.Info = _looks(lastLook).InfoVal(i)
					' N and N1 both come from N1; N2 is kept separately.
					.N = _looks(lastLook).N1(i)
					.N1 = _looks(lastLook).N1(i)
					.N2 = _looks(lastLook).N2(i)
					.Look = i
					.ZType = BoundaryCrossings(i)
					
				End With
			End With
		Next i
		' NumRows is set again just before the call, with the same value as above.
		If n > 0 Then
			parms.NumRows = n
			Call PlotFrameLayout.AppendOutputAndPlot(1, parms, plotData, _groupSequence.NumPlots1, _groupSequence.WmfName1, _panelObjects(WhP).V(0), _panelForm)
		End If
	End Sub
	
	''' <summary>
	''' Same as the look-number plot, except for the X axis label, the panel indices and the X
	''' coordinate. Here X is the sample size rather than the stage number.
	''' </summary>
	Private Sub BuildSampleSizePlot(ByRef lastLook As Integer)
		Dim La, WhP As Integer
		Dim parms As LegendStructures.SpInParmsType
		Dim i, n As Integer
		Dim plotData() As LegendStructures.PlotArrayType
		n = _looks(0).NumStages
		If n < 0 Then Exit Sub
		With parms
			.CurveFitFlag = 3
			.Formtype = Enums._FormType.GrpSeqFrm
			.VariableLabels = _variableLabels
		End With
		' These panel indices differ from the look-number plot, so the two plots keep separate
		' display and edit settings.
		Select Case _looks(0).GSDesign
			Case 1
				WhP = 164
				La = 165
			Case 2
				WhP = 260
				La = 261
			Case 3
				WhP = 262
				La = 263
			Case 4
				WhP = 264
				La = 265
			Case 5
				WhP = 266
				La = 267
			Case 6
				WhP = 268
				La = 269
			Case 7
				WhP = 270
				La = 271
			Case 8
				WhP = 272
				La = 273
			Case 9
				WhP = 274
				La = 275
		End Select
		With parms
			.NumGroups = 1
			ReDim .GroupName(.NumGroups)
			.GroupName(1) = StringTable.ReadString(121486)
			.EditInteractive = _panelObjects(La).V(0)
			.Overlay = 0
			.Labels.XVar = StringTable.ReadString(193410)
			.Labels.YVar = StringTable.ReadString(567892)
			.Labels.LabelT = StringTable.ReadString(567922)
			.DataLabelVar = 0
			.Labels.LabelX = .Labels.XVar
			.Labels.LabelY = .Labels.YVar
			.Labels.TextLabel1 = ""
			.OutMsg = .Labels.LabelT
			.Labels.LoadVariableInfo(0, 0, 0)
		End With
		With _panelObjects(WhP)
			parms.PlotSubType = .PlotSubType
			parms.ShowRadiusPct = .ShowRadiusPct
			parms.ShowAlpha = .ShowAlpha
			parms.ShowNoInt = .ShowNoInt
		End With
		' Set up plot structure
		parms.NumRows = n
		ReDim plotData(n)
		parms.GSParms = _groupSequence.GSParms.Clone()
		' GSPlotType 2 matches the first argument passed to AppendOutputAndPlot below.
		parms.GSParms.GSPlotType = 2
		parms.GSParms.CrossedEfficacy = 3
		parms.GSParms.CrossedFutility = 2
		parms.GSParms.GSDesign = _looks(0).GSDesign
		parms.GSParms.GSDirection = _looks(0).AlternativeHypo
		' Label Stuff
		ReDim parms.GSParms.OrigLabel(9)
		ReDim parms.GSParms.ActiveLabel(9)
		parms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
		parms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
		parms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
		parms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
		parms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
		parms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
		parms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			parms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
		End If
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			parms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
		End If
		parms.GSParms.BuildActiveLabels()
		ReDim parms.GSParms.LineUpDown(9)
		Call SetLineUpDown(parms)
		For i = 1 To n
			With plotData(i)
				.Text = _subjects(i).Row.ToString()
				.W = 1
				.F = 1
				' X is not set here; it is set after GS(0) is filled, because the observed branch
				' reads GS(0).N.
				If i <= lastLook Then
					.Y = _looks(i).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS(0)
				With .GS(0)
					' Boundary selection and missing-value handling are identical to the
					' look-number plot.
					Select Case _looks(lastLook).BE.TestDirection
						Case 1
							.Eff1 = _looks(lastLook).BE.HiBndZ(i)
							.Eff2 = _looks(lastLook).BH.LoBndZ(i)
							.Fut1 = _looks(lastLook).BFE.LoBndZ(i)
							.Fut2 = _looks(lastLook).BFH.HiBndZ(i)
						Case 0
							.Eff1 = _looks(lastLook).BE.LoBndZ(i)
							.Eff2 = _looks(lastLook).BH.HiBndZ(i)
							.Fut1 = _looks(lastLook).BFE.HiBndZ(i)
							.Fut2 = _looks(lastLook).BFH.LoBndZ(i)
					End Select
					If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
					If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
					If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
					If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
					.Info = _looks(lastLook).InfoVal(i)
					.N = _looks(lastLook).N1(i)
					.N1 = _looks(lastLook).N1(i)
					.N2 = _looks(lastLook).N2(i)
					.Look = i
					.ZType = BoundaryCrossings(i)
					
				End With
				' Both branches yield _looks(lastLook).N1(i), because GS(0).N was just set from
				' that value. Moving this block above the GS(0) fill would make the observed
				' branch read an unset N.
				If i > lastLook Then
					.X = _looks(lastLook).N1(i)
				Else
					.X = .GS(0).N
				End If
			End With
		Next i
		' With n = 0 nothing is appended or drawn.
		If n > 0 Then
			parms.NumRows = n
			Call PlotFrameLayout.AppendOutputAndPlot(2, parms, plotData, _groupSequence.NumPlots1, _groupSequence.WmfName1, _panelObjects(WhP).V(0), _panelForm)
		End If
	End Sub
End Class
End Namespace
