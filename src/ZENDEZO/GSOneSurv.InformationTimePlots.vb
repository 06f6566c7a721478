' Builds two group sequential power charts, one plotted against information and one against time,
' and hands each to PlotFrameLayout.AppendOutputAndPlot. Both builders read the design, direction
' and stage count from Looks(0), observed Z values from Looks(1) through Looks(NumRows), and every
' stage's boundaries, information, time and sample sizes from Looks(NumRows). They fill a
' SpInParmsType with labels and panel settings chosen by the design number. They then call
' LabelDirection, which has to run after LineUpDown is resized, to set each boundary label's flag.
' The two builders differ in panel indexes, X label, plot type, X value and the first argument to
' the output call.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    '=======================================================
    ' HAS BEEN REVIEWED FOR STAT VB2
    ' Nov 23, 2014
    '=======================================================


    '================================================================================
    '================================================================================
    '================================================================================
    '          SIMON LYNN ET AL STATISTICS IN MEDICINE 1996; 15: 2413-2423
    '================================================================================
    Private Sub BuildInformationPlot(ByRef NumRows As Integer)
        ' Builds the chart whose X value is each stage's information. NumRows is the number of
        ' looks already observed. It decides which stages get a real Z value and which Looks entry
        ' supplies every boundary, so it must lie within the bounds of Looks.
        Dim iEdit As Integer, iPlot As Integer

        ' A negative stage count returns at once, while zero runs through the setup but skips the
        ' plot call at the end.
        If Looks(0).NumStages < 0 Then Exit Sub

        Dim P As New LegendStructures.SpInParmsType
        P.CurveFitFlag = 3
        P.Formtype = Enums._FormType.GrpSeqFrm
        P.VariableLabels = _variableLabels    '20jan2004

        ' Each design number from 1 to 9 maps to a plot panel and, one index higher, its edit
        ' panel. Any other design leaves both indexes at zero, so PanelObjects(0) is read.
        Select Case Looks(0).GSDesign
            Case 1 : iPlot = 167 : iEdit = 168
            Case 2 : iPlot = 280 : iEdit = 281
            Case 3 : iPlot = 282 : iEdit = 283
            Case 4 : iPlot = 284 : iEdit = 285
            Case 5 : iPlot = 286 : iEdit = 287
            Case 6 : iPlot = 288 : iEdit = 289
            Case 7 : iPlot = 290 : iEdit = 291
            Case 8 : iPlot = 292 : iEdit = 293  '20jan2004
            Case 9 : iPlot = 294 : iEdit = 295 '04may2011
        End Select

        P.NumGroups = 1
        ReDim P.GroupName(P.NumGroups)
        P.GroupName(1) = ""
        ' The edit panel's first value, converted to Integer, becomes EditInteractive.
        P.EditInteractive = CInt(PanelObjects(iEdit).V(0))
        P.Overlay = 0

        P.Labels.XVar = "Z-Score"
        P.Labels.YVar = "Statistical Power"
        P.Labels.LabelT = "Statistical Power for Group Sequential LogRank Test"
        P.DataLabelVar = 0

        P.Labels.LabelX = P.Labels.XVar
        P.Labels.LabelY = P.Labels.YVar
        P.Labels.TextLabel1 = ""
        P.OutMsg = P.Labels.LabelT '03oct10
        P.Labels.LoadVariableInfo(0, 0, 0)
        ' These display options come from the plot panel chosen above, so they follow that
        ' design's panel settings.
        P.PlotSubType = PanelObjects(iPlot).PlotSubType
        P.ShowRadiusPct = PanelObjects(iPlot).ShowRadiusPct '20aug10
        P.ShowAlpha = PanelObjects(iPlot).ShowAlpha '20aug10
        P.ShowNoInt = PanelObjects(iPlot).ShowNoInt

        P.NumRows = Looks(0).NumStages
        ' PlotA is sized to NumStages so that indexes 1 through NumStages match stage numbers;
        ' index 0 is never filled.
        Dim PlotA(Looks(0).NumStages) As LegendStructures.PlotArrayType

        ' The boundary settings start from GroupSeqParams.GSParms.Clone(), and the lines below set
        ' plot type 3 and the crossing codes for this chart.
        P.GSParms = CType(GroupSeqParams.GSParms.Clone(), GroupSequentialPlotSetup.SPL_GSType)
        P.GSParms.GSPlotType = 3
        P.GSParms.CrossedEfficacy = 3
        P.GSParms.CrossedFutility = 2
        P.GSParms.GSDesign = Looks(0).GSDesign
        P.GSParms.GSDirection = Looks(0).AlternativeHypo
        ' Both label arrays hold indexes 0 to 9, and only 1 to 7 get text here. BuildActiveLabels
        ' runs only after the design-specific replacements for labels 2 and 4, and design 4 takes
        ' both replacements.
        ReDim P.GSParms.OrigLabel(9)
        ReDim P.GSParms.ActiveLabel(9)
        P.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        P.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        P.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        P.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        P.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        P.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        P.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            P.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            P.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        P.GSParms.BuildActiveLabels()
        ' LineUpDown is resized to ten default entries before LabelDirection sets some of them, so
        ' any entry it skips keeps the default.
        ReDim P.GSParms.LineUpDown(9)
        LabelDirection(P)

        Dim h As Integer
        ' Worked case: with NumStages 4 and NumRows 2, stages 1 and 2 take Y from Looks(1).Z and
        ' Looks(2).Z. Stages 3 and 4 take Y = -1.7E+308. All four stages take their boundaries and
        ' sizes from Looks(2).
        For L = 1 To Looks(0).NumStages
            With PlotA(L)
                .Text = _subjects(L).Row.ToString
                .W = 1.0
                .F = 1.0
                ' Stages not yet observed get -1.7E+308, the same value used below for missing
                ' boundaries.
                If L <= NumRows Then .Y = Looks(L).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' TestDirection 1 takes efficacy from BE's high bound and BH's low bound, with
                    ' futility from BFE's low and BFH's high bound; TestDirection 0 swaps every
                    ' side. Any other value leaves all four at their default.
                    Select Case Looks(NumRows).BE.TestDirection
                        Case 1 'XVar < ReferenceXVar
                            .Eff1 = Looks(NumRows).BE.HiBndZ(L)
                            .Eff2 = Looks(NumRows).BH.LoBndZ(L)
                            .Fut1 = Looks(NumRows).BFE.LoBndZ(L)
                            .Fut2 = Looks(NumRows).BFH.HiBndZ(L)
                        Case 0 'XVar > ReferenceXVar
                            .Eff1 = Looks(NumRows).BE.LoBndZ(L)
                            .Eff2 = Looks(NumRows).BH.HiBndZ(L)
                            .Fut1 = Looks(NumRows).BFE.HiBndZ(L)
                            .Fut2 = Looks(NumRows).BFH.LoBndZ(L)


                    End Select
                    ' A boundary equal to _missingValue with either sign becomes -1.7E+308, so
                    ' both signs of the missing code are treated alike.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308

                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308


                    .Info = Looks(NumRows).InfoVal(L)
                    .Time = Looks(NumRows).TimeVal(L)
                    ' N is the sum of the two group sizes at this stage, both read from
                    ' Looks(NumRows).
                    .N = Looks(NumRows).N1(L) + Looks(NumRows).N2(L)
                    .N1 = Looks(NumRows).N1(L)
                    .N2 = Looks(NumRows).N2(L)
                    .Look = L
                    .ZType = StageMap(L)

                    '20dec09  Broke these lines up to fix 'overflow'
                    If L > NumRows Then
                        .X = Looks(NumRows).InfoVal(L)
                    Else
                        .X = PlotA(L).GS(0).Info
                    End If
                End With
            End With
        Next

        '   Plot entry and corresponding subroutine for all plots
        If Looks(0).NumStages > 0 Then
            P.NumRows = Looks(0).NumStages '02jun10
            h = 0
            Call PlotFrameLayout.AppendOutputAndPlot(h, P, PlotA, GroupSeqParams.NumPlots1, GroupSeqParams.WmfName1, PanelObjects(iPlot).V(0), _panelForm)
        End If

    End Sub
    ''' <summary>
    ''' Builds the time chart by repeating BuildInformationPlot step for step. The differences are
    ''' panel indexes 351 to 368, the X label "Time", plot type 4, X taken from TimeVal, and h = 3.
    ''' The same NumRows rules apply.
    ''' </summary>
    Private Sub BuildPlotData(ByRef NumRows As Integer)
        Dim iEdit As Integer, iPlot As Integer

        If Looks(0).NumStages < 0 Then Exit Sub

        Dim P As New LegendStructures.SpInParmsType
        P.CurveFitFlag = 3
        P.Formtype = Enums._FormType.GrpSeqFrm
        P.VariableLabels = _variableLabels    '20jan2004

        ' Designs 1 to 9 pick the odd plot indexes 351 to 367, with the edit panel one index
        ' higher. Any other design leaves both indexes at zero.
        Select Case Looks(0).GSDesign
            Case 1 : iPlot = 351 : iEdit = 352 '27apr11
            Case 2 : iPlot = 353 : iEdit = 354  '13apr11
            Case 3 : iPlot = 355 : iEdit = 356
            Case 4 : iPlot = 357 : iEdit = 358 '27apr11
            Case 5 : iPlot = 359 : iEdit = 360 '13apr11
            Case 6 : iPlot = 361 : iEdit = 362 '13apr11
            Case 7 : iPlot = 363 : iEdit = 364  '13apr11
            Case 8 : iPlot = 365 : iEdit = 366  '20jan2004
            Case 9 : iPlot = 367 : iEdit = 368 '17may2011
        End Select


        P.NumGroups = 1
        ReDim P.GroupName(P.NumGroups)  '27apr11
        P.GroupName(1) = "" '27apr11  '20jan2004
        P.EditInteractive = CInt(PanelObjects(iEdit).V(0))  '20jan2004
        P.Overlay = 0    '20jan2004  

        P.Labels.XVar = "Time"
        P.Labels.YVar = "Statistical Power"
        P.Labels.LabelT = "Statistical Power for Group Sequential LogRank Test"  '20jan2004
        P.DataLabelVar = 0 '20jan2004

        P.Labels.LabelX = P.Labels.XVar
        P.Labels.LabelY = P.Labels.YVar
        P.Labels.TextLabel1 = ""
        P.OutMsg = P.Labels.LabelT  '03oct10
        P.Labels.LoadVariableInfo(0, 0, 0)
        P.PlotSubType = PanelObjects(iPlot).PlotSubType
        P.ShowRadiusPct = PanelObjects(iPlot).ShowRadiusPct '20aug10
        P.ShowAlpha = PanelObjects(iPlot).ShowAlpha '20aug10
        P.ShowNoInt = PanelObjects(iPlot).ShowNoInt  '20jan2004

        P.NumRows = Looks(0).NumStages '20jan2004
        Dim PlotA(Looks(0).NumStages) As LegendStructures.PlotArrayType

        P.GSParms = CType(GroupSeqParams.GSParms.Clone(), GroupSequentialPlotSetup.SPL_GSType)
        ' Plot type 4 is the only boundary setting here that differs from the information chart,
        ' which uses 3.
        P.GSParms.GSPlotType = 4
        P.GSParms.CrossedEfficacy = 3
        P.GSParms.CrossedFutility = 2
        P.GSParms.GSDesign = Looks(0).GSDesign
        P.GSParms.GSDirection = Looks(0).AlternativeHypo
        ReDim P.GSParms.OrigLabel(9)
        ReDim P.GSParms.ActiveLabel(9)
        P.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        P.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        P.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        P.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        P.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        P.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        P.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            P.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            P.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        P.GSParms.BuildActiveLabels()
        ReDim P.GSParms.LineUpDown(9)
        ' LabelDirection must follow the ReDim of LineUpDown above, or its settings would be
        ' wiped.
        LabelDirection(P)

        Dim h As Integer
        ' Worked case: with NumRows 2, stage 3's X is Looks(2).TimeVal(3). Stage 1's X is its
        ' Time, which also came from Looks(2).TimeVal(1).
        For L = 1 To Looks(0).NumStages
            With PlotA(L)
                .Text = _subjects(L).Row.ToString
                .W = 1.0
                .F = 1.0
                If L <= NumRows Then .Y = Looks(L).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' The direction rules are the same as in BuildInformationPlot; a TestDirection
                    ' other than 0 or 1 leaves the boundaries at their default.
                    Select Case Looks(NumRows).BE.TestDirection
                        Case 1 'XVar < ReferenceXVar
                            .Eff1 = Looks(NumRows).BE.HiBndZ(L)
                            .Eff2 = Looks(NumRows).BH.LoBndZ(L)
                            .Fut1 = Looks(NumRows).BFE.LoBndZ(L)
                            .Fut2 = Looks(NumRows).BFH.HiBndZ(L)
                        Case 0 'XVar > ReferenceXVar
                            .Eff1 = Looks(NumRows).BE.LoBndZ(L)
                            .Eff2 = Looks(NumRows).BH.HiBndZ(L)
                            .Fut1 = Looks(NumRows).BFE.HiBndZ(L)
                            .Fut2 = Looks(NumRows).BFH.LoBndZ(L)
                    End Select
                    ' Missing boundaries of either sign become -1.7E+308, matching the Y value of
                    ' unobserved stages.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308

                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                    .Info = Looks(NumRows).InfoVal(L)
                    .Time = Looks(NumRows).TimeVal(L)
                    .N = Looks(NumRows).N1(L) + Looks(NumRows).N2(L)
                    .N1 = Looks(NumRows).N1(L)
                    .N2 = Looks(NumRows).N2(L)
                    .Look = L
                    .ZType = StageMap(L)

                    '20dec09  Broke these lines up to fix 'overflow'
                    If L > NumRows Then
                        .X = Looks(NumRows).TimeVal(L)
                    Else
                        .X = PlotA(L).GS(0).Time
                    End If
                End With
            End With
        Next

        '   Plot entry and corresponding subroutine for all plots
        If Looks(0).NumStages > 0 Then
            P.NumRows = Looks(0).NumStages '02jun10
            ' h is 3 here against 0 in BuildInformationPlot, and it is the only difference in the
            ' output call.
            h = 3
            Call PlotFrameLayout.AppendOutputAndPlot(h, P, PlotA, GroupSeqParams.NumPlots1, GroupSeqParams.WmfName1, PanelObjects(iPlot).V(0), _panelForm)
        End If

    End Sub

    ''' <summary>
    ''' Sets LineUpDown to 0 or 1 for boundary labels, chosen by design and direction, and touches
    ''' only indexes 2 to 5. Designs 2, 5 and 8 ignore direction. The other designs act only when
    ''' AlternativeHypo is 1 or 2, and any other value leaves the entries unchanged. P's LineUpDown
    ''' must already hold at least six entries.
    ''' </summary>
    Private Sub LabelDirection(ByRef P As LegendStructures.SpInParmsType)
        Dim Direction As Integer
        Direction = Looks(0).AlternativeHypo

        Select Case Looks(0).GSDesign
            Case 1
                ' Worked case: design 1 with direction 2 sets entry 2 to 1, and direction 1 sets
                ' it to 0.
                Select Case Direction
                    Case 1
                        P.GSParms.LineUpDown(2) = 0
                    Case 2
                        P.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                P.GSParms.LineUpDown(2) = 1
                P.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case Direction
                    Case 1
                        P.GSParms.LineUpDown(2) = 0
                        P.GSParms.LineUpDown(3) = 1
                    Case 2
                        P.GSParms.LineUpDown(2) = 1
                        P.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                ' Design 4 pairs entry 2 with entry 4, always giving them opposite values.
                Select Case Direction
                    Case 1
                        P.GSParms.LineUpDown(2) = 0
                        P.GSParms.LineUpDown(4) = 1

                    Case 2
                        P.GSParms.LineUpDown(2) = 1
                        P.GSParms.LineUpDown(4) = 0

                End Select
            Case 5
                P.GSParms.LineUpDown(2) = 1
                P.GSParms.LineUpDown(4) = 0
                P.GSParms.LineUpDown(3) = 0
                P.GSParms.LineUpDown(5) = 1
            Case 6
                ' Worked case: design 6 with direction 1 sets entries 2, 3, 4 and 5 to 0, 1, 1, 0,
                ' and direction 2 flips each entry to 1, 0, 0, 1.
                Select Case Direction
                    Case 1
                        P.GSParms.LineUpDown(2) = 0
                        P.GSParms.LineUpDown(4) = 1
                        P.GSParms.LineUpDown(3) = 1
                        P.GSParms.LineUpDown(5) = 0

                    Case 2
                        P.GSParms.LineUpDown(2) = 1
                        P.GSParms.LineUpDown(4) = 0
                        P.GSParms.LineUpDown(3) = 0
                        P.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                ' Design 7 touches only entry 4, while design 9 sets entries 4 and 5 to opposite
                ' values.
                Select Case Direction
                    Case 1
                        P.GSParms.LineUpDown(4) = 1

                    Case 2
                        P.GSParms.LineUpDown(4) = 0

                End Select
            Case 8
                P.GSParms.LineUpDown(4) = 0
                P.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case Direction
                    Case 1
                        P.GSParms.LineUpDown(4) = 1
                        P.GSParms.LineUpDown(5) = 0

                    Case 2
                        P.GSParms.LineUpDown(4) = 0
                        P.GSParms.LineUpDown(5) = 1

                End Select
        End Select
    End Sub

End Class
End Namespace
