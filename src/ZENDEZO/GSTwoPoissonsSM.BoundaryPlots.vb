' Builds two group sequential plots for a two-Poisson analysis: one plots the observed Z statistic
' and stopping boundaries against look number, and the other plots them against cumulative sample
' size. Both methods follow the same path. They choose a pair of panel indices from the design in
' `_looks(0)`, fill a plot-parameter structure from those panels and from a clone of
' `GroupSequential.GSParms`, and build one plot row per look. Each row holds the observed Z up to
' look `I1` and boundaries taken from `_looks(I1)`. The finished rows go to
' `PlotFrameLayout.AppendOutputAndPlot`, which receives plot type 1 or 2.
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    Private Sub BuildBoundaryPlot(ByRef I1 As Integer)
        Dim A1 As Integer
        Dim A2 As Integer
        ' `MaxLook` comes from the first look, so `_looks(0)` must exist before either method is
        ' called.
        Dim MaxLook As Integer = _looks(0).NumStages

        'If there are any looks, there will be at least one.

        If MaxLook < 0 Then
            ' A value of zero passes this check but skips the row loop, and the display step below
            ' is also skipped, so nothing is plotted.
            Exit Sub
        End If

        Dim Spin As LegendStructures.SpInParmsType
        With Spin
            .CurveFitFlag = 3
            .Formtype = Enums._FormType.GrpSeqFrm
            .VariableLabels = VariableLabels
        End With

        'The potential original plots are those in the group sequential analysis.
        Select Case _looks(0).GSDesign
            ' `A1` supplies the plot options and the last value passed to the display call, and
            ' `A2` supplies the interactive-edit setting. A design outside 1 to 9 leaves both at
            ' zero, so `PanelObjects(0)` is read.
            Case 1
                A1 = 110
                A2 = 111
            Case 2
                A1 = 240
                A2 = 241
            Case 3
                A1 = 242
                A2 = 243
            Case 4
                A1 = 244
                A2 = 245
            Case 5
                A1 = 246
                A2 = 247
            Case 6
                A1 = 248
                A2 = 249
            Case 7
                A1 = 250
                A2 = 251
            Case 8
                A1 = 252
                A2 = 253
            Case 9
                A1 = 254
                A2 = 255
        End Select

        'Specify Overlay variables.
        Spin.NumGroups = 1
        ReDim Spin.GroupName(Spin.NumGroups)
        Spin.GroupName(1) = StringTable.ReadString(121486)

        Spin.EditInteractive = PanelObjects(A2).V(0)
        Spin.Overlay = 0

        'Specify XY, and other labels.
        Spin.Labels.XVar = StringTable.ReadString(193426)
        Spin.Labels.YVar = StringTable.ReadString(567892)
        Spin.Labels.LabelT = StringTable.ReadString(567922)
        Spin.DataLabelVar = 0
        Spin.Labels.LabelX = Spin.Labels.XVar
        Spin.Labels.LabelY = Spin.Labels.YVar
        Spin.Labels.TextLabel1 = ""
        Spin.OutMsg = Spin.Labels.LabelT
        Spin.Labels.LoadVariableInfo(0, 0, 0)

        ' The array has `MaxLook + 1` elements, and index 0 is left unfilled because looks are
        ' numbered from 1.
        Dim PlotArray(MaxLook) As LegendStructures.PlotArrayType
        Dim Look As Integer

        'Specify the plot options.
        With PanelObjects(A1)
            Spin.PlotSubType = .PlotSubType
            Spin.ShowRadiusPct = .ShowRadiusPct
            Spin.ShowAlpha = .ShowAlpha
            Spin.ShowNoInt = .ShowNoInt
        End With
        Spin.NumRows = MaxLook
        ' Every plot-specific setting below is written to this clone rather than to
        ' `GroupSequential.GSParms` itself.
        Spin.GSParms = GroupSequential.GSParms.Clone

        'Establish the plot design for this plot.
        Spin.GSParms.GSPlotType = 1
        Spin.GSParms.CrossedEfficacy = 3
        Spin.GSParms.CrossedFutility = 2
        Spin.GSParms.GSDesign = _looks(0).GSDesign
        Spin.GSParms.GSDirection = _looks(0).AlternativeHypo
        ReDim Spin.GSParms.OrigLabel(9)
        ReDim Spin.GSParms.ActiveLabel(9)
        Spin.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        Spin.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        Spin.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        Spin.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        Spin.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        Spin.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        Spin.GSParms.OrigLabel(7) = StringTable.ReadString(568004)

        ' Designs 1 and 4 replace the second original label, and designs 7 and 4 replace the
        ' fourth, so design 4 gets both replacements.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then Spin.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then Spin.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        ' This runs only after all seven original labels, including the design overrides, are in
        ' place.
        Spin.GSParms.BuildActiveLabels()
        ' The array is sized before `SetLineUpDown` fills it.
        ReDim Spin.GSParms.LineUpDown(9)
        SetLineUpDown(Spin)

        'All options are set.  Fill the array and submit it.
        For Look = 1 To MaxLook
            With PlotArray(Look)
                .Text = Subjects(Look).Row.ToString
                .W = 1
                .F = 1
                .X = Look
                ' Only looks up to `I1` have an observed Z. For example, with four looks and `I1 =
                ' 2`, looks 1 and 2 show `_looks(1).Z` and `_looks(2).Z`, while looks 3 and 4 get
                ' -1.7E+308, the same value used below for missing boundaries.
                If Look <= I1 Then
                    .Y = _looks(Look).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Every boundary comes from look `I1`'s designs, not from the row's own look.
                    ' Direction 1 takes the efficacy bound from the high side of `BE` and the
                    ' futility bound from the low side of `BFE`, and direction 0 mirrors each
                    ' choice. Any other direction leaves all four at their default of zero.
                    Select Case _looks(I1).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(I1).BE.HiBndZ(Look)
                            .Eff2 = _looks(I1).BH.LoBndZ(Look)
                            .Fut1 = _looks(I1).BFE.LoBndZ(Look)
                            .Fut2 = _looks(I1).BFH.HiBndZ(Look)
                        Case 0
                            .Eff1 = _looks(I1).BE.LoBndZ(Look)
                            .Eff2 = _looks(I1).BH.HiBndZ(Look)
                            .Fut1 = _looks(I1).BFE.HiBndZ(Look)
                            .Fut2 = _looks(I1).BFH.LoBndZ(Look)
                    End Select
                    ' `MissingMarker` is caught with either sign, and the bound is replaced by
                    ' -1.7E+308 in both cases.
                    If .Fut1 = MissingMarker Or .Fut1 = -MissingMarker Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingMarker Or .Fut2 = -MissingMarker Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingMarker Or .Eff1 = -MissingMarker Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingMarker Or .Eff2 = -MissingMarker Then .Eff2 = -1.7E+308
                    .Info = _looks(I1).InfoVal(Look)
                    ' `N` is the sum of both arms at this look, taken from look `I1`.
                    .N = _looks(I1).N1(Look) + _looks(I1).N2(Look)
                    .N1 = _looks(I1).N1(Look)
                    .N2 = _looks(I1).N2(Look)
                    .Look = Look
                    .ZType = StageBoundaries(Look)
                End With
            End With
        Next Look

        'Display the plot.
        If MaxLook > 0 Then
            Spin.NumRows = MaxLook
            ' The plot is appended to the output through the shared plot counter and file name in
            ' `GroupSequential`.
            PlotFrameLayout.AppendOutputAndPlot(1, Spin, PlotArray, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(A1).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' This mirrors `BuildBoundaryPlot` but uses panel indices 164/165 and 260 to 275, plot type 2,
    ''' and a different x-axis label. Its x value is the cumulative total of both arms instead of
    ''' the look number.
    ''' </summary>
    Private Sub PlotSampleSize(ByRef I1 As Integer)
        Dim A1 As Integer
        Dim A2 As Integer
        Dim MaxLook As Integer = _looks(0).NumStages

        'If there are any looks, there will be at least one.

        If MaxLook < 0 Then
            Exit Sub
        End If

        Dim Spin As LegendStructures.SpInParmsType
        With Spin
            .CurveFitFlag = 3
            .Formtype = Enums._FormType.GrpSeqFrm
            .VariableLabels = VariableLabels
        End With


        'The potential original plots are those in the group sequential analysis.
        Select Case _looks(0).GSDesign
            Case 1
                A1 = 164
                A2 = 165
            Case 2
                A1 = 260
                A2 = 261
            Case 3
                A1 = 262
                A2 = 263
            Case 4
                A1 = 264
                A2 = 265
            Case 5
                A1 = 266
                A2 = 267
            Case 6
                A1 = 268
                A2 = 269
            Case 7
                A1 = 270
                A2 = 271
            Case 8
                A1 = 272
                A2 = 273
            Case 9
                A1 = 274
                A2 = 275
        End Select

        'Specify Overlay variables.
        Spin.NumGroups = 1
        ReDim Spin.GroupName(Spin.NumGroups)
        Spin.GroupName(1) = StringTable.ReadString(121486)

        ' `A2` sets interactive editing, just as in the boundary plot.
        Spin.EditInteractive = PanelObjects(A2).V(0)
        Spin.Overlay = 0

        'Specify XY, and other labels.
        Spin.Labels.XVar = StringTable.ReadString(568136)
        Spin.Labels.YVar = StringTable.ReadString(567892)
        Spin.Labels.LabelT = StringTable.ReadString(567922)
        Spin.DataLabelVar = 0
        Spin.Labels.LabelX = Spin.Labels.XVar
        Spin.Labels.LabelY = Spin.Labels.YVar
        Spin.Labels.TextLabel1 = ""
        Spin.OutMsg = Spin.Labels.LabelT
        Spin.Labels.LoadVariableInfo(0, 0, 0)

        ' Index 0 stays unfilled, and each look fills the element with its own number.
        Dim PlotArray(MaxLook) As LegendStructures.PlotArrayType
        Dim Look As Integer

        'Specify the plot options.
        With PanelObjects(A1)
            Spin.PlotSubType = .PlotSubType
            Spin.ShowRadiusPct = .ShowRadiusPct
            Spin.ShowAlpha = .ShowAlpha
            Spin.ShowNoInt = .ShowNoInt
        End With
        Spin.NumRows = MaxLook
        Spin.GSParms = GroupSequential.GSParms.Clone

        'Establish the plot design for this plot.
        Spin.GSParms.GSPlotType = 2
        Spin.GSParms.CrossedEfficacy = 3
        Spin.GSParms.CrossedFutility = 2
        Spin.GSParms.GSDesign = _looks(0).GSDesign
        Spin.GSParms.GSDirection = _looks(0).AlternativeHypo
        ReDim Spin.GSParms.OrigLabel(9)
        ReDim Spin.GSParms.ActiveLabel(9)
        Spin.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        Spin.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        Spin.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        Spin.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        Spin.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        Spin.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        Spin.GSParms.OrigLabel(7) = StringTable.ReadString(568004)


        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then Spin.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then Spin.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        Spin.GSParms.BuildActiveLabels()
        ReDim Spin.GSParms.LineUpDown(9)
        SetLineUpDown(Spin)

        'All options are set.  Fill the array and submit it.
        For Look = 1 To MaxLook
            With PlotArray(Look)
                .Text = Subjects(Look).Row.ToString
                .W = 1
                .F = 1
                ' Rows after look `I1` get -1.7E+308 in place of an observed Z.
                If Look <= I1 Then
                    .Y = _looks(Look).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' The boundary selection by test direction and the missing-marker replacement
                    ' match the boundary plot exactly.
                    Select Case _looks(I1).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(I1).BE.HiBndZ(Look)
                            .Eff2 = _looks(I1).BH.LoBndZ(Look)
                            .Fut1 = _looks(I1).BFE.LoBndZ(Look)
                            .Fut2 = _looks(I1).BFH.HiBndZ(Look)
                        Case 0
                            .Eff1 = _looks(I1).BE.LoBndZ(Look)
                            .Eff2 = _looks(I1).BH.HiBndZ(Look)
                            .Fut1 = _looks(I1).BFE.HiBndZ(Look)
                            .Fut2 = _looks(I1).BFH.LoBndZ(Look)
                    End Select
                    If .Fut1 = MissingMarker Or .Fut1 = -MissingMarker Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingMarker Or .Fut2 = -MissingMarker Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingMarker Or .Eff1 = -MissingMarker Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingMarker Or .Eff2 = -MissingMarker Then .Eff2 = -1.7E+308
                    .Info = _looks(I1).InfoVal(Look)
                    .N = _looks(I1).N1(Look) + _looks(I1).N2(Look)
                    .N1 = _looks(I1).N1(Look)
                    .N2 = _looks(I1).N2(Look)
                    .Look = Look
                    .ZType = StageBoundaries(Look)
                End With
                ' `X` is set after the `GS` block because the second branch reads `.GS(0).N`. Both
                ' branches yield `N1 + N2` from `_looks(I1)` for this look. For example, with `N1
                ' = 30` and `N2 = 25`, the point sits at `X = 55`.
                If Look > I1 Then
                    .X = _looks(I1).N1(Look) + _looks(I1).N2(Look)
                Else
                    .X = .GS(0).N
                End If
            End With
        Next Look

        'Display the plot.
        If MaxLook > 0 Then
            Spin.NumRows = MaxLook
            ' The first argument, 2, selects the sample-size form of the plot, and the panel
            ' chosen by `A1` supplies the final setting.
            PlotFrameLayout.AppendOutputAndPlot(2, Spin, PlotArray, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(A1).V(0), _panelForm)
        End If
    End Sub

End Class
End Namespace
