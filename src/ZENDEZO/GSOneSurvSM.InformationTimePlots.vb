' Builds two group-sequential charts for the staged design held in Looks: one with statistical
' information on the X axis and one with time. Both procedures follow the same path. They pick
' panel-object indices from Looks(0).GSDesign, fill a SpInParmsType with labels and display
' options, and start GSParms from Analysis.GSParms. They then set the label and line-direction
' tables, build one PlotArrayType row per stage, and pass everything to
' Reporting.PlotFrameLayout.AppendOutputAndPlot. Looks(0) supplies design-wide settings,
' Looks(currentLook) supplies every stage's boundaries, information, time and counts, and
' Looks(lookIndex) supplies each reached stage's observed Z.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

    ''' <summary>
    ''' Stages 1 to currentLook show their observed Z. Later stages show only the boundaries and
    ''' information taken from Looks(currentLook). currentLook is passed ByRef but is only read
    ''' here.
    ''' </summary>
    Private Sub BuildInformationPlot(ByRef currentLook As Integer)
        Dim editObjIndex As Integer
        Dim plotObjIndex As Integer
        Dim numStages As Integer = Looks(0).NumStages
        ' A negative stage count stops before anything is built. Zero continues but produces no
        ' rows, and the guard at the end skips output.
        If numStages < 0 Then Exit Sub
        Dim plotParms As Reporting.LegendStructures.SpInParmsType
        plotParms.CurveFitFlag = 3
        plotParms.Formtype = Enums._FormType.GrpSeqFrm
        plotParms.VariableLabels = VariableLabelCode
        '  One-Sample Survival Power
        Select Case Looks(0).GSDesign
            ' Each design number from 1 to 9 maps to a fixed pair of panel objects. The first is
            ' the plot object, which supplies display options and receives output. The next is the
            ' edit object, whose V(0) becomes EditInteractive. A design outside 1 to 9 leaves both
            ' indices at 0.
            Case 1
                plotObjIndex = 167
                editObjIndex = 168
            Case 2
                plotObjIndex = 280
                editObjIndex = 281
            Case 3
                plotObjIndex = 282
                editObjIndex = 283
            Case 4
                plotObjIndex = 284
                editObjIndex = 285
            Case 5
                plotObjIndex = 286
                editObjIndex = 287
            Case 6
                plotObjIndex = 288
                editObjIndex = 289
            Case 7
                plotObjIndex = 290
                editObjIndex = 291
            Case 8
                plotObjIndex = 292
                editObjIndex = 293
            Case 9
                plotObjIndex = 294
                editObjIndex = 295
        End Select

        '     Create a plot for each scenario
        plotParms.NumGroups = 1
        ' GroupName is sized NumGroups + 1 and used from index 1, so entry 0 stays unset.
        ReDim plotParms.GroupName(plotParms.NumGroups)
        plotParms.GroupName(1) = Reporting.StringTable.ReadString(121486)
        plotParms.EditInteractive = CInt(_panelObjects(editObjIndex).V(0))
        plotParms.Overlay = 0
        plotParms.Labels.XVar = Reporting.StringTable.ReadString(193437)
        plotParms.Labels.YVar = Reporting.StringTable.ReadString(567892)
        plotParms.Labels.LabelT = Reporting.StringTable.ReadString(567922)
        plotParms.DataLabelVar = 0
        ' The axis labels reuse the variable names read just above, and the title doubles as the
        ' output message.
        plotParms.Labels.LabelX = plotParms.Labels.XVar
        plotParms.Labels.LabelY = plotParms.Labels.YVar
        plotParms.Labels.TextLabel1 = ""
        plotParms.OutMsg = plotParms.Labels.LabelT
        plotParms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotData() As Reporting.LegendStructures.PlotArrayType
        ' Display options are copied from whichever plot panel object the design selected.
        With _panelObjects(plotObjIndex)
            plotParms.PlotSubType = .PlotSubType
            plotParms.ShowRadiusPct = .ShowRadiusPct
            plotParms.ShowAlpha = .ShowAlpha
            plotParms.ShowNoInt = .ShowNoInt
        End With

        Dim lookIndex As Integer
        plotParms.NumRows = numStages
        ' plotData has indices 0 to numStages. Rows are filled from 1, matching the 1-based stage
        ' numbering of Looks, SubjectTypes and BoundaryFlags, and entry 0 keeps its default.
        ReDim plotData(numStages)
        ' Starts from a clone of the analysis-wide settings cast to the plotting type, then
        ' overrides the plot type, crossing codes, design and direction for this chart.
        plotParms.GSParms = CType(Analysis.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
        plotParms.GSParms.GSPlotType = 3
        plotParms.GSParms.CrossedEfficacy = 3
        plotParms.GSParms.CrossedFutility = 2
        plotParms.GSParms.GSDesign = Looks(0).GSDesign
        plotParms.GSParms.GSDirection = Looks(0).AlternativeHypo 'New line to copy selected direction
        ' Both label arrays get ten entries (0 to 9), and only entries 1 to 7 receive default text
        ' here.
        ReDim plotParms.GSParms.OrigLabel(9)
        ReDim plotParms.GSParms.ActiveLabel(9)
        plotParms.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        plotParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        plotParms.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        plotParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        plotParms.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        plotParms.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        plotParms.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)

        ' Designs 1 and 4 replace label 2, and designs 7 and 4 replace label 4. Design 4 therefore
        ' keeps the defaults for labels 1, 3, 5, 6 and 7 and swaps both 2 and 4.
        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            plotParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        End If

        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            plotParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
        End If

        plotParms.GSParms.BuildActiveLabels()
        ' ReDim without Preserve creates a fresh ten-entry array of zeros, so any entry
        ' SetLineUpDown does not assign reads as 0. The call must follow this resize because it
        ' writes indices up to 5.
        ReDim plotParms.GSParms.LineUpDown(9)

        Call SetLineUpDown(plotParms)

        For lookIndex = 1 To numStages
            With plotData(lookIndex)
                .Text = SubjectTypes(lookIndex).Row.ToString
                .W = 1
                .F = 1
                ' Only stages already reached have an observed Z. Later stages get -1.7E+308, the
                ' same near-minimum Double used below for missing bounds.
                If lookIndex <= currentLook Then
                    .Y = Looks(lookIndex).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ' Each row carries a single GrpSeqDataType, always at index 0.
                .GS = New Reporting.LegendStructures.GrpSeqDataType(0) {}
                Dim gsIndex As Integer = 0
                With .GS(gsIndex)
                    ' TestDirection 1 takes the high efficacy bound of BE, the low bound of BH,
                    ' the low futility bound of BFE and the high bound of BFH. TestDirection 0
                    ' takes the opposite side of each. The bounds come from Looks(currentLook) for
                    ' every stage, so future stages show the currently computed values.
                    Select Case Looks(currentLook).BE.TestDirection
                        Case 1
                            .Eff1 = Looks(currentLook).BE.HiBndZ(lookIndex)
                            .Eff2 = Looks(currentLook).BH.LoBndZ(lookIndex)
                            .Fut1 = Looks(currentLook).BFE.LoBndZ(lookIndex)
                            .Fut2 = Looks(currentLook).BFH.HiBndZ(lookIndex)
                        Case 0
                            .Eff1 = Looks(currentLook).BE.LoBndZ(lookIndex)
                            .Eff2 = Looks(currentLook).BH.HiBndZ(lookIndex)
                            .Fut1 = Looks(currentLook).BFE.HiBndZ(lookIndex)
                            .Fut2 = Looks(currentLook).BFH.LoBndZ(lookIndex)
                    End Select

                    ' MissingValue of either sign becomes -1.7E+308. For example, Fut1 equal to
                    ' -MissingValue is replaced, while an ordinary bound such as 2.1 passes
                    ' through unchanged.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308

                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308

                    .Info = Looks(currentLook).InfoVal(lookIndex)
                    .Time = Looks(currentLook).TimeVal(lookIndex)
                    ' N is the sum of the two counts: N1 = 40 and N2 = 35 give N = 75.
                    .N = Looks(currentLook).N1(lookIndex) + Looks(currentLook).N2(lookIndex)
                    .N1 = Looks(currentLook).N1(lookIndex)
                    .N2 = Looks(currentLook).N2(lookIndex)
                    .Look = lookIndex
                    .ZType = BoundaryFlags(lookIndex)
                End With
                ' Both branches give this stage's information, because GS(0).Info was just set
                ' from InfoVal(lookIndex) of the current look.
                If lookIndex > currentLook Then .X = (Looks(currentLook).InfoVal(lookIndex)) Else .X = .GS(0).Info
            End With
        Next

        ' With zero stages nothing is sent. The first argument is 0 here and 3 in
        ' BuildGroupSeqPlot.
        If numStages > 0 Then
            plotParms.NumRows = numStages   '  Make a temporary fix so that we don't get lost
            Call Reporting.PlotFrameLayout.AppendOutputAndPlot(0, plotParms, plotData, Analysis.NumPlots1, Analysis.WmfName1, _panelObjects(plotObjIndex).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Same construction as BuildInformationPlot except for the panel objects (351 to 368), the
    ''' X-axis label, GSPlotType 4, X taken from stage time, and the first argument passed to
    ''' AppendOutputAndPlot.
    ''' </summary>
    Private Sub BuildGroupSeqPlot(ByRef currentLook As Integer)
        Dim editObjIndex As Integer
        Dim plotObjIndex As Integer
        Dim numStages As Integer = Looks(0).NumStages
        If numStages < 0 Then Exit Sub
        Dim plotParms As Reporting.LegendStructures.SpInParmsType
        plotParms.CurveFitFlag = 3
        plotParms.Formtype = Enums._FormType.GrpSeqFrm
        plotParms.VariableLabels = VariableLabelCode
        '  One-Sample Survival Power
        Select Case Looks(0).GSDesign
            ' Design numbers 1 to 9 map to consecutive pairs from 351 to 368, with the plot object
            ' first and the edit object next.
            Case 1
                plotObjIndex = 351
                editObjIndex = 352
            Case 2
                plotObjIndex = 353
                editObjIndex = 354
            Case 3
                plotObjIndex = 355
                editObjIndex = 356
            Case 4
                plotObjIndex = 357
                editObjIndex = 358
            Case 5
                plotObjIndex = 359
                editObjIndex = 360
            Case 6
                plotObjIndex = 361
                editObjIndex = 362
            Case 7
                plotObjIndex = 363
                editObjIndex = 364
            Case 8
                plotObjIndex = 365
                editObjIndex = 366
            Case 9
                plotObjIndex = 367
                editObjIndex = 368
        End Select

        '     Create a plot for each scenario
        plotParms.NumGroups = 1
        ReDim plotParms.GroupName(plotParms.NumGroups)
        plotParms.GroupName(1) = Reporting.StringTable.ReadString(121486)
        plotParms.EditInteractive = CInt(_panelObjects(editObjIndex).V(0))
        plotParms.Overlay = 0
        ' Only the X-axis label text differs from the information plot; the Y label and title read
        ' the same entries.
        plotParms.Labels.XVar = Reporting.StringTable.ReadString(193483)
        plotParms.Labels.YVar = Reporting.StringTable.ReadString(567892)
        plotParms.Labels.LabelT = Reporting.StringTable.ReadString(567922)
        plotParms.DataLabelVar = 0
        plotParms.Labels.LabelX = plotParms.Labels.XVar
        plotParms.Labels.LabelY = plotParms.Labels.YVar
        plotParms.Labels.TextLabel1 = ""
        plotParms.OutMsg = plotParms.Labels.LabelT
        plotParms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotData() As Reporting.LegendStructures.PlotArrayType
        With _panelObjects(plotObjIndex)
            plotParms.PlotSubType = .PlotSubType
            plotParms.ShowRadiusPct = .ShowRadiusPct
            plotParms.ShowAlpha = .ShowAlpha
            plotParms.ShowNoInt = .ShowNoInt
        End With

        Dim lookIndex As Integer
        plotParms.NumRows = numStages
        ReDim plotData(numStages)
        plotParms.GSParms = CType(Analysis.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
        ' Plot type is 4 here and 3 in BuildInformationPlot; all other GSParms overrides are the
        ' same.
        plotParms.GSParms.GSPlotType = 4
        plotParms.GSParms.CrossedEfficacy = 3
        plotParms.GSParms.CrossedFutility = 2
        plotParms.GSParms.GSDesign = Looks(0).GSDesign
        plotParms.GSParms.GSDirection = Looks(0).AlternativeHypo 'New line to copy selected direction
        ReDim plotParms.GSParms.OrigLabel(9)
        ReDim plotParms.GSParms.ActiveLabel(9)
        plotParms.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        plotParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        plotParms.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        plotParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        plotParms.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        plotParms.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        plotParms.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)

        If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
            plotParms.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        End If

        If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
            plotParms.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
        End If

        plotParms.GSParms.BuildActiveLabels()
        ReDim plotParms.GSParms.LineUpDown(9)

        Call SetLineUpDown(plotParms)

        For lookIndex = 1 To numStages
            With plotData(lookIndex)
                .Text = SubjectTypes(lookIndex).Row.ToString
                .W = 1
                .F = 1
                ' As in the information plot, rows after currentLook keep the sentinel Y while
                ' still receiving bounds from the current look.
                If lookIndex <= currentLook Then
                    .Y = Looks(lookIndex).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                .GS = New Reporting.LegendStructures.GrpSeqDataType(0) {}
                Dim gsIndex As Integer = 0
                With .GS(gsIndex)
                    ' Bound selection and missing-value replacement match BuildInformationPlot
                    ' exactly.
                    Select Case Looks(currentLook).BE.TestDirection
                        Case 1
                            .Eff1 = Looks(currentLook).BE.HiBndZ(lookIndex)
                            .Eff2 = Looks(currentLook).BH.LoBndZ(lookIndex)
                            .Fut1 = Looks(currentLook).BFE.LoBndZ(lookIndex)
                            .Fut2 = Looks(currentLook).BFH.HiBndZ(lookIndex)
                        Case 0
                            .Eff1 = Looks(currentLook).BE.LoBndZ(lookIndex)
                            .Eff2 = Looks(currentLook).BH.HiBndZ(lookIndex)
                            .Fut1 = Looks(currentLook).BFE.HiBndZ(lookIndex)
                            .Fut2 = Looks(currentLook).BFH.LoBndZ(lookIndex)
                    End Select

                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308

                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308

                    .Info = Looks(currentLook).InfoVal(lookIndex)
                    .Time = Looks(currentLook).TimeVal(lookIndex)
                    .N = Looks(currentLook).N1(lookIndex) + Looks(currentLook).N2(lookIndex)
                    .N1 = Looks(currentLook).N1(lookIndex)
                    .N2 = Looks(currentLook).N2(lookIndex)
                    .Look = lookIndex
                    .ZType = BoundaryFlags(lookIndex)
                End With
                ' X is stage time. For reached stages GS(0).Time equals TimeVal(lookIndex) of the
                ' current look, set above, so both branches give the same value.
                If lookIndex > currentLook Then .X = (Looks(currentLook).TimeVal(lookIndex)) Else .X = .GS(0).Time
            End With
        Next

        ' Passes 3 as the first argument where the information plot passes 0.
        If numStages > 0 Then
            plotParms.NumRows = numStages   '  Make a temporary fix so that we don't get lost
            Call Reporting.PlotFrameLayout.AppendOutputAndPlot(3, plotParms, plotData, Analysis.NumPlots1, Analysis.WmfName1, _panelObjects(plotObjIndex).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Writes 0 or 1 into LineUpDown entries 2 to 5 according to Looks(0).GSDesign and
    ''' Looks(0).AlternativeHypo. Entries not written keep the zero from the caller's ReDim. In
    ''' designs that test direction, a value other than 1 or 2 writes nothing.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef plotParms As Reporting.LegendStructures.SpInParmsType)
        '----------------------------------------------------------------------------------
        '  Purpose: Specify which line will be up, which will be down on the Chart/Plot Types
        '           Normal Approximation sheet.
        '  Called By: BuildInformationPlot, BuildGroupSeqPlot
        '  Calls: None.
        '----------------------------------------------------------------------------------
        Dim direction As Integer = Looks(0).AlternativeHypo
        '  Active lines
        Select Case Looks(0).GSDesign
            ' Designs 1, 3, 4, 6, 7 and 9 switch their entries between direction 1 and direction
            ' 2. Designs 2, 5 and 8 set fixed values regardless of direction.
            Case 1
                Select Case direction
                    Case 1  ' Lower, Upper
                        plotParms.GSParms.LineUpDown(2) = 0
                    Case 2  ' Upper, Lower
                        plotParms.GSParms.LineUpDown(2) = 1
                End Select
            Case 2
                plotParms.GSParms.LineUpDown(2) = 1 ' Efficacy Upper
                plotParms.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case direction
                    Case 1  ' Upper, Lower
                        plotParms.GSParms.LineUpDown(2) = 0
                        plotParms.GSParms.LineUpDown(3) = 1
                    Case 2  ' Lower, Upper
                        plotParms.GSParms.LineUpDown(2) = 1
                        plotParms.GSParms.LineUpDown(3) = 0
                End Select
            ' Design 4 uses entries 2 and 4, the same indices whose labels the callers replace for
            ' design 4.
            Case 4
                Select Case direction
                    Case 1  ' Lower, 2-Sided, Upper
                        plotParms.GSParms.LineUpDown(2) = 0  ' Lower
                        plotParms.GSParms.LineUpDown(4) = 1  ' Upper
                    Case 2  ' Upper, 2-sided, Lower
                        plotParms.GSParms.LineUpDown(2) = 1  ' Upper
                        plotParms.GSParms.LineUpDown(4) = 0  ' Lower
                End Select
            Case 5
                plotParms.GSParms.LineUpDown(2) = 1     ' Efficacy Upper
                plotParms.GSParms.LineUpDown(4) = 0     ' Futility Lower
                plotParms.GSParms.LineUpDown(3) = 0     ' Efficacy Lower
                plotParms.GSParms.LineUpDown(5) = 1     ' Futility Upper
            ' Design 6 with direction 1 yields entries 2 to 5 as 0, 1, 1, 0. Direction 2 reverses
            ' each to 1, 0, 0, 1, the same values design 5 always sets.
            Case 6
                Select Case direction
                    Case 1  ' Efficacy up, Futility down
                        plotParms.GSParms.LineUpDown(2) = 0     ' Effiacy Lower
                        plotParms.GSParms.LineUpDown(4) = 1     ' Futility Upper
                        plotParms.GSParms.LineUpDown(3) = 1     ' Efficacy Upper
                        plotParms.GSParms.LineUpDown(5) = 0     ' Futility Lower
                    Case 2  ' Efficacy down, Futility up
                        plotParms.GSParms.LineUpDown(2) = 1     ' Efficacy Upper
                        plotParms.GSParms.LineUpDown(4) = 0     ' Futility Lower
                        plotParms.GSParms.LineUpDown(3) = 0     ' Efficacy Lower
                        plotParms.GSParms.LineUpDown(5) = 1     ' Futility Upper
                End Select
            ' Design 7 touches only entry 4, so entries 2, 3 and 5 stay 0 in both directions.
            Case 7 'Efficacy two-sided, no futility
                Select Case direction
                    Case 1  ' Effiacy Higher
                        plotParms.GSParms.LineUpDown(4) = 1
                    Case 2  ' Efficacy 2-sided, no futility
                        plotParms.GSParms.LineUpDown(4) = 0
                End Select
            Case 8  ' Efficacy no futility
                plotParms.GSParms.LineUpDown(4) = 0 'Efficacy No futility
                plotParms.GSParms.LineUpDown(5) = 1
            ' Design 9 sets entries 4 and 5 to opposite values: 1 and 0 for direction 1, and the
            ' reverse for direction 2. Design 8 always uses the direction-2 pattern.
            Case 9
                Select Case direction
                    Case 1  ' Efficacy On, Futility Down
                        plotParms.GSParms.LineUpDown(4) = 1
                        plotParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        plotParms.GSParms.LineUpDown(4) = 0
                        plotParms.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub

End Class
End Namespace
