' Builds a sequential-analysis plot of each look's Z against information, and flags the looks
' whose Z crossed a group-sequential boundary. CheckBoundaries scans stages 1 to MaxStage and
' compares each reached look's Z with the boundary sets BE, BH, BFE and BFH stored on the current
' look sIU; it writes 1 or 2 into StageFlags. PrepareGroupSeqPlot3 reads those flags as each
' point's ZType, together with the same boundaries, sample sizes and information values, and
' passes the filled PlotArray to PlotFrameLayout.AppendOutputAndPlot. SetLineUpDown is its helper
' for per-design line settings. _looks(0) carries the design and alternative settings, and
' CheckBoundaries can overwrite _looks(0).AlternativeHypo, which changes what a later plot draws.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI
    ''' <summary>
    ''' Default values 0, 1 and 2 are the same codes that CheckBoundaries writes into StageFlags as
    ''' bare literals.
    ''' </summary>
    Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum

#Region "Write Results"
    ''' <summary>
    ''' Fills the legend descriptor and one plot row per stage. Observed Z values come from looks 1
    ''' to sIU, and boundaries, information and sample sizes for every stage come from look sIU.
    ''' </summary>
    Private Sub PrepareGroupSeqPlot3(ByRef sIU As Integer)

        Dim lrow As Integer
        Dim lrow1 As Integer
        Dim stage As Integer


        ' A negative stage count exits at once; a count of zero gets through but fills no rows and
        ' skips the output call at the end.
        stage = _looks(0).NumStages  ' Rows

        If stage < 0 Then Exit Sub


        Dim GS As New LegendStructures.SpInParmsType  ' GS Type

        GS.CurveFitFlag = 3

        GS.Formtype = Enums._FormType.GrpSeqFrm

        'insert label variables
        GS.VariableLabels = VariableLabelSet

        ' Each design picks a pair of panel indices, one for one-sided settings and one for
        ' two-sided. A GSDesign outside 1 to 9 leaves both at 0, so PanelObjects(0) is used.
        Select Case _looks(0).GSDesign

            Case 1  'OBrien Fleming

                lrow = 167        ' Panel Object that holds one sided look variables.
                lrow1 = 168       ' Panel Object that holds two Sided look variables.

            Case 2   'Pocock

                lrow = 280  ' Panel Object that holds one sided look variables.
                lrow1 = 281       ' Panel Object that holds two Sided look variables.

            Case 3  'Minimum MSE

                lrow = 282  ' Panel Object that holds one sided look variables.
                lrow1 = 283       ' Panel Object that holds two Sided look variables.


            Case 4  'Best One Of Three

                lrow = 284  ' Panel Object that holds one sided look variables.
                lrow1 = 285       ' Panel Object that holds two Sided look variables.

            Case 5  'Lan DeMets O'Brien-Fleming approximation

                lrow = 286  ' Panel Object that holds one sided look variables.
                lrow1 = 287       ' Panel Object that holds two Sided look variables.


            Case 6  'Lan DeMets Pocock approximation

                lrow = 288  ' Panel Object that holds one sided look variables.
                lrow1 = 289       ' Panel Object that holds two Sided look variables.


            Case 7   'Spending Function One

                lrow = 290  ' Panel Object that holds one sided look variables.
                lrow1 = 291       ' Panel Object that holds two Sided look variables.

            Case 8   'Spending Function Two

                lrow = 292  ' Panel Object that holds one sided look variables.
                lrow1 = 293       ' Panel Object that holds two Sided look variables.

            Case 9   'Spending Function Three

                lrow = 294  ' Panel Object that holds one sided look variables.
                lrow1 = 295       ' Panel Object that holds two Sided look variables.

        End Select

        GS.NumGroups = 1

        ' ReDim with NumGroups 1 gives slots 0 and 1; only slot 1 is named, matching the .Group =
        ' 1 given to every row below.
        ReDim GS.GroupName(GS.NumGroups)

        GS.GroupName(1) = "Theta(1)"

        ' Only this setting comes from the two-sided panel lrow1; the plot subtype flags and the
        ' final output target below come from lrow.
        GS.EditInteractive = PanelObjects(lrow1).V(0)

        GS.Overlay = 0  ' Always 0 for this procedure.

        GS.Labels.XVar = "Theta(1)/Theta(2)"

        GS.Labels.YVar = "Z"

        GS.Labels.LabelT = "Sequential Analysis"

        GS.DataLabelVar = 0

        GS.Labels.LabelX = GS.Labels.XVar

        GS.Labels.LabelY = GS.Labels.YVar
        GS.Labels.TextLabel1 = ""


        GS.OutMsg = GS.Labels.LabelT

        GS.Labels.LoadVariableInfo(0, 0, 0)

        With GS 'PlotType

            .PlotSubType = PanelObjects(lrow).PlotSubType
            .ShowRadiusPct = PanelObjects(lrow).ShowRadiusPct
            .ShowAlpha = PanelObjects(lrow).ShowAlpha
            .ShowNoInt = PanelObjects(lrow).ShowNoInt


            .NumRows = stage

        End With

        ' Declared with upper bound stage, so there are stage+1 entries; entry 0 is never filled
        ' and rows use indices 1 to stage.
        Dim PlotArray(stage) As LegendStructures.PlotArrayType

        GS.GSParms = GroupSequential.GSParms.Clone

        GS.GSParms.GSPlotType = 3  'GSAdjusted Zs

        GS.GSParms.CrossedEfficacy = 3

        GS.GSParms.CrossedFutility = 2

        GS.GSParms.GSDesign = _looks(0).GSDesign

        GS.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Ten slots are allocated, and only 1 to 7 get text below.
        ReDim GS.GSParms.OrigLabel(9)

        ReDim GS.GSParms.ActiveLabel(9)

        GS.GSParms.OrigLabel(1) = "Futility"
        GS.GSParms.OrigLabel(2) = "Efficacy(Asymmetric Reject Below)"
        GS.GSParms.OrigLabel(3) = "Efficacy(Asymmetric Reject Above"
        GS.GSParms.OrigLabel(4) = "Efficacy/Futility (Asymmetric)"
        GS.GSParms.OrigLabel(5) = "Efficacy(Symmetric)"
        GS.GSParms.OrigLabel(6) = "Futility Reject Below"
        GS.GSParms.OrigLabel(7) = "Futility Reject Above"


        ' Design 4 passes both tests, so for it labels 2 and 4 both lose their qualifiers; design
        ' 1 changes only label 2, and design 7 only label 4.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then

            GS.GSParms.OrigLabel(2) = "Efficacy"

        End If

        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then

            GS.GSParms.OrigLabel(4) = "Efficacy/Futility"

        End If

        ' Called after the design overrides above, so anything it reads from OrigLabel already
        ' holds the final text.
        GS.GSParms.BuildActiveLabels()

        ' The array must exist before SetLineUpDown writes slots 2 to 5; because it is freshly
        ' allocated, any slot that routine leaves alone stays 0.
        ReDim GS.GSParms.LineUpDown(9)

        Call SetLineUpDown(GS)

        ' Walks every planned stage, including the ones not yet reached, so the boundaries are
        ' drawn for the whole design.
        For i As Integer = 1 To stage

            With PlotArray(i)

                'Row
                .Text = Subjects(i).Row.ToString

                .W = 1
                .F = 1

                ' Example: with 4 stages and sIU = 2, rows 1 and 2 carry the observed Z, and rows
                ' 3 and 4 get the sentinel so only their boundaries appear.
                If i <= sIU Then
                    .Y = _looks(i).Z
                Else
                    .Y = -1.7E+308  'Don't plot if not reached.
                End If

                .Group = 1


                ReDim .GS(0) ' Number of look boundaries.

                With .GS(0) ' Just point for array.

                    ' Boundaries for every stage i are read from the look sIU, so the curve shows
                    ' the boundary set as computed at the latest look. TestDirection 1 takes the
                    ' high side for efficacy and the low side for futility, and 0 mirrors that.
                    ' Any other value leaves all four fields unset.
                    Select Case _looks(sIU).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(sIU).BE.HiBndZ(i)
                            .Eff2 = _looks(sIU).BH.LoBndZ(i)
                            .Fut1 = _looks(sIU).BFE.LoBndZ(i)
                            .Fut2 = _looks(sIU).BFH.HiBndZ(i)

                        Case 0
                            .Eff1 = _looks(sIU).BE.LoBndZ(i)
                            .Eff2 = _looks(sIU).BH.HiBndZ(i)
                            .Fut1 = _looks(sIU).BFE.HiBndZ(i)
                            .Fut2 = _looks(sIU).BFH.LoBndZ(i)
                    End Select

                    ' Both signs of MissingMarker are turned into the same -1.7E+308 sentinel used
                    ' for unreached Z, so a missing boundary is not drawn.
                    If .Fut1 = MissingMarker Or .Fut1 = -MissingMarker Then .Fut1 = -1.7E+308 ' Futility boundary.

                    If .Fut2 = MissingMarker Or .Fut2 = -MissingMarker Then .Fut2 = -1.7E+308 'Futility boundary.

                    If .Eff1 = MissingMarker Or .Eff1 = -MissingMarker Then .Eff1 = -1.7E+308 ' efficacy bnds.

                    If .Eff2 = MissingMarker Or .Eff2 = -MissingMarker Then .Eff2 = -1.7E+308 'efficacy bnds.

                    .Info = _looks(sIU).InfoVal(i)
                    ' Total sample size is the sum of the two arm counts at stage i, taken from
                    ' look sIU.
                    .N = _looks(sIU).N1(i) + _looks(sIU).N2(i)
                    .N1 = _looks(sIU).N1(i)
                    .N2 = _looks(sIU).N2(i)
                    .Look = i
                    ' ZType comes from StageFlags, so crossings show only if CheckBoundaries has
                    ' already run for this sIU.
                    .ZType = StageFlags(i)

                End With   'GS(0) ' Just point for array.
                ' Both branches produce _looks(sIU).InfoVal(i), because .GS(0).Info was just set
                ' to that value.
                If i > sIU Then
                    .X = _looks(sIU).InfoVal(i)

                Else

                    .X = .GS(0).Info

                End If
            End With '' PlotArray(i)
        Next i
        ' Guards the output call, so a zero-stage design produces no plot.
        If stage > 0 Then

            GS.NumRows = stage

            ' The output goes to the panel chosen by lrow, with the plot counter and file name
            ' taken from GroupSequential.
            PlotFrameLayout.AppendOutputAndPlot(0, GS, PlotArray, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(lrow).V(0), PanelForm)

        End If

    End Sub

    ''' <summary>
    ''' Writes 0 or 1 into LineUpDown slots 2 to 5 according to GSDesign and AlternativeHypo. The
    ''' array must already be sized by the caller.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef GS As LegendStructures.SpInParmsType)

        ' Only Alt values 1 and 2 are handled; with any other value, the designs that branch on
        ' Alt write nothing.
        Dim Alt As Integer = _looks(0).AlternativeHypo

        Select Case _looks(0).GSDesign

            Case 1  'OBrien Fleming
                Select Case Alt
                    Case 1
                        GS.GSParms.LineUpDown(2) = 0
                    Case 2
                        GS.GSParms.LineUpDown(2) = 1
                End Select

            ' Pocock, and likewise designs 5 and 8, set the same slots whatever Alt is, consistent
            ' with CheckBoundaries forcing them to two-sided.
            Case 2   'Pocock
                GS.GSParms.LineUpDown(2) = 1
                GS.GSParms.LineUpDown(3) = 0

            Case 3  'Minimum MSE
                Select Case Alt
                    Case 1
                        GS.GSParms.LineUpDown(2) = 0
                        GS.GSParms.LineUpDown(3) = 1
                    Case 2
                        GS.GSParms.LineUpDown(2) = 1
                        GS.GSParms.LineUpDown(3) = 0
                End Select

            Case 4  'Best One Of Three
                Select Case Alt
                    Case 1
                        GS.GSParms.LineUpDown(2) = 0
                        GS.GSParms.LineUpDown(4) = 1
                    Case 2
                        GS.GSParms.LineUpDown(2) = 1
                        GS.GSParms.LineUpDown(4) = 0
                End Select

            ' Touches all four slots 2 to 5, the only design besides 6 that sets every slot.
            Case 5  'Lan DeMets O'Brien-Fleming approximation
                GS.GSParms.LineUpDown(2) = 1
                GS.GSParms.LineUpDown(4) = 0
                GS.GSParms.LineUpDown(3) = 0
                GS.GSParms.LineUpDown(5) = 1

            Case 6  'Lan DeMets Pocock approximation
                Select Case Alt
                    Case 1
                        GS.GSParms.LineUpDown(2) = 0
                        GS.GSParms.LineUpDown(4) = 1
                        GS.GSParms.LineUpDown(3) = 1
                        GS.GSParms.LineUpDown(5) = 0
                    Case 2
                        GS.GSParms.LineUpDown(2) = 1
                        GS.GSParms.LineUpDown(4) = 0
                        GS.GSParms.LineUpDown(3) = 0
                        GS.GSParms.LineUpDown(5) = 1
                End Select

            Case 7   'Spending Function One
                Select Case Alt
                    Case 1
                        GS.GSParms.LineUpDown(4) = 1
                    Case 2
                        GS.GSParms.LineUpDown(4) = 0
                End Select

            Case 8   'Spending Function Two
                GS.GSParms.LineUpDown(4) = 0
                GS.GSParms.LineUpDown(5) = 1

            Case 9   'Spending Function Three
                Select Case Alt
                    Case 1
                        GS.GSParms.LineUpDown(4) = 1
                        GS.GSParms.LineUpDown(5) = 0
                    Case 2
                        GS.GSParms.LineUpDown(4) = 0
                        GS.GSParms.LineUpDown(5) = 1
                End Select

        End Select

    End Sub
#End Region

#Region "Early Stopping"
    ''' <summary>
    ''' Sets StageFlags(i) to 1 or 2 for each reached stage whose Z crosses a boundary of look sIU.
    ''' Which boundaries apply, and which side, depends on GSDesign and AlternativeHypo. StageFlags
    ''' is only ever written here, never cleared, so flags from earlier calls stay in place.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal sIU As Integer)
        'Flag the looks whose Z crosses a boundary

        Dim Msg1 As String

        ' The first cumulative-spent entry of the current look's efficacy boundary is zeroed
        ' before the scan.
        _looks(sIU).BE.LoSpentCum(0) = 0

        ' Reads _looks(i) for i up to MaxStage, so _looks and each boundary array must have at
        ' least MaxStage+1 entries.
        For i As Integer = 1 To MaxStage
            Select Case _looks(0).GSDesign


                Case 1 'obrien
                    With _looks(sIU)

                        Msg1 = ""
                        ' Stages whose Z still holds the -1.7E+308 sentinel are treated as not
                        ' reached and skipped without a flag.
                        If _looks(i).Z = -1.7E+308 Then
                            Msg1 = ""
                            Continue For
                        End If

                        ' O'Brien-Fleming only flags efficacy. The two-sided form tests above
                        ' BE.HiBndZ, and the one-sided form tests below BE.LoBndZ.
                        If _looks(0).AlternativeHypo = 2 Then
                            'Two sided
                            If _looks(i).Z > .BE.HiBndZ(i) Then
                                Msg1 = "Efficacy "
                                StageFlags(i) = 1

                            End If

                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then
                                Msg1 = "Efficacy "
                                StageFlags(i) = 1

                            End If

                        End If

                    End With


                Case 2, 3 'Pocock, Minimum MSE

                    With _looks(sIU)
                        If _looks(0).GSDesign = 2 Then

                            ' This writes the shared setting on _looks(0) and stays in force after
                            ' the call, so the plot and SetLineUpDown then see a two-sided Pocock
                            ' design.
                            _looks(0).AlternativeHypo = 2 'always two sided.

                        End If

                        Msg1 = ""
                        If _looks(i).Z = -1.7E+308 Then
                            Msg1 = ""
                            Continue For
                        End If

                        If _looks(0).AlternativeHypo = 2 Then
                            'two sided 
                            If _looks(i).Z > .BE.HiBndZ(i) Then
                                'hi z Eff
                                Msg1 = "Efficacy (Reject Ho) Z Score "
                                StageFlags(i) = 1

                            Else

                                ' Futility is tested only when efficacy was not crossed. Both
                                ' outcomes store 1, so StageFlags alone does not tell them apart
                                ' for these designs.
                                If _looks(i).Z < .BH.LoBndZ(i) Then
                                    'lowZ futility

                                    Msg1 = "Futility (Accept Ho) Z Score "
                                    StageFlags(i) = 1
                                End If
                            End If

                        Else
                            'One sided 
                            If _looks(i).Z < .BE.LoBndZ(i) Then

                                Msg1 = "Efficacy (Reject Ho) Z Score "
                                StageFlags(i) = 1
                            Else

                                If _looks(i).Z > .BH.HiBndZ(i) Then
                                    Msg1 = "Futility (Accept Ho) Z Score "
                                    StageFlags(i) = 1
                                End If

                            End If

                        End If
                    End With


                Case 4  'Best one of three

                    With _looks(sIU)

                        Msg1 = ""
                        If _looks(i).Z = -1.7E+308 Then
                            Msg1 = ""
                            Continue For
                        End If

                        If _looks(0).AlternativeHypo = 2 Then
                            'Two sided

                            If _looks(i).Z > .BE.HiBndZ(i) Then
                                'hi z Efficacy
                                Msg1 = "Efficacy and no futility (Reject Ho) Z Score "
                                StageFlags(i) = 1
                            Else
                                ' Best-one-of-three marks asymmetric futility with 2, which keeps
                                ' it apart from the efficacy code 1.
                                If _looks(i).Z < .BFE.LoBndZ(i) Then
                                    Msg1 = "Asym. futility Z Score "
                                    StageFlags(i) = 2
                                End If
                            End If


                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then
                                Msg1 = "Efficacy and no futility (Reject Ho) Z Score "
                                StageFlags(i) = 1
                            Else
                                If _looks(i).Z > .BFE.HiBndZ(i) Then
                                    Msg1 = "Asym. futility Z Score "
                                    StageFlags(i) = 2

                                End If

                            End If

                        End If
                    End With


                Case 5, 6  'Lan-DeMets O'Brien-Fleming/Pocock approx.

                    With _looks(sIU)
                        If _looks(0).GSDesign = 5 Then

                            ' Like the Pocock case above, this permanently makes a design 5 run
                            ' two-sided.
                            _looks(0).AlternativeHypo = 2 'always two sided.

                        End If

                        Msg1 = ""
                        If _looks(i).Z = -1.7E+308 Then
                            Msg1 = ""
                            Continue For
                        End If

                        ' The two-sided tests are ordered, and the first match wins. Example: with
                        ' BFH.HiBndZ 0.5, BE.HiBndZ 2.8 and Z 3.0, the first branch flags
                        ' efficacy. With BFE.LoBndZ 0.4, BH.LoBndZ -2.8 and Z 0.3, the second
                        ' branch is taken, and because 0.3 is not below -2.8, no flag is set.
                        If _looks(0).AlternativeHypo = 2 Then
                            'Two sided

                            If _looks(i).Z > .BFH.HiBndZ(i) Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    Msg1 = "Efficacy (Reject Ho) Z Score was above upper boundary "
                                    StageFlags(i) = 1
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    Msg1 = "Asym. Futility Z Score "
                                    StageFlags(i) = 2
                                End If
                            ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                ' Inside the region below BFE.LoBndZ, only a Z that is also below
                                ' BH.LoBndZ sets a flag, and it stores 1.
                                If _looks(i).Z < .BH.LoBndZ(i) Then
                                    Msg1 = "Efficacy and no futility(Reject Ho) Z Score "
                                    StageFlags(i) = 1
                                End If
                            ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
                                Msg1 = "Futility (Accept Ho) Z Score "
                                StageFlags(i) = 1
                            ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
                                Msg1 = "Efficacy (Reject Ho) Z Score "
                                StageFlags(i) = 1
                            End If


                        Else
                            ' The one-sided chain mirrors the two-sided one: each test on a high
                            ' bound becomes a test on the low bound, and the comparisons reverse.
                            If _looks(i).Z < .BFH.LoBndZ(i) Then
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    Msg1 = "Efficacy (Reject Ho) Z Score was above upper boundary "
                                    StageFlags(i) = 1
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    Msg1 = "Asym. Futility Z Score "
                                    StageFlags(i) = 2
                                End If
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                If _looks(i).Z > .BH.HiBndZ(i) Then
                                    Msg1 = "Efficacy and no futility(Reject Ho) Z Score "
                                    StageFlags(i) = 1
                                End If
                            ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
                                Msg1 = "Futility (Accept Ho) Z Score "
                                StageFlags(i) = 1
                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                Msg1 = "Efficacy (Reject Ho) Z Score "
                                StageFlags(i) = 1
                            End If

                        End If
                    End With


                ' For this spending function, only the futility branch stores anything.
                Case 7
                    'Spending Function 
                    With _looks(sIU)

                        Msg1 = ""
                        If _looks(i).Z = -1.7E+308 Then
                            Msg1 = ""
                            Continue For
                        End If
                        If _looks(0).AlternativeHypo = 2 Then


                            ' A Z beyond the efficacy bound matches this branch and ends the
                            ' ElseIf chain, so such a look gets no flag, and only the futility
                            ' test can set 2.
                            If _looks(i).Z > .BE.HiBndZ(i) Then


                            ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                Msg1 = "Asym. futility Z Score "
                                StageFlags(i) = 2
                            End If

                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then


                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                Msg1 = "Asym. futility Z Score "
                                StageFlags(i) = 2
                            End If

                        End If
                    End With

                ' Design 8 is forced to two-sided as designs 2 and 5 are. Its branch structure
                ' follows designs 5 and 6, but only the asymmetric futility branches store a flag.
                Case 8, 9
                    'Pocock like and Obrien Fleming like spending functions

                    With _looks(sIU)
                        If _looks(0).GSDesign = 8 Then

                            ' Persists on _looks(0) and changes later plotting for design 8.
                            _looks(0).AlternativeHypo = 2 'always two sided.

                        End If

                        Msg1 = ""
                        If _looks(i).Z = -1.7E+308 Then
                            Msg1 = ""
                            Continue For
                        End If
                        If _looks(0).AlternativeHypo = 2 Then
                            'Two sided

                            If _looks(i).Z > .BFH.HiBndZ(i) Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then

                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    ' The two-sided route reaches here only when Z is above
                                    ' BFH.HiBndZ, not above BE.HiBndZ, and below BFE.LoBndZ.
                                    Msg1 = "Asym. Futility Z Score "
                                    StageFlags(i) = 2
                                End If
                            ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                If _looks(i).Z < .BH.LoBndZ(i) Then

                                End If
                            ElseIf _looks(i).Z < .BH.LoBndZ(i) Then

                            ElseIf _looks(i).Z > .BE.HiBndZ(i) Then

                            End If

                        Else
                            If _looks(i).Z < .BFH.LoBndZ(i) Then
                                If _looks(i).Z < .BE.LoBndZ(i) Then

                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    ' This is the mirrored one-sided case: Z is below BFH.LoBndZ,
                                    ' not below BE.LoBndZ, and above BFE.HiBndZ.
                                    Msg1 = "Asym. Futility Z Score "
                                    StageFlags(i) = 2
                                End If
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                If _looks(i).Z > .BH.HiBndZ(i) Then

                                End If
                            ElseIf _looks(i).Z > .BH.HiBndZ(i) Then

                            ElseIf _looks(i).Z < .BE.LoBndZ(i) Then

                            End If

                        End If
                    End With
            End Select
        Next i

    End Sub
#End Region

End Class
End Namespace
