' Builds two group sequential evidence plots for the two-means test and passes each to the
' reporting layer: one puts cumulative sample size on the X axis, the other information time. Both
' methods fill an SpInParmsType with labels and panel options, pick panel and edit indices from
' the design number, and clone the shared group sequential parameters. They then let SetLineUpDown
' set the line directions before filling one point per stage. Each stage's Y is that stage's own
' Z, while every boundary, N and information value comes from the look at NumDataRows. The plots
' read class state in _looks, Subjects, LookCrossFlags and PanelObjects, which must already cover
' every stage.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

#Region "Variables"

    ' For sharing information between parts

#End Region

#Region "Other Plots"
    ''' <summary>
    ''' Plots observed Z against cumulative sample size N1+N2 per stage. NumDataRows is the number
    ''' of stages with data; it is passed ByRef but never changed here.
    ''' </summary>
    Private Sub PlotSecondaryBoundaries(ByRef NumDataRows As Integer)

        'Arrays for plotting
        Dim Plot() As Reporting.LegendStructures.PlotArrayType
        Dim i As Integer, PlotData As Reporting.LegendStructures.SpInParmsType
        Dim PanelIndex As Integer, EditIndex As Integer
        'Load Data ==================================================================================

        Dim NumStages As Integer = _looks(0).NumStages
        ' A negative count exits early. Zero passes this check, sizes Plot to a single unused
        ' slot, skips the loop, and the NumStages > 0 test at the end then sends nothing to
        ' output.
        If NumStages < 0 Then Exit Sub

        With PlotData
        .CurveFitFlag = Enums.CurveFit.noFit

        'Set the matrix and variable names ===========================================================

        .Formtype = Enums._FormType.GrpSeqFrm
        .VariableLabels = VariableLabels

        'Get the panel indices for the plot and its edit flag
        Select Case _looks(0).GSDesign
            ' Design 1 uses its own pair; designs 2 to 9 step by two from 260, so design 5 gives
            ' 260 + 2*(5-2) = 266 and 267. Any other design value leaves both indices at 0, so
            ' panel object 0 is read.
            Case 1
                PanelIndex = 164
                EditIndex = 165
            Case 2
                PanelIndex = 260
                EditIndex = 261
            Case 3
                PanelIndex = 262
                EditIndex = 263
            Case 4
                PanelIndex = 264
                EditIndex = 265
            Case 5
                PanelIndex = 266
                EditIndex = 267
            Case 6
                PanelIndex = 268
                EditIndex = 269
            Case 7
                PanelIndex = 270
                EditIndex = 271
            Case 8
                PanelIndex = 272
                EditIndex = 273
            Case 9
                PanelIndex = 274
                EditIndex = 275
        End Select

        'Set the data for Plot
        'Set number of groups
        .NumGroups = 1
        ' With NumGroups = 1 this makes two slots; the groups are one-based, so slot 1 holds the
        ' name and slot 0 stays empty.
        .GroupName = New String(.NumGroups) {}
        .GroupName(1) = "All Data"

        'Set the interactive edit plot flag from panel obj
        .EditInteractive = PanelObjects(EditIndex).V(0)

        .Overlay = 0
        .Labels.XVar = "Actual Sample Size in Stages 1 to k"
        .Labels.YVar = "Z-Value"
        .Labels.LabelT = "Group Sequential Trial Evidence Plot"
        .DataLabelVar = 0

        .Labels.LabelX = .Labels.XVar
        .Labels.LabelY = .Labels.YVar
        .Labels.TextLabel1 = ""
        .OutMsg = .Labels.LabelT
        .Labels.LoadVariableInfo(0, 0, 0)

        ' The plot's display options come from the panel chosen above, not from the edit flag
        ' panel.
        .PlotSubType = PanelObjects(PanelIndex).PlotSubType
        .ShowRadiusPct = PanelObjects(PanelIndex).ShowRadiusPct
        .ShowAlpha = PanelObjects(PanelIndex).ShowAlpha
        .ShowNoInt = PanelObjects(PanelIndex).ShowNoInt

        .NumRows = NumStages

        'Redimension array if needed
        ReDim Plot(NumStages)

        'Set the Group Sequential Boundaries
        .GSParms = GroupSeqType.GSParms.Clone

        .GSParms.GSPlotType = Enums.GroupSequentialPlotType.ZDF
        .GSParms.CrossedEfficacy = 3 'Use this to not plot because symmetric
        .GSParms.CrossedFutility = 2
        .GSParms.GSDesign = _looks(0).GSDesign
        .GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Ten slots are made, but only slots 1 to 7 get labels below.
        .GSParms.OrigLabel = New String(9) {}
        .GSParms.ActiveLabel = New String(9) {}

        .GSParms.OrigLabel(1) = "Higher Joint Efficacy Boundary"
        .GSParms.OrigLabel(2) = "Lower Joint Futility Boundary"
        .GSParms.OrigLabel(3) = "Higher Conditional Boundary"
        .GSParms.OrigLabel(4) = "Higher Futility Boundary"
        .GSParms.OrigLabel(5) = "Lower Futility Boundary"
        .GSParms.OrigLabel(6) = "Higher Conditional Futility Bound"
        .GSParms.OrigLabel(7) = "Higher Predictive Futility Bound"
        ' Design 4 matches both tests, so it gets both the renamed slot 2 and the renamed slot 4.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(2) = "Joint Futility Boundary"
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(4) = "Upper Futility Boundary"

        ' This call comes only after every original label, including the design-specific renames,
        ' has been set.
        .GSParms.BuildActiveLabels()

        ' SetLineUpDown writes into this new ten-slot array by index, so the array must exist
        ' before that call. Slots it does not touch stay 0.
        .GSParms.LineUpDown = New Integer(9) {}

        SetLineUpDown(PlotData)

        ' Plot is one-based here, so slot 0 from the ReDim is never filled.
        For i = 1 To NumStages
            With Plot(i)
                .Text = Subjects(i).Row.ToString
                .W = 1
                .F = 1
                ' Stages past the last observed one have no Z, so they get -1.7E+308 instead of a
                ' value.
                If i <= NumDataRows Then
                    .Y = _looks(i).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' Every bound for stage i is taken from the latest observed look, so the whole
                    ' boundary curve reflects that look. Direction 1 takes the high efficacy and
                    ' low futility bounds, and direction 0 swaps high and low. Any other direction
                    ' leaves all four bounds at the defaults from the ReDim.
                    Select Case _looks(NumDataRows).BE.TestDirection
                        Case 1
                            .Eff1 = ConvertZtoT(_looks(NumDataRows).BE.HiBndZ(i), _looks(NumDataRows).df(i))
                            .Eff2 = ConvertZtoT(_looks(NumDataRows).BH.LoBndZ(i), _looks(NumDataRows).df(i))
                            .Fut1 = ConvertZtoT(_looks(NumDataRows).BFE.LoBndZ(i), _looks(NumDataRows).df(i))
                            .Fut2 = ConvertZtoT(_looks(NumDataRows).BFH.HiBndZ(i), _looks(NumDataRows).df(i))
                        Case 0
                            .Eff1 = ConvertZtoT(_looks(NumDataRows).BE.LoBndZ(i), _looks(NumDataRows).df(i))
                            .Eff2 = ConvertZtoT(_looks(NumDataRows).BH.HiBndZ(i), _looks(NumDataRows).df(i))
                            .Fut1 = ConvertZtoT(_looks(NumDataRows).BFE.HiBndZ(i), _looks(NumDataRows).df(i))
                            .Fut2 = ConvertZtoT(_looks(NumDataRows).BFH.LoBndZ(i), _looks(NumDataRows).df(i))
                    End Select

                    ' A converted bound equal to plus or minus SentinelValue becomes -1.7E+308,
                    ' the same marker used for unobserved Y values.
                    If (.Fut1 = SentinelValue Or .Fut1 = -SentinelValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = SentinelValue Or .Fut2 = -SentinelValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = SentinelValue Or .Eff1 = -SentinelValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = SentinelValue Or .Eff2 = -SentinelValue) Then .Eff2 = -1.7E+308

                    ' N is the sum of the two group sizes. For example, N1 = 40 and N2 = 38 give N
                    ' = 78.
                    .Info = _looks(NumDataRows).InfoVal(i)
                    .N = _looks(NumDataRows).N1(i) + _looks(NumDataRows).N2(i)
                    .N1 = _looks(NumDataRows).N1(i)
                    .N2 = _looks(NumDataRows).N2(i)
                    .Look = i
                    .ZType = LookCrossFlags(i)
                End With
                ' Both branches give the same total. Unobserved stages read it directly from the
                ' look, and observed stages reuse the N just stored, so 40 and 38 give X = 78
                ' either way.
                If i > NumDataRows Then
                    .X = _looks(NumDataRows).N1(i) + _looks(NumDataRows).N2(i)
                Else
                    .X = .GS(0).N
                End If
            End With
        Next i

        ' Passes the panel's V(0) value and the shared GroupSeqType plot count and file name,
        ' along with the filled data and points.
        If NumStages > 0 Then
            .NumRows = NumStages

            Reporting.PlotFrameLayout.AppendOutputAndPlot(2, PlotData, Plot, GroupSeqType.NumPlots1, GroupSeqType.WmfName1, PanelObjects(PanelIndex).V(0), Panel)

        End If

        End With
    End Sub

    ''' <summary>
    ''' Same construction as PlotSecondaryBoundaries, but X is information time, the plot type is
    ''' ZDT, the panel indices come from a different range, and the first argument to
    ''' AppendOutputAndPlot is 0.
    ''' </summary>
    Private Sub BuildGroupSeqPlot(ByRef NumDataRows As Integer)
        'Arrays for plotting
        Dim Plot() As Reporting.LegendStructures.PlotArrayType
        Dim i As Integer, PlotData As Reporting.LegendStructures.SpInParmsType
        Dim PanelIndex As Integer, EditIndex As Integer
        'Load Data ==================================================================================

        Dim NumStages As Integer = _looks(0).NumStages
        ' As above, zero stages pass this check but produce no output, because the final NumStages
        ' > 0 test skips the append.
        If NumStages < 0 Then Exit Sub

        With PlotData
        .CurveFitFlag = Enums.CurveFit.noFit

        'Set the matrix and variable names ===========================================================

        .Formtype = Enums._FormType.GrpSeqFrm
        .VariableLabels = VariableLabels

        'Get the panel indices for the plot and its edit flag
        Select Case _looks(0).GSDesign
            ' Design 1 maps to 167 and 168; designs 2 to 9 step by two from 280, so design 3 gives
            ' 282 and 283. Other values leave both indices at 0.
            Case 1
                PanelIndex = 167
                EditIndex = 168
            Case 2
                PanelIndex = 280
                EditIndex = 281
            Case 3
                PanelIndex = 282
                EditIndex = 283
            Case 4
                PanelIndex = 284
                EditIndex = 285
            Case 5
                PanelIndex = 286
                EditIndex = 287
            Case 6
                PanelIndex = 288
                EditIndex = 289
            Case 7
                PanelIndex = 290
                EditIndex = 291
            Case 8
                PanelIndex = 292
                EditIndex = 293
            Case 9
                PanelIndex = 294
                EditIndex = 295
        End Select

        'Set the data for Plot
        'Set number of groups
        .NumGroups = 1
        .GroupName = New String(.NumGroups) {}
        .GroupName(1) = "All Data"

        'Set the interactive edit plot flag from panel obj
        .EditInteractive = PanelObjects(EditIndex).V(0)

        .Overlay = 0
        .Labels.XVar = "Information Time in Stages 1 to k"
        .Labels.YVar = "Z-Value"
        .Labels.LabelT = "Group Sequential Trial Evidence Plot"
        .DataLabelVar = 0

        .Labels.LabelX = .Labels.XVar
        .Labels.LabelY = .Labels.YVar
        .Labels.TextLabel1 = ""
        .OutMsg = .Labels.LabelT
        .Labels.LoadVariableInfo(0, 0, 0)

        .PlotSubType = PanelObjects(PanelIndex).PlotSubType
        .ShowRadiusPct = PanelObjects(PanelIndex).ShowRadiusPct
        .ShowAlpha = PanelObjects(PanelIndex).ShowAlpha
        .ShowNoInt = PanelObjects(PanelIndex).ShowNoInt

        .NumRows = NumStages

        'Redimension array if needed
        ReDim Plot(NumStages)

        'Set the Group Sequential Boundaries
        .GSParms = GroupSeqType.GSParms.Clone

        ' Only the plot type and the X axis text differ from the sample-size version; the labels
        ' and line directions are built the same way.
        .GSParms.GSPlotType = Enums.GroupSequentialPlotType.ZDT
        .GSParms.CrossedEfficacy = 3 'Use this to not plot because symmetric
        .GSParms.CrossedFutility = 2
        .GSParms.GSDesign = _looks(0).GSDesign
        .GSParms.GSDirection = _looks(0).AlternativeHypo
        .GSParms.OrigLabel = New String(9) {}
        .GSParms.ActiveLabel = New String(9) {}


        .GSParms.OrigLabel(1) = "Higher Joint Efficacy Boundary"
        .GSParms.OrigLabel(2) = "Lower Joint Futility Boundary"
        .GSParms.OrigLabel(3) = "Higher Conditional Boundary"
        .GSParms.OrigLabel(4) = "Higher Futility Boundary"
        .GSParms.OrigLabel(5) = "Lower Futility Boundary"
        .GSParms.OrigLabel(6) = "Higher Conditional Futility Bound"
        .GSParms.OrigLabel(7) = "Higher Predictive Futility Bound"
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(2) = "Joint Futility Boundary"
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then .GSParms.OrigLabel(4) = "Upper Futility Boundary"

        .GSParms.BuildActiveLabels()

        .GSParms.LineUpDown = New Integer(9) {}

        ' This must run after LineUpDown is allocated on the line above.
        SetLineUpDown(PlotData)

        For i = 1 To NumStages
            With Plot(i)
                .Text = Subjects(i).Row.ToString
                .W = 1
                .F = 1
                If i <= NumDataRows Then
                    ' Stages without data again get the -1.7E+308 marker as Y.
                    .Y = _looks(i).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' As in the sample-size plot, all bounds come from the look at NumDataRows,
                    ' with high and low swapped between directions 1 and 0.
                    Select Case _looks(NumDataRows).BE.TestDirection
                        Case 1
                            .Eff1 = ConvertZtoT(_looks(NumDataRows).BE.HiBndZ(i), _looks(NumDataRows).df(i))
                            .Eff2 = ConvertZtoT(_looks(NumDataRows).BH.LoBndZ(i), _looks(NumDataRows).df(i))
                            .Fut1 = ConvertZtoT(_looks(NumDataRows).BFE.LoBndZ(i), _looks(NumDataRows).df(i))
                            .Fut2 = ConvertZtoT(_looks(NumDataRows).BFH.HiBndZ(i), _looks(NumDataRows).df(i))
                        Case 0
                            .Eff1 = ConvertZtoT(_looks(NumDataRows).BE.LoBndZ(i), _looks(NumDataRows).df(i))
                            .Eff2 = ConvertZtoT(_looks(NumDataRows).BH.HiBndZ(i), _looks(NumDataRows).df(i))
                            .Fut1 = ConvertZtoT(_looks(NumDataRows).BFE.HiBndZ(i), _looks(NumDataRows).df(i))
                            .Fut2 = ConvertZtoT(_looks(NumDataRows).BFH.LoBndZ(i), _looks(NumDataRows).df(i))
                    End Select

                    ' Sentinel bounds are mapped to the same -1.7E+308 marker used for missing Y
                    ' values.
                    If (.Fut1 = SentinelValue Or .Fut1 = -SentinelValue) Then .Fut1 = -1.7E+308
                    If (.Fut2 = SentinelValue Or .Fut2 = -SentinelValue) Then .Fut2 = -1.7E+308
                    If (.Eff1 = SentinelValue Or .Eff1 = -SentinelValue) Then .Eff1 = -1.7E+308
                    If (.Eff2 = SentinelValue Or .Eff2 = -SentinelValue) Then .Eff2 = -1.7E+308

                    .Info = _looks(NumDataRows).InfoVal(i)
                    .N = _looks(NumDataRows).N1(i) + _looks(NumDataRows).N2(i)
                    .N1 = _looks(NumDataRows).N1(i)
                    .N2 = _looks(NumDataRows).N2(i)
                    .Look = i
                    .ZType = LookCrossFlags(i)
                End With
                ' Both branches resolve to InfoVal(i) of the latest observed look, because Info
                ' was just set from that same array.
                If i > NumDataRows Then
                    .X = _looks(NumDataRows).InfoVal(i)
                Else
                    .X = .GS(0).Info
                End If
            End With
        Next i

        If NumStages > 0 Then
            .NumRows = NumStages
            ' Sends the data to output only when there is at least one stage; the panel's V(0)
            ' value is passed through unchanged.
            Reporting.PlotFrameLayout.AppendOutputAndPlot(0, PlotData, Plot, GroupSeqType.NumPlots1, GroupSeqType.WmfName1, PanelObjects(PanelIndex).V(0), Panel)
        End If

        End With
    End Sub

#End Region

    ''' <summary>
    ''' Sets direction flags in LineUpDown slots 2 to 5 from the design and the alternative
    ''' hypothesis. PlotParms is ByRef, so the writes land in the caller's PlotData. Slots that a
    ''' case does not set keep their earlier value, which is 0 on a fresh array. A design that
    ''' matches none of the cases changes nothing.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef PlotParms As Reporting.LegendStructures.SpInParmsType)

        Dim AltHypo As Integer = _looks(0).AlternativeHypo

        Select Case _looks(0).GSDesign

            ' With AltHypo 1 slot 2 is 0 and with 2 it is 1. Any other AltHypo value leaves slot 2
            ' as it was.
            Case Enums.GroupSequentialDesign.OBF

                Select Case AltHypo
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1
                End Select

            ' This design ignores AltHypo and always sets slot 2 to 1 and slot 3 to 0.
            Case Enums.GroupSequentialDesign.Pocock

                PlotParms.GSParms.LineUpDown(2) = 1
                PlotParms.GSParms.LineUpDown(3) = 0

            ' Slots 2 and 3 always take opposite values: 0 and 1 for AltHypo 1, and 1 and 0 for
            ' AltHypo 2.
            Case Enums.GroupSequentialDesign.WT

                Select Case AltHypo
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0
                        PlotParms.GSParms.LineUpDown(3) = 1
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1
                        PlotParms.GSParms.LineUpDown(3) = 0
                End Select

            ' Same pattern as the case above, but it pairs slot 2 with slot 4 instead of slot 3.
            Case Enums.GroupSequentialDesign.HSD

                Select Case AltHypo
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0
                        PlotParms.GSParms.LineUpDown(4) = 1
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1
                        PlotParms.GSParms.LineUpDown(4) = 0
                End Select

            ' Independent of AltHypo, slots 2 and 5 are set to 1 and slots 3 and 4 to 0.
            Case Enums.GroupSequentialDesign.meOBF
                PlotParms.GSParms.LineUpDown(2) = 1
                PlotParms.GSParms.LineUpDown(4) = 0
                PlotParms.GSParms.LineUpDown(3) = 0
                PlotParms.GSParms.LineUpDown(5) = 1

            ' AltHypo 1 sets slots 2, 4, 3 and 5 to 0, 1, 1 and 0, and AltHypo 2 inverts each of
            ' them.
            Case Enums.GroupSequentialDesign.mePocock
                Select Case AltHypo
                    Case 1
                        PlotParms.GSParms.LineUpDown(2) = 0
                        PlotParms.GSParms.LineUpDown(4) = 1
                        PlotParms.GSParms.LineUpDown(3) = 1
                        PlotParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        PlotParms.GSParms.LineUpDown(2) = 1
                        PlotParms.GSParms.LineUpDown(4) = 0
                        PlotParms.GSParms.LineUpDown(3) = 0
                        PlotParms.GSParms.LineUpDown(5) = 1
                End Select

            ' Only slot 4 is set here: 1 for AltHypo 1 and 0 for AltHypo 2.
            Case Enums.GroupSequentialDesign.meWT
                Select Case AltHypo
                    Case 1
                        PlotParms.GSParms.LineUpDown(4) = 1
                    Case 2
                        PlotParms.GSParms.LineUpDown(4) = 0
                End Select

            ' Independent of AltHypo, slot 4 is set to 0 and slot 5 to 1.
            Case Enums.GroupSequentialDesign.meHSD
                PlotParms.GSParms.LineUpDown(4) = 0
                PlotParms.GSParms.LineUpDown(5) = 1

            ' Slots 4 and 5 are opposites: 1 and 0 for AltHypo 1, and 0 and 1 for AltHypo 2.
            Case Enums.GroupSequentialDesign.meConst
                Select Case AltHypo
                    Case 1
                        PlotParms.GSParms.LineUpDown(4) = 1
                        PlotParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        PlotParms.GSParms.LineUpDown(4) = 0
                        PlotParms.GSParms.LineUpDown(5) = 1
                End Select

        End Select

    End Sub

End Class
End Namespace
