' Draws the group sequential Z boundary graph for a one-mean test and marks which looks crossed a
' boundary. BuildGroupSeqInfoPlot fills a parameter block and one plot row per look from _looks,
' where index 0 holds the design settings. It then passes them to
' PlotFrameLayout.AppendOutputAndPlot. SetLineUpDownFlags fills that block's per-line direction
' flags from the design and alternative. CheckBoundaryCrossings writes ZTypes (1 for efficacy or
' harm crossings, 2 for futility), which the plot copies into each row when it is built, so
' markers reflect only a check already run. The check can also set _looks(0).AlternativeHypo to 2,
' which both other methods then read.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

    ''' <summary>
    ''' Crossing kinds with default Integer values 0, 1 and 2 in declaration order, so CrossFutility
    ''' stored in an Integer field is 2.
    ''' </summary>
    Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum

#Region " Setup Graph "
    ''' <summary>
    ''' Builds one row per stage, 1 to NumStages, with the observed Z of looks up to StartAt and the
    ''' boundaries, information and sample sizes all taken from _looks(StartAt). Later stages still
    ''' show their planned boundaries without an observed point.
    ''' </summary>
    Private Sub BuildGroupSeqInfoPlot(ByRef StartAt As Integer)

        Dim p As LegendStructures.SpInParmsType
        Dim vPlotArray() As LegendStructures.PlotArrayType
        Dim objGraphID, strGraphID, LineOnGraphID As Integer
        Dim i As Integer

        'Below is a boundary check.  Should never occur but just to be safe.
        If _looks(0).NumStages < 0 Then Exit Sub

        'Initialize all important variables
        p.CurveFitFlag = 3
        p.Formtype = _FormType.GrpSeqFrm
        p.VariableLabels = VariableLabels

        'Set the graph and form.  For a Sample Size graphs, you need two
        '    Graphs.
        Select Case _looks(0).GSDesign
            ' Designs 1 through 9 each pick a pair of panel entries, the first for display options
            ' and the second for the interactive edit flag; any other design leaves both IDs at
            ' their default of 0.
            Case 1
                objGraphID = 167
                strGraphID = 168
            Case 2
                objGraphID = 280
                strGraphID = 281
            Case 3
                objGraphID = 282
                strGraphID = 283
            Case 4
                objGraphID = 284
                strGraphID = 285
            Case 5
                objGraphID = 286
                strGraphID = 287
            Case 6
                objGraphID = 288
                strGraphID = 289
            Case 7
                objGraphID = 290
                strGraphID = 291
            Case 8
                objGraphID = 292
                strGraphID = 293
            Case 9
                objGraphID = 294
                strGraphID = 295
        End Select

        ' Group names are read from index 1, so the array is sized to NumGroups and slot 0 stays
        ' empty.
        p.NumGroups = 1
        ReDim p.GroupName(p.NumGroups)
        p.GroupName(1) = "GSOneMTSM"
        ' The interactive edit setting comes from the first value of the second panel entry, not
        ' the one that supplies the display options.
        p.EditInteractive = CInt(PanelObjects(strGraphID).V(0))
        p.Overlay = 0

        'Setup All Labels, and Key Names
        '   File(6)
        '      Groups(6)
        '         1=Title 1    4=Variable labels
        '         2=Title 2    5=Labels
        '         3=Text       6=Expanded output
        p.Labels.XVar = "Look"
        p.Labels.YVar = "Z"
        p.Labels.LabelT = "Design Z Boundary Graph"
        p.DataLabelVar = 0

        ' Axis labels reuse the variable names, giving "Look" on X and "Z" on Y, and the graph
        ' title doubles as the output message.
        p.Labels.LabelX = p.Labels.XVar
        p.Labels.LabelY = p.Labels.YVar
        p.Labels.TextLabel1 = ""
        p.OutMsg = p.Labels.LabelT

        'Intialize Variable Legend and Variable labels for Summary Statistics
        p.Labels.LoadVariableInfo(0, 0, 0)

        ' Display options come from the first panel entry, and the row count equals the number of
        ' stages.
        With p
            .PlotSubType = PanelObjects(objGraphID).PlotSubType
            .ShowRadiusPct = PanelObjects(objGraphID).ShowRadiusPct
            .ShowAlpha = PanelObjects(objGraphID).ShowAlpha
            .ShowNoInt = PanelObjects(objGraphID).ShowNoInt
            .NumRows = _looks(0).NumStages
        End With

        ' The upper bound NumStages gives slots 0 to NumStages; only 1 to NumStages are filled
        ' below, matching the 1-based look index.
        ReDim vPlotArray(_looks(0).NumStages)


        With GroupSequential
            ' Plot settings are edited on the value returned by GSParms.Clone, and the design and
            ' direction are copied from the settings look, _looks(0).
            p.GSParms = .GSParms.Clone
            p.GSParms.GSPlotType = 3
            p.GSParms.CrossedEfficacy = 3
            p.GSParms.CrossedFutility = _CrossType.CrossFutility
            p.GSParms.GSDesign = _looks(0).GSDesign
            p.GSParms.GSDirection = _looks(0).AlternativeHypo
            ' Label arrays get upper bound 9; slots 1 to 7 are named here and 8 and 9 are left
            ' unset.
            ReDim p.GSParms.OrigLabel(9)
            ReDim p.GSParms.ActiveLabel(9)
            p.GSParms.OrigLabel(1) = "Characteristic"
            p.GSParms.OrigLabel(2) = "One-Sided upper"
            p.GSParms.OrigLabel(3) = "One-Sided siglo"
            p.GSParms.OrigLabel(4) = "Two-Sided"
            p.GSParms.OrigLabel(5) = "Active BE/BF"
            p.GSParms.OrigLabel(6) = "Scale"
            p.GSParms.OrigLabel(7) = "Input Type"

            ' Designs 1 and 4 rename label 2 and designs 4 and 7 rename label 4. Design 4 gets
            ' both, and both overrides come before BuildActiveLabels so it sees the final names.
            If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
                p.GSParms.OrigLabel(2) = "One-Sided Eff"
            End If

            If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
                p.GSParms.OrigLabel(4) = "Two-Sided Eff"
            End If

            p.GSParms.BuildActiveLabels()
            ' ReDim resets every flag to its default before SetLineUpDownFlags writes only slots 2
            ' to 5 for the current design.
            ReDim p.GSParms.LineUpDown(9)
            SetLineUpDownFlags(p)
        End With

        'Get Z values.
        For i = 1 To _looks(0).NumStages

            With vPlotArray(i)
                .Text = Subjects(i).Row.ToString()
                .W = 1   'Let the DLL compute any values.
                .F = 1
                ' Looks already reached show their observed Z, while later rows get the -1.7E+308
                ' marker that CheckBoundaryCrossings also treats as no value. For example, with
                ' NumStages 4 and StartAt 2, rows 1 and 2 carry Z and rows 3 and 4 carry the
                ' marker.
                If i <= StartAt Then
                    .Y = _looks(i).Z
                Else
                    .Y = -1.7E+308
                End If

                .Group = 1   'Group to plot on
                ReDim .GS(0)
                With .GS(0)
                    ' TestDirection 1 takes the upper efficacy, lower harm, lower BFE and upper
                    ' BFH bounds, while 0 takes the mirror set. Each is converted with that
                    ' stage's df, and any other value leaves all four bounds at their default.
                    Select Case _looks(StartAt).BE.TestDirection
                        Case 1
                            .Eff1 = ConvertZtoT(_looks(StartAt).BE.HiBndZ(i), _looks(StartAt).df(i))
                            .Eff2 = ConvertZtoT(_looks(StartAt).BH.LoBndZ(i), _looks(StartAt).df(i))
                            .Fut1 = ConvertZtoT(_looks(StartAt).BFE.LoBndZ(i), _looks(StartAt).df(i))
                            .Fut2 = ConvertZtoT(_looks(StartAt).BFH.HiBndZ(i), _looks(StartAt).df(i))
                        Case 0
                            .Eff1 = ConvertZtoT(_looks(StartAt).BE.LoBndZ(i), _looks(StartAt).df(i))
                            .Eff2 = ConvertZtoT(_looks(StartAt).BH.HiBndZ(i), _looks(StartAt).df(i))
                            .Fut1 = ConvertZtoT(_looks(StartAt).BFE.HiBndZ(i), _looks(StartAt).df(i))
                            .Fut2 = ConvertZtoT(_looks(StartAt).BFH.LoBndZ(i), _looks(StartAt).df(i))
                    End Select
                    ' A converted bound equal to plus or minus MissingValue is replaced by the
                    ' same -1.7E+308 marker used for looks not yet observed.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then
                        .Fut1 = -1.7E+308
                    End If
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then
                        .Fut2 = -1.7E+308
                    End If
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then
                        .Eff1 = -1.7E+308
                    End If
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then
                        .Eff2 = -1.7E+308
                    End If
                    ' Information and sample sizes come from the StartAt look's arrays; N and N1
                    ' both take N1(i).
                    .Info = _looks(StartAt).InfoVal(i)
                    .N = _looks(StartAt).N1(i)
                    .N1 = _looks(StartAt).N1(i)
                    .N2 = _looks(StartAt).N2(i)
                    .Look = i
                    ' ZTypes(i) carries the crossing kind recorded by CheckBoundaryCrossings, 1
                    ' for efficacy or harm and 2 for futility.
                    .ZType = ZTypes(i)
                End With
                ' Both branches give _looks(StartAt).InfoVal(i), since .GS(0).Info was just set to
                ' that value.
                If i > StartAt Then
                    .X = _looks(StartAt).InfoVal(i)
                Else
                    .X = .GS(0).Info
                End If
            End With
        Next

        ' With zero stages nothing is handed to the plot layout. Otherwise NumRows is set again
        ' and the rows, plot counters, file name and first panel value go to AppendOutputAndPlot.
        If _looks(0).NumStages > 0 Then
            p.NumRows = _looks(0).NumStages
            PlotFrameLayout.AppendOutputAndPlot(LineOnGraphID, p, vPlotArray, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(objGraphID).V(0), Panel)
        End If

    End Sub

    ''' <summary>
    ''' Sets 0 or 1 direction flags in slots 2 to 5, matching label slots 2 to 5. AlternativeHypo 1
    ''' is the low side and 2 the high side; designs 2, 5 and 8 set fixed flags, and for other
    ''' designs any other alternative leaves the flags at 0.
    ''' </summary>
    Private Sub SetLineUpDownFlags(ByRef p As LegendStructures.SpInParmsType)

        Select Case _looks(0).GSDesign
            Case 1
                Select Case _looks(0).AlternativeHypo
                    Case 1   'Low
                        p.GSParms.LineUpDown(2) = 0
                    Case 2
                        p.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                p.GSParms.LineUpDown(2) = 1
                p.GSParms.LineUpDown(3) = 0

            Case 3
                Select Case _looks(0).AlternativeHypo
                    Case 1   'Low
                        p.GSParms.LineUpDown(2) = 0
                        p.GSParms.LineUpDown(3) = 1
                    Case 2
                        p.GSParms.LineUpDown(2) = 1
                        p.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case _looks(0).AlternativeHypo
                    Case 1   'Low
                        p.GSParms.LineUpDown(2) = 0
                        p.GSParms.LineUpDown(4) = 1
                    Case 2
                        p.GSParms.LineUpDown(2) = 1
                        p.GSParms.LineUpDown(4) = 0
                End Select
            ' Design 5 sets the same flags as design 6 with AlternativeHypo 2: slots 2 and 5 are
            ' 1, and slots 3 and 4 are 0.
            Case 5
                p.GSParms.LineUpDown(2) = 1
                p.GSParms.LineUpDown(4) = 0
                p.GSParms.LineUpDown(3) = 0
                p.GSParms.LineUpDown(5) = 1

            ' With AlternativeHypo 1, slots 3 and 4 are 1 and slots 2 and 5 are 0; AlternativeHypo
            ' 2 swaps every one of them.
            Case 6
                Select Case _looks(0).AlternativeHypo
                    Case 1   'Low
                        p.GSParms.LineUpDown(2) = 0
                        p.GSParms.LineUpDown(4) = 1
                        p.GSParms.LineUpDown(3) = 1
                        p.GSParms.LineUpDown(5) = 0
                    Case 2
                        p.GSParms.LineUpDown(2) = 1
                        p.GSParms.LineUpDown(4) = 0
                        p.GSParms.LineUpDown(3) = 0
                        p.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                Select Case _looks(0).AlternativeHypo
                    Case 1   'Low
                        p.GSParms.LineUpDown(4) = 1
                    Case 2
                        p.GSParms.LineUpDown(4) = 0
                End Select
            ' Design 8 matches design 9 with AlternativeHypo 2, setting slot 4 to 0 and slot 5 to
            ' 1.
            Case 8
                p.GSParms.LineUpDown(4) = 0
                p.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case _looks(0).AlternativeHypo
                    Case 1   'Low
                        p.GSParms.LineUpDown(4) = 1
                        p.GSParms.LineUpDown(5) = 0
                    Case 2
                        p.GSParms.LineUpDown(4) = 0
                        p.GSParms.LineUpDown(5) = 1
                End Select
        End Select


    End Sub
