' Builds a group-sequential boundary plot for the current design, in two variants: one with
' information values on the X axis and one with time values. Each variant picks a pair of panel
' indices from _looks(0).GSDesign and fills a LegendStructures.SpInParmsType with labels, panel
' display flags and a clone of _groupSequential.GSParms. It then calls SetLineUpDown to set line
' directions and fills a one-row-per-stage PlotArray, which goes to
' PlotFrameLayout.AppendOutputAndPlot. LineUpDown must be ReDimmed before SetLineUpDown runs,
' because that routine writes into it by index.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI


    ''' <summary>
    ''' Plots observed Z values and efficacy and futility boundaries against information.
    ''' NumStageLessNumDone is the last stage with an observed Z; stages after it get boundaries but
    ''' no Z. _looks, _subjects and _zTypes must be indexable up to _looks(0).NumStages.
    ''' NumStageLessNumDone is passed ByRef but never assigned here.
    ''' </summary>
    Private Sub BuildGroupSeqPlotByInfo(ByRef NumStageLessNumDone As Integer)
        Dim I, Data1NumStage As Integer
        Dim PowLine As Integer
        Dim HyperPage As Integer

        ' The stage count comes only from look 0. A negative count exits before anything is built.
        ' A count of zero still builds the parameters but skips the plot call at the end.
        Data1NumStage = _looks(0).NumStages
        If Data1NumStage < 0 Then Exit Sub


        Dim SPinParms As LegendStructures.SpInParmsType
        With SPinParms

            .CurveFitFlag = 3

            .Formtype = Enums._FormType.GrpSeqFrm
            .VariableLabels = _variableLabels

            ' Each design 1 to 9 maps to a plot-options panel (PowLine) and the panel after it
            ' (HyperPage). For example, design 4 uses panels 284 and 285. Any other design leaves
            ' both indices at 0, so panel 0 is read below.
            Select Case _looks(0).GSDesign
                Case 1
                    PowLine = 167
                    HyperPage = 168
                Case 2
                    PowLine = 280
                    HyperPage = 281
                Case 3
                    PowLine = 282
                    HyperPage = 283
                Case 4
                    PowLine = 284
                    HyperPage = 285
                Case 5
                    PowLine = 286
                    HyperPage = 287
                Case 6
                    PowLine = 288
                    HyperPage = 289
                Case 7
                    PowLine = 290
                    HyperPage = 291
                Case 8
                    PowLine = 292
                    HyperPage = 293
                Case 9
                    PowLine = 294
                    HyperPage = 295
            End Select

            .NumGroups = 1
            ReDim .GroupName(.NumGroups)
            .GroupName(1) = StringTable.ReadString(121486)


            ' The interactive-edit flag comes from the HyperPage panel, while the plot output flag
            ' passed at the end comes from the PowLine panel.
            .EditInteractive = _panelObjects(HyperPage).V(0)

            .Overlay = 0


            .Labels.XVar = StringTable.ReadString(193437)
            .Labels.YVar = StringTable.ReadString(567892)
            .Labels.LabelT = StringTable.ReadString(567922)

            .DataLabelVar = 0

            .Labels.LabelX = .Labels.XVar
            .Labels.LabelY = .Labels.YVar
            .Labels.TextLabel1 = ""

            .OutMsg = .Labels.LabelT

            .Labels.LoadVariableInfo(0, 0, 0)

            .PlotSubType = _panelObjects(PowLine).PlotSubType
            .ShowRadiusPct = _panelObjects(PowLine).ShowRadiusPct
            .ShowAlpha = _panelObjects(PowLine).ShowAlpha
            .ShowNoInt = _panelObjects(PowLine).ShowNoInt

            .NumRows = Data1NumStage

            ' Sized 0..Data1NumStage. Row 0 is left empty and the loop below fills rows 1 to
            ' Data1NumStage, matching the 1-based stage numbers used in _looks.
            Dim PlotArray(Data1NumStage) As LegendStructures.PlotArrayType

            ' All GSParms edits below are made on the Clone result rather than on
            ' _groupSequential.GSParms itself.
            .GSParms = _groupSequential.GSParms.Clone


            'these could be changed here.
            .GSParms.GSPlotType = 3
            .GSParms.CrossedEfficacy = 3
            .GSParms.CrossedFutility = 2
            .GSParms.GSDesign = _looks(0).GSDesign

            ' The plot direction follows the alternative-hypothesis setting of look 0, the same
            ' value SetLineUpDown branches on.
            .GSParms.GSDirection = _looks(0).AlternativeHypo

            ' Both label arrays get indices 0..9. Only entries 1 to 7 are filled, so 8, 9 and 0
            ' keep their defaults.
            ReDim .GSParms.OrigLabel(9)
            ReDim .GSParms.ActiveLabel(9)

            .GSParms.OrigLabel(1) = StringTable.ReadString(190554)
            .GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            .GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            .GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            .GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            .GSParms.OrigLabel(6) = StringTable.ReadString(567965)
            .GSParms.OrigLabel(7) = StringTable.ReadString(568004)

            ' Design-specific label overrides. Design 1 replaces label 2, design 7 replaces label
            ' 4, and design 4 matches both conditions, so it replaces labels 2 and 4.
            If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(2) = StringTable.ReadString(193801)
            If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(4) = StringTable.ReadString(193836)

            ' Called only after every OrigLabel entry, overrides included, has been set.
            .GSParms.BuildActiveLabels()

            ' Every entry starts at 0. SetLineUpDown sets only the entries its design uses, and
            ' the rest stay 0.
            ReDim .GSParms.LineUpDown(9)

            SetLineUpDown(SPinParms)

            For I = 1 To Data1NumStage

                With PlotArray(I)

                    .Text = _subjects(I).Row.ToString
                    .W = 1
                    .F = 1

                    ' Stages up to NumStageLessNumDone show their observed Z from their own look.
                    ' Later stages get -1.7E+308, the same value that stands in for a missing
                    ' boundary below. With 5 stages and 2 done, rows 3 to 5 carry -1.7E+308.
                    If I <= NumStageLessNumDone Then
                        .Y = _looks(I).Z
                    Else
                        .Y = -1.7E+308
                    End If

                    .Group = 1
                    ReDim .GS(0)


                    With .GS(0)

                        ' All boundaries come from the look at NumStageLessNumDone, indexed by
                        ' stage I. Direction 1 takes the high BE and BFH bounds and the low BH and
                        ' BFE bounds, and direction 0 swaps every side. Any other direction leaves
                        ' the four values unassigned by this block.
                        Select Case _looks(NumStageLessNumDone).BE.TestDirection

                            Case 1
                                .Eff1 = _looks(NumStageLessNumDone).BE.HiBndZ(I)
                                .Eff2 = _looks(NumStageLessNumDone).BH.LoBndZ(I)
                                .Fut1 = _looks(NumStageLessNumDone).BFE.LoBndZ(I)
                                .Fut2 = _looks(NumStageLessNumDone).BFH.HiBndZ(I)
                            Case 0
                                .Eff1 = _looks(NumStageLessNumDone).BE.LoBndZ(I)
                                .Eff2 = _looks(NumStageLessNumDone).BH.HiBndZ(I)
                                .Fut1 = _looks(NumStageLessNumDone).BFE.HiBndZ(I)
                                .Fut2 = _looks(NumStageLessNumDone).BFH.LoBndZ(I)
                        End Select

                        ' A boundary equal to _missingValue of either sign becomes -1.7E+308, so
                        ' all absent boundaries carry one value.
                        If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                        If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                        If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                        If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                        .Info = _looks(NumStageLessNumDone).InfoVal(I)
                        .Time = _looks(NumStageLessNumDone).TimeVal(I)

                        ' N is the total of the two arm counts at stage I, taken from the same
                        ' look as the boundaries.
                        .N = _looks(NumStageLessNumDone).N1(I) + _looks(NumStageLessNumDone).N2(I)
                        .N1 = _looks(NumStageLessNumDone).N1(I)
                        .N2 = _looks(NumStageLessNumDone).N2(I)
                        .Look = I

                        ' _zTypes is indexed by stage, so it needs an entry for every stage up to
                        ' Data1NumStage.
                        .ZType = _zTypes(I)

                    End With

                    ' X places each row on the information axis at InfoVal(I) from the look at
                    ' NumStageLessNumDone. Observed and future stages read the same array.
                    If I > NumStageLessNumDone Then
                        .X = _looks(NumStageLessNumDone).InfoVal(I)
                    Else
                        .X = .GS(0).Info
                    End If

                End With

            Next I

            ' Only a positive stage count reaches the plot call, which is how a zero count from
            ' above ends without output.
            If Data1NumStage > 0 Then
                .NumRows = Data1NumStage
                ' The leading argument is 0 here and 3 in BuildGroupSeqPlot. The plot count and
                ' file name are handed over through _groupSequential's fields.
                PlotFrameLayout.AppendOutputAndPlot(0, SPinParms, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PowLine).V(0), _panelForm)
            End If


        End With

    End Sub

    ''' <summary>
    ''' Mirrors BuildGroupSeqPlotByInfo with the same stage, Z and boundary rules. It differs in the
    ''' panel pairs (351 to 368), the X-axis label, GSPlotType 4, X taken from TimeVal, and the
    ''' leading plot argument 3. A change to the shared logic has to be made in both routines.
    ''' </summary>
    Private Sub BuildGroupSeqPlot(ByRef NumStageLessNumDone As Integer)
        Dim I, Data1NumStage As Integer
        Dim PowLine As Integer
        Dim HyperPage As Integer

        Data1NumStage = _looks(0).NumStages
        If Data1NumStage < 0 Then Exit Sub


        Dim SPinParms As LegendStructures.SpInParmsType
        With SPinParms

            .CurveFitFlag = 3

            .Formtype = Enums._FormType.GrpSeqFrm
            .VariableLabels = _variableLabels

            ' Same design-to-panel scheme as the information plot, on a separate panel range.
            ' Design 1 uses 351 and 352, and each later design adds 2. A design outside 1 to 9
            ' leaves both indices at 0.
            Select Case _looks(0).GSDesign
                Case 1
                    PowLine = 351
                    HyperPage = 352
                Case 2
                    PowLine = 353
                    HyperPage = 354
                Case 3
                    PowLine = 355
                    HyperPage = 356
                Case 4
                    PowLine = 357
                    HyperPage = 358
                Case 5
                    PowLine = 359
                    HyperPage = 360
                Case 6
                    PowLine = 361
                    HyperPage = 362
                Case 7
                    PowLine = 363
                    HyperPage = 364
                Case 8
                    PowLine = 365
                    HyperPage = 366
                Case 9
                    PowLine = 367
                    HyperPage = 368
            End Select

            .NumGroups = 1
            ReDim .GroupName(.NumGroups)
            .GroupName(1) = StringTable.ReadString(121486)


            .EditInteractive = _panelObjects(HyperPage).V(0)

            .Overlay = 0


            ' Only the X-axis label string differs from the information plot. The Y label and the
            ' title are shared.
            .Labels.XVar = StringTable.ReadString(193483)
            .Labels.YVar = StringTable.ReadString(567892)
            .Labels.LabelT = StringTable.ReadString(567922)

            .DataLabelVar = 0

            .Labels.LabelX = .Labels.XVar
            .Labels.LabelY = .Labels.YVar
            .Labels.TextLabel1 = ""

            .OutMsg = .Labels.LabelT

            .Labels.LoadVariableInfo(0, 0, 0)

            .PlotSubType = _panelObjects(PowLine).PlotSubType
            .ShowRadiusPct = _panelObjects(PowLine).ShowRadiusPct
            .ShowAlpha = _panelObjects(PowLine).ShowAlpha
            .ShowNoInt = _panelObjects(PowLine).ShowNoInt

            .NumRows = Data1NumStage

            Dim PlotArray(Data1NumStage) As LegendStructures.PlotArrayType

            .GSParms = _groupSequential.GSParms.Clone


            'these could be changed here.
            .GSParms.GSPlotType = 4
            ' Same crossing codes as the information plot. Only GSPlotType differs.
            .GSParms.CrossedEfficacy = 3
            .GSParms.CrossedFutility = 2
            .GSParms.GSDesign = _looks(0).GSDesign

            .GSParms.GSDirection = _looks(0).AlternativeHypo

            ReDim .GSParms.OrigLabel(9)
            ReDim .GSParms.ActiveLabel(9)

            .GSParms.OrigLabel(1) = StringTable.ReadString(190554)
            .GSParms.OrigLabel(2) = StringTable.ReadString(190569)
            .GSParms.OrigLabel(3) = StringTable.ReadString(190598)
            .GSParms.OrigLabel(4) = StringTable.ReadString(190627)
            .GSParms.OrigLabel(5) = StringTable.ReadString(190656)
            .GSParms.OrigLabel(6) = StringTable.ReadString(567965)
            .GSParms.OrigLabel(7) = StringTable.ReadString(568004)

            ' Same overrides as the information plot: design 4 replaces labels 2 and 4.
            If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(2) = StringTable.ReadString(193801)
            If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(4) = StringTable.ReadString(193836)

            .GSParms.BuildActiveLabels()
            ReDim .GSParms.LineUpDown(9)

            ' LineUpDown was just ReDimmed to all zeros, and SetLineUpDown fills it in place
            ' through the ByRef structure.
            SetLineUpDown(SPinParms)

            For I = 1 To Data1NumStage

                With PlotArray(I)

                    .Text = _subjects(I).Row.ToString
                    .W = 1
                    .F = 1

                    ' As in the information plot, rows past NumStageLessNumDone carry -1.7E+308
                    ' instead of a Z value.
                    If I <= NumStageLessNumDone Then
                        .Y = _looks(I).Z
                    Else
                        .Y = -1.7E+308
                    End If

                    .Group = 1
                    ReDim .GS(0)


                    With .GS(0)

                        ' Boundary selection and the missing-value substitution below match
                        ' BuildGroupSeqPlotByInfo line for line.
                        Select Case _looks(NumStageLessNumDone).BE.TestDirection

                            Case 1
                                .Eff1 = _looks(NumStageLessNumDone).BE.HiBndZ(I)
                                .Eff2 = _looks(NumStageLessNumDone).BH.LoBndZ(I)
                                .Fut1 = _looks(NumStageLessNumDone).BFE.LoBndZ(I)
                                .Fut2 = _looks(NumStageLessNumDone).BFH.HiBndZ(I)
                            Case 0
                                .Eff1 = _looks(NumStageLessNumDone).BE.LoBndZ(I)
                                .Eff2 = _looks(NumStageLessNumDone).BH.HiBndZ(I)
                                .Fut1 = _looks(NumStageLessNumDone).BFE.HiBndZ(I)
                                .Fut2 = _looks(NumStageLessNumDone).BFH.LoBndZ(I)
                        End Select

                        If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                        If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                        If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                        If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                        .Info = _looks(NumStageLessNumDone).InfoVal(I)
                        .Time = _looks(NumStageLessNumDone).TimeVal(I)

                        .N = _looks(NumStageLessNumDone).N1(I) + _looks(NumStageLessNumDone).N2(I)
                        .N1 = _looks(NumStageLessNumDone).N1(I)
                        .N2 = _looks(NumStageLessNumDone).N2(I)
                        .Look = I

                        .ZType = _zTypes(I)

                    End With

                    ' X places each row on the time axis at TimeVal(I) from the look at
                    ' NumStageLessNumDone, for observed and future stages alike.
                    If I > NumStageLessNumDone Then
                        .X = _looks(NumStageLessNumDone).TimeVal(I)
                    Else
                        .X = .GS(0).Time
                    End If

                End With

            Next I

            If Data1NumStage > 0 Then
                .NumRows = Data1NumStage
                ' The leading argument 3 separates this call from the information plot's 0. The
                ' same output count and file name fields are passed.
                PlotFrameLayout.AppendOutputAndPlot(3, SPinParms, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PowLine).V(0), _panelForm)
            End If

        End With

    End Sub


    ''' <summary>
    ''' Writes 0 or 1 into specific LineUpDown entries (indices 2 to 5) according to
    ''' _looks(0).GSDesign and, for most designs, the alternative hypothesis. Entries it doesn't
    ''' touch keep whatever the caller left, which is 0 after the ReDim.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef Data1 As LegendStructures.SpInParmsType)
        ' Only AltHypo values 1 and 2 are handled. Any other value leaves the affected entries at
        ' 0 for designs 1, 3, 4, 6, 7 and 9.
        Dim AltHypo As Integer = _looks(0).AlternativeHypo

        With Data1
            Select Case _looks(0).GSDesign
                ' Design 1 sets only entry 2: 0 under hypothesis 1 and 1 under hypothesis 2.
                Case 1
                    Select Case AltHypo
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                    End Select
                ' Design 2 ignores the hypothesis: entry 2 is always 1 and entry 3 is always 0.
                Case 2
                    .GSParms.LineUpDown(2) = 1
                    .GSParms.LineUpDown(3) = 0
                ' For designs 3, 4, 6 and 9, hypothesis 2 is the exact flip of hypothesis 1. For
                ' example, design 3 gives entries 2 and 3 as 0 and 1 under hypothesis 1, and as 1
                ' and 0 under hypothesis 2.
                Case 3
                    Select Case AltHypo
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                            .GSParms.LineUpDown(3) = 1
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                            .GSParms.LineUpDown(3) = 0
                    End Select
                Case 4
                    Select Case AltHypo
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                            .GSParms.LineUpDown(4) = 1
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                            .GSParms.LineUpDown(4) = 0
                    End Select
                ' Design 5 ignores the hypothesis and sets four entries: 2 and 5 to 1, and 3 and 4
                ' to 0.
                Case 5
                    .GSParms.LineUpDown(2) = 1
                    .GSParms.LineUpDown(4) = 0
                    .GSParms.LineUpDown(3) = 0
                    .GSParms.LineUpDown(5) = 1
                ' Design 6 sets the same four entries as design 5. Under hypothesis 2 it gives
                ' exactly design 5's pattern, and hypothesis 1 inverts each entry.
                Case 6
                    Select Case AltHypo
                        Case 1
                            .GSParms.LineUpDown(2) = 0
                            .GSParms.LineUpDown(4) = 1
                            .GSParms.LineUpDown(3) = 1
                            .GSParms.LineUpDown(5) = 0
                        Case 2
                            .GSParms.LineUpDown(2) = 1
                            .GSParms.LineUpDown(4) = 0
                            .GSParms.LineUpDown(3) = 0
                            .GSParms.LineUpDown(5) = 1
                    End Select
                ' Designs 7 to 9 leave entries 2 and 3 untouched and set only entries 4 and 5.
                Case 7
                    Select Case AltHypo
                        Case 1
                            .GSParms.LineUpDown(4) = 1
                        Case 2
                            .GSParms.LineUpDown(4) = 0
                    End Select
                ' Design 8 ignores the hypothesis: entry 4 is always 0 and entry 5 is always 1.
                ' That matches design 9 under hypothesis 2.
                Case 8
                    .GSParms.LineUpDown(4) = 0
                    .GSParms.LineUpDown(5) = 1
                Case 9
                    Select Case AltHypo
                        Case 1
                            .GSParms.LineUpDown(4) = 1
                            .GSParms.LineUpDown(5) = 0
                        Case 2
                            .GSParms.LineUpDown(4) = 0
                            .GSParms.LineUpDown(5) = 1
                    End Select
            End Select
        End With
    End Sub

End Class
End Namespace
