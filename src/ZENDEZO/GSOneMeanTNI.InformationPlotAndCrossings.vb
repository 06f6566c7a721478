' Builds the interactive information chart for a group-sequential one-mean design and classifies
' each look's Z statistic against that design's boundaries. CheckBoundaries walks every look,
' compares its Z with the efficacy and futility bounds held by the chosen look, and records a code
' per look in BoundaryIndexes. PlotInformationChart copies that code into each plotted row's
' ZType, so a look's crossing appears in the chart only if CheckBoundaries has already run. Both
' read the design code from _looks(0).GSDesign and the side from _looks(0).AlternativeHypo.
' CheckBoundaries overwrites AlternativeHypo with 2 for designs 2, 5 and 8, which later changes
' the plot's GSDirection and SetLineUpDown. A Z of -1.7E+308 marks a look with no observed value
' throughout.
Option Strict Off
Option Explicit On

Imports ZENDEZO

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI


    ''' <summary>
    ''' Members take the values 0, 1 and 2 in order. PlotInformationChart compares BE.TestDirection
    ''' against NoCross and CrossEfficacy to pick which side of each bound to plot, and stores
    ''' CrossFutility (2) in GSParms.CrossedFutility.
    ''' </summary>
    Public Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum


    ''' <summary>
    ''' Fills one plot row per stage. Each row holds the observed Z, or a missing marker for looks
    ''' after NumLook. It also holds four boundaries from look NumLook, converted by ConvertZtoT
    ''' with that stage's df, plus the stage's information, sample sizes and crossing code. It then
    ''' passes the rows and parameters to AppendOutputAndPlot.
    ''' </summary>
    Private Sub PlotInformationChart(ByRef NumLook As Integer)
        Dim PlotSeq As Integer
        Dim PlotPB As Integer
        Dim PI As Integer
        Dim i As Integer


        ' Rows are indexed 1 to PI, so element 0 of outarray below is never filled.
        PI = _looks(0).NumStages 'Number of looks

        ' A stage count of zero does not exit here, but the loop then runs no times and the PI > 0
        ' test skips the plot call.
        If PI < 0 Then Exit Sub

        Dim inparm As Reporting.LegendStructures.SpInParmsType

        inparm.CurveFitFlag = 3 'Set interactive analysis

        inparm.Formtype = Enums._FormType.GrpSeqFrm
        inparm.VariableLabels = _variableLabels

        'Set the panel object to be filled
        Select Case _looks(0).GSDesign
            ' Each design code from 1 to 9 picks a pair of panel indices: PlotPB supplies display
            ' options and receives the output, and PlotSeq supplies the edit-interactive value.
            ' Any other code leaves both at 0.
            Case Is = 1
                PlotPB = 167
                PlotSeq = 168
            Case Is = 2
                PlotPB = 280
                PlotSeq = 281
            Case Is = 3
                PlotPB = 282
                PlotSeq = 283
            Case Is = 4
                PlotPB = 284
                PlotSeq = 285
            Case Is = 5
                PlotPB = 286
                PlotSeq = 287
            Case Is = 6
                PlotPB = 288
                PlotSeq = 289
            Case Is = 7
                PlotPB = 290
                PlotSeq = 291
            Case Is = 8
                PlotPB = 292
                PlotSeq = 293
            Case Is = 9
                PlotPB = 294
                PlotSeq = 295
        End Select

        inparm.NumGroups = 1

        ' ReDim to NumGroups gives indices 0 and 1; groups are numbered from 1, so only index 1 is
        ' named.
        ReDim inparm.GroupName(inparm.NumGroups)
        inparm.GroupName(1) = "Probability Scale"

        inparm.EditInteractive = PanelObjects(PlotSeq).V(0)

        inparm.Overlay = 0

        inparm.Labels.XVar = "N"
        inparm.Labels.YVar = "Z"
        inparm.Labels.LabelT = "Lower T1 Plot"


        inparm.DataLabelVar = 0 'Indicate that Text() holds X values


        inparm.Labels.LabelX = inparm.Labels.XVar
        inparm.Labels.LabelY = inparm.Labels.YVar
        inparm.Labels.TextLabel1 = ""

        inparm.OutMsg = inparm.Labels.LabelT

        inparm.Labels.LoadVariableInfo(False, 0, 0)


        inparm.PlotSubType = PanelObjects(PlotPB).PlotSubType
        inparm.ShowRadiusPct = PanelObjects(PlotPB).ShowRadiusPct
        inparm.ShowAlpha = PanelObjects(PlotPB).ShowAlpha
        inparm.ShowNoInt = PanelObjects(PlotPB).ShowNoInt
        inparm.NumRows = PI

        ' Declaring with PI gives indices 0 to PI, matching the 1-based loop below.
        Dim outarray(PI) As Reporting.LegendStructures.PlotArrayType
        ' The plot-specific settings below are made on a clone, not on SequentialParams.GSParms
        ' itself.
        inparm.GSParms = SequentialParams.GSParms.Clone

        inparm.GSParms.GSPlotType = 3
        inparm.GSParms.CrossedEfficacy = 3
        inparm.GSParms.CrossedFutility = _CrossType.CrossFutility
        inparm.GSParms.GSDesign = _looks(0).GSDesign
        inparm.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Indices 0 to 9 exist; only 1 to 7 receive labels here. Slot numbers match the LineUpDown
        ' slots set in SetLineUpDown.
        ReDim inparm.GSParms.OrigLabel(9)
        ReDim inparm.GSParms.ActiveLabel(9)

        'Specific labels
        inparm.GSParms.OrigLabel(1) = "Null Hypothesis"
        inparm.GSParms.OrigLabel(2) = "Beta Spending"
        inparm.GSParms.OrigLabel(3) = "Beta* Spending"
        inparm.GSParms.OrigLabel(4) = "H1* Spending"
        inparm.GSParms.OrigLabel(5) = "H1 Spending"
        inparm.GSParms.OrigLabel(6) = "Alternative Hypothesis"
        inparm.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568097)


        ' Design 4 meets both this test and the next one, so it relabels both slot 2 and slot 4.
        If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then
            inparm.GSParms.OrigLabel(2) = "Efficacy Spending"
        End If

        If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then
            inparm.GSParms.OrigLabel(4) = "Futility Spending"
        End If


        ' Active labels are built only after every OrigLabel edit above. LineUpDown is then a
        ' fresh 10-element array (0 to 9) of zeros, which SetLineUpDown partly overwrites.
        inparm.GSParms.BuildActiveLabels()
        inparm.GSParms.LineUpDown = New Integer(9) {}

        Call SetLineUpDown(inparm)

        For i = 1 To PI
            With outarray(i)

                .Text = _subjects(i).Row.ToString()

                .W = 1.0 'Assign weights to the variance
                .F = 1 'Always 1
                ' Looks after NumLook have no observed statistic yet, so their Y gets the same
                ' -1.7E+308 missing marker that CheckBoundaries tests for.
                If i <= NumLook Then .Y = _looks(i).Z Else .Y = -1.7E+308
                .Group = 1

                'Always 1 group for this design

                ReDim .GS(0)
                'Efficacy
                Select Case _looks(NumLook).BE.TestDirection

                    Case _CrossType.CrossEfficacy
                        .GS(1 - 1).Eff1 = ConvertZtoT(_looks(NumLook).BE.HiBndZ(i), _looks(NumLook).df(i)) 'Beta
                        .GS(1 - 1).Eff2 = ConvertZtoT(_looks(NumLook).BH.LoBndZ(i), _looks(NumLook).df(i)) 'Transform to t or z)
                        .GS(1 - 1).Fut1 = ConvertZtoT(_looks(NumLook).BFE.LoBndZ(i), _looks(NumLook).df(i)) 'Transform to t or z)
                        .GS(1 - 1).Fut2 = ConvertZtoT(_looks(NumLook).BFH.HiBndZ(i), _looks(NumLook).df(i)) 'Transform to t or z)

                    Case _CrossType.NoCross
                        .GS(1 - 1).Eff1 = ConvertZtoT(_looks(NumLook).BE.LoBndZ(i), _looks(NumLook).df(i)) 'Beta
                        .GS(1 - 1).Eff2 = ConvertZtoT(_looks(NumLook).BH.HiBndZ(i), _looks(NumLook).df(i)) 'Transform to t or z)
                        .GS(1 - 1).Fut1 = ConvertZtoT(_looks(NumLook).BFE.HiBndZ(i), _looks(NumLook).df(i)) 'Transform to t or z)
                        .GS(1 - 1).Fut2 = ConvertZtoT(_looks(NumLook).BFH.LoBndZ(i), _looks(NumLook).df(i)) 'Transform to t or z)
                End Select

                'Change all values of limit to missing if limit is ±infinity
                If .GS(1 - 1).Fut1 = _missingValue Or .GS(1 - 1).Fut1 = -_missingValue Then .GS(1 - 1).Fut1 = -1.7E+308
                If .GS(1 - 1).Fut2 = _missingValue Or .GS(1 - 1).Fut2 = -_missingValue Then .GS(1 - 1).Fut2 = -1.7E+308
                If .GS(1 - 1).Eff1 = _missingValue Or .GS(1 - 1).Eff1 = -_missingValue Then .GS(1 - 1).Eff1 = -1.7E+308
                If .GS(1 - 1).Eff2 = _missingValue Or .GS(1 - 1).Eff2 = -_missingValue Then .GS(1 - 1).Eff2 = -1.7E+308

                .GS(1 - 1).Info = _looks(NumLook).InfoVal(i)
                ' N is filled from N1, the same source as the N1 field on the next line.
                .GS(1 - 1).N = _looks(NumLook).N1(i)
                .GS(1 - 1).N1 = _looks(NumLook).N1(i)
                .GS(1 - 1).N2 = _looks(NumLook).N2(i)
                .GS(1 - 1).Look = i
                ' The crossing code comes from BoundaryIndexes as CheckBoundaries left it: 1 or 2
                ' where a crossing was found. Otherwise it keeps whatever value that array already
                ' held.
                .GS(1 - 1).ZType = BoundaryIndexes(i)

                ' Both branches give the same number: the first reads InfoVal(i) directly, and the
                ' second reads GS(0).Info, which was just set from InfoVal(i).
                If i > NumLook Then
                    .X = _looks(NumLook).InfoVal(i)
                Else
                    .X = .GS(0).Info
                End If

            End With
        Next
        If PI > 0 Then
            inparm.NumRows = PI
            ' The row array, the cloned parameters, the plot counter and file name from
            ' SequentialParams, the PlotPB panel's value and the panel form all go to the
            ' reporting layer in one call.
            Call Reporting.PlotFrameLayout.AppendOutputAndPlot(0, inparm, outarray, SequentialParams.NumPlots1, SequentialParams.WmfName1, PanelObjects(PlotPB).V(0), _panelForm)
        End If

    End Sub

    ''' <summary>
    ''' Sets the LineUpDown slots (2 to 5, matching the OrigLabel slots) to 0 or 1 according to
    ''' design and side. Since the array starts as zeros, only the assignments of 1 actually change
    ''' anything. Side 1 and side 2 mirror each other. Any AlternativeHypo other than 1 or 2 leaves
    ''' the slots untouched for designs that branch on it.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef inparm As Reporting.LegendStructures.SpInParmsType)
        Select Case _looks(0).GSDesign
            Case Is = 1
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        inparm.GSParms.LineUpDown(2) = 0
                    Case 2
                        inparm.GSParms.LineUpDown(2) = 1
                End Select
            ' Designs 2, 5 and 8 ignore AlternativeHypo. Their settings equal those of designs 3,
            ' 6 and 9 with side 2, consistent with CheckBoundaries forcing side 2 for them.
            Case Is = 2
                inparm.GSParms.LineUpDown(2) = 1
                inparm.GSParms.LineUpDown(3) = 0

            Case Is = 3
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        inparm.GSParms.LineUpDown(2) = 0
                        inparm.GSParms.LineUpDown(3) = 1
                    Case 2
                        inparm.GSParms.LineUpDown(2) = 1
                        inparm.GSParms.LineUpDown(3) = 0
                End Select
            Case Is = 4
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        inparm.GSParms.LineUpDown(2) = 0
                        inparm.GSParms.LineUpDown(4) = 1
                    Case 2
                        inparm.GSParms.LineUpDown(2) = 1
                        inparm.GSParms.LineUpDown(4) = 0
                End Select

            Case Is = 5
                inparm.GSParms.LineUpDown(2) = 1
                inparm.GSParms.LineUpDown(4) = 0
                inparm.GSParms.LineUpDown(3) = 0
                inparm.GSParms.LineUpDown(5) = 1
            ' Example: design 6 with side 1 sets slots 3 and 4 to 1 and slots 2 and 5 to 0; side 2
            ' gives the reverse.
            Case Is = 6
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        inparm.GSParms.LineUpDown(2) = 0
                        inparm.GSParms.LineUpDown(4) = 1
                        inparm.GSParms.LineUpDown(3) = 1
                        inparm.GSParms.LineUpDown(5) = 0
                    Case 2
                        inparm.GSParms.LineUpDown(2) = 1
                        inparm.GSParms.LineUpDown(4) = 0
                        inparm.GSParms.LineUpDown(3) = 0
                        inparm.GSParms.LineUpDown(5) = 1
                End Select
            Case Is = 7
                'upper side efficacy
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        inparm.GSParms.LineUpDown(4) = 1
                    Case 2
                        inparm.GSParms.LineUpDown(4) = 0
                End Select
            Case Is = 8
                inparm.GSParms.LineUpDown(4) = 0
                inparm.GSParms.LineUpDown(5) = 1
            Case Is = 9
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        inparm.GSParms.LineUpDown(4) = 1
                        inparm.GSParms.LineUpDown(5) = 0
                    Case 2
                        inparm.GSParms.LineUpDown(4) = 0
                        inparm.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub


    ''' <summary>
    ''' For each look d from 1 to _lookCount, compares _looks(d).Z with the bounds at index d stored
    ''' on look NumLook. A crossing sets BoundaryIndexes(d) to 1 or 2. Looks with no crossing, or a
    ''' missing Z, are never written here and keep their earlier value. The first ElseIf that holds
    ''' wins, so the order of tests decides which crossing is recorded when several apply.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal NumLook As Integer)
        Dim d As Integer
        Dim direction As Integer
        Dim z1 As String
        Dim z2 As String
        Dim z3 As String
        Dim z4 As String
        Dim z5 As String
        Dim z6 As String

        _looks(NumLook).BE.LoSpentCum(0) = 0
        For d = 1 To _lookCount

            ' The design is read on every pass. For designs 2, 5 and 8, the first pass sets
            ' _looks(0).AlternativeHypo to 2, and that value stays for every later caller.
            Select Case _looks(0).GSDesign

                Case 1 'Pocock efficacy only
                    With _looks(NumLook)
                        z1 = Reporting.StringTable.ReadString(1119611)

                        If _looks(d).Z = -1.7E+308 Then
                            z1 = ""

                        Else
                            direction = _looks(0).AlternativeHypo

                            ' Side 2 tests the upper bound and any other side value tests the
                            ' lower one. Example: side 2, HiBndZ(d) = 2.5, Z = 2.8 gives
                            ' BoundaryIndexes(d) = 1; Z = 2.4 leaves it unchanged.
                            If direction = 2 Then
                                If _looks(d).Z > .BE.HiBndZ(d) Then
                                    z1 = Reporting.StringTable.ReadString(1119628) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                End If
                            Else

                                If _looks(d).Z < .BE.LoBndZ(d) Then
                                    z1 = Reporting.StringTable.ReadString(1119628) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                End If
                            End If
                        End If


                    End With

                Case 2, 3 'O’Brien-Fleming and Wang-Tsiatis efficacy only
                    With _looks(NumLook)
                        If (_looks(0).GSDesign = 2) Then
                            _looks(0).AlternativeHypo = 2  'hardcode just for this design
                        End If

                        z2 = Reporting.StringTable.ReadString(1119611)
                        If _looks(d).Z = -1.7E+308 Then
                            z2 = ""
                        Else

                            direction = _looks(0).AlternativeHypo

                            ' Efficacy is tested before the opposite BH bound, and both crossings
                            ' give code 1. Example with side 2: Z = -2.2 and BH.LoBndZ(d) = -2.0
                            ' fail the efficacy test, then pass the BH test, giving 1.
                            If direction = 2 Then
                                If _looks(d).Z > .BE.HiBndZ(d) Then
                                    z2 = Reporting.StringTable.ReadString(1119679) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                ElseIf _looks(d).Z < .BH.LoBndZ(d) Then
                                    z2 = Reporting.StringTable.ReadString(1119716)
                                    BoundaryIndexes(d) = 1 ' do not display boundaries for futility cross
                                End If
                            Else

                                If _looks(d).Z < .BE.LoBndZ(d) Then
                                    z2 = Reporting.StringTable.ReadString(1119679) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                ElseIf _looks(d).Z > .BH.HiBndZ(d) Then
                                    z2 = Reporting.StringTable.ReadString(1119716)
                                    BoundaryIndexes(d) = 1 ' do not display boundaries for futility cross
                                End If
                            End If
                        End If
                    End With

                Case 4 'Pocock efficacy-futility, asymmetric
                    With _looks(NumLook)
                        z3 = Reporting.StringTable.ReadString(1119611)
                        If _looks(d).Z = -1.7E+308 Then
                            z3 = ""
                        Else
                            direction = _looks(0).AlternativeHypo

                            ' The efficacy bound gives 1 and the futility bound BFE on the
                            ' opposite side gives 2. Because the efficacy test comes first, a Z
                            ' beyond both records 1.
                            If direction = 2 Then
                                If _looks(d).Z > .BE.HiBndZ(d) Then
                                    z3 = Reporting.StringTable.ReadString(1119753) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                ElseIf _looks(d).Z < .BFE.LoBndZ(d) Then
                                    z3 = Reporting.StringTable.ReadString(1119786)
                                    BoundaryIndexes(d) = 2
                                End If
                            Else

                                If _looks(d).Z < .BE.LoBndZ(d) Then
                                    z3 = Reporting.StringTable.ReadString(1119753) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                ElseIf _looks(d).Z > .BFE.HiBndZ(d) Then
                                    z3 = Reporting.StringTable.ReadString(1119786)
                                    BoundaryIndexes(d) = 2
                                End If
                            End If
                        End If
                    End With

                Case 5, 6 'O’Brien-Fleming and Wang-Tsiatis efficacy-futility
                    With _looks(NumLook)

                        If (_looks(0).GSDesign = 5) Then
                            _looks(0).AlternativeHypo = 2  'hardcode just for this design
                        End If

                        z4 = Reporting.StringTable.ReadString(1119611)

                        direction = _looks(0).AlternativeHypo

                        If _looks(d).Z = -1.7E+308 Then
                            z4 = ""
                        Else

                            ' With side 2, a Z above BFH's upper bound is sorted further into
                            ' efficacy (1) or futility (2). A Z below BFE's lower bound counts
                            ' only if it is also below BH's lower bound (1). Otherwise the BH and
                            ' BE bounds are tried alone. Example: Z = -3, BFH.HiBndZ = 0.5,
                            ' BFE.LoBndZ = -1 and BH.LoBndZ = -2 reach the second branch and give
                            ' 1.
                            If direction = 2 Then

                                If _looks(d).Z > .BFH.HiBndZ(d) Then
                                    If _looks(d).Z > .BE.HiBndZ(d) Then
                                        z4 = Reporting.StringTable.ReadString(1119819) 'Efficacy boundary is crossed from H1*
                                        BoundaryIndexes(d) = 1
                                    ElseIf _looks(d).Z < .BFE.LoBndZ(d) Then
                                        z4 = Reporting.StringTable.ReadString(1119866)
                                        BoundaryIndexes(d) = 2
                                    End If
                                ElseIf _looks(d).Z < .BFE.LoBndZ(d) Then

                                    If (_looks(d).Z < .BH.LoBndZ(d)) Then

                                        z4 = Reporting.StringTable.ReadString(1119950)
                                        BoundaryIndexes(d) = 1
                                    End If
                                ElseIf _looks(d).Z < .BH.LoBndZ(d) Then
                                    z4 = Reporting.StringTable.ReadString(1119716)
                                    BoundaryIndexes(d) = 1 ' do not display boundaries for futility cross
                                ElseIf _looks(d).Z > .BE.HiBndZ(d) Then
                                    z4 = Reporting.StringTable.ReadString(1119679) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                End If
                            Else

                                ' Mirror of the side-2 logic: every comparison flips direction,
                                ' and the Lo and Hi bounds swap.
                                If _looks(d).Z < .BFH.LoBndZ(d) Then
                                    If _looks(d).Z < .BE.LoBndZ(d) Then
                                        z4 = Reporting.StringTable.ReadString(1119819) 'Efficacy boundary is crossed from H1*
                                        BoundaryIndexes(d) = 1
                                    ElseIf _looks(d).Z > .BFE.HiBndZ(d) Then
                                        z4 = Reporting.StringTable.ReadString(1119866)
                                        BoundaryIndexes(d) = 2
                                    End If
                                ElseIf _looks(d).Z > .BFE.HiBndZ(d) Then


                                    If (_looks(d).Z > .BH.HiBndZ(d)) Then

                                        z4 = Reporting.StringTable.ReadString(1119950)
                                        BoundaryIndexes(d) = 1 ' do not display boundaries for futility cross


                                    End If
                                ElseIf _looks(d).Z > .BH.HiBndZ(d) Then
                                    z4 = Reporting.StringTable.ReadString(1119716)
                                    BoundaryIndexes(d) = 1 ' do not display boundaries for futility cross
                                ElseIf _looks(d).Z < .BE.LoBndZ(d) Then

                                    z4 = Reporting.StringTable.ReadString(1119679) 'Efficacy boundary is crossed from H1*
                                    BoundaryIndexes(d) = 1
                                End If
                            End If
                        End If
                    End With

                Case 7 'Pocock efficacy-futility, Haybittle-Peto symmetric
                    With _looks(NumLook)
                        z5 = Reporting.StringTable.ReadString(1119611)

                        If _looks(d).Z = -1.7E+308 Then
                            z5 = ""
                        Else

                            direction = _looks(0).AlternativeHypo
                            ' Crossing the efficacy bound matches the first test, whose branch is
                            ' empty, so only a futility crossing is recorded (code 2). The
                            ' futility test is reached only when the efficacy test fails.
                            If direction = 2 Then
                                If _looks(d).Z > .BE.HiBndZ(d) Then
                                ElseIf _looks(d).Z < .BFE.LoBndZ(d) Then
                                    z5 = Reporting.StringTable.ReadString(1119786)
                                    BoundaryIndexes(d) = 2
                                End If
                            Else
                                If _looks(d).Z < .BE.LoBndZ(d) Then
                                ElseIf _looks(d).Z > .BFE.HiBndZ(d) Then
                                    z5 = Reporting.StringTable.ReadString(1119786)
                                    BoundaryIndexes(d) = 2
                                End If
                            End If
                        End If
                    End With

                Case 8, 9
                    With _looks(NumLook)
                        If (_looks(0).GSDesign = 8) Then
                            _looks(0).AlternativeHypo = 2  'hardcode just for this design
                        End If

                        z6 = Reporting.StringTable.ReadString(1119611)

                        direction = _looks(0).AlternativeHypo
                        If _looks(d).Z = -1.7E+308 Then
                            z6 = ""

                        Else


                            ' The only branches that assign anything are the ones below for a
                            ' futility crossing, so this design records only code 2. All other
                            ' paths leave BoundaryIndexes(d) unchanged.
                            If direction = 2 Then

                                If _looks(d).Z > .BFH.HiBndZ(d) Then
                                    If _looks(d).Z > .BE.HiBndZ(d) Then
                                    ElseIf _looks(d).Z < .BFE.LoBndZ(d) Then
                                        z6 = Reporting.StringTable.ReadString(1119866)
                                        BoundaryIndexes(d) = 2
                                    End If
                                ElseIf _looks(d).Z < .BFE.LoBndZ(d) Then

                                    If (_looks(d).Z < .BH.LoBndZ(d)) Then

                                    End If
                                ElseIf _looks(d).Z < .BH.LoBndZ(d) Then
                                ElseIf _looks(d).Z > .BE.HiBndZ(d) Then
                                End If
                            Else

                                ' Same nesting as the side-2 logic with comparisons flipped; only
                                ' the BFE test inside the BFH branch records code 2.
                                If _looks(d).Z < .BFH.LoBndZ(d) Then
                                    If _looks(d).Z < .BE.LoBndZ(d) Then
                                    ElseIf _looks(d).Z > .BFE.HiBndZ(d) Then
                                        z6 = Reporting.StringTable.ReadString(1119866)
                                        BoundaryIndexes(d) = 2
                                    End If
                                ElseIf _looks(d).Z > .BFE.HiBndZ(d) Then

                                    If (_looks(d).Z > .BH.HiBndZ(d)) Then

                                    End If
                                ElseIf _looks(d).Z > .BH.HiBndZ(d) Then
                                ElseIf _looks(d).Z < .BE.LoBndZ(d) Then
                                End If
                            End If
                        End If
                    End With
            End Select
        Next d
    End Sub

End Class
End Namespace