#End Region

#Region " Assign crossing status of repeated hypothesis "
    ''' <summary>
    ''' For each look 1 to _lookCount, compares the observed Z with the boundaries computed at
    ''' IdxStage and records crossings in ZTypes. A look that crosses nothing keeps whatever ZTypes
    ''' value it already had, since no branch resets it.
    ''' </summary>
    Private Sub CheckBoundaryCrossings(IdxStage As Integer)

        Dim j As Integer    'index variable for current look

        ' The cumulative lower spending before the first look is fixed at zero in the IdxStage
        ' boundaries.
        _looks(IdxStage).BE.LoSpentCum(0) = 0.0
        For j = 1 To _lookCount
            ' The design is re-read on every pass. Designs 2, 5 and 8 write AlternativeHypo = 2
            ' into _looks(0), and that value persists for SetLineUpDownFlags and later checks.
            Select Case _looks(0).GSDesign
                Case 1
                    Dim crossType As String = "Y"

                    ' The marker means the look has no observed Z, so it is skipped without
                    ' touching ZTypes.
                    If _looks(j).Z = -1.7E+308 Then
                        crossType = ""
                        Continue For
                    End If
                    ' AlternativeHypo 2 tests the upper efficacy bound and any other value tests
                    ' the lower one. For example, Z = 2.4 against HiBndZ = 2.1 marks ZTypes(j) =
                    ' 1.
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                            crossType = "1"
                            ZTypes(j) = 1
                        End If
                    Else
                        If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                            crossType = "1"
                            ZTypes(j) = 1
                        End If
                    End If
                Case 2, 3
                    If _looks(0).GSDesign = 2 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    Dim crossType As String = "Y"

                    If _looks(j).Z = -1.7E+308 Then
                        crossType = ""
                        Continue For
                    End If
                    ' Efficacy is tested before harm (BH), so when a Z is beyond both bounds it
                    ' counts as efficacy; either crossing stores 1.
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                            crossType = "EFF"
                            ZTypes(j) = 1
                        ElseIf _looks(j).Z < _looks(IdxStage).BH.LoBndZ(j) Then
                            crossType = "HINON"
                            ZTypes(j) = 1
                        End If
                    Else
                        If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                            crossType = "EFF"
                            ZTypes(j) = 1
                        ElseIf _looks(j).Z > _looks(IdxStage).BH.HiBndZ(j) Then
                            crossType = "HINON"
                            ZTypes(j) = 1
                        End If
                    End If

                Case 4
                    Dim crossType As String = "Y"

                    If _looks(j).Z = -1.7E+308 Then
                        crossType = ""
                        Continue For
                    End If
                    ' Design 4 pairs efficacy with a BFE futility bound on the opposite side, and
                    ' a futility crossing stores 2.
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                            crossType = "EFF"
                            ZTypes(j) = 1
                        ElseIf _looks(j).Z < _looks(IdxStage).BFE.LoBndZ(j) Then
                            crossType = "FLO"
                            ZTypes(j) = 2
                        End If
                    Else
                        If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                            crossType = "EFF"
                            ZTypes(j) = 1
                        ElseIf _looks(j).Z > _looks(IdxStage).BFE.HiBndZ(j) Then
                            crossType = "FLO"
                            ZTypes(j) = 2
                        End If
                    End If

                Case 5, 6
                    If _looks(0).GSDesign = 5 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    Dim crossType As String = "Y"

                    If _looks(j).Z = -1.7E+308 Then
                        crossType = ""
                        Continue For
                    End If
                    ' Designs 5 and 6 first split on the BFH bound. Above BFH high, Z is efficacy
                    ' above BE high, else futility below BFE low. Otherwise, below BFE low it is
                    ' efficacy only when also below BH low, and between the bounds it is harm
                    ' below BH low or efficacy above BE high. For example, Z = -3 with BFH.Hi 0.5,
                    ' BFE.Lo -0.5 and BH.Lo -2.5 marks 1.
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(j).Z > _looks(IdxStage).BFH.HiBndZ(j) Then
                            If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                                crossType = "EFF"
                                ZTypes(j) = 1
                            ElseIf _looks(j).Z < _looks(IdxStage).BFE.LoBndZ(j) Then
                                crossType = "FLO"
                                ZTypes(j) = 2
                            End If
                        Else
                            If _looks(j).Z < _looks(IdxStage).BFE.LoBndZ(j) Then
                                If _looks(j).Z < _looks(IdxStage).BH.LoBndZ(j) Then
                                    crossType = "EFF"
                                    ZTypes(j) = 1
                                End If
                            Else
                                If _looks(j).Z < _looks(IdxStage).BH.LoBndZ(j) Then
                                    crossType = "HINON"
                                    ZTypes(j) = 1
                                ElseIf _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                                    crossType = "EFF"
                                    ZTypes(j) = 1
                                End If
                            End If
                        End If
                    Else
                        If _looks(j).Z < _looks(IdxStage).BFH.LoBndZ(j) Then
                            If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                                crossType = "EFF"
                                ZTypes(j) = 1
                            ElseIf _looks(j).Z > _looks(IdxStage).BFE.HiBndZ(j) Then
                                crossType = "FLO"
                                ZTypes(j) = 2
                            End If
                        Else
                            If _looks(j).Z > _looks(IdxStage).BFE.HiBndZ(j) Then
                                If _looks(j).Z > _looks(IdxStage).BH.HiBndZ(j) Then
                                    crossType = "EFF"
                                    ZTypes(j) = 1
                                End If
                            Else
                                If _looks(j).Z > _looks(IdxStage).BH.HiBndZ(j) Then
                                    crossType = "HINON"
                                    ZTypes(j) = 1
                                ElseIf _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                                    crossType = "EFF"
                                    ZTypes(j) = 1
                                End If
                            End If
                        End If
                    End If

                ' Only futility crossings are marked here. A Z past the efficacy bound takes the
                ' empty first branch, so it is neither marked nor tested for futility.
                Case 7
                    Dim crossType As String = "Y"

                    If _looks(j).Z = -1.7E+308 Then
                        crossType = ""
                        Continue For
                    End If
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                        ElseIf _looks(j).Z < _looks(IdxStage).BFE.LoBndZ(j) Then
                            crossType = "FLO"
                            ZTypes(j) = 2
                        End If
                    Else
                        If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                        ElseIf _looks(j).Z > _looks(IdxStage).BFE.HiBndZ(j) Then
                            crossType = "FLO"
                            ZTypes(j) = 2
                        End If
                    End If
                ' Unlike the other designs this uses If/Else rather than Continue For, with the
                ' same result for a missing Z.
                Case 8, 9
                    If _looks(0).GSDesign = 8 Then
                        _looks(0).AlternativeHypo = 2
                    End If

                    Dim crossType As String = "Y"

                    If _looks(j).Z = -1.7E+308 Then
                        crossType = ""
                    Else
                        ' Of all these branches, only one path marks ZTypes: above BFH high, not
                        ' above BE high and below BFE low. That path gives futility, 2, and every
                        ' other branch leaves ZTypes unchanged.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(j).Z > _looks(IdxStage).BFH.HiBndZ(j) Then
                                If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                                Else
                                    If _looks(j).Z < _looks(IdxStage).BFE.LoBndZ(j) Then
                                        crossType = "FLO"
                                        ZTypes(j) = 2
                                    End If
                                End If
                            Else
                                If _looks(j).Z < _looks(IdxStage).BFE.LoBndZ(j) Then
                                    If _looks(j).Z < _looks(IdxStage).BH.LoBndZ(j) Then
                                    Else
                                    End If
                                Else
                                    If _looks(j).Z < _looks(IdxStage).BH.LoBndZ(j) Then
                                    Else
                                        If _looks(j).Z > _looks(IdxStage).BE.HiBndZ(j) Then
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' For the low side the only marking path is below BFH low, not below
                            ' BE low and above BFE high, which stores futility, 2.
                            If _looks(j).Z < _looks(IdxStage).BFH.LoBndZ(j) Then
                                If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                                Else
                                    If _looks(j).Z > _looks(IdxStage).BFE.HiBndZ(j) Then
                                        crossType = "FLO"
                                        ZTypes(j) = 2
                                    End If
                                End If
                            Else
                                If _looks(j).Z > _looks(IdxStage).BFE.HiBndZ(j) Then
                                    If _looks(j).Z > _looks(IdxStage).BH.HiBndZ(j) Then
                                    Else
                                    End If
                                Else
                                    If _looks(j).Z > _looks(IdxStage).BH.HiBndZ(j) Then
                                    Else
                                        If _looks(j).Z < _looks(IdxStage).BE.LoBndZ(j) Then
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

            End Select
        Next
    End Sub
#End Region

End Class
End Namespace
