Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

    ''' <summary>
    ''' Plots the Z statistic and boundaries against total sample size (N1 + N2) at each look.
    ''' LastLook marks how many looks have observed data; later looks show only the boundaries.
    ''' </summary>
    Private Sub BuildSecondGroupPlot(ByRef LastLook As Integer)
        Dim PlotNumber, NumDataPlots As Integer
        Dim NumLooks = _looks(0).NumStages
        ' A zero stage count gets past this check, but then the fill loop does not run and the
        ' plot call below is skipped.
        If NumLooks < 0 Then Exit Sub
        Dim Vin As New SpInParmsType
        Vin.CurveFitFlag = 3
        Vin.Formtype = Enums._FormType.GrpSeqFrm
        Vin.VariableLabels = VariableLabelSetting
        ' Each design value 1 to 9 picks a pair of PanelObjects slots: one for the data display
        ' options and, one higher, for the interactive-edit flag. Any other design leaves both at
        ' 0, so PanelObjects(0) is read.
        Select Case _looks(0).GSDesign
            Case 1
                NumDataPlots = 164
                PlotNumber = 165
            Case 2
                NumDataPlots = 260
                PlotNumber = 261
            Case 3
                NumDataPlots = 262
                PlotNumber = 263
            Case 4
                NumDataPlots = 264
                PlotNumber = 265
            Case 5
                NumDataPlots = 266
                PlotNumber = 267
            Case 6
                NumDataPlots = 268
                PlotNumber = 269
            Case 7
                NumDataPlots = 270
                PlotNumber = 271
            Case 8
                NumDataPlots = 272
                PlotNumber = 273
            Case 9
                NumDataPlots = 274
                PlotNumber = 275
        End Select
		' Group arrays are used from index 1, so GroupName is sized to NumGroups and slot 0 stays
		' unused.
		Vin.NumGroups = 1
		ReDim Vin.GroupName(Vin.NumGroups)
        Vin.GroupName(1) = StringTable.ReadString(121486)
        Vin.EditInteractive = CInt(PanelObjects(PlotNumber).V(0))
        Vin.Overlay = 0

        Vin.Labels.XVar = StringTable.ReadString(568136)
        Vin.Labels.YVar = StringTable.ReadString(567892)
        Vin.Labels.LabelT = StringTable.ReadString(567922)
        Vin.DataLabelVar = 0
		Vin.Labels.LabelX = Vin.Labels.XVar
		Vin.Labels.LabelY = Vin.Labels.YVar
        Vin.Labels.TextLabel1 = ""
		Vin.OutMsg = Vin.Labels.LabelT
		Vin.Labels.LoadVariableInfo(0, 0, 0)
		Dim Plots() As PlotArrayType
		Dim I As Integer
        ' Plot style, radius, alpha and no-interval options come from the data-plot panel slot,
        ' not the PlotNumber slot.
        Vin.PlotSubType = PanelObjects(NumDataPlots).PlotSubType
        Vin.ShowRadiusPct = PanelObjects(NumDataPlots).ShowRadiusPct
        Vin.ShowAlpha = PanelObjects(NumDataPlots).ShowAlpha
        Vin.ShowNoInt = (PanelObjects(NumDataPlots).ShowNoInt)
		'make the correct size arrays.
		Vin.NumRows = NumLooks
		' Rows are indexed 1 to NumLooks, matching the look numbering in _looks; Plots(0) is not
		' filled.
		ReDim Plots(NumLooks)
		Vin.GSParms = DirectCast(GroupSeq.GSParms.Clone, SPL_GSType)
		Vin.GSParms.GSPlotType = 2
		Vin.GSParms.CrossedEfficacy = 3
		Vin.GSParms.CrossedFutility = 2
		Vin.GSParms.GSDesign = _looks(0).GSDesign
		Vin.GSParms.GSDirection = _looks(0).AlternativeHypo
		ReDim Vin.GSParms.OrigLabel(9)
		ReDim Vin.GSParms.ActiveLabel(9)
        Vin.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        Vin.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        Vin.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        Vin.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        Vin.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        Vin.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        Vin.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        ' Design 4 matches both conditions, so it gets both alternative labels (2 and 4). Design 1
        ' changes only label 2, and design 7 changes only label 4.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            Vin.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            Vin.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        ' Active labels are built from OrigLabel, so every OrigLabel override must come before
        ' this call.
        Vin.GSParms.BuildActiveLabels()
		' LineUpDown is sized here, before SetLineUpDown runs, so that slots 0 to 9 exist for it.
		ReDim Vin.GSParms.LineUpDown(9)
        SetLineUpDown(Vin)
		'Fill in the values in the arrays with the Data
		For I = 1 To NumLooks
			With Plots(I)
                .Text = Subjects(I).Row.ToString
                .W = 1.0#
				.F = 1.0#
				' Only looks already analysed get an observed Z, taken from each look's own entry.
				' Later looks get the large negative sentinel. For example, with LastLook = 2 and
				' NumLooks = 4, rows 1 and 2 carry Z values and rows 3 and 4 carry the sentinel.
				If I <= LastLook Then
					.Y = _looks(I).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1 'just the one group
				'allocate the space for the data
				ReDim .GS(0)
				With .GS(0)
					' Boundaries for every row come from the LastLook entry, so the whole curve
					' reflects the latest analysis. Direction 1 takes upper efficacy and lower
					' futility bounds, and 0 takes the mirror images. Any other value leaves the
					' four fields unassigned.
					Select Case _looks(LastLook).BE.TestDirection
						Case 1
							.Eff1 = _looks(LastLook).BE.HiBndZ(I)
							.Eff2 = _looks(LastLook).BH.LoBndZ(I)
							.Fut1 = _looks(LastLook).BFE.LoBndZ(I)
							.Fut2 = _looks(LastLook).BFH.HiBndZ(I)
						Case 0
							.Eff1 = _looks(LastLook).BE.LoBndZ(I)
							.Eff2 = _looks(LastLook).BH.HiBndZ(I)
							.Fut1 = _looks(LastLook).BFE.HiBndZ(I)
							.Fut2 = _looks(LastLook).BFH.LoBndZ(I)
					End Select
					' Missing boundaries of either sign are turned into the same sentinel used for
					' unobserved Z values.
					If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
					If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
					If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
					If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
					.Info = _looks(LastLook).InfoVal(I)
					.Time = _looks(LastLook).TimeVal(I)
					' N is the combined size of both arms at look I, as planned in the LastLook
					' entry.
					.N = _looks(LastLook).N1(I) + _looks(LastLook).N2(I)
					.N1 = _looks(LastLook).N1(I)
					.N2 = _looks(LastLook).N2(I)
					.Look = I
					.ZType = ZTypes(I)
				End With
				If I > LastLook Then
                    .X = _looks(LastLook).N1(I) + _looks(LastLook).N2(I)
				Else
                    .X = .GS(0).N
				End If
			End With
		Next I
		'Now plot the Boundary values and the value of Z.
		If NumLooks > 0 Then
			Vin.NumRows = NumLooks
			PlotFrameLayout.AppendOutputAndPlot(2, Vin, Plots, GroupSeq.NumPlots1, GroupSeq.WmfName1, PanelObjects(NumDataPlots).V(0), PanelForm)
		End If

	End Sub
    ''' <summary>
    ''' Same construction as the sample-size plot, but the x axis is the information value at each
    ''' look. It uses a different set of panel slots, a different x label and plot type 3.
    ''' </summary>
    Private Sub BuildInfoBoundaryPlot(ByRef LastLook As Integer)
        Dim PlotNumber, NumDataPlots As Integer
        Dim NumLooks = _looks(0).NumStages
        If NumLooks < 0 Then Exit Sub
        Dim Vin As New SpInParmsType
        Vin.CurveFitFlag = 3
        Vin.Formtype = Enums._FormType.GrpSeqFrm
        Vin.VariableLabels = VariableLabelSetting
        ' Designs 1 to 9 map to a separate pair of data and edit panel slots for the information
        ' plot. Other values leave both at 0.
        Select Case _looks(0).GSDesign
            Case 1
                NumDataPlots = 167
                PlotNumber = 168
            Case 2
                NumDataPlots = 280
                PlotNumber = 281
            Case 3
                NumDataPlots = 282
                PlotNumber = 283
            Case 4
                NumDataPlots = 284
                PlotNumber = 285
            Case 5
                NumDataPlots = 286
                PlotNumber = 287
            Case 6
                NumDataPlots = 288
                PlotNumber = 289
            Case 7
                NumDataPlots = 290
                PlotNumber = 291
            Case 8
                NumDataPlots = 292
                PlotNumber = 293
            Case 9
                NumDataPlots = 294
                PlotNumber = 295
        End Select
		Vin.NumGroups = 1
		ReDim Vin.GroupName(Vin.NumGroups)
        Vin.GroupName(1) = StringTable.ReadString(121486)
        Vin.EditInteractive = CInt(PanelObjects(PlotNumber).V(0))
        Vin.Overlay = 0

        Vin.Labels.XVar = StringTable.ReadString(193437)
        Vin.Labels.YVar = StringTable.ReadString(567892)
        Vin.Labels.LabelT = StringTable.ReadString(567922)
        Vin.DataLabelVar = 0
		Vin.Labels.LabelX = Vin.Labels.XVar
		Vin.Labels.LabelY = Vin.Labels.YVar
        Vin.Labels.TextLabel1 = ""
		Vin.OutMsg = Vin.Labels.LabelT
		Vin.Labels.LoadVariableInfo(0, 0, 0)
		Dim Plots() As PlotArrayType
		Dim I As Integer
        Vin.PlotSubType = PanelObjects(NumDataPlots).PlotSubType
        Vin.ShowRadiusPct = PanelObjects(NumDataPlots).ShowRadiusPct
        Vin.ShowAlpha = PanelObjects(NumDataPlots).ShowAlpha
        Vin.ShowNoInt = (PanelObjects(NumDataPlots).ShowNoInt)

        'make the correct size arrays.
        Vin.NumRows = NumLooks
		ReDim Plots(NumLooks)
		Vin.GSParms = DirectCast(GroupSeq.GSParms.Clone, SPL_GSType)
		' GSPlotType 3 here, against 2 in the sample-size plot, is what separates the two plot
		' kinds in the shared parameter block.
		Vin.GSParms.GSPlotType = 3
		Vin.GSParms.CrossedEfficacy = 3
		Vin.GSParms.CrossedFutility = 2
		Vin.GSParms.GSDesign = _looks(0).GSDesign
		Vin.GSParms.GSDirection = _looks(0).AlternativeHypo
		ReDim Vin.GSParms.OrigLabel(9)
		ReDim Vin.GSParms.ActiveLabel(9)
        Vin.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        Vin.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        Vin.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        Vin.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        Vin.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        Vin.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        Vin.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            Vin.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            Vin.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        Vin.GSParms.BuildActiveLabels()
        ReDim Vin.GSParms.LineUpDown(9)
        SetLineUpDown(Vin)
        'Fill in the values in the arrays with the Data
        For I = 1 To NumLooks
            With Plots(I)
                .Text = Subjects(I).Row.ToString
                .W = 1.0#
                .F = 1.0#
                If I <= LastLook Then
                    .Y = _looks(I).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1 'just the one group
                'allocate the space for the data
                ReDim .GS(0)
                With .GS(0)
                    ' Boundaries again come only from the LastLook entry, with the same direction
                    ' mapping and the same sentinel for missing values.
                    Select Case _looks(LastLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(LastLook).BE.HiBndZ(I)
                            .Eff2 = _looks(LastLook).BH.LoBndZ(I)
                            .Fut1 = _looks(LastLook).BFE.LoBndZ(I)
                            .Fut2 = _looks(LastLook).BFH.HiBndZ(I)
                        Case 0
                            .Eff1 = _looks(LastLook).BE.LoBndZ(I)
                            .Eff2 = _looks(LastLook).BH.HiBndZ(I)
                            .Fut1 = _looks(LastLook).BFE.HiBndZ(I)
                            .Fut2 = _looks(LastLook).BFH.LoBndZ(I)
                    End Select
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(LastLook).InfoVal(I)
                    .Time = _looks(LastLook).TimeVal(I)
                    .N = _looks(LastLook).N1(I) + _looks(LastLook).N2(I)
                    .N1 = _looks(LastLook).N1(I)
                    .N2 = _looks(LastLook).N2(I)
                    .Look = I
                    .ZType = ZTypes(I)
                End With
                If I > LastLook Then
                    .X = _looks(LastLook).InfoVal(I)
                Else
                    .X = .GS(0).Info
                End If
            End With
        Next I
        'Now plot the Boundary values and the value of Z.
        If NumLooks > 0 Then
            Vin.NumRows = NumLooks
            ' Mode 0 is used here. The image goes to the same GroupSeq plot count and file name as
            ' the sample-size plot, with display options from this plot's data panel slot.
            PlotFrameLayout.AppendOutputAndPlot(0, Vin, Plots, GroupSeq.NumPlots1, GroupSeq.WmfName1, PanelObjects(NumDataPlots).V(0), PanelForm)
        End If
    End Sub

End Class
End Namespace
