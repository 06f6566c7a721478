' Builds two group-sequential boundary plots, one per method, each drawing the observed Z
' statistic at every look against efficacy and futility boundaries. ZPowFut puts the look number
' on the X axis and PrepareEfficacyPlot puts the combined sample size there; otherwise the two
' methods follow the same steps. Each reads the design settings from _looks(0), the observed Z
' values from _looks(1) to _looks(MaxLook), and every boundary, information and sample-size value
' from _looks(MaxLook). The design code selects a pair of _panelObjects entries that supply
' display options, and the filled SpInParmsType and PlotArray are handed to
' Reporting.PlotFrameLayout.AppendOutputAndPlot.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM



    ''' <summary>
    ''' Plots Z against look number with plot type 1. MaxLook is the last look that has data, and it
    ''' must be a valid index into _looks, because every boundary is read from that look even for
    ''' later stages. It is passed ByRef, but this method does not change it.
    ''' </summary>
    Private Sub ZPowFut(ByRef MaxLook As Integer)
        Dim Eff, Fut As Integer
        Dim K As Integer
        Dim SPIn As Reporting.LegendStructures.SpInParmsType
        ' K is the planned number of stages. A negative K returns at once. K = 0 runs the setup
        ' but builds no points and skips the output call at the end.
        K = _looks(0).NumStages
        If K < 0 Then Exit Sub

        SPIn.CurveFitFlag = 3
        SPIn.Formtype = Enums._FormType.GrpSeqFrm
        SPIn.VariableLabels = VariableLabelIndex
        ' Maps design codes 1 through 9 to a futility panel and an efficacy panel. For example,
        ' design 3 uses panels 242 and 243. Any other code leaves both Fut and Eff at 0.
        Select Case _looks(0).GSDesign

            Case 1
                Fut = 110
                Eff = 111

            Case 2
                Fut = 240
                Eff = 241

            Case 3
                Fut = 242
                Eff = 243

            Case 4
                Fut = 244
                Eff = 245

            Case 5
                Fut = 246
                Eff = 247

            Case 6
                Fut = 248
                Eff = 249

            Case 7
                Fut = 250
                Eff = 251

            Case 8
                Fut = 252
                Eff = 253

            Case 9
                Fut = 254
                Eff = 255

        End Select

        SPIn.NumGroups = 1
        ReDim SPIn.GroupName(SPIn.NumGroups)
        SPIn.GroupName(1) = Reporting.StringTable.ReadString(121486)
        ' The efficacy panel decides only whether editing is interactive. Plot subtype, radius,
        ' alpha and no-interval display all come from the futility panel, as does the value passed
        ' to the output call.
        SPIn.EditInteractive = CType(_panelObjects(Eff).V(0), Integer)
        SPIn.Overlay = 0

        SPIn.Labels.XVar = Reporting.StringTable.ReadString(193426)
        SPIn.Labels.YVar = Reporting.StringTable.ReadString(567892)
        SPIn.Labels.LabelT = Reporting.StringTable.ReadString(567922)             'Title
        SPIn.DataLabelVar = 0
        SPIn.Labels.LabelX = SPIn.Labels.XVar
        SPIn.Labels.LabelY = SPIn.Labels.YVar
        SPIn.Labels.TextLabel1 = ""
        SPIn.OutMsg = SPIn.Labels.LabelT
        SPIn.Labels.LoadVariableInfo(0, 0, 0)
        Dim PlotArray() As Reporting.LegendStructures.PlotArrayType
        Dim L As Integer
        With _panelObjects(Fut)
            SPIn.PlotSubType = .PlotSubType
            SPIn.ShowRadiusPct = .ShowRadiusPct
            SPIn.ShowAlpha = .ShowAlpha
            SPIn.ShowNoInt = .ShowNoInt
        End With

        SPIn.NumRows = K
        ' Slot 0 is left unused, because the loop below fills slots 1 to K, one slot per look.
        ReDim PlotArray(K)

        SPIn.GSParms = Design.GSParms.Clone


        SPIn.GSParms.GSPlotType = 1
        SPIn.GSParms.CrossedEfficacy = 3
        SPIn.GSParms.CrossedFutility = 2
        SPIn.GSParms.GSDesign = _looks(0).GSDesign
        SPIn.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Bounds of 9 give ten label slots. Slots 1 to 7 are filled below, and designs 1, 4 and 7
        ' then swap in different text for slot 2 or slot 4. Design 4 changes both.
        ReDim SPIn.GSParms.OrigLabel(9), SPIn.GSParms.ActiveLabel(9)
        SPIn.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        SPIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        SPIn.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        SPIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        SPIn.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        SPIn.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        SPIn.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)

        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then SPIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then SPIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)

        ' Active labels are built from OrigLabel, so every override above has to happen before
        ' this call.
        SPIn.GSParms.BuildActiveLabels()
        ReDim SPIn.GSParms.LineUpDown(9)
        SetLineUpDown(SPIn)
        For L = 1 To K
            With PlotArray(L)
                .Text = Subjects(L).Row.ToString
                .W = 1
                .F = 1
                .X = L
                ' Looks after MaxLook have no observed Z yet. They get -1.7E+308, the same value
                ' used below for missing boundaries.
                If L <= MaxLook Then
                    .Y = _looks(L).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' TestDirection 1 takes the BE upper bound and the BH lower bound as the
                    ' efficacy pair, and the BFE lower and BFH upper bounds as the futility pair.
                    ' Direction 0 flips each choice. Any other value leaves all four bounds at
                    ' their initial values.
                    Select Case _looks(MaxLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(MaxLook).BE.HiBndZ(L)
                            .Eff2 = _looks(MaxLook).BH.LoBndZ(L)

                            .Fut1 = _looks(MaxLook).BFE.LoBndZ(L)
                            .Fut2 = _looks(MaxLook).BFH.HiBndZ(L)

                        Case 0
                            .Eff1 = _looks(MaxLook).BE.LoBndZ(L)
                            .Eff2 = _looks(MaxLook).BH.HiBndZ(L)

                            .Fut1 = _looks(MaxLook).BFE.HiBndZ(L)
                            .Fut2 = _looks(MaxLook).BFH.LoBndZ(L)

                    End Select
                    ' A boundary equal to MissingValue, with either sign, is replaced by
                    ' -1.7E+308, so all four bounds and Y use a single marker for "no value".
                    If (.Fut1 = MissingValue) Or (.Fut1 = -MissingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = MissingValue) Or (.Fut2 = -MissingValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = MissingValue) Or (.Eff1 = -MissingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = MissingValue) Or (.Eff2 = -MissingValue) Then .Eff2 = -1.7E+308

                    .Info = _looks(MaxLook).InfoVal(L)
                    ' The total is the sum of both arm sizes at look L, taken from the MaxLook
                    ' record. For example, N1 = 40 and N2 = 45 give N = 85.
                    .N = _looks(MaxLook).N1(L) + _looks(MaxLook).N2(L)
                    .N1 = _looks(MaxLook).N1(L)
                    .N2 = _looks(MaxLook).N2(L)
                    .Look = L
                    .ZType = ZTypes(L)

                End With
            End With

        Next L
        ' The guard skips output when there are no stages. The first argument, 1, matches the plot
        ' type set in GSParms above.
        If K > 0 Then
            SPIn.NumRows = K
            Reporting.PlotFrameLayout.AppendOutputAndPlot(1, SPIn, PlotArray, Design.NumPlots1, Design.WmfName1, _panelObjects(Fut).V(0), PlotPanel)
        End If
    End Sub


    ''' <summary>
    ''' Builds the same plot as ZPowFut with plot type 2, except the X axis is total sample size and
    ''' uses a different axis label. It reads the same _looks records, and its panel pairs start at
    ''' 164/165 for design 1 and at 260 for designs 2 to 9.
    ''' </summary>
    Private Sub PrepareEfficacyPlot(ByRef MaxLook As Integer)
        Dim SPIn As Reporting.LegendStructures.SpInParmsType
        Dim Eff, Fut As Integer
        Dim K As Integer
        K = _looks(0).NumStages
        If K < 0 Then Exit Sub

        SPIn.CurveFitFlag = 3
        SPIn.Formtype = Enums._FormType.GrpSeqFrm
        SPIn.VariableLabels = VariableLabelIndex
        ' Panel pairs for each design code. For example, design 5 maps to 266 and 267. A code
        ' outside 1 to 9 leaves Fut and Eff at 0.
        Select Case _looks(0).GSDesign

            Case 1
                Fut = 164
                Eff = 165

            Case 2
                Fut = 260
                Eff = 261

            Case 3
                Fut = 262
                Eff = 263

            Case 4
                Fut = 264
                Eff = 265

            Case 5
                Fut = 266
                Eff = 267

            Case 6
                Fut = 268
                Eff = 269

            Case 7
                Fut = 270
                Eff = 271

            Case 8
                Fut = 272
                Eff = 273

            Case 9
                Fut = 274
                Eff = 275
        End Select
        SPIn.NumGroups = 1
        ReDim SPIn.GroupName(SPIn.NumGroups)
        SPIn.GroupName(1) = Reporting.StringTable.ReadString(121486)
        SPIn.EditInteractive = CType(_panelObjects(Eff).V(0), Integer)
        SPIn.Overlay = 0

        SPIn.Labels.XVar = Reporting.StringTable.ReadString(568136)
        SPIn.Labels.YVar = Reporting.StringTable.ReadString(567892)
        SPIn.Labels.LabelT = Reporting.StringTable.ReadString(567922)               'Title
        SPIn.DataLabelVar = 0
        SPIn.Labels.LabelX = SPIn.Labels.XVar
        SPIn.Labels.LabelY = SPIn.Labels.YVar
        SPIn.Labels.TextLabel1 = ""
        SPIn.OutMsg = SPIn.Labels.LabelT
        SPIn.Labels.LoadVariableInfo(0, 0, 0)
        Dim PlotArray() As Reporting.LegendStructures.PlotArrayType
        Dim L As Integer
        With _panelObjects(Fut)
            SPIn.PlotSubType = .PlotSubType
            SPIn.ShowRadiusPct = .ShowRadiusPct
            SPIn.ShowAlpha = .ShowAlpha
            SPIn.ShowNoInt = .ShowNoInt
        End With

        SPIn.NumRows = K
        ReDim PlotArray(K)

        ' From here through SetLineUpDown, the label and line setup matches ZPowFut exactly,
        ' except that GSPlotType is 2.
        SPIn.GSParms = Design.GSParms.Clone
        SPIn.GSParms.GSPlotType = 2
        SPIn.GSParms.CrossedEfficacy = 3
        SPIn.GSParms.CrossedFutility = 2
        SPIn.GSParms.GSDesign = _looks(0).GSDesign
        SPIn.GSParms.GSDirection = _looks(0).AlternativeHypo
        ReDim SPIn.GSParms.OrigLabel(9), SPIn.GSParms.ActiveLabel(9)
        SPIn.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        SPIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        SPIn.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        SPIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        SPIn.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        SPIn.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        SPIn.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)

        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then SPIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then SPIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)

        SPIn.GSParms.BuildActiveLabels()
        ReDim SPIn.GSParms.LineUpDown(9)
        SetLineUpDown(SPIn)
        For L = 1 To K
            With PlotArray(L)
                .Text = Subjects(L).Row.ToString
                .W = 1
                .F = 1
                ' Y is the observed Z for looks up to MaxLook. Later looks get the -1.7E+308
                ' marker, so only their boundaries carry values.
                If L <= MaxLook Then
                    .Y = _looks(L).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    Select Case _looks(MaxLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(MaxLook).BE.HiBndZ(L)
                            .Eff2 = _looks(MaxLook).BH.LoBndZ(L)
                            .Fut1 = _looks(MaxLook).BFE.LoBndZ(L)
                            .Fut2 = _looks(MaxLook).BFH.HiBndZ(L)

                        Case 0
                            .Eff1 = _looks(MaxLook).BE.LoBndZ(L)
                            .Eff2 = _looks(MaxLook).BH.HiBndZ(L)
                            .Fut1 = _looks(MaxLook).BFE.HiBndZ(L)
                            .Fut2 = _looks(MaxLook).BFH.LoBndZ(L)

                    End Select
                    If (.Fut1 = MissingValue) Or (.Fut1 = -MissingValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = MissingValue) Or (.Fut2 = -MissingValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = MissingValue) Or (.Eff1 = -MissingValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = MissingValue) Or (.Eff2 = -MissingValue) Then .Eff2 = -1.7E+308

                    .Info = _looks(MaxLook).InfoVal(L)
                    .N = _looks(MaxLook).N1(L) + _looks(MaxLook).N2(L)
                    .N1 = _looks(MaxLook).N1(L)
                    .N2 = _looks(MaxLook).N2(L)
                    .Look = L
                    .ZType = ZTypes(L)
                    ' X must be set after .N has been filled. Both branches yield N1(L) + N2(L)
                    ' from the MaxLook record, so for N1 = 30 and N2 = 30 the point sits at X = 60
                    ' whether or not look L has been observed.
                    If L > MaxLook Then
                        PlotArray(L).X = _looks(MaxLook).N1(L) + _looks(MaxLook).N2(L)
                    Else
                        PlotArray(L).X = PlotArray(L).GS(0).N
                    End If

                End With
            End With

        Next L
        If K > 0 Then
            SPIn.NumRows = K
            ' Plot type 2 is passed here, matching GSParms.GSPlotType, and the point array is the
            ' sample-size-based one built above.
            Reporting.PlotFrameLayout.AppendOutputAndPlot(2, SPIn, PlotArray, Design.NumPlots1, Design.WmfName1, _panelObjects(Fut).V(0), PlotPanel)
        End If
    End Sub



End Class
End Namespace
