' Builds two group sequential design plots of observed Z values against their boundaries and
' passes each one to Reporting.PlotFrameLayout.AppendOutputAndPlot. The first plots Z by look
' number and the second plots Z by estimated total sample size. Both methods follow the same path:
' they pick panel slots from the design code, fill a legend parameter structure, fill one point
' per look, and plot. Design-wide settings come from _looks(0). Observed Z comes from each look's
' own row. Boundaries and sample sizes come from the currentLook row.
Imports RENLEVO
Imports RENLEVO.Statistics
Imports ZENDEZO.AdvancedLanguageMod
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI
    ''' <summary>
    ''' Builds plot type 1, with the look number on the x axis; currentLook is read here but never
    ''' assigned.
    ''' </summary>
    Private Sub BuildPrimaryGsPlot(ByRef currentLook As Integer)
        Dim editIndex, plotIndex As Integer
        ' _looks(0) holds the stage count, design code and hypothesis direction; rows 1 and up
        ' hold per-look results.
        Dim numStages As Integer = _looks(0).NumStages

        ' A negative stage count returns at once; zero runs through setup, but the guard before
        ' the plot call skips plotting.
        If numStages < 0 Then Return
        Dim parms As Reporting.LegendStructures.SpInParmsType
        parms.CurveFitFlag = 3
        parms.Formtype = Enums._FormType.GrpSeqFrm
        parms.VariableLabels = _variableLabelIndex
        ' Each design code 1 to 9 maps to a plot-settings slot and the edit slot after it, e.g.
        ' design 4 gives 244 and 245; any other code leaves both indexes at 0.
        Select Case _looks(0).GSDesign
            Case 1
                plotIndex = 110 : editIndex = 111
            Case 2
                plotIndex = 240 : editIndex = 241
            Case 3
                plotIndex = 242 : editIndex = 243
            Case 4
                plotIndex = 244 : editIndex = 245
            Case 5
                plotIndex = 246 : editIndex = 247
            Case 6
                plotIndex = 248 : editIndex = 249
            Case 7
                plotIndex = 250 : editIndex = 251
            Case 8
                plotIndex = 252 : editIndex = 253
            Case 9
                plotIndex = 254 : editIndex = 255
        End Select
        parms.NumGroups = 1
        ' ReDim to NumGroups gives indexes 0 to 1, and group names are read from index 1.
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = "All Points"
        parms.EditInteractive = _panelObjects(editIndex).V(0)
        parms.Overlay = 0
        parms.Labels.XVar = "Look Number"
        parms.Labels.YVar = "Z Value"
        parms.Labels.LabelT = "Group Sequential Design Plot."
        parms.DataLabelVar = 0
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelY = parms.Labels.YVar
        parms.Labels.TextLabel1 = ""
        parms.OutMsg = parms.Labels.LabelT
        parms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotData() As Reporting.LegendStructures.PlotArrayType, look As Integer
        With _panelObjects(plotIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.NumRows = numStages
        ' The rows are indexed 0 to numStages; the loop fills 1 to numStages and row 0 keeps
        ' default values.
        ReDim plotData(numStages)

        parms.GSParms = _groupSequential.GSParms.Clone
        ' GSPlotType 1 matches the type passed to AppendOutputAndPlot below; BuildBoundaryPlot
        ' uses 2 for both.
        parms.GSParms.GSPlotType = 1
        parms.GSParms.CrossedEfficacy = 3
        parms.GSParms.CrossedFutility = 2
        parms.GSParms.GSDesign = _looks(0).GSDesign
        parms.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Slots 1 to 7 are filled. Designs 1 and 4 rename slot 2 and designs 7 and 4 rename slot
        ' 4, so design 4 renames both. BuildActiveLabels runs after every OrigLabel edit so that
        ' it sees the final names.
        ReDim parms.GSParms.OrigLabel(9), parms.GSParms.ActiveLabel(9)
        parms.GSParms.OrigLabel(1) = "BE Upper Z Boundary"
        parms.GSParms.OrigLabel(2) = "BE Lower Z Boundary"
        parms.GSParms.OrigLabel(3) = "BFE Upper Z Boundary"
        parms.GSParms.OrigLabel(4) = "BFE Lower Z Boundary"
        parms.GSParms.OrigLabel(5) = "Current Look"
        parms.GSParms.OrigLabel(6) = "Estimated N1"
        parms.GSParms.OrigLabel(7) = "Estimated N2"
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(2) = "Inner Squares"
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(4) = "Inner Squares"
        End If
        parms.GSParms.BuildActiveLabels()

        ' LineUpDown must be sized before SetLineUpDown fills it from parms.
        ReDim parms.GSParms.LineUpDown(9)
        SetLineUpDown(parms)
        For look = 1 To numStages
            With plotData(look)
                .Text = _subjects(look).Row.ToString
                .W = 1
                .F = 1
                .X = look
                ' Looks after currentLook have no observed Z yet, so they get -1.7E+308, the same
                ' no-value marker used for missing boundaries below.
                If look <= currentLook Then
                    .Y = _looks(look).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Direction 1 takes efficacy from the BE upper and BH lower bounds and
                    ' futility from the BFE lower and BFH upper bounds; direction 0 swaps each
                    ' side. Any other value leaves all four at 0.
                    Select Case _looks(currentLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(currentLook).BE.HiBndZ(look)
                            .Eff2 = _looks(currentLook).BH.LoBndZ(look)
                            .Fut1 = _looks(currentLook).BFE.LoBndZ(look)
                            .Fut2 = _looks(currentLook).BFH.HiBndZ(look)
                        Case 0
                            .Eff1 = _looks(currentLook).BE.LoBndZ(look)
                            .Eff2 = _looks(currentLook).BH.HiBndZ(look)
                            .Fut1 = _looks(currentLook).BFE.HiBndZ(look)
                            .Fut2 = _looks(currentLook).BFH.LoBndZ(look)
                    End Select

                    ' A boundary equal to _missingValue in either sign becomes the -1.7E+308
                    ' marker, so missing values of both signs look the same to the plot.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                    ' Every look, past or future, reads its sample sizes from the currentLook row;
                    ' e.g. N1 40 and N2 45 give N 85.
                    .Info = _looks(currentLook).InfoVal(look)
                    .N = _looks(currentLook).N1(look) + _looks(currentLook).N2(look)
                    .N1 = _looks(currentLook).N1(look)
                    .N2 = _looks(currentLook).N2(look)
                    .Look = look
                    ' _boundaryFlags is indexed by look, as _subjects is above.
                    .ZType = _boundaryFlags(look)
                End With
            End With
        Next look
        ' Plots only when there is at least one row; the leading 1 selects the look-number layout
        ' set in GSPlotType.
        If numStages > 0 Then
            parms.NumRows = numStages
            Call Reporting.PlotFrameLayout.AppendOutputAndPlot(1, parms, plotData, _groupSequential.NumPlots1, _
                                     _groupSequential.WmfName1, _panelObjects(plotIndex).V(0), _panelForm)
        End If
    End Sub
    ''' <summary>
    ''' Builds plot type 2, with estimated total sample size on the x axis. It matches
    ''' BuildPrimaryGsPlot except for the panel slots, the axis label and how X is set.
    ''' </summary>
    Private Sub BuildBoundaryPlot(ByRef currentLook As Integer)
        Dim editIndex, plotIndex As Integer
        Dim numStages As Integer = _looks(0).NumStages

        If numStages < 0 Then Return
        Dim parms As Reporting.LegendStructures.SpInParmsType
        parms.CurveFitFlag = 3
        parms.Formtype = Enums._FormType.GrpSeqFrm
        parms.VariableLabels = _variableLabelIndex
        ' Design 1 uses slots 164 and 165, and designs 2 to 9 use 260 to 275 in pairs, e.g. design
        ' 9 gives 274 and 275.
        Select Case _looks(0).GSDesign
            Case 1
                plotIndex = 164 : editIndex = 165
            Case 2
                plotIndex = 260 : editIndex = 261
            Case 3
                plotIndex = 262 : editIndex = 263
            Case 4
                plotIndex = 264 : editIndex = 265
            Case 5
                plotIndex = 266 : editIndex = 267
            Case 6
                plotIndex = 268 : editIndex = 269
            Case 7
                plotIndex = 270 : editIndex = 271
            Case 8
                plotIndex = 272 : editIndex = 273
            Case 9
                plotIndex = 274 : editIndex = 275
        End Select
        parms.NumGroups = 1
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = "All Points"
        parms.EditInteractive = _panelObjects(editIndex).V(0)
        parms.Overlay = 0
        parms.Labels.XVar = "Estimated Sample Size"
        parms.Labels.YVar = "Z Value"
        parms.Labels.LabelT = "Group Sequential Design Plot."
        parms.DataLabelVar = 0
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelY = parms.Labels.YVar
        parms.Labels.TextLabel1 = ""
        parms.OutMsg = parms.Labels.LabelT
        parms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotData() As Reporting.LegendStructures.PlotArrayType, look As Integer
        With _panelObjects(plotIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.NumRows = numStages
        ReDim plotData(numStages)

        parms.GSParms = _groupSequential.GSParms.Clone
        ' Type 2 matches the first argument of the plot call at the end of this method.
        parms.GSParms.GSPlotType = 2
        parms.GSParms.CrossedEfficacy = 3
        parms.GSParms.CrossedFutility = 2
        parms.GSParms.GSDesign = _looks(0).GSDesign
        parms.GSParms.GSDirection = _looks(0).AlternativeHypo

        ReDim parms.GSParms.OrigLabel(9), parms.GSParms.ActiveLabel(9)
        parms.GSParms.OrigLabel(1) = "BE Upper Z Boundary"
        parms.GSParms.OrigLabel(2) = "BE Lower Z Boundary"
        parms.GSParms.OrigLabel(3) = "BFE Upper Z Boundary"
        parms.GSParms.OrigLabel(4) = "BFE Lower Z Boundary"
        parms.GSParms.OrigLabel(5) = "Current Look"
        parms.GSParms.OrigLabel(6) = "Estimated N1"
        parms.GSParms.OrigLabel(7) = "Estimated N2"
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(2) = "Inner Squares"
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(4) = "Inner Squares"
        End If
        parms.GSParms.BuildActiveLabels()

        ReDim parms.GSParms.LineUpDown(9)
        SetLineUpDown(parms)
        ' Rows get Y and the boundary fields before X, because one branch below reads N from the
        ' GS entry filled here.
        For look = 1 To numStages
            With plotData(look)
                .Text = _subjects(look).Row.ToString
                .W = 1
                .F = 1
                ' Looks after currentLook are plotted at the no-value marker, as in the
                ' look-number plot.
                If look <= currentLook Then
                    .Y = _looks(look).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Direction 1 reads the upper efficacy bounds and direction 0 reads the lower
                    ' ones, as in BuildPrimaryGsPlot.
                    Select Case _looks(currentLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(currentLook).BE.HiBndZ(look)
                            .Eff2 = _looks(currentLook).BH.LoBndZ(look)
                            .Fut1 = _looks(currentLook).BFE.LoBndZ(look)
                            .Fut2 = _looks(currentLook).BFH.HiBndZ(look)
                        Case 0
                            .Eff1 = _looks(currentLook).BE.LoBndZ(look)
                            .Eff2 = _looks(currentLook).BH.HiBndZ(look)
                            .Fut1 = _looks(currentLook).BFE.HiBndZ(look)
                            .Fut2 = _looks(currentLook).BFH.LoBndZ(look)
                    End Select
                    ' Missing boundaries of either sign become -1.7E+308, as in
                    ' BuildPrimaryGsPlot.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                    ' Sample sizes and information come from the currentLook row for every look.
                    .Info = _looks(currentLook).InfoVal(look)
                    .N = _looks(currentLook).N1(look) + _looks(currentLook).N2(look)
                    .N1 = _looks(currentLook).N1(look)
                    .N2 = _looks(currentLook).N2(look)
                    .Look = look
                    .ZType = _boundaryFlags(look)
                End With
                ' Both branches give N1 plus N2 from the currentLook row; e.g. N1 30 and N2 30 put
                ' the point at x 60 either way.
                If look > currentLook Then
                    .X = _looks(currentLook).N1(look) + _looks(currentLook).N2(look)
                Else
                    ' This reads .GS(0).N, which is filled only in the block above, so X must be
                    ' set after that block.
                    .X = plotData(look).GS(0).N
                End If
            End With
        Next look

        ' The leading 2 selects the sample-size layout; NumPlots1 and WmfName1 are shared with the
        ' look-number plot.
        If numStages > 0 Then
            parms.NumRows = numStages
            Call Reporting.PlotFrameLayout.AppendOutputAndPlot(2, parms, plotData, _groupSequential.NumPlots1, _
                                    _groupSequential.WmfName1, _panelObjects(plotIndex).V(0), _panelForm)
        End If
    End Sub
End Class
End Namespace
