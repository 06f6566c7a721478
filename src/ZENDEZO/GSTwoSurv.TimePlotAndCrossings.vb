' Turns the stored group sequential looks into a time-axis plot of observed Z values against their
' boundaries, codes which looks crossed a boundary, and scales a time value by an exponential
' spending fraction. _looks is shared by all the routines: entry 0 carries the design number,
' alternative hypothesis and stage count, and entries 1 onward carry each look's Z, boundary sets,
' information, times and sample sizes. CheckBoundaries writes ZTypes and BuildTimeBoundaryPlot
' reads it per row, so the check must run first for the plotted rows to carry crossing codes.
' BuildTimeBoundaryPlot calls SetLineUpDown only after sizing LineUpDown, because resizing would
' clear the flags.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

    ''' <summary>
    ''' Builds one row per planned stage for look count Lookcnt. Stages up to Lookcnt carry their
    ''' observed Z, and later stages carry the marker value instead. Every row's boundaries,
    ''' information, time and sample sizes come from the sets stored on look Lookcnt, so the plot
    ''' shows the boundaries as held at the current look. Lookcnt is read but not changed here.
    ''' </summary>
    Private Sub BuildTimeBoundaryPlot( _
    ByRef Lookcnt As Integer)

        ' declare local variables
        Dim k As Integer
        Dim Lookn As Integer
        Dim VarNum As Integer
        Dim VarNum1 As Integer ' plot panel
        Dim VarNum2 As Integer ' edit panel
        Dim VarPanel As LegendStructures.SpInParmsType
        Dim PlotArray() As LegendStructures.PlotArrayType

        ' NumStages on entry 0 fixes the row count. A negative value exits before any panel is
        ' touched, while zero builds the panel but skips the output call at the end.
        Lookn = _looks(0).NumStages
        If Lookn < 0 Then Exit Sub

        VarPanel.CurveFitFlag = 3
        VarPanel.Formtype = Enums._FormType.GrpSeqFrm
        VarPanel.VariableLabels = VariableLabelSetting

        ' Each design number 1 to 9 maps to a pair of adjacent panel indices: the plot panel is
        ' 351 + 2*(design-1) and the edit panel is one above it, so design 3 gives 355 and 356.
        ' Any other design leaves both at 0, so panel 0 is read below.
        Select Case _looks(0).GSDesign
            Case 1
                VarNum1 = 351
                VarNum2 = 352
            Case 2
                VarNum1 = 353
                VarNum2 = 354
            Case 3
                VarNum1 = 355
                VarNum2 = 356
            Case 4
                VarNum1 = 357
                VarNum2 = 358
            Case 5
                VarNum1 = 359
                VarNum2 = 360
            Case 6
                VarNum1 = 361
                VarNum2 = 362
            Case 7
                VarNum1 = 363
                VarNum2 = 364
            Case 8
                VarNum1 = 365
                VarNum2 = 366
            Case 9
                VarNum1 = 367
                VarNum2 = 368
        End Select

        VarPanel.NumGroups = 1
        ReDim VarPanel.GroupName(VarPanel.NumGroups)
        VarPanel.GroupName(1) = StringTable.ReadString(121486)
        ' EditInteractive comes from the edit panel's first value rounded by CInt, while the plot
        ' sub-type and show flags just below come from the plot panel.
        VarPanel.EditInteractive = CInt(PanelObjects(VarNum2).V(0))
        VarPanel.Overlay = 0
        VarPanel.Labels.XVar = StringTable.ReadString(193483)
        VarPanel.Labels.YVar = StringTable.ReadString(567892)
        VarPanel.Labels.LabelT = StringTable.ReadString(567922)
        VarPanel.DataLabelVar = 0
        VarPanel.Labels.LabelX = VarPanel.Labels.XVar
        VarPanel.Labels.LabelY = VarPanel.Labels.YVar
        VarPanel.Labels.TextLabel1 = ""
        VarPanel.OutMsg = VarPanel.Labels.LabelT
        VarPanel.Labels.LoadVariableInfo(0, 0, 0)

        VarPanel.PlotSubType = PanelObjects(VarNum1).PlotSubType
        VarPanel.ShowRadiusPct = PanelObjects(VarNum1).ShowRadiusPct
        VarPanel.ShowAlpha = PanelObjects(VarNum1).ShowAlpha
        VarPanel.ShowNoInt = PanelObjects(VarNum1).ShowNoInt

        VarPanel.NumRows = Lookn
        ' PlotArray runs from 0 to Lookn, but the loop fills only 1 to Lookn, matching the
        ' one-based stage numbering used for _looks, Subjects and ZTypes.
        ReDim PlotArray(Lookn)

        ' GSDirection below is read from AlternativeHypo, which CheckBoundaries forces to 2 for
        ' designs 2, 5 and 8. If the check has already run, those designs pass direction 2 here
        ' whatever was stored before.
        VarPanel.GSParms = GroupSeq.GSParms.Clone
        With VarPanel.GSParms
            .GSPlotType = 4     ' time crossing plot
            .CrossedEfficacy = 3
            .CrossedFutility = 2
            .GSDesign = _looks(0).GSDesign
            .GSDirection = _looks(0).AlternativeHypo

            ' Labels fill slots 1 to 7 of a 0-to-9 array. Designs 1 and 4 swap in a different text
            ' for slot 2, and designs 4 and 7 swap one in for slot 4, so design 4 replaces both
            ' before BuildActiveLabels runs.
            ReDim .OrigLabel(9)
            ReDim .ActiveLabel(9)
            .OrigLabel(1) = StringTable.ReadString(190554)
            .OrigLabel(2) = StringTable.ReadString(190569)
            .OrigLabel(3) = StringTable.ReadString(190598)
            .OrigLabel(4) = StringTable.ReadString(190627)
            .OrigLabel(5) = StringTable.ReadString(190656)
            .OrigLabel(6) = StringTable.ReadString(567965)
            .OrigLabel(7) = StringTable.ReadString(568004)

            If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
                .OrigLabel(2) = StringTable.ReadString(193801)
            End If
            If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
                .OrigLabel(4) = StringTable.ReadString(193836)
            End If

            ' update the custom labels on forms where users can change the label
            .BuildActiveLabels()

            ' Sizing LineUpDown afresh leaves every slot at 0. SetLineUpDown then sets only the
            ' slots its design uses, so this ReDim must come before that call or the flags would
            ' be wiped.
            ReDim .LineUpDown(9)

        End With

        ' the line up line down for the different group sequential forms
        SetLineUpDown(VarPanel)

        For k = 1 To Lookn
            With PlotArray(k)
                .Text = Subjects(k).Row.ToString
                .W = 1.0#
                .F = 1.0#

                ' Stages not yet reached get -1.7E+308 as Y, the same marker CheckBoundaries
                ' treats as an absent Z. With Lookn 5 and Lookcnt 2, rows 1 and 2 plot a Z and
                ' rows 3 to 5 carry only boundaries.
                If k <= Lookcnt Then
                    .Y = _looks(k).Z
                Else
                    .Y = -1.7E+308
                End If

                .Group = 1
                ReDim .GS(0)

                With .GS(0)
                    ' action depends on the test direction
                    Select Case _looks(Lookcnt).BE.TestDirection
                        Case 1 ' right direction
                            .Eff1 = _looks(Lookcnt).BE.HiBndZ(k)
                            .Eff2 = _looks(Lookcnt).BH.LoBndZ(k)
                            .Fut1 = _looks(Lookcnt).BFE.LoBndZ(k)
                            .Fut2 = _looks(Lookcnt).BFH.HiBndZ(k)
                        Case 0 ' left direction
                            .Eff1 = _looks(Lookcnt).BE.LoBndZ(k)
                            .Eff2 = _looks(Lookcnt).BH.HiBndZ(k)
                            .Fut1 = _looks(Lookcnt).BFE.HiBndZ(k)
                            .Fut2 = _looks(Lookcnt).BFH.LoBndZ(k)
                    End Select

                    ' A MissingValue of either sign becomes the same -1.7E+308 marker used for
                    ' unreached Z, so the plot sees one marker for every absent number.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308

                    .Info = _looks(Lookcnt).InfoVal(k)
                    .Time = _looks(Lookcnt).TimeVal(k)
                    ' N is the sum of N1 and N2 at stage k. ZType copies whatever code
                    ' CheckBoundaries left for that stage.
                    .N = _looks(Lookcnt).N1(k) + _looks(Lookcnt).N2(k)
                    .N1 = _looks(Lookcnt).N1(k)
                    .N2 = _looks(Lookcnt).N2(k)
                    .Look = k

                    .ZType = ZTypes(k)
                End With

                ' Both branches resolve to _looks(Lookcnt).TimeVal(k), since .GS(0).Time was set
                ' from it above, so X is that time for every row.
                If k > Lookcnt Then .X = _looks(Lookcnt).TimeVal(k) Else .X = .GS(0).Time
            End With
        Next

        ' VarNum 3 and the plot panel's first value go to AppendOutputAndPlot, together with the
        ' GroupSeq plot count and file name. NumRows is reassigned to the same Lookn set earlier.
        If Lookn > 0 Then
            VarPanel.NumRows = Lookn
            VarNum = 3
            Call PlotFrameLayout.AppendOutputAndPlot(VarNum, VarPanel, PlotArray, GroupSeq.NumPlots1, GroupSeq.WmfName1, PanelObjects(VarNum1).V(0), PanelForm)
        End If

    End Sub

    ''' <summary>
    ''' Sets 0/1 flags in LineUpDown slots 2 to 5 by design number and alternative hypothesis; the
    ''' comments label hypothesis 1 right-handed and 2 left-handed. Slots not named for a design
    ''' keep the 0 from the caller's ReDim. A hypothesis other than 1 or 2 sets nothing for the
    ''' designs that branch on it.
    ''' </summary>
    Private Sub SetLineUpDown( _
    ByRef VarPanel As LegendStructures.SpInParmsType)

        Dim AltHypo As Integer

        AltHypo = _looks(0).AlternativeHypo

        ' For every design that branches, switching the hypothesis flips each flag it sets. Design
        ' 6 with hypothesis 1 gives slots 2 to 5 as 0,1,1,0, and with hypothesis 2 it gives
        ' 1,0,0,1. Designs 2, 5 and 8 ignore the hypothesis and always set the same slots.
        Select Case _looks(0).GSDesign
            Case 1          'two upper halves
                Select Case AltHypo
                    Case 1 ' right handed test
                        VarPanel.GSParms.LineUpDown(2) = 0
                    Case 2 ' left handed test
                        VarPanel.GSParms.LineUpDown(2) = 1    'switch is needed here
                End Select
            Case 2      '  one sided log rank
                VarPanel.GSParms.LineUpDown(2) = 1
                VarPanel.GSParms.LineUpDown(3) = 0
            Case 3      'lower off, upper 1/3, 2/4 lower 1/4, 3/4
                Select Case AltHypo
                    Case 1 ' right handed test
                        VarPanel.GSParms.LineUpDown(2) = 0
                        VarPanel.GSParms.LineUpDown(3) = 1
                    Case 2 ' left handed test
                        VarPanel.GSParms.LineUpDown(2) = 1    'switch is needed here
                        VarPanel.GSParms.LineUpDown(3) = 0
                End Select
            Case 4      ' two lower halves
                Select Case AltHypo
                    Case 1
                        VarPanel.GSParms.LineUpDown(2) = 0
                        VarPanel.GSParms.LineUpDown(4) = 1
                    Case 2
                        VarPanel.GSParms.LineUpDown(2) = 1
                        VarPanel.GSParms.LineUpDown(4) = 0
                End Select
            Case 5      ' skewed upper halves, 1/2 halves, 3/4 upper 1/4
                VarPanel.GSParms.LineUpDown(2) = 1
                VarPanel.GSParms.LineUpDown(4) = 0
                VarPanel.GSParms.LineUpDown(3) = 0
                VarPanel.GSParms.LineUpDown(5) = 1

            Case 6      'skewed lower halves, 1/2 upper, 3/4 lower
                Select Case AltHypo
                    Case 1
                        VarPanel.GSParms.LineUpDown(2) = 0
                        VarPanel.GSParms.LineUpDown(4) = 1
                        VarPanel.GSParms.LineUpDown(3) = 1
                        VarPanel.GSParms.LineUpDown(5) = 0
                    Case 2
                        VarPanel.GSParms.LineUpDown(2) = 1
                        VarPanel.GSParms.LineUpDown(4) = 0
                        VarPanel.GSParms.LineUpDown(3) = 0
                        VarPanel.GSParms.LineUpDown(5) = 1
                End Select
            Case 7      ' one-sided, no lower
                Select Case AltHypo
                    Case 1 ' right handed test
                        VarPanel.GSParms.LineUpDown(4) = 1
                    Case 2 ' left handed test
                        VarPanel.GSParms.LineUpDown(4) = 0
                End Select
            Case 8      '  Two-sided symmetrical with no mid lower line
                VarPanel.GSParms.LineUpDown(4) = 0
                VarPanel.GSParms.LineUpDown(5) = 1

            Case 9
                Select Case AltHypo
                    Case 1 ' right handed test
                        VarPanel.GSParms.LineUpDown(4) = 1
                        VarPanel.GSParms.LineUpDown(5) = 0
                    Case 2 ' left handed test
                        VarPanel.GSParms.LineUpDown(4) = 0
                        VarPanel.GSParms.LineUpDown(5) = 1
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Zeroes slot 0 of LoSpentCum in the BE set of look Lkcnt. It then walks looks 1 to LastIndex,
    ''' comparing each observed Z with the bounds stored on look Lkcnt. ZTypes gets 1 when Z lies
    ''' past a BE or BH bound and 2 when it lies past a BFE bound, under each design's rules. Only 1
    ''' or 2 is ever written, so an earlier code stays unless a later crossing overwrites it. A Z
    ''' equal to the -1.7E+308 marker is skipped, and design numbers outside 1 to 9 write nothing.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal Lkcnt As Integer)
        Dim i As Integer

        ' this subroutine examines whether the Z will cross the bound, if yes, set the array to show
        ' the correct color for the critical value

        _looks(Lkcnt).BE.LoSpentCum(0) = 0

        For i = 1 To LastIndex
            Select Case _looks(0).GSDesign
                Case 1
                    '   Two Upper halves
                    With _looks(Lkcnt)
                        ' Hypothesis 2 tests only the upper BE bound, and any other value tests
                        ' only the lower one. A Z inside the bound leaves ZTypes(i) as it was.
                        If _looks(i).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    ZTypes(i) = 1
                                End If
                            Else
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    ZTypes(i) = 1
                                End If
                            End If
                        End If
                    End With
                Case 2, 3
                    '       Two, Lower off, upper 1/3, 2/4 lower 1/4, 3/4
                    With _looks(Lkcnt)
                        ' Design 2 overwrites the shared AlternativeHypo on entry 0 with 2 on each
                        ' pass, so it always takes the upper-BE, lower-BH branch. The change
                        ' persists for later readers of entry 0.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If _looks(i).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    ZTypes(i) = 1
                                ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
                                    ZTypes(i) = 1
                                End If
                            Else
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    ZTypes(i) = 1
                                ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
                                    ZTypes(i) = 1
                                End If
                            End If
                        End If
                    End With
                ' Hypothesis 2 checks BE from above and BFE from below. Because of the ElseIf, a Z
                ' past the BE bound is coded 1 even if it also lies below the BFE bound.
                Case 4
                    '       two lower halves
                    With _looks(Lkcnt)
                        If _looks(i).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    ZTypes(i) = 1
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    ZTypes(i) = 2
                                End If
                            Else
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    ZTypes(i) = 1
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    ZTypes(i) = 2
                                End If
                            End If
                        End If
                    End With
                Case 5, 6
                    'skewed halves, upper 1/2, 3/4 lower
                    ' 5 and 6 are combined in one case clause as the logic is the same, just inverted
                    With _looks(Lkcnt)
                        ' Design 5 forces hypothesis 2 just as design 2 does, while design 6 keeps
                        ' the stored value and so can take either branch.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(i).Z <> -1.7E+308 Then
                            ' The upper BFH bound splits the range. Above it, a Z past the upper
                            ' BE bound gives 1 and a Z below the lower BFE bound gives 2. At or
                            ' below it, a Z under the lower BH bound gives 1 in both inner
                            ' branches, and a Z above the upper BE bound gives 1 only when it is
                            ' not below BFE. With BFH 0.5, BE 2.8, BFE 1.0 and BH -2.8: Z 3.0
                            ' gives 1, Z 0.8 gives 2, Z -3.0 gives 1, and Z 0.2 leaves the code
                            ' alone.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > .BFH.HiBndZ(i) Then
                                    If _looks(i).Z > .BE.HiBndZ(i) Then
                                        ZTypes(i) = 1
                                    ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                        ZTypes(i) = 2
                                    End If
                                Else
                                    If _looks(i).Z < .BFE.LoBndZ(i) Then
                                        If _looks(i).Z < .BH.LoBndZ(i) Then
                                            ZTypes(i) = 1
                                        End If
                                    Else
                                        If _looks(i).Z < .BH.LoBndZ(i) Then
                                            ZTypes(i) = 1
                                        ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
                                            ZTypes(i) = 1
                                        End If
                                    End If
                                End If
                            Else
                                If _looks(i).Z < .BFH.LoBndZ(i) Then
                                    If _looks(i).Z < .BE.LoBndZ(i) Then
                                        ZTypes(i) = 1
                                    ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                        ZTypes(i) = 2
                                    End If
                                Else
                                    If _looks(i).Z > .BFE.HiBndZ(i) Then
                                        If _looks(i).Z > .BH.HiBndZ(i) Then
                                            ZTypes(i) = 1
                                        End If
                                    Else
                                        If _looks(i).Z > .BH.HiBndZ(i) Then
                                            ZTypes(i) = 1
                                        ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                            ZTypes(i) = 1
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End With
                ' A Z past the BE bound is left uncoded, so design 7 only ever writes 2, for a Z
                ' past the BFE bound that has not passed BE.
                Case 7
                    ' one sided, no lower
                    With _looks(Lkcnt)
                        If _looks(i).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    ' already outside the group sequential bound
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    ZTypes(i) = 2
                                End If
                            Else
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    ' already outside the group sequential bound
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    ZTypes(i) = 2
                                End If
                            End If
                        End If
                    End With
                Case 8, 9
                    '       Two-sided symmetrical: case 8, all boundaries the same
                    '       Two-sided: no mid point line apart from the lower off
                    With _looks(Lkcnt)
                        ' Design 8 forces hypothesis 2 like designs 2 and 5. A code is written
                        ' only when Z lies past the BFH bound on the hypothesis side. In that case
                        ' a Z past BE is left alone and one past the BFE bound on the other side
                        ' gets 2, so these designs never write 1.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(i).Z <> -1.7E+308 Then
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(i).Z > .BFH.HiBndZ(i) Then
                                    If _looks(i).Z > .BE.HiBndZ(i) Then
                                        ' do nothing, outside the upper group seq bnd
                                    ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                        ZTypes(i) = 2
                                    End If
                                End If
                            Else
                                If _looks(i).Z < .BFH.LoBndZ(i) Then
                                    If _looks(i).Z < .BE.LoBndZ(i) Then
                                        ' do nothing, outside the lower group seq bnd
                                    ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                        ZTypes(i) = 2
                                    End If
                                End If
                            End If

                        End If
                    End With
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Scales t by how far u = p*k has run along an exponential curve toward n. With decay rate
    ''' Lambda the result is t*(1-exp(-Lambda*u))/(1-exp(-Lambda*n)). It falls back to the straight
    ''' line t*u/n when Lambda is 0, and returns t itself once u reaches n. For n 10 and u 5, Lambda
    ''' 0 gives 0.5t, and Lambda 0.1 gives 0.3935/0.6321, about 0.6225t.
    ''' </summary>
    Private Function ComputeSpendingBoundary( _
    ByVal t As Double, _
    ByRef p As Double, _
    ByRef n As Double, _
    ByRef k As Double, _
    ByRef M As Integer, _
    ByRef y As Double, _
    ByRef H As Double) As Double

        Dim u As Double
        Dim Lambda As Double
        Dim p1 As Double
        Dim u1 As Double

        u = p * k

        ' An M of 0 derives Lambda from n and y through PlotFrameLayout.SolveDecayRate; any other
        ' M takes H as the rate.
        If M = 0 Then
            Lambda = PlotFrameLayout.SolveDecayRate(n, y)
        Else
            Lambda = H
        End If

        ' Testing u >= n first caps the result at t and skips the division below for any u at or
        ' past n.
        If u >= n Then
            ComputeSpendingBoundary = t
        ElseIf Lambda = 0 Then
            ComputeSpendingBoundary = 1 / n * u * t
        Else
            p1 = 1 - System.Math.Exp(-Lambda * u)
            ' When u is 0 and Lambda is nonzero, the denominator becomes the -1.7E+308 marker, so
            ' the function returns that marker rather than 0. With Lambda 0 and a positive n, a u
            ' of 0 instead gives 0 through the linear branch.
            If u <> 0 Then
                u1 = 1 - System.Math.Exp(-Lambda * n)
            Else
                u1 = -1.7E+308
            End If
            If u1 <> -1.7E+308 Then
                ComputeSpendingBoundary = p1 / u1 * t
            Else
                ComputeSpendingBoundary = -1.7E+308
            End If
        End If

    End Function


End Class
End Namespace
