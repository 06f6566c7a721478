' Builds the scatter-plot pages for a set of dimensions. UpdatePlotPages visits every pair of
' dimensions and sets the BottomPlotFlag and TopPlotFlag class fields for each pair before calling
' BuildPlotSeries. BuildPlotSeries reads those flags, together with XVariableIndex and
' YVariableIndex, to fill a legend parameter block and a point array, then hands both to
' PlotRenderer3.ShowScatterPlotDialog. Points fall into two groups: group One follows
' BottomPlotFlag and group Two follows TopPlotFlag, so the flags decide which group a plot shows.
' SetPageTitle fills the page title, and SetGroupSequence sets AnalysisMode once or twice and
' calls DispatchPlotKind each time to pick a table writer.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotExporter

    Private Sub UpdatePlotPages()
        Dim CrossTab As ZENDEZO.PanelFrm

        CrossTab = ParentPanel
        StyleMapper.AppendLine(CrossTab.RichTextBox_Notes, ResourceStrings(46))

        ' Caps the number of dimensions at one less than ComponentCount; for example,
        ' ComponentCount 4 limits DataSetCount to 3, which gives the pairs (1,2), (1,3) and (2,3).
        If DataSetCount > ComponentCount - 1 Then DataSetCount = ComponentCount - 1
        If DataSetCount > ComponentCount - 1 Then DataSetCount = ComponentCount - 1
        ' These are fixed PanelObjects slots read by BuildPlotSeries: slot 24 supplies the plot
        ' options and the V(0) value passed to the dialog, and slot 25 supplies the
        ' EditInteractive setting.
        PanelIndex = 24 : VariableIndex = 25

        If DataSetCount > 1 Then
            ' Each unordered pair of dimensions is visited once, with X below Y, and cancellation
            ' is polled once per X value.
            For XVariableIndex = 1 To DataSetCount - 1
                ChartHelpers.PollForCancel()
                For YVariableIndex = XVariableIndex + 1 To DataSetCount
                    ' PointIndex picks the plots for each pair: 1 shows only group Two, because
                    ' BottomPlotFlag 0 blanks group One, and 2 shows only group One. Value 3 makes
                    ' three plots: group Two alone, group One alone, then both groups. Any other
                    ' value makes no plot.
                    Select Case PointIndex

                        Case 3
                            BottomPlotFlag = 0 : TopPlotFlag = -1 : BuildPlotSeries()
                            BottomPlotFlag = -1 : TopPlotFlag = 0 : BuildPlotSeries()
                            BottomPlotFlag = -1 : TopPlotFlag = -1 : BuildPlotSeries()
                            Exit Select

                        Case 1
                            BottomPlotFlag = 0 : TopPlotFlag = -1 : BuildPlotSeries()
                            Exit Select

                        Case 2
                            BottomPlotFlag = -1 : TopPlotFlag = 0 : BuildPlotSeries()
                            Exit Select
                    End Select
                Next YVariableIndex
            Next XVariableIndex
        Else
            ' With one dimension or fewer there is no pair, so a single plot uses dimension 1 on
            ' both axes, with the same PointIndex choices.
            XVariableIndex = 1 : YVariableIndex = 1
            Select Case PointIndex
                Case 3
                    BottomPlotFlag = 0 : TopPlotFlag = -1 : BuildPlotSeries()
                    BottomPlotFlag = -1 : TopPlotFlag = 0 : BuildPlotSeries()
                    BottomPlotFlag = -1 : TopPlotFlag = -1 : BuildPlotSeries()
                Case 1
                    BottomPlotFlag = 0 : TopPlotFlag = -1 : BuildPlotSeries()
                Case 2
                    BottomPlotFlag = -1 : TopPlotFlag = 0 : BuildPlotSeries()
            End Select
        End If
        ChartHelpers.PollForCancel()
    End Sub
    Private Sub BuildPlotSeries()
        ' The point array joins four segments in this order: RowCount, ExtraColumnCount,
        ' ComponentCount, then SupplementaryCount entries. With nothing to plot, the method
        ' returns before the picture size is touched.
        TotalLabelCount = ComponentCount + RowCount + SupplementaryCount + ExtraColumnCount
        If TotalLabelCount < 1 Then Exit Sub
        Select Case PlotVariantMode
            Case 0
                ReportFormat.PictureSizeFlag = _PictureSizeFlag.TenInchesTall_Ten_Inches_Wide ' Land Plus
            Case 1
                ReportFormat.PictureSizeFlag = _PictureSizeFlag.TenInchesWide_SevenInchesTall  ' Wide
            Case Else
                ReportFormat.PictureSizeFlag = _PictureSizeFlag.SevenInchesTall_Ten_Inches_Wide ' Port Plus
        End Select
        ' Each axis label carries that dimension's share of GrandTotal, read from RowMasses one
        ' slot past the dimension number; for X=1, RowMasses(2)=25 and GrandTotal=200 give 12.5,
        ' shown as "X1=12.5%".
        PercentX = RowMasses(XVariableIndex + 1) / GrandTotal * 100
        PercentY = RowMasses(YVariableIndex + 1) / GrandTotal * 100
        Dim InParms As New LegendStructures.SpInParmsType
        Dim Plot() As LegendStructures.PlotArrayType
        InParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        InParms.VariableLabels = VariableLabelCount
        InParms.EditInteractive = CInt(PanelObjects(VariableIndex).V(0))
        InParms.Overlay = _OverLayType.False1
        InParms.NumGroups = _Z3Type.Two
        ' The array is sized 0 to NumGroups so the names sit at 1 and 2. A nonzero
        ' GroupOrientation swaps the two names, matching the group swap applied to the points
        ' below.
        ReDim InParms.GroupName(0 To InParms.NumGroups)
        If GroupOrientation <> 0 Then
            InParms.GroupName(1) = GroupNames(2)
            InParms.GroupName(2) = GroupNames(1)
        Else
            InParms.GroupName(1) = GroupNames(1)
            InParms.GroupName(2) = GroupNames(2)
        End If
        InParms.Labels.XVar = "X" & XVariableIndex
        InParms.Labels.YVar = "X" & YVariableIndex
        InParms.Labels.LabelT = "Scatter Plot of " & InParms.Labels.YVar & " vs " & InParms.Labels.XVar
        InParms.DataLabelVar = _Z3Type.One
        InParms.Labels.LabelX = InParms.Labels.XVar & "=" & Format(PercentX, "0.0") & "%"
        InParms.Labels.LabelY = InParms.Labels.YVar & "=" & Format(PercentY, "0.0") & "%"
        InParms.Labels.TextLabel1 = ("")
        InParms.Labels.TextLabel2 = ("")
        InParms.Labels.GroupLabel = ("")
        InParms.OutMsg = InParms.Labels.LabelT

        With PanelObjects(PanelIndex)
            InParms.PlotSubType = .PlotSubType
            InParms.ShowRadiusPct = .ShowRadiusPct
            InParms.ShowAlpha = .ShowAlpha
            InParms.ShowNoInt = .ShowNoInt
        End With

        InParms.NumRows = TotalLabelCount
        ' Slot 0 stays unused and the points fill 1 to TotalLabelCount. Data columns are one past
        ' the dimension number, as with RowMasses.
        ReDim Plot(InParms.NumRows)
        XColumn = XVariableIndex + 1
        YColumn = YVariableIndex + 1
        ' For example, RowCount 4, ExtraColumnCount 2, ComponentCount 3 and SupplementaryCount 1
        ' give 10 points. Index 7 becomes 7-4-2=1, so it takes RowLabels(1) with ColumnProjections
        ' row 1, and index 10 takes ColumnLabels(1) with ColumnScores row 1.
        For LoopIndex = 1 To TotalLabelCount
            With Plot(LoopIndex)

                If LoopIndex <= RowCount Then
                    .Text = PrimaryRowLabels(LoopIndex)
                    .W = 1 : .F = 1
                    .X = NormalizedTable(LoopIndex, XColumn) : .Y = NormalizedTable(LoopIndex, YColumn)
                    ' Whatever GroupOrientation is, a group One point is blanked when
                    ' BottomPlotFlag is 0 and a group Two point when TopPlotFlag is 0. Blanking
                    ' sets X to -1.7E+308 instead of removing the point, so the count and indexing
                    ' stay the same.
                    If GroupOrientation <> 0 Then
                        .Group = _Z3Type.Two
                        If Not TopPlotFlag Then .X = -1.7E+308
                    Else
                        .Group = _Z3Type.One
                        If Not BottomPlotFlag Then .X = -1.7E+308
                    End If
                ElseIf LoopIndex <= RowCount + ExtraColumnCount Then
                    .Text = SecondaryRowLabels(LoopIndex - RowCount)
                    .W = 1 : .F = 1
                    .X = RowProjections(LoopIndex - RowCount, XColumn) : .Y = RowProjections(LoopIndex - RowCount, YColumn)
                    If GroupOrientation <> 0 Then
                        .Group = _Z3Type.Two
                        If Not TopPlotFlag Then .X = -1.7E+308
                    Else
                        .Group = _Z3Type.One
                        If Not BottomPlotFlag Then .X = -1.7E+308
                    End If
                ElseIf LoopIndex <= RowCount + ExtraColumnCount + ComponentCount Then
                    .Text = RowLabels(LoopIndex - RowCount - ExtraColumnCount)
                    .W = 1 : .F = 1
                    .X = ColumnProjections(LoopIndex - RowCount - ExtraColumnCount, XColumn) : .Y = ColumnProjections(LoopIndex - RowCount - ExtraColumnCount, YColumn)
                    If GroupOrientation <> 0 Then
                        .Group = _Z3Type.One
                        If Not BottomPlotFlag Then .X = -1.7E+308
                    Else
                        .Group = _Z3Type.Two
                        If Not TopPlotFlag Then .X = -1.7E+308
                    End If
                Else
                    .Text = ColumnLabels(LoopIndex - RowCount - ExtraColumnCount - ComponentCount)
                    .W = 1 : .F = 1
                    .X = ColumnScores(LoopIndex - RowCount - ExtraColumnCount - ComponentCount, XColumn) : .Y = ColumnScores(LoopIndex - RowCount - ExtraColumnCount - ComponentCount, YColumn)
                    If GroupOrientation <> 0 Then
                        .Group = _Z3Type.One
                        If Not BottomPlotFlag Then .X = -1.7E+308
                    Else
                        .Group = _Z3Type.Two
                        If Not TopPlotFlag Then .X = -1.7E+308
                    End If
                End If
            End With
        Next LoopIndex

        If TotalLabelCount > 0 Then
            InParms.NumRows = TotalLabelCount
            ' The dialog receives the filled parameters and points, together with the V(0) value
            ' of panel slot 24 and the parent panel.
            PlotRenderer3.ShowScatterPlotDialog(InParms, Plot, ScoreTableSlot, GroupDescriptions, PanelObjects(PanelIndex).V(0), ParentPanel)
        End If
    End Sub
    ''' <summary>
    ''' Line1b joins the first and the last of the ComponentCount original labels, with
    ''' ResourceStrings(11) placed between two copies of StringTable string 50523.
    ''' </summary>
    Private Sub SetPageTitle()
        GlobalSettings.CurrentSheetFormat.Anchored = 0
        ReportFormat.Ptt.Title = ResourceStrings(1)
        ReportFormat.Ptt.Line1a = ResourceStrings(10)
        ReportFormat.Ptt.Line1b = OriginalLabels(1) & StringTable.ReadString(50523) & ResourceStrings(11) & StringTable.ReadString(50523) & OriginalLabels(ComponentCount)
    End Sub
    ''' <summary>
    ''' DisplayRowCount 3 runs AnalysisMode 1 and then 2, while values 1 and 2 run a single mode
    ''' chosen by GroupOrientation: with it at 0, value 1 gives mode 2 and value 2 gives mode 1. Any
    ''' other value does nothing.
    ''' </summary>
    Private Sub SetGroupSequence()
        Select Case DisplayRowCount
            Case 3
                AnalysisMode = 1 : DispatchPlotKind()
                AnalysisMode = 2 : DispatchPlotKind()
            Case 1
                If Not GroupOrientation Then
                    AnalysisMode = 2 : DispatchPlotKind()
                Else
                    AnalysisMode = 1 : DispatchPlotKind()
                End If
            Case 2
                If Not GroupOrientation Then
                    AnalysisMode = 1 : DispatchPlotKind()
                Else
                    AnalysisMode = 2 : DispatchPlotKind()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' MaxLineLength 1 selects WriteStandardTable and 2 selects WriteCompactTable; any other value
    ''' writes nothing for the current AnalysisMode.
    ''' </summary>
    Private Sub DispatchPlotKind()
        Select Case MaxLineLength
            Case 1
                WriteStandardTable()
                Exit Select
            Case 2
                WriteCompactTable()
                Exit Select
        End Select
    End Sub
End Class
End Namespace
