' Turns the per-stage results of a group sequential comparison into a plot, and marks the stages
' whose simulated Z statistic crossed a stopping boundary. CheckBoundaries walks the looks,
' compares each look's Z with the efficacy (BE, BH) and futility (BFE, BFH) boundaries stored on
' the look given by KElim, and writes 1 (efficacy-side crossing) or 2 (futility crossing) into
' StageBoundaries. PlotInformation builds one plot row per stage from that same look's boundaries,
' sample sizes and information values, copies each stage's StageBoundaries code into the row, and
' hands the rows to the report layout. SetLineUpDown, called from PlotInformation, chooses which
' upper boundary lines are drawn. All three read the design number (1 to 9) and alternative
' direction from _looks(0), and CheckBoundaries can overwrite that direction.
Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPoissonsSM

        ''' <summary>
        ''' Names the crossing outcomes. With default numbering they are 0, 1 and 2, the same codes
        ''' CheckBoundaries writes into StageBoundaries.
        ''' </summary>
        Enum _CrossType
            NoCross
            CrossEfficacy
            CrossFutility
        End Enum

        ''' <summary>
        ''' Builds the legend and plot settings in In3 and one PlotArrayType row per stage, then
        ''' appends the plot to the output. Z values are shown only for stages up to KElim, while
        ''' every boundary, size and information value comes from _looks(KElim).
        ''' </summary>
        Private Sub PlotInformation(ByRef KElim As Integer)

            ' Stage count of the design. PlotA and the loop below use indexes 1 to KMaxP, and
            ' index 0 is left empty.
            Dim KMaxP As Integer = _looks(0).NumStages
            ' A negative count leaves before anything is built. A count of zero still fills In3,
            ' but the row loop and the final plot call are both skipped.
            If KMaxP < 0 Then Exit Sub

            Dim In3 As Reporting.LegendStructures.SpInParmsType
            Dim PlotA() As Reporting.LegendStructures.PlotArrayType
            Dim I, ZT As Integer
            With In3
                .CurveFitFlag = 3
                .Formtype = Enums._FormType.GrpSeqFrm
                .VariableLabels = VariableLabels

                Select Case _looks(0).GSDesign
                    Case 1
                        I = 167
                        ZT = 168
                    Case 2
                        I = 280
                        ZT = 281
                    Case 3
                        I = 282
                        ZT = 283
                    Case 4
                        I = 284
                        ZT = 285
                    Case 5
                        I = 286
                        ZT = 287
                    Case 6
                        I = 288
                        ZT = 289
                    Case 7
                        I = 290
                        ZT = 291
                    Case 8
                        I = 292
                        ZT = 293
                    Case 9
                        I = 294
                        ZT = 295
                End Select

                .NumGroups = 1
                ' ReDim to NumGroups gives indexes 0 and 1, and only index 1 is filled because the
                ' group numbering starts at 1.
                ReDim .GroupName(.NumGroups)

                .GroupName(1) = Reporting.StringTable.ReadString(121486)
                .EditInteractive = PanelObjects(ZT).V(0)

                .Overlay = 0
                .Labels.XVar = Reporting.StringTable.ReadString(193437)

                .Labels.YVar = Reporting.StringTable.ReadString(567892)
                .Labels.LabelT = Reporting.StringTable.ReadString(567922)
                .DataLabelVar = 0
                .Labels.LabelX = .Labels.XVar
                .Labels.LabelY = .Labels.YVar
                .Labels.TextLabel1 = ""
                .OutMsg = .Labels.LabelT
                .Labels.LoadVariableInfo(0, 0, 0)

                ' Subtype, radius, alpha and no-interval flags are copied from the design's panel
                ' object, so the plot follows the options currently set on that panel.
                .PlotSubType = PanelObjects(I).PlotSubType

                .ShowRadiusPct = PanelObjects(I).ShowRadiusPct
                .ShowAlpha = PanelObjects(I).ShowAlpha
                .ShowNoInt = PanelObjects(I).ShowNoInt

                .NumRows = KMaxP
                ReDim PlotA(KMaxP)
                ' Works on a clone of the shared group sequential settings, so the plot-specific
                ' values set below do not change GroupSequential.GSParms itself.
                .GSParms = CType(GroupSequential.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)

                .GSParms.GSPlotType = 3
                .GSParms.CrossedEfficacy = 3
                .GSParms.CrossedFutility = 2

                .GSParms.GSDesign = _looks(0).GSDesign
                .GSParms.GSDirection = _looks(0).AlternativeHypo

                ' Labels are sized for indexes 0 to 9, but only 1 to 7 are filled. Designs 1 and 4
                ' replace label 2, and designs 4 and 7 replace label 4, so design 4 gets both
                ' replacements.
                ReDim .GSParms.OrigLabel(9)
                ReDim .GSParms.ActiveLabel(9)
                .GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
                .GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
                .GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
                .GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
                .GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
                .GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
                .GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
                If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
                    .GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
                End If
                If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
                    .GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
                End If

                ' Runs only after every OrigLabel override, so the active labels see the final
                ' texts.
                .GSParms.BuildActiveLabels()

                ' The fresh ReDim zeroes all ten entries, so any index SetLineUpDown does not set
                ' stays 0.
                ReDim .GSParms.LineUpDown(9)
                SetLineUpDown(In3)


            End With
            Dim I1 As Integer

            ' One row per stage. The row label is the Row of the matching Subjects entry, and W
            ' and F are fixed at 1.
            For I1 = 1 To KMaxP
                With PlotA(I1)
                    PlotA(I1).Text = Subjects(I1).Row.ToString
                    PlotA(I1).W = 1.0#
                    PlotA(I1).F = 1.0#
                    ' Stages after the eliminating look get -1.7E+308 as Y. This is the same value
                    ' used for a Z with no observation and for a missing boundary.
                    If I1 <= KElim Then
                        PlotA(I1).Y = _looks(I1).Z  ' get simulated Zvalue
                    Else
                        PlotA(I1).Y = -1.7E+308
                    End If
                    PlotA(I1).Group = 1

                    ReDim PlotA(I1).GS(0)
                    With PlotA(I1).GS(0)
                        ' TestDirection 1 takes the upper efficacy bound as Eff1 and the lower
                        ' futility bound as Fut1. TestDirection 0 mirrors each pair. Any other
                        ' value assigns none of the four bounds.
                        Select Case _looks(KElim).BE.TestDirection

                            Case 1 'Assign boundary values.

                                .Eff1 = _looks(KElim).BE.HiBndZ(I1)
                                .Eff2 = _looks(KElim).BH.LoBndZ(I1)
                                .Fut1 = _looks(KElim).BFE.LoBndZ(I1)
                                .Fut2 = _looks(KElim).BFH.HiBndZ(I1)  'only used for plots

                            Case 0 'Assign boundary values.

                                .Eff1 = _looks(KElim).BE.LoBndZ(I1)
                                .Eff2 = _looks(KElim).BH.HiBndZ(I1)
                                .Fut1 = _looks(KElim).BFE.HiBndZ(I1)
                                .Fut2 = _looks(KElim).BFH.LoBndZ(I1)  'only used for plots

                        End Select

                        'no boundary
                        If .Fut1 = MissingMarker Or .Fut1 = -MissingMarker Then .Fut1 = -1.7E+308
                        ' A bound equal to MissingMarker with either sign is turned into
                        ' -1.7E+308, matching the no-value convention used for Y.
                        If .Fut2 = MissingMarker Or .Fut2 = -MissingMarker Then .Fut2 = -1.7E+308
                        If .Eff1 = MissingMarker Or .Eff1 = -MissingMarker Then .Eff1 = -1.7E+308
                        If .Eff2 = MissingMarker Or .Eff2 = -MissingMarker Then .Eff2 = -1.7E+308
                        ' Information, combined sample size and per-group sizes always come from
                        ' the KElim look's arrays at this stage's index. For example, N1 = 40 and
                        ' N2 = 38 give N = 78.
                        .Info = _looks(KElim).InfoVal(I1)
                        .N = _looks(KElim).N1(I1) + _looks(KElim).N2(I1) 'sample sizes from group 1 and 2
                        .N1 = _looks(KElim).N1(I1)
                        .N2 = _looks(KElim).N2(I1)

                        .Look = I1
                        ' Carries this stage's crossing code (1 or 2, as set by CheckBoundaries)
                        ' into the plot row.
                        .ZType = StageBoundaries(I1)

                        ' Both branches read _looks(KElim).InfoVal(I1), because GS(0).Info was
                        ' just set from it. So X is the stage's information value whether or not
                        ' the stage was reached.
                        If I1 > KElim Then
                            PlotA(I1).X = _looks(KElim).InfoVal(I1)
                        Else
                            PlotA(I1).X = PlotA(I1).GS(0).Info
                        End If

                    End With

                End With
            Next I1

            ' Rows are only sent when at least one stage exists. Element 0 of the design panel's V
            ' array is passed on as the output target.
            If KMaxP > 0 Then
                With In3
                    .NumRows = KMaxP
                    Dim Per As Integer = 0
                    Dim VSpj() As Object = PanelObjects(I).V
                    Reporting.PlotFrameLayout.AppendOutputAndPlot(Per, In3, PlotA, GroupSequential.NumPlots1, GroupSequential.WmfName1, VSpj(0), _panelForm)
                End With
            End If

        End Sub

        ''' <summary>
        ''' Entries are changed through the ByRef InP, which PlotInformation passes as In3 once
        ''' LineUpDown has been ReDim'd. The indexes follow the OrigLabel numbering, and only
        ''' indexes 2 to 5 are ever written here.
        ''' </summary>
        Private Sub SetLineUpDown(ByRef InP As Reporting.LegendStructures.SpInParmsType)

            'Sets the array LineUpDown() to 1 if the upper
            'boundary is relevant, or to 0 if the upper boundary is the same 
            'as the lower boundary (efficacy or futility), so it is not plotted
            'on the graph.

            Dim AltDirec As Integer

            ' Only directions 1 and 2 are tested. Any other value leaves the direction-dependent
            ' entries at 0.
            AltDirec = _looks(0).AlternativeHypo

            Select Case _looks(0).GSDesign
                ' Design 1 has a single boundary pair. Its upper line (index 2) is drawn only when
                ' AltDirec is 2.
                Case 1
                    If AltDirec = 1 Then
                        InP.GSParms.LineUpDown(2) = 0
                    ElseIf AltDirec = 2 Then
                        InP.GSParms.LineUpDown(2) = 1
                    End If

                ' Designs 2, 5 and 8 set fixed values regardless of direction, which matches
                ' CheckBoundaries forcing direction 2 for those designs.
                Case 2
                    InP.GSParms.LineUpDown(2) = 1
                    InP.GSParms.LineUpDown(3) = 0
                Case 3
                    If AltDirec = 1 Then
                        InP.GSParms.LineUpDown(2) = 0
                        InP.GSParms.LineUpDown(3) = 1
                    ElseIf AltDirec = 2 Then
                        InP.GSParms.LineUpDown(2) = 1
                        InP.GSParms.LineUpDown(3) = 0
                    End If
                Case 4
                    If AltDirec = 1 Then
                        InP.GSParms.LineUpDown(2) = 0
                        InP.GSParms.LineUpDown(4) = 1
                    ElseIf AltDirec = 2 Then
                        InP.GSParms.LineUpDown(2) = 1
                        InP.GSParms.LineUpDown(4) = 0
                    End If
                ' Design 5 uses both efficacy pairs (2, 3) and both futility pairs (4, 5), with
                ' one upper line on each side drawn.
                Case 5
                    InP.GSParms.LineUpDown(2) = 1
                    InP.GSParms.LineUpDown(4) = 0
                    InP.GSParms.LineUpDown(3) = 0
                    InP.GSParms.LineUpDown(5) = 1

                ' Design 6 swaps the index 5 design setting between directions. Direction 1 draws
                ' 3 and 4, and direction 2 draws 2 and 5.
                Case 6
                    If AltDirec = 1 Then
                        InP.GSParms.LineUpDown(2) = 0
                        InP.GSParms.LineUpDown(4) = 1
                        InP.GSParms.LineUpDown(3) = 1
                        InP.GSParms.LineUpDown(5) = 0
                    ElseIf AltDirec = 2 Then
                        InP.GSParms.LineUpDown(2) = 1
                        InP.GSParms.LineUpDown(4) = 0
                        InP.GSParms.LineUpDown(3) = 0
                        InP.GSParms.LineUpDown(5) = 1

                    End If


                ' Designs 7 to 9 set only futility indexes 4 and 5, so indexes 2 and 3 stay at 0
                ' from the ReDim.
                Case 7
                    If AltDirec = 1 Then
                        InP.GSParms.LineUpDown(4) = 1
                    ElseIf AltDirec = 2 Then
                        InP.GSParms.LineUpDown(4) = 0
                    End If
                Case 8

                    InP.GSParms.LineUpDown(4) = 0
                    InP.GSParms.LineUpDown(5) = 1

                Case 9
                    If AltDirec = 1 Then
                        InP.GSParms.LineUpDown(4) = 1
                        InP.GSParms.LineUpDown(5) = 0
                    ElseIf AltDirec = 2 Then
                        InP.GSParms.LineUpDown(4) = 0
                        InP.GSParms.LineUpDown(5) = 1

                    End If
            End Select

        End Sub
        ''' <summary>
        ''' Writes StageBoundaries only with 1 or 2, so a stage with no crossing keeps whatever
        ''' value it already held. All boundaries come from _looks(KElim), and each stage's own Z
        ''' comes from _looks(I).
        ''' </summary>
        Private Sub CheckBoundaries(ByVal KElim As Integer)

            'If a crossing occurs, sets StageBoundaries() = 1
            'For BF crossing, sets StageBoundaries() = 2

            Dim I As Integer

            ' Starts the cumulative lower spent value at 0 for the KElim look before the stages
            ' are checked.
            _looks(KElim).BE.LoSpentCum(0) = 0

            ' Checks every look up to _lookCount, including looks after KElim. Those looks are
            ' skipped only when their Z is the -1.7E+308 no-value marker.
            For I = 1 To _lookCount
                Select Case _looks(0).GSDesign
                    Case 1
                        With _looks(KElim)
                            Dim StP1 As String
                            StP1 = Reporting.StringTable.ReadString(1119611)

                            ' A Z of -1.7E+308 means the stage has no simulated value, so no
                            ' crossing can be recorded for it.
                            If _looks(I).Z = -1.7E+308 Then
                                StP1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then

                                ' Direction 2 tests upward against the upper efficacy bound. Any
                                ' other direction tests downward against the lower bound.
                                If _looks(I).Z > (.BE.HiBndZ(I)) Then  'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119628)
                                    StageBoundaries(I) = 1
                                End If
                            Else
                                If _looks(I).Z < (.BE.LoBndZ(I)) Then  'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119628)
                                    StageBoundaries(I) = 1
                                End If
                            End If
                        End With

                    ' Two efficacy boundaries, BE and BH. Passing either one records 1.
                    Case 2, 3
                        With _looks(KElim)
                            Dim StP1 As String
                            ' Design 2 permanently sets the shared direction in _looks(0) to 2.
                            ' Later loop passes and other callers see the changed value.
                            If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                            StP1 = Reporting.StringTable.ReadString(1119611)
                            If _looks(I).Z = -1.7E+308 Then
                                StP1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(I).Z > (.BE.HiBndZ(I)) Then  'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119679)
                                    StageBoundaries(I) = 1
                                ElseIf _looks(I).Z < (.BH.LoBndZ(I)) Then 'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119716)
                                    StageBoundaries(I) = 1
                                End If

                            Else
                                If _looks(I).Z < (.BE.LoBndZ(I)) Then  'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119679)
                                    StageBoundaries(I) = 1
                                ElseIf _looks(I).Z > (.BH.HiBndZ(I)) Then 'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119716)
                                    StageBoundaries(I) = 1
                                End If
                            End If
                        End With

                    ' Efficacy and futility are told apart here. For example, with direction 2, Z
                    ' = 2.5 and BE.HiBndZ = 2.3 records 1, while Z = -0.5 and BFE.LoBndZ = 0.1
                    ' records 2.
                    Case 4
                        With _looks(KElim)
                            Dim StP1 As String
                            StP1 = Reporting.StringTable.ReadString(1119611)
                            If _looks(I).Z = -1.7E+308 Then
                                StP1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                If _looks(I).Z > (.BE.HiBndZ(I)) Then  'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119753)
                                    StageBoundaries(I) = 1

                                ElseIf _looks(I).Z < .BFE.LoBndZ(I) Then 'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119786)
                                    StageBoundaries(I) = 2
                                End If
                            Else
                                If _looks(I).Z < (.BE.LoBndZ(I)) Then  'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119753)
                                    StageBoundaries(I) = 1
                                ElseIf _looks(I).Z > (.BFE.HiBndZ(I)) Then 'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119786)
                                    StageBoundaries(I) = 2
                                End If
                            End If
                        End With

                    ' Design 5 forces direction 2 in the same way as design 2. The check first
                    ' sorts Z by the inner futility bounds (BFH and BFE), then tests the outer
                    ' efficacy bounds inside that region. Only Z falling below BFE in the region
                    ' above BFH records a futility crossing (2).
                    Case 5, 6
                        With _looks(KElim)
                            Dim StP1 As String
                            If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                            StP1 = Reporting.StringTable.ReadString(1119611)
                            If _looks(I).Z = -1.7E+308 Then
                                StP1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Above BFH.HiBndZ: beyond BE counts as efficacy (1), and below
                                ' BFE.LoBndZ counts as futility (2).
                                If _looks(I).Z > (.BFH.HiBndZ(I)) Then
                                    If _looks(I).Z > (.BE.HiBndZ(I)) Then  'crossing value
                                        StP1 = Reporting.StringTable.ReadString(1119819)
                                        StageBoundaries(I) = 1
                                    ElseIf _looks(I).Z < (.BFE.LoBndZ(I)) Then
                                        StP1 = Reporting.StringTable.ReadString(1119866)
                                        StageBoundaries(I) = 2
                                    End If
                                ElseIf _looks(I).Z < (.BFE.LoBndZ(I)) Then
                                    If _looks(I).Z < (.BH.LoBndZ(I)) Then
                                        StP1 = Reporting.StringTable.ReadString(1119950)
                                        StageBoundaries(I) = 1
                                    End If
                                Else 'between futility bnds
                                    If _looks(I).Z < (.BH.LoBndZ(I)) Then  'crossing value
                                        StP1 = Reporting.StringTable.ReadString(1119716)
                                        StageBoundaries(I) = 1
                                    ElseIf _looks(I).Z > (.BE.HiBndZ(I)) Then 'crossing value
                                        StP1 = Reporting.StringTable.ReadString(1119679)
                                        StageBoundaries(I) = 1
                                    End If
                                End If


                            Else
                                ' This branch mirrors the direction 2 branch, with every
                                ' comparison sign and Lo/Hi bound swapped.
                                If _looks(I).Z < (.BFH.LoBndZ(I)) Then
                                    If _looks(I).Z < (.BE.LoBndZ(I)) Then  'crossing value
                                        StP1 = Reporting.StringTable.ReadString(1119819)
                                        StageBoundaries(I) = 1
                                    ElseIf _looks(I).Z > (.BFE.HiBndZ(I)) Then
                                        StP1 = Reporting.StringTable.ReadString(1119866)
                                        StageBoundaries(I) = 2
                                    End If
                                ElseIf _looks(I).Z > (.BFE.HiBndZ(I)) Then
                                    If _looks(I).Z > (.BH.HiBndZ(I)) Then
                                        StP1 = Reporting.StringTable.ReadString(1119950)
                                        StageBoundaries(I) = 1
                                    End If
                                Else 'between futility bnds
                                    If _looks(I).Z > (.BH.HiBndZ(I)) Then  'crossing value
                                        StP1 = Reporting.StringTable.ReadString(1119716)
                                        StageBoundaries(I) = 1
                                    ElseIf _looks(I).Z < (.BE.LoBndZ(I)) Then 'crossing value
                                        StP1 = Reporting.StringTable.ReadString(1119679)
                                        StageBoundaries(I) = 1
                                    End If
                                End If
                            End If
                        End With

                    ' Design 7 records only futility crossings (2). Passing the efficacy bound
                    ' matches the first, empty branch, so it leaves StageBoundaries unchanged.
                    Case 7
                        With _looks(KElim)
                            Dim StP1 As String

                            StP1 = Reporting.StringTable.ReadString(1119611)
                            If _looks(I).Z = -1.7E+308 Then
                                StP1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' This empty branch makes an efficacy-side Z skip the futility
                                ' test that follows.
                                If _looks(I).Z > (.BE.HiBndZ(I)) Then

                                ElseIf _looks(I).Z < .BFE.LoBndZ(I) Then 'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119786)
                                    StageBoundaries(I) = 2
                                End If
                            Else
                                If _looks(I).Z < (.BE.LoBndZ(I)) Then

                                ElseIf _looks(I).Z > .BFE.HiBndZ(I) Then 'crossing value
                                    StP1 = Reporting.StringTable.ReadString(1119786)
                                    StageBoundaries(I) = 2
                                End If
                            End If
                        End With


                    ' Design 8 forces direction 2. Only a Z past BFH but short of BFE marks
                    ' futility (2), and every other region falls into an empty branch, so nothing
                    ' is recorded for it.
                    Case 8, 9
                        With _looks(KElim)
                            Dim StP1 As String
                            If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                            StP1 = Reporting.StringTable.ReadString(1119611)
                            If _looks(I).Z = -1.7E+308 Then
                                StP1 = ""
                            ElseIf _looks(0).AlternativeHypo = 2 Then
                                ' Same nesting as designs 5 and 6. Only the futility assignment is
                                ' kept, and the efficacy comparisons still pick the branch taken.
                                If _looks(I).Z > (.BFH.HiBndZ(I)) Then
                                    If _looks(I).Z > (.BE.HiBndZ(I)) Then

                                    ElseIf _looks(I).Z < (.BFE.LoBndZ(I)) Then
                                        StP1 = Reporting.StringTable.ReadString(1119866)
                                        StageBoundaries(I) = 2
                                    End If
                                ElseIf _looks(I).Z < (.BFE.LoBndZ(I)) Then
                                    If _looks(I).Z < (.BH.LoBndZ(I)) Then

                                    End If
                                Else
                                    If _looks(I).Z < (.BH.LoBndZ(I)) Then 'no cross

                                    ElseIf _looks(I).Z > (.BE.HiBndZ(I)) Then

                                    End If
                                End If
                            Else
                                ' Direction 1 mirror: below BFH.LoBndZ, a Z above BFE.HiBndZ marks
                                ' futility (2), unless it is already below BE.LoBndZ.
                                If _looks(I).Z < (.BFH.LoBndZ(I)) Then
                                    If _looks(I).Z < (.BE.LoBndZ(I)) Then

                                    ElseIf _looks(I).Z > (.BFE.HiBndZ(I)) Then
                                        StP1 = Reporting.StringTable.ReadString(1119866)
                                        StageBoundaries(I) = 2
                                    End If
                                ElseIf _looks(I).Z > (.BFE.HiBndZ(I)) Then
                                    If _looks(I).Z > (.BH.HiBndZ(I)) Then

                                    End If
                                Else
                                    If _looks(I).Z > (.BH.HiBndZ(I)) Then

                                    ElseIf _looks(I).Z < (.BE.LoBndZ(I)) Then

                                    End If
                                End If
                            End If
                        End With
                End Select

            Next I

        End Sub


    End Class
End Namespace
