' Builds two group-sequential boundary plots for the current look n: the first puts stage number
' on the X axis and the second puts combined sample size there. Both read the design code and
' stage count from _looks(0) and use the design to choose a pair of panel-object indices. They
' then fill an SpInParmsType with labels and plot settings and build one PlotArray row per stage,
' taking every boundary from look n. Finally they pass the result to AppendOutputAndPlot with plot
' type 1 or 2. Stages after n, and boundaries equal to plus or minus MissingMarker, get -1.7E+308
' in place of a value.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

#Region " Classwide Variables Dimensioned Here "
#End Region

	''' <summary>
	''' n indexes the current look in _looks. It is read but never changed. Rows 1..NumStages must
	''' exist in _looks(n)'s boundary and size arrays, in Subjects and in StageFlags.
	''' </summary>
	Private Sub PlotBoundariesByLook(ByRef n As Integer)
		Dim Plot1 As Integer, Plot2 As Integer
		Dim NumStages As Integer = _looks(0).NumStages
		' Zero stages does not return here, but nothing is plotted, because the output call below
		' requires NumStages > 0.
		If NumStages < 0 Then Return
		Dim XYParms As Reporting.LegendStructures.SpInParmsType
		XYParms.CurveFitFlag = 3 : XYParms.Formtype = Enums._FormType.GrpSeqFrm
		XYParms.VariableLabels = VariableLabelSet
		' A design outside 1..9 leaves Plot1 and Plot2 at 0, so panel object 0 supplies the
		' settings.
		Select Case _looks(0).GSDesign
			Case 1 : Plot1 = 110 : Plot2 = 111
			Case 2 : Plot1 = 240 : Plot2 = 241
			Case 3 : Plot1 = 242 : Plot2 = 243
			Case 4 : Plot1 = 244 : Plot2 = 245
			Case 5 : Plot1 = 246 : Plot2 = 247
			Case 6 : Plot1 = 248 : Plot2 = 249
			Case 7 : Plot1 = 250 : Plot2 = 251
			Case 8 : Plot1 = 252 : Plot2 = 253
			Case 9 : Plot1 = 254 : Plot2 = 255
		End Select
		XYParms.NumGroups = 1
		' The upper bound is NumGroups, giving slots 0 and 1. Group names are 1-based, so slot 1
		' holds the only group.
		XYParms.GroupName = New String(XYParms.NumGroups) {}
		XYParms.GroupName(1) = Reporting.StringTable.ReadString(121486)
		' Interactive editing comes from the second panel object. The first one's V(0) is passed
		' to the output call at the end.
		XYParms.EditInteractive = CInt(PanelObjects(Plot2).V(0))
		XYParms.Overlay = 0
		XYParms.Labels.XVar = Reporting.StringTable.ReadString(193426)
		XYParms.Labels.YVar = Reporting.StringTable.ReadString(567892)
		XYParms.Labels.LabelT = Reporting.StringTable.ReadString(567922)
		XYParms.DataLabelVar = 0
		XYParms.Labels.LabelX = XYParms.Labels.XVar
		XYParms.Labels.LabelY = XYParms.Labels.YVar
		XYParms.Labels.TextLabel1 = "" : XYParms.OutMsg = XYParms.Labels.LabelT
		XYParms.Labels.LoadVariableInfo(0, 0, 0)

		Dim PlotArray() As Reporting.LegendStructures.PlotArrayType, k As Integer
		With PanelObjects(Plot1)
			XYParms.PlotSubType = .PlotSubType : XYParms.ShowRadiusPct = .ShowRadiusPct : XYParms.ShowAlpha = .ShowAlpha
			XYParms.ShowNoInt = .ShowNoInt
		End With
		XYParms.NumRows = NumStages
		' Rows run from 1 to NumStages. Row 0 keeps its default value.
		ReDim PlotArray(NumStages)
		XYParms.GSParms = Me.GroupSequential.GSParms.Clone
		' Plot type 1 marks this as the stage-number plot. PrepareGroupSeqPlot2 sets 2.
		XYParms.GSParms.GSPlotType = 1
		XYParms.GSParms.CrossedEfficacy = 3 : XYParms.GSParms.CrossedFutility = 2
		XYParms.GSParms.GSDesign = _looks(0).GSDesign
		XYParms.GSParms.GSDirection = _looks(0).AlternativeHypo
		' Slots 0..9 are allocated, but only labels 1..7 are filled.
		ReDim XYParms.GSParms.OrigLabel(9)
		ReDim XYParms.GSParms.ActiveLabel(9)
		XYParms.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
		XYParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
		XYParms.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
		XYParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
		XYParms.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
		XYParms.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
		XYParms.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
		' Design 4 takes both replacements: label 2 here and label 4 on the next line. These
		' overrides come before BuildActiveLabels so that the active labels use them.
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then XYParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then XYParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
		XYParms.GSParms.BuildActiveLabels()
		' LineUpDown must be sized before SetLineUpDown fills it.
		ReDim XYParms.GSParms.LineUpDown(9)
		SetLineUpDown(XYParms)

		For k = 1 To NumStages
			With PlotArray(k)
				.Text = Subjects(k).Row.ToString
				.W = 1.0 : .F = 1.0 : .X = k
				' Only stages already reached show an observed Z. For example, with n=2 and 4
				' stages, rows 1 and 2 get _looks(1).Z and _looks(2).Z, and rows 3 and 4 get
				' -1.7E+308.
				If (k <= n) Then .Y = _looks(k).Z Else .Y = -1.7E+308
				.Group = 1 : ReDim .GS(0)
				With .GS(0)
					' TestDirection 1 takes efficacy from BE's upper bound and BH's lower bound,
					' and futility from BFE's lower and BFH's upper. Direction 0 swaps every side.
					' Any other value leaves all four fields at their defaults.
					Select Case _looks(n).BE.TestDirection
						Case 1 : .Eff1 = _looks(n).BE.HiBndZ(k) : .Eff2 = _looks(n).BH.LoBndZ(k) : .Fut1 = _looks(n).BFE.LoBndZ(k) : .Fut2 = _looks(n).BFH.HiBndZ(k)
						Case 0 : .Eff1 = _looks(n).BE.LoBndZ(k) : .Eff2 = _looks(n).BH.HiBndZ(k) : .Fut1 = _looks(n).BFE.HiBndZ(k) : .Fut2 = _looks(n).BFH.LoBndZ(k)
					End Select
					' A boundary is replaced when it matches MissingMarker with either sign.
					If .Fut1 = Me.MissingMarker Or .Fut1 = -Me.MissingMarker Then .Fut1 = -1.7E+308
					If .Fut2 = Me.MissingMarker Or .Fut2 = -Me.MissingMarker Then .Fut2 = -1.7E+308
					If .Eff1 = Me.MissingMarker Or .Eff1 = -Me.MissingMarker Then .Eff1 = -1.7E+308
					If .Eff2 = Me.MissingMarker Or .Eff2 = -Me.MissingMarker Then .Eff2 = -1.7E+308

					' Sizes come from look n, not look k. N is the sum of the two group sizes.
					.Info = _looks(n).InfoVal(k) : .N = _looks(n).N1(k) + _looks(n).N2(k)
					.N1 = _looks(n).N1(k) : .N2 = _looks(n).N2(k)
					.Look = k : .ZType = StageFlags(k)
				End With
			End With
		Next
		If NumStages > 0 Then
			XYParms.NumRows = NumStages
			' The first argument, 1, matches GSPlotType.
			Reporting.PlotFrameLayout.AppendOutputAndPlot(1, XYParms, PlotArray, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(Plot1).V(0), PanelForm)
		End If

	End Sub

	''' <summary>
	''' Follows PlotBoundariesByLook step for step. The differences are the panel-object indices,
	''' the X-axis label, plot type 2, and an X value taken from sample size instead of stage
	''' number.
	''' </summary>
	Private Sub PrepareGroupSeqPlot2(ByRef n As Integer)
		Dim Plot1 As Integer, Plot2 As Integer
		Dim NumStages As Integer = _looks(0).NumStages
		If NumStages < 0 Then Return
		Dim XYParms As Reporting.LegendStructures.SpInParmsType
		XYParms.CurveFitFlag = 3 : XYParms.Formtype = Enums._FormType.GrpSeqFrm
		XYParms.VariableLabels = VariableLabelSet
		Select Case _looks(0).GSDesign
			Case 1 : Plot1 = 164 : Plot2 = 165
			Case 2 : Plot1 = 260 : Plot2 = 261
			Case 3 : Plot1 = 262 : Plot2 = 263
			Case 4 : Plot1 = 264 : Plot2 = 265
			Case 5 : Plot1 = 266 : Plot2 = 267
			Case 6 : Plot1 = 268 : Plot2 = 269
			Case 7 : Plot1 = 270 : Plot2 = 271
			Case 8 : Plot1 = 272 : Plot2 = 273
			Case 9 : Plot1 = 274 : Plot2 = 275
		End Select
		XYParms.NumGroups = 1
		XYParms.GroupName = New String(XYParms.NumGroups) {}
		XYParms.GroupName(1) = Reporting.StringTable.ReadString(121486)
		XYParms.EditInteractive = CInt(PanelObjects(Plot2).V(0))
		XYParms.Overlay = 0
		XYParms.Labels.XVar = Reporting.StringTable.ReadString(568136)
		XYParms.Labels.YVar = Reporting.StringTable.ReadString(567892)
		XYParms.Labels.LabelT = Reporting.StringTable.ReadString(567922)
		XYParms.DataLabelVar = 0
		XYParms.Labels.LabelX = XYParms.Labels.XVar
		XYParms.Labels.LabelY = XYParms.Labels.YVar
		XYParms.Labels.TextLabel1 = "" : XYParms.OutMsg = XYParms.Labels.LabelT
		XYParms.Labels.LoadVariableInfo(0, 0, 0)

		Dim PlotArray() As Reporting.LegendStructures.PlotArrayType, k As Integer
		With PanelObjects(Plot1)
			XYParms.PlotSubType = .PlotSubType : XYParms.ShowRadiusPct = .ShowRadiusPct : XYParms.ShowAlpha = .ShowAlpha
			XYParms.ShowNoInt = .ShowNoInt
		End With
		XYParms.NumRows = NumStages
		ReDim PlotArray(NumStages)
		XYParms.GSParms = Me.GroupSequential.GSParms.Clone
		XYParms.GSParms.GSPlotType = 2
		XYParms.GSParms.CrossedEfficacy = 3 : XYParms.GSParms.CrossedFutility = 2
		XYParms.GSParms.GSDesign = _looks(0).GSDesign
		XYParms.GSParms.GSDirection = _looks(0).AlternativeHypo
		ReDim XYParms.GSParms.OrigLabel(9)
		ReDim XYParms.GSParms.ActiveLabel(9)
		XYParms.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
		XYParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
		XYParms.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
		XYParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
		XYParms.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
		XYParms.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
		XYParms.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then XYParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then XYParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
		XYParms.GSParms.BuildActiveLabels()
		ReDim XYParms.GSParms.LineUpDown(9)
		SetLineUpDown(XYParms)

		For k = 1 To NumStages
			With PlotArray(k)
				.Text = Subjects(k).Row.ToString
				' X is not set here. It is assigned after .GS(0).N has been filled.
				.W = 1.0 : .F = 1.0
				If (k <= n) Then .Y = _looks(k).Z Else .Y = -1.7E+308
				.Group = 1 : ReDim .GS(0)
				With .GS(0)
					Select Case _looks(n).BE.TestDirection
						Case 1 : .Eff1 = _looks(n).BE.HiBndZ(k) : .Eff2 = _looks(n).BH.LoBndZ(k) : .Fut1 = _looks(n).BFE.LoBndZ(k) : .Fut2 = _looks(n).BFH.HiBndZ(k)
						Case 0 : .Eff1 = _looks(n).BE.LoBndZ(k) : .Eff2 = _looks(n).BH.HiBndZ(k) : .Fut1 = _looks(n).BFE.HiBndZ(k) : .Fut2 = _looks(n).BFH.LoBndZ(k)
					End Select
					If .Fut1 = Me.MissingMarker Or .Fut1 = -Me.MissingMarker Then .Fut1 = -1.7E+308
					If .Fut2 = Me.MissingMarker Or .Fut2 = -Me.MissingMarker Then .Fut2 = -1.7E+308
					If .Eff1 = Me.MissingMarker Or .Eff1 = -Me.MissingMarker Then .Eff1 = -1.7E+308
					If .Eff2 = Me.MissingMarker Or .Eff2 = -Me.MissingMarker Then .Eff2 = -1.7E+308

					.Info = _looks(n).InfoVal(k) : .N = _looks(n).N1(k) + _looks(n).N2(k)
					.N1 = _looks(n).N1(k) : .N2 = _looks(n).N2(k)
					.Look = k : .ZType = StageFlags(k)
				End With
				' Both branches give N1(k)+N2(k) from look n. For example, 30 and 32 give X = 62.
				' This line must follow the GS block, because .GS(0).N is zero until that block
				' runs.
				If k > n Then .X = _looks(n).N1(k) + _looks(n).N2(k) Else .X = .GS(0).N
			End With
		Next
		If NumStages > 0 Then
			XYParms.NumRows = NumStages
			' Plot type 2 matches the GSPlotType set above.
			Reporting.PlotFrameLayout.AppendOutputAndPlot(2, XYParms, PlotArray, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(Plot1).V(0), PanelForm)
		End If

	End Sub

End Class
End Namespace
