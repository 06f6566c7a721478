' Builds two group sequential boundary plots from the same look data: one puts observed Z
' statistics against look number, the other against combined sample size. Both methods take design
' settings from _looks(0), observed Z values from _looks(n), boundaries and counts from
' _looks(currentLook), and display options from a pair of _panelObjects slots chosen by design
' number. Each fills a parameter structure and a 1-based point array, then passes them to
' PlotFrameLayout.AppendOutputAndPlot. Looks after currentLook, and boundaries equal to
' MissingValue, get the value -1.7E+308 instead of a number.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

#Region " Variable Declarations "

#End Region

#Region " Methods "

    'Begin Methods******************************************************************************************************************

    Private Sub BuildGroupSequentialPlot(ByRef currentLook As Integer)
        ' Both indexes are set only by the design Select below; a GSDesign outside 1 to 9 leaves
        ' them at 0, so panel object 0 is read.
        Dim editIndex, plotIndex As Integer
        Dim numStages As Integer = _looks(0).NumStages
        ' A negative stage count exits here; zero gets through but plots nothing, because the
        ' final call needs numStages > 0.
        If numStages < 0 Then
            Exit Sub
        End If
        Dim parms As LegendStructures.SpInParmsType
        parms.CurveFitFlag = 3
        parms.Formtype = Enums._FormType.GrpSeqFrm
        parms.VariableLabels = VariableLabelId
        ' Each design maps to a plot slot and the edit slot after it: design 1 uses 110/111, and
        ' designs 2 to 9 use 240 + 2*(design - 2), e.g. design 5 gives 246 and 247.
        Select Case _looks(0).GSDesign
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
        parms.NumGroups = 1
        ' Sized to NumGroups so index 1 exists; the single group is stored at 1, matching the
        ' 1-based plotData rows.
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = StringTable.ReadString(121486)
        parms.EditInteractive = CInt(_panelObjects(editIndex).V(0))
        parms.Overlay = 0
        parms.Labels.XVar = StringTable.ReadString(193426)
        parms.Labels.YVar = StringTable.ReadString(567892)
        parms.Labels.LabelT = StringTable.ReadString(567922)
        parms.DataLabelVar = 0
        ' Axis labels reuse the variable names read just above.
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelY = parms.Labels.YVar
        parms.Labels.TextLabel1 = ""
        parms.OutMsg = parms.Labels.LabelT
        parms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotData() As LegendStructures.PlotArrayType
        Dim n As Integer
        With _panelObjects(plotIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.NumRows = numStages
        ReDim plotData(numStages)
        ' The overrides below are made on the result of Clone, not on _groupSequential.GSParms
        ' itself.
        parms.GSParms = CType(_groupSequential.GSParms.Clone(), GroupSequentialPlotSetup.SPL_GSType)
        ' Plot type 1 here and 2 in PlotSampleSize; the same number is the first argument of
        ' AppendOutputAndPlot.
        parms.GSParms.GSPlotType = 1
        parms.GSParms.CrossedEfficacy = 3
        parms.GSParms.CrossedFutility = 2
        parms.GSParms.GSDesign = _looks(0).GSDesign
        parms.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Both label arrays run 0 to 9, but only slots 1 to 7 are filled.
        ReDim parms.GSParms.OrigLabel(9)
        ReDim parms.GSParms.ActiveLabel(9)
        parms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        parms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        parms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        parms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        parms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        parms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        parms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        ' Designs 1 and 4 replace label 2, and designs 7 and 4 replace label 4, so design 4 gets
        ' both. BuildActiveLabels runs after these overrides so that it sees them.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        parms.GSParms.BuildActiveLabels()
        ' LineUpDown must be sized before SetLineUpDown fills it from parms.
        ReDim parms.GSParms.LineUpDown(9)
        SetLineUpDown(parms)
        ' Rows run 1 to numStages; plotData(0) is left at its default.
        For n = 1 To numStages
            With plotData(n)
                .Text = _subjects(n).Row.ToString()
                .W = 1.0
                .F = 1.0
                ' The X value is the look number itself.
                .X = n
                ' Only looks already reached have an observed Z. For example, with 4 stages and
                ' currentLook 2, rows 3 and 4 get -1.7E+308, close to the lowest Double, in place
                ' of a Z.
                If n <= currentLook Then
                    .Y = _looks(n).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                .GS = New LegendStructures.GrpSeqDataType(0) {}
                With .GS(0)
                    ' Boundaries for every stage n are read from the currentLook entry, not from
                    ' _looks(n). TestDirection 1 takes the high bound from BE and the low bound
                    ' from BH; 0 swaps every high and low choice. Any other value leaves all four
                    ' bounds unset.
                    Select Case _looks(currentLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(currentLook).BE.HiBndZ(n)
                            .Eff2 = _looks(currentLook).BH.LoBndZ(n)
                            .Fut1 = _looks(currentLook).BFE.LoBndZ(n)
                            .Fut2 = _looks(currentLook).BFH.HiBndZ(n)
                        Case 0
                            .Eff1 = _looks(currentLook).BE.LoBndZ(n)
                            .Eff2 = _looks(currentLook).BH.HiBndZ(n)
                            .Fut1 = _looks(currentLook).BFE.HiBndZ(n)
                            .Fut2 = _looks(currentLook).BFH.LoBndZ(n)
                    End Select
                    ' A missing bound of either sign is replaced with the same -1.7E+308 used for
                    ' looks not yet reached.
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
                    .Info = _looks(currentLook).InfoVal(n)
                    .Time = _looks(currentLook).TimeVal(n)
                    ' Total N is the sum of the two counts stored for stage n at the current look.
                    .N = _looks(currentLook).N1(n) + _looks(currentLook).N2(n)
                    .N1 = _looks(currentLook).N1(n)
                    .N2 = _looks(currentLook).N2(n)
                    .Look = n
                    .ZType = LookFlags(n)
                End With
            End With
        Next n
        ' This check is what stops a zero-stage design from being plotted.
        If numStages > 0 Then
            parms.NumRows = numStages
            ' The V(0) value of the plot slot is passed on together with the shared plot count and
            ' file name fields of _groupSequential.
            PlotFrameLayout.AppendOutputAndPlot(1, parms, plotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plotIndex).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as BuildGroupSequentialPlot, but uses its own panel slots, X label
    ''' and plot type, and puts sample size on the X axis.
    ''' </summary>
    Private Sub PlotSampleSize(ByRef currentLook As Integer)
        Dim editIndex, plotIndex As Integer
        Dim numStages As Integer = _looks(0).NumStages
        If numStages < 0 Then
            Exit Sub
        End If
        Dim parms As LegendStructures.SpInParmsType
        parms.CurveFitFlag = 3
        parms.Formtype = Enums._FormType.GrpSeqFrm
        parms.VariableLabels = VariableLabelId
        ' Design 1 uses slots 164/165, and designs 2 to 9 use 260 + 2*(design - 2), e.g. design 9
        ' gives 274 and 275.
        Select Case _looks(0).GSDesign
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
        parms.NumGroups = 1
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = StringTable.ReadString(121486)
        parms.EditInteractive = CInt(_panelObjects(editIndex).V(0))
        parms.Overlay = 0
        ' Only the X label differs from the look-number plot; the Y label and title are the same.
        parms.Labels.XVar = StringTable.ReadString(568136)
        parms.Labels.YVar = StringTable.ReadString(567892)
        parms.Labels.LabelT = StringTable.ReadString(567922)
        parms.DataLabelVar = 0
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelY = parms.Labels.YVar
        parms.Labels.TextLabel1 = ""
        parms.OutMsg = parms.Labels.LabelT
        parms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotData() As LegendStructures.PlotArrayType
        Dim n As Integer
        With _panelObjects(plotIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.NumRows = numStages
        ReDim plotData(numStages)
        parms.GSParms = CType(_groupSequential.GSParms.Clone(), GroupSequentialPlotSetup.SPL_GSType)
        ' Type 2 matches the 2 passed to AppendOutputAndPlot at the end.
        parms.GSParms.GSPlotType = 2
        parms.GSParms.CrossedEfficacy = 3
        parms.GSParms.CrossedFutility = 2
        parms.GSParms.GSDesign = _looks(0).GSDesign
        parms.GSParms.GSDirection = _looks(0).AlternativeHypo
        ReDim parms.GSParms.OrigLabel(9)
        ReDim parms.GSParms.ActiveLabel(9)
        parms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
        parms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        parms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        parms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        parms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        parms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
        parms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            parms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If
        parms.GSParms.BuildActiveLabels()
        ReDim parms.GSParms.LineUpDown(9)
        SetLineUpDown(parms)
        ' X is not set at the top of the row here, because its else branch reads .GS(0).N, which
        ' is only filled inside the GS block below.
        For n = 1 To numStages
            With plotData(n)
                .Text = _subjects(n).Row.ToString()
                .W = 1.0
                .F = 1.0
                If n <= currentLook Then
                    .Y = _looks(n).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                .GS = New LegendStructures.GrpSeqDataType(0) {}
                With .GS(0)
                    Select Case _looks(currentLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(currentLook).BE.HiBndZ(n)
                            .Eff2 = _looks(currentLook).BH.LoBndZ(n)
                            .Fut1 = _looks(currentLook).BFE.LoBndZ(n)
                            .Fut2 = _looks(currentLook).BFH.HiBndZ(n)
                        Case 0
                            .Eff1 = _looks(currentLook).BE.LoBndZ(n)
                            .Eff2 = _looks(currentLook).BH.HiBndZ(n)
                            .Fut1 = _looks(currentLook).BFE.HiBndZ(n)
                            .Fut2 = _looks(currentLook).BFH.LoBndZ(n)
                    End Select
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
                    .Info = _looks(currentLook).InfoVal(n)
                    .Time = _looks(currentLook).TimeVal(n)
                    .N = _looks(currentLook).N1(n) + _looks(currentLook).N2(n)
                    .N1 = _looks(currentLook).N1(n)
                    .N2 = _looks(currentLook).N2(n)
                    .Look = n
                    .ZType = LookFlags(n)
                End With
                ' Both branches give the currentLook N1(n) + N2(n). For example, counts of 40 and
                ' 38 put the point at X = 78, whether or not the look has been reached.
                If n > currentLook Then
                    .X = _looks(currentLook).N1(n) + _looks(currentLook).N2(n)
                Else
                    .X = .GS(0).N
                End If
            End With
        Next n
        If numStages > 0 Then
            parms.NumRows = numStages
            ' Plot type 2 selects the sample-size form in the shared plotting routine.
            PlotFrameLayout.AppendOutputAndPlot(2, parms, plotData, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plotIndex).V(0), _panelForm)
        End If
    End Sub

#End Region

End Class
End Namespace
