' Builds two group-sequential "Crossing Boundaries" plots that draw each stage's observed Z-value
' against the efficacy and futility boundaries. One plot puts the look number on the x axis and
' the other puts cumulative sample size there. Each method picks a pair of panel slots from the
' design code and fills a SpInParmsType with labels, a cloned GSParms and line directions from
' SetLineUpDown. It then fills a 1-based plotArray with one row per planned stage and hands
' everything to AppendOutputAndPlot. Boundaries, information, time and sample sizes all come from
' Looks(lastLook), so that entry must hold arrays covering every planned stage.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

    ''' <summary>
    ''' Plots Z by look number; lastLook is the latest look with an observed Z, and later stages
    ''' show only their boundaries.
    ''' </summary>
    Private Sub BuildBoundaryPlot(ByRef lastLook As Integer)
        Dim editIndex As Integer, plotIndex As Integer
        Dim numLooks As Integer = Looks(0).NumStages
        ' A negative stage count aborts. Zero still runs the setup, but the loop and the plot call
        ' are then skipped.
        If numLooks < 0 Then Return
        Dim spIn As Reporting.LegendStructures.SpInParmsType
        spIn.CurveFitFlag = 3
        spIn.Formtype = Enums._FormType.GrpSeqFrm

        spIn.VariableLabels = _variableLabels
        ' Code 1 uses slots 110/111. Codes 2 to 9 use consecutive pairs from 240, with plot slot =
        ' 240 + 2*(code-2) and edit slot one higher, so code 5 gives 246/247. Any other code
        ' leaves both indices at 0.
        Select Case Looks(0).GSDesign
            Case 1
                plotIndex = 110
                editIndex = 111
            Case 2
                plotIndex = 240
                editIndex = 241
            Case 3
                plotIndex = 242
                editIndex = 243
            Case 4
                plotIndex = 244
                editIndex = 245
            Case 5
                plotIndex = 246
                editIndex = 247
            Case 6
                plotIndex = 248
                editIndex = 249
            Case 7
                plotIndex = 250
                editIndex = 251
            Case 8
                plotIndex = 252
                editIndex = 253
            Case 9
                plotIndex = 254
                editIndex = 255
        End Select
        spIn.NumGroups = 1
        ' Upper bound 1 allocates slots 0 and 1; group names are 1-based, so only slot 1 is used,
        ' matching .Group = 1 below.
        ReDim spIn.GroupName(spIn.NumGroups)

        spIn.GroupName(1) = "All"
        ' The edit slot supplies only the interactive flag; the display options below come from
        ' the plot slot.
        spIn.EditInteractive = _panelObjects(editIndex).V(0)
        spIn.Overlay = 0
        spIn.Labels.XVar = "Look"
        spIn.Labels.YVar = "Z-Value"
        spIn.Labels.LabelT = "Crossing Boundaries"

        spIn.DataLabelVar = 0

        spIn.Labels.LabelX = spIn.Labels.XVar
        spIn.Labels.LabelY = spIn.Labels.YVar
        spIn.Labels.TextLabel1 = ""

        spIn.OutMsg = spIn.Labels.LabelT
        spIn.Labels.LoadVariableInfo(0, 0, 0)

        Dim plotArray() As Reporting.LegendStructures.PlotArrayType, look As Integer
        spIn.PlotSubType = _panelObjects(plotIndex).PlotSubType
        spIn.ShowRadiusPct = _panelObjects(plotIndex).ShowRadiusPct
        spIn.ShowAlpha = _panelObjects(plotIndex).ShowAlpha
        spIn.ShowNoInt = _panelObjects(plotIndex).ShowNoInt

        spIn.NumRows = numLooks

        ReDim plotArray(numLooks)
        ' The design parameters are taken through Clone and then overridden with this plot's type,
        ' crossing codes, design and direction.
        spIn.GSParms = Design.GSParms.Clone
        spIn.GSParms.GSPlotType = 1
        spIn.GSParms.CrossedEfficacy = 3
        spIn.GSParms.CrossedFutility = 2
        spIn.GSParms.GSDesign = Looks(0).GSDesign
        spIn.GSParms.GSDirection = Looks(0).AlternativeHypo

        ' Labels are 1-based: slots 1 to 7 are filled, while 0, 8 and 9 are left unset.
        ReDim spIn.GSParms.OrigLabel(9)
        ReDim spIn.GSParms.ActiveLabel(9)

        spIn.GSParms.OrigLabel(1) = "Efficacy"
        spIn.GSParms.OrigLabel(2) = "Boundary 1"
        spIn.GSParms.OrigLabel(3) = "Futility Efficacy"
        spIn.GSParms.OrigLabel(4) = "Boundary 2"
        spIn.GSParms.OrigLabel(5) = "Futility No Efficacy"
        spIn.GSParms.OrigLabel(6) = "Information"
        spIn.GSParms.OrigLabel(7) = "Spending Ratio"

        ' Design 4 renames both boundaries, design 1 only the first, and design 7 only the second.
        If Looks(0).GSDesign = 1 Or _
     Looks(0).GSDesign = 4 Then spIn.GSParms.OrigLabel(2) = "Decision Region 1"
        If Looks(0).GSDesign = 7 Or _
     Looks(0).GSDesign = 4 Then spIn.GSParms.OrigLabel(4) = "Decision Region 2"

        spIn.GSParms.BuildActiveLabels()
        ' A fresh 10-entry array is allocated just before SetLineUpDown receives spIn.
        spIn.GSParms.LineUpDown = New Integer(9) {}
        SetLineUpDown(spIn)

        ' Rows start at 1, so plotArray(0) keeps its default value.
        For look = 1 To numLooks
            With plotArray(look)
                .Text = Subjects(look).Row.ToString
                .W = 1
                .F = 1
                .X = look
                ' Stages after lastLook have no observed Z, so they get -1.7E+308, the same marker
                ' used below for missing boundaries.
                If look <= lastLook Then
                    .Y = Looks(look).Z
                Else : .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Direction 1 takes the upper BE and BFH bounds and the lower BH and BFE
                    ' bounds; direction 0 takes the mirror sides. Any other value assigns none of
                    ' the four.
                    Select Case Looks(lastLook).BE.TestDirection
                        Case 1
                            .Eff1 = Looks(lastLook).BE.HiBndZ(look)
                            .Eff2 = Looks(lastLook).BH.LoBndZ(look)
                            .Fut1 = Looks(lastLook).BFE.LoBndZ(look)
                            .Fut2 = Looks(lastLook).BFH.HiBndZ(look)
                        Case 0
                            .Eff1 = Looks(lastLook).BE.LoBndZ(look)
                            .Eff2 = Looks(lastLook).BH.HiBndZ(look)
                            .Fut1 = Looks(lastLook).BFE.HiBndZ(look)
                            .Fut2 = Looks(lastLook).BFH.LoBndZ(look)
                    End Select
                    ' Both signs of MissingValue collapse to the single -1.7E+308 marker, so the
                    ' plotting code only has to recognise one value.
                    If .Fut1 = MissingValue Or _
                       .Fut1 = -MissingValue Then
                        .Fut1 = -1.7E+308
                    End If
                    If .Fut2 = MissingValue Or _
                       .Fut2 = -MissingValue Then
                        .Fut2 = -1.7E+308
                    End If

                    If .Eff1 = MissingValue Or _
                       .Eff1 = -MissingValue Then
                        .Eff1 = -1.7E+308
                    End If
                    If .Eff2 = MissingValue Or _
                       .Eff2 = -MissingValue Then
                        .Eff2 = -1.7E+308
                    End If
                    ' These values are read from lastLook's arrays, so future stages show the
                    ' latest planned information, time and sizes. For example, N1 = 40 and N2 = 45
                    ' give N = 85.
                    .Info = Looks(lastLook).InfoVal(look)
                    .Time = Looks(lastLook).TimeVal(look)
                    .N = Looks(lastLook).N1(look) + _
                     Looks(lastLook).N2(look)
                    .N1 = Looks(lastLook).N1(look)
                    .N2 = Looks(lastLook).N2(look)
                    .Look = look
                    .ZType = ZTypes(look)
                End With
            End With
        Next look


        ' NumRows is set again to the same count before the plot is appended.
        If numLooks > 0 Then
            spIn.NumRows = numLooks
            ' The leading 1 matches GSPlotType 1; the plot slot's V(0) is passed alongside the
            ' output file settings.
            Reporting.PlotFrameLayout.AppendOutputAndPlot(1, spIn, plotArray, Design.NumPlots1, Design.WmfName1, _panelObjects(plotIndex).V(0), PanelForm)
        End If

    End Sub
    ''' <summary>
    ''' Plots Z against cumulative sample size, building the same boundary rows as BuildBoundaryPlot
    ''' but deriving X from N1 + N2.
    ''' </summary>
    Private Sub BuildGroupSeqPlotType2(ByRef lastLook As Integer)
        Dim editIndex As Integer, plotIndex As Integer
        Dim numLooks As Integer = Looks(0).NumStages
        ' As in the look-number plot, zero stages pass this check but append nothing.
        If numLooks < 0 Then Return
        Dim spIn As Reporting.LegendStructures.SpInParmsType
        spIn.CurveFitFlag = 3
        spIn.Formtype = Enums._FormType.GrpSeqFrm

        spIn.VariableLabels = _variableLabels
        ' Code 1 uses 164/165. Codes 2 to 9 use 260 + 2*(code-2) and the next slot, so code 9
        ' gives 274/275. Unlisted codes leave both indices at 0.
        Select Case Looks(0).GSDesign
            Case 1
                plotIndex = 164
                editIndex = 165
            Case 2
                plotIndex = 260
                editIndex = 261
            Case 3
                plotIndex = 262
                editIndex = 263
            Case 4
                plotIndex = 264
                editIndex = 265
            Case 5
                plotIndex = 266
                editIndex = 267
            Case 6
                plotIndex = 268
                editIndex = 269
            Case 7
                plotIndex = 270
                editIndex = 271
            Case 8
                plotIndex = 272
                editIndex = 273
            Case 9
                plotIndex = 274
                editIndex = 275
        End Select
        spIn.NumGroups = 1
        ReDim spIn.GroupName(spIn.NumGroups)

        spIn.GroupName(1) = "All"
        spIn.EditInteractive = _panelObjects(editIndex).V(0)
        spIn.Overlay = 0
        ' Only the x label differs from the look-number plot.
        spIn.Labels.XVar = "Cumulative Sample Size"
        spIn.Labels.YVar = "Z-Value"
        spIn.Labels.LabelT = "Crossing Boundaries"

        spIn.DataLabelVar = 0

        spIn.Labels.LabelX = spIn.Labels.XVar
        spIn.Labels.LabelY = spIn.Labels.YVar
        spIn.Labels.TextLabel1 = ""

        spIn.OutMsg = spIn.Labels.LabelT
        spIn.Labels.LoadVariableInfo(0, 0, 0)

        Dim plotArray() As Reporting.LegendStructures.PlotArrayType, look As Integer
        spIn.PlotSubType = _panelObjects(plotIndex).PlotSubType
        spIn.ShowRadiusPct = _panelObjects(plotIndex).ShowRadiusPct
        spIn.ShowAlpha = _panelObjects(plotIndex).ShowAlpha
        spIn.ShowNoInt = _panelObjects(plotIndex).ShowNoInt

        spIn.NumRows = numLooks

        ReDim plotArray(numLooks)
        spIn.GSParms = Design.GSParms.Clone
        ' Plot type 2 selects the sample-size layout, and the same value is passed to
        ' AppendOutputAndPlot below.
        spIn.GSParms.GSPlotType = 2
        spIn.GSParms.CrossedEfficacy = 3
        spIn.GSParms.CrossedFutility = 2
        spIn.GSParms.GSDesign = Looks(0).GSDesign
        spIn.GSParms.GSDirection = Looks(0).AlternativeHypo

        ' These are the same 1-based labels, with the design-specific renames below.
        ReDim spIn.GSParms.OrigLabel(9)
        ReDim spIn.GSParms.ActiveLabel(9)

        spIn.GSParms.OrigLabel(1) = "Efficacy"
        spIn.GSParms.OrigLabel(2) = "Boundary 1"
        spIn.GSParms.OrigLabel(3) = "Futility Efficacy"
        spIn.GSParms.OrigLabel(4) = "Boundary 2"
        spIn.GSParms.OrigLabel(5) = "Futility No Efficacy"
        spIn.GSParms.OrigLabel(6) = "Information"
        spIn.GSParms.OrigLabel(7) = "Spending Ratio"

        If Looks(0).GSDesign = 1 Or _
     Looks(0).GSDesign = 4 Then spIn.GSParms.OrigLabel(2) = "Decision Region 1"
        If Looks(0).GSDesign = 7 Or _
     Looks(0).GSDesign = 4 Then spIn.GSParms.OrigLabel(4) = "Decision Region 2"

        spIn.GSParms.BuildActiveLabels()
        spIn.GSParms.LineUpDown = New Integer(9) {}
        SetLineUpDown(spIn)

        ' X is left unset here and assigned after the boundary block, once N is known.
        For look = 1 To numLooks
            With plotArray(look)
                .Text = Subjects(look).Row.ToString
                .W = 1
                .F = 1
                If look <= lastLook Then
                    .Y = Looks(look).Z
                Else : .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Side selection is the same as in the look-number plot; other direction
                    ' values assign no boundaries.
                    Select Case Looks(lastLook).BE.TestDirection
                        Case 1
                            .Eff1 = Looks(lastLook).BE.HiBndZ(look)
                            .Eff2 = Looks(lastLook).BH.LoBndZ(look)
                            .Fut1 = Looks(lastLook).BFE.LoBndZ(look)
                            .Fut2 = Looks(lastLook).BFH.HiBndZ(look)
                        Case 0
                            .Eff1 = Looks(lastLook).BE.LoBndZ(look)
                            .Eff2 = Looks(lastLook).BH.HiBndZ(look)
                            .Fut1 = Looks(lastLook).BFE.HiBndZ(look)
                            .Fut2 = Looks(lastLook).BFH.LoBndZ(look)
                    End Select
                    ' MissingValue of either sign becomes the -1.7E+308 marker.
                    If .Fut1 = MissingValue Or _
                       .Fut1 = -MissingValue Then
                        .Fut1 = -1.7E+308
                    End If
                    If .Fut2 = MissingValue Or _
                       .Fut2 = -MissingValue Then
                        .Fut2 = -1.7E+308
                    End If

                    If .Eff1 = MissingValue Or _
                       .Eff1 = -MissingValue Then
                        .Eff1 = -1.7E+308
                    End If
                    If .Eff2 = MissingValue Or _
                       .Eff2 = -MissingValue Then
                        .Eff2 = -1.7E+308
                    End If
                    ' Sizes again come from lastLook's planned arrays, including stages not yet
                    ' observed.
                    .Info = Looks(lastLook).InfoVal(look)
                    .Time = Looks(lastLook).TimeVal(look)
                    .N = Looks(lastLook).N1(look) + _
                     Looks(lastLook).N2(look)
                    .N1 = Looks(lastLook).N1(look)
                    .N2 = Looks(lastLook).N2(look)
                    .Look = look
                    .ZType = ZTypes(look)
                End With
                ' Both branches produce the same N1 + N2 sum from lastLook. For example, 40 + 45
                ' places the point at x = 85 whether or not the stage has been observed.
                If look > lastLook Then
                    .X = Looks(lastLook).N1(look) + _
                     Looks(lastLook).N2(look)
                Else
                    .X = .GS(0).N
                End If
            End With
        Next look


        ' The plot is appended only when at least one stage exists.
        If numLooks > 0 Then
            spIn.NumRows = numLooks
            Reporting.PlotFrameLayout.AppendOutputAndPlot(2, spIn, plotArray, Design.NumPlots1, Design.WmfName1, _panelObjects(plotIndex).V(0), PanelForm)
        End If

    End Sub
End Class
End Namespace
