' Builds the Z-value-by-look plot for a two-means group sequential design and classifies each
' look's observed Z against the boundaries held on the current look. CheckBoundaries walks looks 1
' to _groupCount. It compares each look's Z with the BE, BH, BFE and BFH boundary sets of
' _looks(CurLook) and writes crossing codes into _boundaryCrossed. BuildInformationPlot fills one
' plot row per stage and reads those codes as each row's ZType. It calls SetLineUpDown for line
' orientation before passing the rows to PlotFrameLayout. For designs 2, 5 and 8, CheckBoundaries
' sets _looks(0).AlternativeHypo to 2, and that value stays for later plots.
Imports Reporting
Imports Reporting.GroupSequentialModule
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.LegendStructures
Imports Reporting.Reporting2

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    ''' <summary>
    ''' Members take the default values 0, 1 and 2. These are the same numbers CheckBoundaries
    ''' writes into _boundaryCrossed for no crossing, efficacy and futility.
    ''' </summary>
    Public Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum

    ''' <summary>
    ''' Fills one PlotArrayType per stage with the observed Z, the four boundary values and the
    ''' information and sample sizes taken from look CurLook. It then appends the plot to the
    ''' output. Stages after CurLook get boundaries and an X position but no Z, so the whole
    ''' boundary schedule is drawn while data stop at the current look.
    ''' </summary>
    Private Sub BuildInformationPlot(ByRef CurLook As Integer)

        'This routine will produce a Z-value plot for a look

        Dim NumRows As Integer
        Dim ID As Integer
        Dim ID2 As Integer

        ' Row count comes from the design record in slot 0. A count of zero passes this check but
        ' draws nothing, because the plot call further down needs NumRows > 0.
        NumRows = _looks(0).NumStages

        If NumRows < 0 Then
            Exit Sub
        End If

        Dim PlotParms As SpInParmsType

        PlotParms.CurveFitFlag = 3
        PlotParms.Formtype = Enums._FormType.GrpSeqFrm
        PlotParms.VariableLabels = _labelSetId

        ' Each design 1 to 9 owns a pair of panel objects. ID supplies the plot subtype, display
        ' flags and the output setting. ID2 supplies the interactive-edit flag.
        Select Case _looks(0).GSDesign
            Case 1
                ID = 167
                ID2 = 168
            Case 2
                ID = 280
                ID2 = 281
            Case 3
                ID = 282
                ID2 = 283
            Case 4
                ID = 284
                ID2 = 285
            Case 5
                ID = 286
                ID2 = 287
            Case 6
                ID = 288
                ID2 = 289
            Case 7
                ID = 290
                ID2 = 291
            Case 8
                ID = 292
                ID2 = 293
            Case 9
                ID = 294
                ID2 = 295
        End Select

        PlotParms.NumGroups = 1
        ' ReDim to NumGroups gives indices 0..1. Groups are 1-based here, matching .Group = 1 on
        ' every row.
        ReDim PlotParms.GroupName(PlotParms.NumGroups)
        PlotParms.GroupName(1) = "Plot"
        PlotParms.EditInteractive = CInt(_panelObjects(ID2).V(0))
        PlotParms.Overlay = 0

        PlotParms.Labels.XVar = "Look"
        PlotParms.Labels.YVar = "Z-Value"
        PlotParms.Labels.LabelT = "Z-Value by Look"
        PlotParms.DataLabelVar = 0

        PlotParms.Labels.LabelX = PlotParms.Labels.XVar
        PlotParms.Labels.LabelY = PlotParms.Labels.YVar
        PlotParms.Labels.TextLabel1 = "" 'No subtitle
        PlotParms.OutMsg = PlotParms.Labels.LabelT

        PlotParms.Labels.LoadVariableInfo(0, 0, 0)

        PlotParms.PlotSubType = _panelObjects(ID).PlotSubType
        PlotParms.ShowRadiusPct = _panelObjects(ID).ShowRadiusPct
        PlotParms.ShowAlpha = _panelObjects(ID).ShowAlpha
        PlotParms.ShowNoInt = _panelObjects(ID).ShowNoInt

        '************************************************************
        'Initialize plot parameters
        PlotParms.NumRows = NumRows

        ' Zs is sized 0..NumRows, but the loop fills only 1..NumRows, so element 0 is left at its
        ' default.
        Dim Zs(NumRows) As PlotArrayType
        Dim i As Integer

        PlotParms.GSParms = CType(_groupSequential.GSParms.Clone, SPL_GSType)
        PlotParms.GSParms.GSPlotType = 3
        PlotParms.GSParms.CrossedEfficacy = 3
        PlotParms.GSParms.CrossedFutility = 2

        PlotParms.GSParms.GSDesign = _looks(0).GSDesign
        PlotParms.GSParms.GSDirection = _looks(0).AlternativeHypo

        '************************************************************
        'Initialize plot parameters
        ReDim PlotParms.GSParms.OrigLabel(9)
        ReDim PlotParms.GSParms.ActiveLabel(9)
        PlotParms.GSParms.OrigLabel(1) = "Futility Upper"
        PlotParms.GSParms.OrigLabel(2) = "Futility Lower"
        PlotParms.GSParms.OrigLabel(3) = "Efficacy Upper"
        PlotParms.GSParms.OrigLabel(4) = "Efficacy Lower"
        PlotParms.GSParms.OrigLabel(5) = "Inconclusive Upper"
        PlotParms.GSParms.OrigLabel(6) = "Inconclusive Lower"
        PlotParms.GSParms.OrigLabel(7) = "Data"

        If _looks(0).GSDesign = 1 Or
            _looks(0).GSDesign = 4 Then
            PlotParms.GSParms.OrigLabel(2) = "Efficacy Upper"
        End If

        If _looks(0).GSDesign = 7 Or
            _looks(0).GSDesign = 4 Then
            PlotParms.GSParms.OrigLabel(4) = "Futility Upper"
        End If


        ' Called only after the per-design overrides, so the active labels reflect the relabelled
        ' slots.
        PlotParms.GSParms.BuildActiveLabels()

        '************************************************************
        ReDim PlotParms.GSParms.LineUpDown(9)

        ' The ReDim just above leaves every entry at 0. SetLineUpDown sets only the entries its
        ' design needs, so any entry it skips stays 0.
        SetLineUpDown(PlotParms)

        For i = 1 To NumRows
            With Zs(i)
                .Text = _subjects(i).Row.ToString
                .W = 1
                .F = 1 'This is the scale factor
                ' Looks past the current one get the -1.7E+308 NA marker instead of a Z. Example:
                ' CurLook = 2 with 4 stages gives Z values for rows 1 and 2, and NA for rows 3 and
                ' 4.
                If i <= CurLook Then
                    .Y = _looks(i).Z
                Else
                    .Y = -1.7E+308 'NA
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' TestDirection 1 takes the Hi bound of BE and BFH and the Lo bound of BH and
                    ' BFE. TestDirection 0 swaps every Hi and Lo. Any other value sets none of the
                    ' four fields.
                    Select Case _looks(CurLook).BE.TestDirection
                        Case 1
                            'Upper = 1
                            .Eff1 = _looks(CurLook).BE.HiBndZ(i)
                            .Eff2 = _looks(CurLook).BH.LoBndZ(i)
                            .Fut1 = _looks(CurLook).BFE.LoBndZ(i)
                            .Fut2 = _looks(CurLook).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = _looks(CurLook).BE.LoBndZ(i)
                            .Eff2 = _looks(CurLook).BH.HiBndZ(i)
                            .Fut1 = _looks(CurLook).BFE.HiBndZ(i)
                            .Fut2 = _looks(CurLook).BFH.LoBndZ(i)
                    End Select

                    ' A boundary equal to _missingValue with either sign is turned into the same
                    ' -1.7E+308 NA marker used for missing Z values.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then '12-16-02
                        .Fut1 = -1.7E+308
                    End If
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then
                        .Fut2 = -1.7E+308
                    End If
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then
                        .Eff1 = -1.7E+308
                    End If
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then
                        .Eff2 = -1.7E+308
                    End If

                    '************************************************************
                    .Info = _looks(CurLook).InfoVal(i)
                    ' Total N is the sum of both group sizes at stage i, as recorded on the
                    ' current look.
                    .N = _looks(CurLook).N1(i) + _looks(CurLook).N2(i)
                    .N1 = _looks(CurLook).N1(i)
                    .N2 = _looks(CurLook).N2(i)
                    '************************************************************
                    .Look = i

                    ' ZType is copied from _boundaryCrossed, which CheckBoundaries fills. Crossing
                    ' markers are only as current as the last CheckBoundaries run.
                    .ZType = _boundaryCrossed(i) '12-3-01

                End With
                ' X is the information value of stage i from the current look's schedule, so the
                ' horizontal axis is information rather than the look number.
                If i > CurLook Then
                    .X = _looks(CurLook).InfoVal(i)
                Else
                    .X = .GS(0).Info
                End If
            End With
        Next i

        ' NumRows is set again just before output. The plot goes to _groupSequential's plot
        ' counter and file name, using panel object ID's V(0) setting.
        If NumRows > 0 Then
            PlotParms.NumRows = NumRows
            PlotFrameLayout.AppendOutputAndPlot(0, PlotParms, Zs, _groupSequential.NumPlots1,
                             _groupSequential.WmfName1,
                             _panelObjects(ID).V(0), _panel)
        End If

    End Sub

    ''' <summary>
    ''' Sets 0 or 1 in LineUpDown slots 2 to 5, depending on GSDesign and AlternativeHypo from
    ''' _looks(0). Designs 2, 5 and 8 ignore AlternativeHypo. For the other designs, an
    ''' AlternativeHypo other than 1 or 2 leaves the slots unchanged. An unknown design also leaves
    ''' them unchanged.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef PlotParms As SpInParmsType)

        Dim ida As Integer

        ida = _looks(0).AlternativeHypo
        Select Case _looks(0).GSDesign
            ' Design 1 has a single efficacy line, so only slot 2 is set. Its value flips with the
            ' alternative.
            Case 1
                Select Case ida
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0 'Efficacy upper line
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1 'Efficacy lower line
                End Select
                '*********************************************************

            Case 2
                ' Design 2 uses fixed values regardless of AlternativeHypo. CheckBoundaries forces
                ' AlternativeHypo to 2 for this design anyway.
                PlotParms.GSParms.LineUpDown(2) = 1 'Efficacy Upper
                PlotParms.GSParms.LineUpDown(3) = 0 'Efficacy Lower
            Case 3
                Select Case ida
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0 'Efficacy upper line
                        PlotParms.GSParms.LineUpDown(3) = 1 'Futility lower
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1
                        PlotParms.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                ' Within each two-case design, case 2 uses the opposite value in every slot that
                ' case 1 sets.
                Select Case ida
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0 'Efficacy upper line
                        PlotParms.GSParms.LineUpDown(4) = 1 'Inconclusive lower
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1 'Efficacy Lower
                        PlotParms.GSParms.LineUpDown(4) = 0 'Inconclusive Upper
                End Select
            Case 5
                PlotParms.GSParms.LineUpDown(2) = 1 'Efficacy Upper
                PlotParms.GSParms.LineUpDown(4) = 0 'Inconclusive Upper
                PlotParms.GSParms.LineUpDown(3) = 0 'Efficacy Lower
                PlotParms.GSParms.LineUpDown(5) = 1 'Inconclusive Lower
            Case 6
                Select Case ida
                    Case 1  '***** upper alternative *******************
                        PlotParms.GSParms.LineUpDown(2) = 0 'Efficacy upper line
                        PlotParms.GSParms.LineUpDown(4) = 1 'Inconclusive upper
                        PlotParms.GSParms.LineUpDown(3) = 1 'Futility lower
                        PlotParms.GSParms.LineUpDown(5) = 0 'inconclusive lower
                    Case 2  '***** two sided ***************************
                        PlotParms.GSParms.LineUpDown(2) = 1 'Efficacy Upper
                        PlotParms.GSParms.LineUpDown(4) = 0 'Inconclusive Upper
                        PlotParms.GSParms.LineUpDown(3) = 0 'Efficacy Lower
                        PlotParms.GSParms.LineUpDown(5) = 1 'Inconclusive Lower
                End Select
            Case 7
                Select Case ida
                    Case 1
                        PlotParms.GSParms.LineUpDown(4) = 1 'Futility Lower
                    Case 2
                        PlotParms.GSParms.LineUpDown(4) = 0 'Futility Upper
                End Select
            ' Design 8, like designs 2 and 5, has fixed values that do not depend on ida.
            Case 8 '8-8-02
                PlotParms.GSParms.LineUpDown(4) = 0 'Futility Upper
                PlotParms.GSParms.LineUpDown(5) = 1 'Inconclusive Lower
            Case 9 '3-12-03
                Select Case ida
                    Case 1 '***** upper alternative
                        PlotParms.GSParms.LineUpDown(4) = 1 'Futility Lower
                        PlotParms.GSParms.LineUpDown(5) = 0 'Inconclusive Upper
                    Case 2 '************ two-sided
                        PlotParms.GSParms.LineUpDown(4) = 0 'Futility Upper
                        PlotParms.GSParms.LineUpDown(5) = 1 'Inconclusive Lower
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' For every look 1 to _groupCount, compares that look's Z with the boundary arrays of
    ''' _looks(CurLook) at index Look, and records crossings in _boundaryCrossed. AlternativeHypo 2
    ''' means efficacy is tested against Hi bounds, and any other value means Lo bounds. This
    ''' routine writes only 1 or 2, and never clears an entry for a look that does not cross.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal CurLook As Integer)

        Dim Look As Integer
        Dim Str1 As String
        Dim Str2 As String
        Dim Str3 As String
        Dim Str4 As String
        Dim Str5 As String
        Dim Str6 As String

        ' Sets the cumulative spent value at index 0 of the current look's BE set to zero before
        ' the loop.
        _looks(CurLook).BE.LoSpentCum(0) = 0

        ' The loop runs to _groupCount, not to CurLook. Looks without data are skipped by their NA
        ' Z inside each case.
        For Look = 1 To _groupCount
            'USER GUIDE Section 9.6.1.5
            Select Case _looks(0).GSDesign
                'USER GUIDE Section 9.6.1.5.1
                Case 1
                    With _looks(CurLook)
                        Str1 = "Good for efficacy."
                        ' Z is exactly -1.7E+308 when the look has no data. Continue For moves to
                        ' the next look and records nothing.
                        If _looks(Look).Z = -1.7E+308 Then
                            Str1 = ""
                            Continue For
                        End If
                        ' Example: AlternativeHypo = 2, BE.HiBndZ(Look) = 2.0 and Z = 2.3 gives
                        ' code 1. With any other alternative, the same look needs Z below
                        ' BE.LoBndZ(Look) instead.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(Look).Z > .BE.HiBndZ(Look) Then
                                Str1 = "Cross to efficacy."
                                _boundaryCrossed(Look) = 1
                            End If
                        Else
                            If _looks(Look).Z < .BE.LoBndZ(Look) Then
                                Str1 = "Cross to efficacy."
                                _boundaryCrossed(Look) = 1
                            End If
                        End If
                        'USER GUIDE Section 9.6.1.5.2
                    End With
                Case 2, 3
                    With _looks(CurLook)
                        '10-14-02
                        If _looks(0).GSDesign = 2 Then
                            ' Overwrites the shared design record, so later calls, including the
                            ' GSDirection set in BuildInformationPlot, see a two-sided
                            ' alternative.
                            _looks(0).AlternativeHypo = 2
                        End If

                        Str2 = "Good for efficacy."
                        If _looks(Look).Z = -1.7E+308 Then
                            Str2 = ""
                            Continue For
                        End If

                        ' Efficacy is checked before futility, so a Z beyond both bounds counts as
                        ' efficacy. In designs 2 and 3, both kinds of crossing record code 1.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(Look).Z > .BE.HiBndZ(Look) Then
                                Str2 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                _boundaryCrossed(Look) = 1
                            ElseIf _looks(Look).Z < .BH.LoBndZ(Look) Then
                                Str2 = "Cross into futility region."
                                _boundaryCrossed(Look) = 1
                            End If
                        Else
                            If _looks(Look).Z < .BE.LoBndZ(Look) Then
                                Str2 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                _boundaryCrossed(Look) = 1
                            ElseIf _looks(Look).Z > .BH.HiBndZ(Look) Then
                                Str2 = "Cross into futility region."
                                _boundaryCrossed(Look) = 1
                            End If
                        End If
                    End With
                Case 4
                    With _looks(CurLook)
                        Str3 = "Good for efficacy."
                        If _looks(Look).Z = -1.7E+308 Then
                            Str3 = ""
                            Continue For
                        End If

                        ' Same order as designs 2 and 3, but the futility test uses BFE and
                        ' records code 2 rather than 1.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(Look).Z > .BE.HiBndZ(Look) Then
                                Str3 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                _boundaryCrossed(Look) = 1
                            ElseIf _looks(Look).Z < .BFE.LoBndZ(Look) Then
                                Str3 = "Cross into futility region."
                                _boundaryCrossed(Look) = 2
                            End If
                        Else
                            If _looks(Look).Z < .BE.LoBndZ(Look) Then
                                Str3 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                _boundaryCrossed(Look) = 1
                            ElseIf _looks(Look).Z > .BFE.HiBndZ(Look) Then
                                Str3 = "Cross into futility region."
                                _boundaryCrossed(Look) = 2
                            End If
                        End If
                    End With
                'USER GUIDE Section 9.6.1.5.6
                Case 5, 6
                    With _looks(CurLook)
                        '10-14-02
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If

                        Str4 = "Good for efficacy."

                        If _looks(Look).Z = -1.7E+308 Then
                            Str4 = ""
                            Continue For
                        End If
                        ' Example with AlternativeHypo = 2: BFH.Hi = 1.0, BE.Hi = 2.5, BFE.Lo =
                        ' 0.5, BH.Lo = -2.0. Z = 2.8 is above BFH.Hi and BE.Hi, so it records code
                        ' 1. Z = -2.3 fails the first two tests and is below BH.Lo, so it records
                        ' code 1 in the final branch.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(Look).Z > .BFH.HiBndZ(Look) Then
                                If _looks(Look).Z > .BE.HiBndZ(Look) Then
                                    Str4 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                    _boundaryCrossed(Look) = 1
                                ElseIf _looks(Look).Z < .BFE.LoBndZ(Look) Then
                                    Str4 = "Cross into efficacy upper futility region."
                                    _boundaryCrossed(Look) = 2
                                End If
                            ElseIf _looks(Look).Z < .BFE.LoBndZ(Look) Then
                                If _looks(Look).Z < .BH.LoBndZ(Look) Then
                                    Str4 = "Cross into efficacy upper futility region."
                                    _boundaryCrossed(Look) = 1
                                End If
                            Else
                                If _looks(Look).Z < .BH.LoBndZ(Look) Then
                                    Str4 = "Cross into futility region."
                                    _boundaryCrossed(Look) = 1
                                ElseIf _looks(Look).Z > .BE.HiBndZ(Look) Then
                                    Str4 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                    _boundaryCrossed(Look) = 1
                                End If
                            End If
                        Else
                            ' Mirror of the upper branch, with every comparison reversed and Hi
                            ' and Lo swapped. Only the case that is outside BFH and inside the BFE
                            ' futility bound records code 2.
                            If _looks(Look).Z < .BFH.LoBndZ(Look) Then
                                If _looks(Look).Z < .BE.LoBndZ(Look) Then
                                    Str4 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                    _boundaryCrossed(Look) = 1
                                ElseIf _looks(Look).Z > .BFE.HiBndZ(Look) Then
                                    Str4 = "Cross into efficacy lower futility region."
                                    _boundaryCrossed(Look) = 2
                                End If
                            ElseIf _looks(Look).Z > .BFE.HiBndZ(Look) Then
                                If _looks(Look).Z > .BH.HiBndZ(Look) Then
                                    Str4 = "Cross into efficacy lower futility region."
                                    _boundaryCrossed(Look) = 1
                                End If
                            ElseIf _looks(Look).Z > .BH.HiBndZ(Look) Then
                                Str4 = "Cross into futility region."
                                _boundaryCrossed(Look) = 1
                            ElseIf _looks(Look).Z < .BE.LoBndZ(Look) Then
                                Str4 = "Cross to efficacy. Inconclusive region ends due to stopping early."
                                _boundaryCrossed(Look) = 1
                            End If
                        End If
                    End With
                'USER GUIDE Section 9.6.1.5.8
                Case 7
                    With _looks(CurLook)
                        Str5 = "Good for efficacy."

                        If _looks(Look).Z = -1.7E+308 Then
                            Str5 = ""
                            Continue For
                        End If

                        ' The empty efficacy branch means nothing is recorded for a crossing to
                        ' efficacy. It also stops the futility test from running. Example: BE.Hi =
                        ' 2.5, BFE.Lo = 0.3. Z = 2.8 records nothing, and Z = 0.1 records code 2.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(Look).Z > .BE.HiBndZ(Look) Then
                            ElseIf _looks(Look).Z < .BFE.LoBndZ(Look) Then
                                Str5 = "Cross into futility region."
                                _boundaryCrossed(Look) = 2
                            End If
                        Else
                            If _looks(Look).Z < .BE.LoBndZ(Look) Then
                            ElseIf _looks(Look).Z > .BFE.HiBndZ(Look) Then
                                Str5 = "Cross into futility region."
                                _boundaryCrossed(Look) = 2
                            End If
                        End If
                    End With
                Case 8, 9
                    With _looks(CurLook)
                        '10-14-02
                        If _looks(0).GSDesign = 8 Then
                            'Alternative hypothesis is two-sided
                            _looks(0).AlternativeHypo = 2
                        End If
                        Str6 = "Good for efficacy."
                        If _looks(Look).Z = -1.7E+308 Then
                            Str6 = ""
                            Continue For
                        End If

                        ' Keeps the nesting of designs 5 and 6, but only one path per alternative
                        ' records anything. That path is futility code 2 when Z is outside BFH and
                        ' inside the BFE bound without crossing BE. All other branches are empty.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(Look).Z > .BFH.HiBndZ(Look) Then
                                If _looks(Look).Z > .BE.HiBndZ(Look) Then
                                ElseIf _looks(Look).Z < .BFE.LoBndZ(Look) Then
                                    Str6 = "Cross into futility region."
                                    _boundaryCrossed(Look) = 2
                                End If
                            ElseIf _looks(Look).Z < .BFE.LoBndZ(Look) Then
                                If _looks(Look).Z < .BH.LoBndZ(Look) Then
                                End If
                            Else
                                If _looks(Look).Z < .BH.LoBndZ(Look) Then
                                ElseIf _looks(Look).Z > .BE.HiBndZ(Look) Then
                                End If
                            End If
                        Else
                            ' Lower-side mirror. Z below BFH.Lo, not below BE.Lo and above BFE.Hi
                            ' records code 2, and every other outcome leaves the entry unchanged.
                            If _looks(Look).Z < .BFH.LoBndZ(Look) Then
                                If _looks(Look).Z < .BE.LoBndZ(Look) Then
                                ElseIf _looks(Look).Z > .BFE.HiBndZ(Look) Then
                                    Str6 = "Cross into futility region."
                                    _boundaryCrossed(Look) = 2
                                End If
                            ElseIf _looks(Look).Z > .BFE.HiBndZ(Look) Then
                                If _looks(Look).Z > .BH.HiBndZ(Look) Then
                                End If
                            Else
                                If _looks(Look).Z > .BH.HiBndZ(Look) Then
                                ElseIf _looks(Look).Z < .BE.LoBndZ(Look) Then
                                End If
                            End If
                        End If
                    End With
            End Select
        Next Look
    End Sub
End Class
End Namespace
