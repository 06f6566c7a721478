' Builds the group sequential information plot. FlagBoundaryCrossings compares each look's Z with
' stored boundaries and records efficacy or futility crossings in BoundaryCrossings.
' BuildInformationPlot then builds one plot row per stage, copying those flags into each row along
' with boundaries, information and sample sizes, and passes everything to
' PlotFrameLayout.AppendOutputAndPlot. SetLineUpDown fills a per-slot direction table from the
' design and alternative hypothesis. FlagBoundaryCrossings must run first for the ZType flags to
' be current, and for designs 2, 5 and 8 it rewrites _looks(0).AlternativeHypo to 2, which the
' other two methods read; -1.7E+308 marks a stage with no value throughout.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp
    ''' <summary>
    ''' Crossing outcome kept per look in BoundaryCrossings. With no explicit values the members are
    ''' 0, 1 and 2, and FlagBoundaryCrossings only ever writes the last two, so NoCross can only
    ''' come from whatever filled the array before.
    ''' </summary>
    Public Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum

    ''' <summary>
    ''' Fills SPInSpecs with labels, panel defaults and a cloned group sequential setup, builds
    ''' PlotArray rows 1 to NumStages, and passes both to the plot layout. MaxPhase1 picks the look
    ''' whose boundary arrays feed every row, and it splits stages into observed ones, which plot
    ''' their Z, and later ones, which get the no-value mark. It is ByRef but never assigned here.
    ''' </summary>
    Private Sub BuildInformationPlot(ByRef MaxPhase1 As Integer)
        'This procedure fills the plot area with all of the information.

        Dim SPInSpecs As LegendStructures.SpInParmsType
        Dim PlotArray() As LegendStructures.PlotArrayType
        Dim I, ZoneActiveRow, FutileActiveRow, NumStages As Integer

        NumStages = _looks(0).NumStages
        ' A negative count exits before any setup; zero still runs the setup, but the loop is
        ' empty and the final plot call is skipped.
        If NumStages < 0 Then Exit Sub

        SPInSpecs.CurveFitFlag = 3 'Don't make a curve fit for group sequential.
        SPInSpecs.Formtype = Enums._FormType.GrpSeqFrm
        SPInSpecs.VariableLabels = _variableLabels

        'Select the control parameters from the panel.
        Select Case _looks(0).GSDesign
            ' Each design from 1 to 9 maps to a fixed pair of _panelObjects rows. Any other design
            ' leaves both indices at 0, so row 0 of _panelObjects is read below.
            Case 1
                FutileActiveRow = 167
                ZoneActiveRow = 168
            Case 2
                FutileActiveRow = 280
                ZoneActiveRow = 281
            Case 3
                FutileActiveRow = 282
                ZoneActiveRow = 283
            Case 4
                FutileActiveRow = 284
                ZoneActiveRow = 285
            Case 5
                FutileActiveRow = 286
                ZoneActiveRow = 287
            Case 6
                FutileActiveRow = 288
                ZoneActiveRow = 289
            Case 7
                FutileActiveRow = 290
                ZoneActiveRow = 291
            Case 8
                FutileActiveRow = 292
                ZoneActiveRow = 293
            Case 9
                FutileActiveRow = 294
                ZoneActiveRow = 295
        End Select

        SPInSpecs.NumGroups = 1
        ' ReDim with 1 gives indices 0 and 1; groups are numbered from 1, so slot 0 stays empty.
        ReDim SPInSpecs.GroupName(SPInSpecs.NumGroups)

        SPInSpecs.GroupName(1) = StringTable.ReadString(121486)
        ' The zone row supplies only this interactive-edit flag, while the futility row supplies
        ' the display defaults below and the V(0) argument of the plot call.
        SPInSpecs.EditInteractive = _panelObjects(ZoneActiveRow).V(0)

        'group sequential does not have overlay option but leave it set for now
        SPInSpecs.Overlay = 0

        'Labels
        SPInSpecs.Labels.XVar = StringTable.ReadString(193437)
        SPInSpecs.Labels.YVar = StringTable.ReadString(567892)
        SPInSpecs.Labels.LabelT = StringTable.ReadString(567922)

        SPInSpecs.DataLabelVar = 0
        SPInSpecs.Labels.LabelX = SPInSpecs.Labels.XVar
        SPInSpecs.Labels.LabelY = SPInSpecs.Labels.YVar
        SPInSpecs.Labels.TextLabel1 = ""
        SPInSpecs.OutMsg = SPInSpecs.Labels.LabelT

        'Basic labels.
        SPInSpecs.Labels.LoadVariableInfo(0, 0, 0)

        'Pick the Defaults from the sheet.
        SPInSpecs.PlotSubType = _panelObjects(FutileActiveRow).PlotSubType
        SPInSpecs.ShowRadiusPct = _panelObjects(FutileActiveRow).ShowRadiusPct
        SPInSpecs.ShowAlpha = _panelObjects(FutileActiveRow).ShowAlpha
        SPInSpecs.ShowNoInt = _panelObjects(FutileActiveRow).ShowNoInt

        SPInSpecs.NumRows = NumStages
        ' Indices run 0 to NumStages and rows are filled from 1, so each row index equals its look
        ' number and slot 0 is unused.
        ReDim PlotArray(NumStages)

        'Group sequential specific items.
        SPInSpecs.GSParms = CType(_groupSequence.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)

        SPInSpecs.GSParms.GSPlotType = 3

        SPInSpecs.GSParms.CrossedEfficacy = 3
        SPInSpecs.GSParms.CrossedFutility = 2

        SPInSpecs.GSParms.GSDesign = _looks(0).GSDesign
        SPInSpecs.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Both label arrays get ten slots, 0 to 9. Only slots 1 to 7 receive text, so 0, 8 and 9
        ' stay Nothing.
        SPInSpecs.GSParms.OrigLabel = New String(9) {}
        SPInSpecs.GSParms.ActiveLabel = New String(9) {}

        SPInSpecs.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        SPInSpecs.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        SPInSpecs.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        SPInSpecs.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        SPInSpecs.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        SPInSpecs.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        SPInSpecs.GSParms.OrigLabel(7) = StringTable.ReadString(568004)

        ' Designs 1 and 4 replace label 2 and designs 4 and 7 replace label 4, so design 4 gets
        ' both replacements; these overrides are in place before BuildActiveLabels is called.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            SPInSpecs.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If

        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            SPInSpecs.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If

        SPInSpecs.GSParms.BuildActiveLabels()

        ' Ten zeroed slots, 0 to 9. SetLineUpDown writes only slots 2 to 5, so every other slot,
        ' and any slot a design leaves alone, stays 0.
        SPInSpecs.GSParms.LineUpDown = New Integer(9) {}

        'Group Sequential Line Up Down.
        SetLineUpDown(SPInSpecs)

        ' Each stage becomes one row with W, F and Group fixed at 1 and a single GS record; _looks
        ' and _subjects must hold index NumStages. For example, NumStages 5 and MaxPhase1 3 give
        ' rows 4 and 5 Y = -1.7E+308, yet they still receive bounds, information and X from look
        ' 3.
        For I = 1 To NumStages
            PlotArray(I).Text = _subjects(I).Row.ToString
            PlotArray(I).W = 1
            PlotArray(I).F = 1
            If I <= MaxPhase1 Then
                PlotArray(I).Y = _looks(I).Z
            Else
                PlotArray(I).Y = -1.7E+308
            End If
            PlotArray(I).Group = 1
            ReDim PlotArray(I).GS(0)

            With PlotArray(I).GS(0)

                'Transfer the information here.
                'The Main information that the procedures need are the lower bounds for
                'Efficacy and Futility and the upper bounds for Efficacy and Futility.

                'Find the lower and upper bounds for zone.
                Select Case _looks(MaxPhase1).BE.TestDirection
                    Case 1
                        .Eff1 = _looks(MaxPhase1).BE.HiBndZ(I)
                        .Eff2 = _looks(MaxPhase1).BH.LoBndZ(I)
                        .Fut1 = _looks(MaxPhase1).BFE.LoBndZ(I)
                        .Fut2 = _looks(MaxPhase1).BFH.HiBndZ(I)
                    Case 0
                        .Eff1 = _looks(MaxPhase1).BE.LoBndZ(I)
                        .Eff2 = _looks(MaxPhase1).BH.HiBndZ(I)
                        .Fut1 = _looks(MaxPhase1).BFE.HiBndZ(I)
                        .Fut2 = _looks(MaxPhase1).BFH.LoBndZ(I)
                End Select

                'Checks for missing values.
                If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                ' As for Fut1, either sign of _missingValue becomes -1.7E+308, the same mark used
                ' for unobserved Y, so absent values reach the plot in one form.
                If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                .Info = _looks(MaxPhase1).InfoVal(I)
                ' N and N1 are both taken from N1(I) of the MaxPhase1 look.
                .N = _looks(MaxPhase1).N1(I)

                .N1 = _looks(MaxPhase1).N1(I)
                .N2 = _looks(MaxPhase1).N2(I)
                .Look = I
                ' Copies the flag FlagBoundaryCrossings left for stage I, so that method must have
                ' run on the current looks before this one.
                .ZType = BoundaryCrossings(I)

                ' Both branches give the same X, because .Info was just set from
                ' _looks(MaxPhase1).InfoVal(I).
                If I > MaxPhase1 Then
                    PlotArray(I).X = _looks(MaxPhase1).InfoVal(I)
                Else
                    PlotArray(I).X = PlotArray(I).GS(0).Info
                End If

            End With
        Next I

        ' The plot is appended only when at least one stage exists; NumRows is set again to the
        ' NumStages value assigned earlier.
        If NumStages > 0 Then
            SPInSpecs.NumRows = NumStages
            Call PlotFrameLayout.AppendOutputAndPlot(0, SPInSpecs, PlotArray, _groupSequence.NumPlots1, _groupSequence.WmfName1, _panelObjects(FutileActiveRow).V(0), _panelForm)
        End If


    End Sub

    '------------
    '

    Private Sub SetLineUpDown(ByRef SPInSpecs As LegendStructures.SpInParmsType)
        'Find the direction for the groupsequential line up down

        Dim AltHypo As Integer

        ' Writes 0 or 1 into chosen slots of SPInSpecs.GSParms.LineUpDown by design and
        ' AlternativeHypo, through ByRef so the writes land in the caller's SPInSpecs. Designs 2,
        ' 5 and 8 write fixed values whatever AltHypo is. The others treat AltHypo 1 and 2 as
        ' mirror images, and any other AltHypo or design writes nothing, leaving the zeros set up
        ' by BuildInformationPlot.
        AltHypo = _looks(0).AlternativeHypo

        'Look at the gs design first.
        Select Case _looks(0).GSDesign
            ' Design 1 touches slot 2 only and design 7 slot 4 only. For example, design 3 with
            ' AltHypo 1 gives slot 2 = 0 and slot 3 = 1, and with AltHypo 2 gives 1 and 0.
            Case 1
                Select Case AltHypo
                    Case 1
                        SPInSpecs.GSParms.LineUpDown(2) = 0
                    Case 2
                        SPInSpecs.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                ' These fixed values equal design 3 with AltHypo 2, matching
                ' FlagBoundaryCrossings, which forces AlternativeHypo to 2 for design 2.
                SPInSpecs.GSParms.LineUpDown(2) = 1
                SPInSpecs.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case AltHypo
                    Case 1
                        SPInSpecs.GSParms.LineUpDown(2) = 0
                        SPInSpecs.GSParms.LineUpDown(3) = 1
                    Case 2
                        SPInSpecs.GSParms.LineUpDown(2) = 1
                        SPInSpecs.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case AltHypo
                    Case 1
                        SPInSpecs.GSParms.LineUpDown(2) = 0
                        SPInSpecs.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPInSpecs.GSParms.LineUpDown(2) = 1
                        SPInSpecs.GSParms.LineUpDown(4) = 0
                End Select

            Case 5
                ' Same values as design 6 with AltHypo 2; design 5 is also forced to
                ' AlternativeHypo 2 when crossings are flagged.
                SPInSpecs.GSParms.LineUpDown(2) = 1
                SPInSpecs.GSParms.LineUpDown(4) = 0
                SPInSpecs.GSParms.LineUpDown(3) = 0
                SPInSpecs.GSParms.LineUpDown(5) = 1
            Case 6
                Select Case AltHypo
                    Case 1
                        SPInSpecs.GSParms.LineUpDown(2) = 0
                        SPInSpecs.GSParms.LineUpDown(4) = 1
                        SPInSpecs.GSParms.LineUpDown(3) = 1
                        SPInSpecs.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPInSpecs.GSParms.LineUpDown(2) = 1
                        SPInSpecs.GSParms.LineUpDown(4) = 0
                        SPInSpecs.GSParms.LineUpDown(3) = 0
                        SPInSpecs.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                Select Case AltHypo
                    Case 1
                        SPInSpecs.GSParms.LineUpDown(4) = 1

                    Case 2
                        SPInSpecs.GSParms.LineUpDown(4) = 0
                End Select

            Case 8
                ' Same values as design 9 with AltHypo 2, the direction design 8 is forced to when
                ' crossings are flagged.
                SPInSpecs.GSParms.LineUpDown(4) = 0
                SPInSpecs.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case AltHypo
                    Case 1
                        SPInSpecs.GSParms.LineUpDown(4) = 1
                        SPInSpecs.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPInSpecs.GSParms.LineUpDown(4) = 0
                        SPInSpecs.GSParms.LineUpDown(5) = 1
                End Select

        End Select

    End Sub
    '-----

    Private Sub FlagBoundaryCrossings(ByVal CurRow As Integer)
        ' Scans looks 1 to Count and tests each look's Z against the boundary arrays of look
        ' CurRow at the scanned look's index. Z equal to -1.7E+308 is skipped, and a look that
        ' crosses nothing is not written, so its entry keeps its earlier value. With
        ' AlternativeHypo 2 efficacy is tested above the BE upper bound; any other value mirrors
        ' every comparison.
        Dim IntBnd As Integer
        Dim NameBnd As String

        _looks(CurRow).BE.LoSpentCum(0) = 0
        For IntBnd = 1 To Count
            Select Case _looks(0).GSDesign
                ' Single efficacy bound. For example, with AlternativeHypo 2, Z = 2.4 against
                ' BE.HiBndZ 2.2 flags CrossEfficacy, while Z = 2.0 leaves the entry untouched.
                Case 1
                    NameBnd = StringTable.ReadString(1119611)
                    If _looks(IntBnd).Z = -1.7E+308 Then
                        NameBnd = "" 'Blank.
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119628)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        End If
                    Else
                        If _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119628)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        End If
                    End If
                Case 2, 3
                    ' Design 2 sets AlternativeHypo to 2 on _looks(0) itself, a lasting change
                    ' later read by SetLineUpDown and by BuildInformationPlot for GSDirection;
                    ' design 3 keeps its own value. Passing either the BE bound or the
                    ' opposite-side BH bound counts as efficacy.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                    NameBnd = StringTable.ReadString(1119611)
                    If _looks(IntBnd).Z = -1.7E+308 Then
                        NameBnd = "" 'Blank.
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119679)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BH.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119716)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        End If
                    Else
                        If _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119679)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BH.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119716)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        End If
                    End If
                Case 4
                    NameBnd = StringTable.ReadString(1119611)
                    If _looks(IntBnd).Z = -1.7E+308 Then
                        NameBnd = "" 'Blank.
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Z past the BE bound is efficacy; otherwise Z past the BFE bound on the
                        ' other side is futility. For example, with AlternativeHypo 2, Z = -0.5
                        ' against BFE.LoBndZ 0 flags CrossFutility.
                        If _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119753)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BFE.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119786)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                        End If
                    Else
                        If _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119753)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BFE.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119786)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                        End If
                    End If
                Case 5, 6
                    ' Design 5 is forced to AlternativeHypo 2 like design 2. In the two-sided
                    ' order, Z above the BFH upper bound then splits into efficacy above BE upper
                    ' or futility below BFE lower. Z below BFE lower counts only if also below BH
                    ' lower, and the last two tests catch BH lower and BE upper crossings alone.
                    ' For example, BFH.HiBndZ 0.5, BE.HiBndZ 2.5 and Z = 2.8 give CrossEfficacy.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                    NameBnd = StringTable.ReadString(1119611)
                    If _looks(IntBnd).Z = -1.7E+308 Then
                        NameBnd = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Two sided the rejection region is outside the 2 bounds.
                        If _looks(IntBnd).Z > _looks(CurRow).BFH.HiBndZ(IntBnd) Then
                            If _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119819)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                            ElseIf _looks(IntBnd).Z < _looks(CurRow).BFE.LoBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119866)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BFE.LoBndZ(IntBnd) Then
                            If _looks(IntBnd).Z < _looks(CurRow).BH.LoBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119950)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                            End If
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BH.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119716)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119679)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        End If
                    Else
                        'One sided direction is outside the interior of the rejection region.
                        If _looks(IntBnd).Z < _looks(CurRow).BFH.LoBndZ(IntBnd) Then
                            ' Mirror of the two-sided branch, with every comparison reversed and
                            ' lower and upper bounds swapped.
                            If _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119819)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                            ElseIf _looks(IntBnd).Z > _looks(CurRow).BFE.HiBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119866)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BFE.HiBndZ(IntBnd) Then
                            If _looks(IntBnd).Z > _looks(CurRow).BH.HiBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119950)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                            End If
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BH.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119716)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119679)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossEfficacy
                        End If
                    End If

                Case 7
                    NameBnd = StringTable.ReadString(1119611)
                    If _looks(IntBnd).Z = -1.7E+308 Then
                        NameBnd = "" 'Blank.
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Only futility is flagged for design 7. A Z past the BE bound takes this
                        ' first branch, which assigns nothing, so the futility test applies only
                        ' to Z inside that bound.
                        If _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BFE.LoBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119786)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                        End If
                    Else
                        If _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BFE.HiBndZ(IntBnd) Then
                            NameBnd = StringTable.ReadString(1119786)
                            BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                        End If
                    End If

                Case 8, 9
                    ' Design 8 is forced to AlternativeHypo 2 like designs 2 and 5. Only the
                    ' futility tests assign here: Z must be past the BFH bound on one side, not
                    ' past the BE bound, and past the BFE bound on the other side.
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                    NameBnd = StringTable.ReadString(1119611)
                    If _looks(IntBnd).Z = -1.7E+308 Then
                        NameBnd = "" 'Blank.
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(IntBnd).Z > _looks(CurRow).BFH.HiBndZ(IntBnd) Then
                            If _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                            ElseIf _looks(IntBnd).Z < _looks(CurRow).BFE.LoBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119866)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BFE.LoBndZ(IntBnd) Then
                            If _looks(IntBnd).Z < _looks(CurRow).BH.LoBndZ(IntBnd) Then
                            End If
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BH.LoBndZ(IntBnd) Then
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BE.HiBndZ(IntBnd) Then
                        End If
                    Else
                        ' Mirror of the branch above with comparisons reversed; again only the BFE
                        ' test assigns, flagging CrossFutility.
                        If _looks(IntBnd).Z < _looks(CurRow).BFH.LoBndZ(IntBnd) Then
                            If _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                            ElseIf _looks(IntBnd).Z > _looks(CurRow).BFE.HiBndZ(IntBnd) Then
                                NameBnd = StringTable.ReadString(1119866)
                                BoundaryCrossings(IntBnd) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BFE.HiBndZ(IntBnd) Then
                            If _looks(IntBnd).Z > _looks(CurRow).BH.HiBndZ(IntBnd) Then
                            End If
                        ElseIf _looks(IntBnd).Z > _looks(CurRow).BH.HiBndZ(IntBnd) Then
                        ElseIf _looks(IntBnd).Z < _looks(CurRow).BE.LoBndZ(IntBnd) Then
                        End If
                    End If
            End Select


        Next IntBnd

    End Sub

End Class
End Namespace
