' Fills the shared _boxPlotInput structure with error-bar plot data and hands it to
' RunInteractiveStep, one plot per panel. Panels whose PanelType is Intercept are skipped. Each
' builder resets Limit, sets Ordinal and reads the edit flag from _panelObjects, then for each
' panel resizes XYData, writes rows 1..NumRows with a mean and its UCL/LCL bounds, and sets names
' and labels only if rows were written. _boxPlotInput is overwritten for every panel, so
' RunInteractiveStep must use it before the loop moves on. The single-factor and multi-factor
' builders make one plot per panel of each group; the cross-group builder puts every group side by
' side in one plot per panel.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

#Region "GetBoxPlotData"

    ''' <summary>
    ''' Makes one plot per non-intercept panel of every group from 0 to _lastGroupIndex, with one
    ''' bar per level taken from the panel's AV entries.
    ''' </summary>
    Private Sub BuildSingleFactorPlot()

        Dim i As Integer, g As Integer, h As Integer
        ' Never assigned, so it holds the default value of the structure and is used to clear each
        ' row before it is filled.
        Dim EmptyRow As LegendStructures.PlotArrayType

        Limit = 0
        _boxPlotInput.SPL.ProcDataInputType = 6
        _boxPlotInput.SPL.YErrorInputType = 2
        ' The _panelObjects index read below is one above Ordinal here and in the other two
        ' builders (34/35 and 38/39).
        Ordinal = 34
        _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(35).V(0))
        _boxPlotInput.SPL.Formtype = _FormType.ErrorBarFrm1
        _boxPlotInput.SPL.NumRows = 0
        For g = 0 To _lastGroupIndex
            For h = 1 To Sections2(g).NumPanels
                If Sections2(g).P(h).PanelType <> LogLinearModels.GroupKind.Intercept Then
                    _boxPlotInput.SPL.NumGrp1s = Sections2(g).P(h).NumGrp1
                    _boxPlotInput.SPL.NumGrp2s = 1
                    ' NumGrp2s is 1, so NumGroups equals the level count; with NumGrp1 = 3, XYData
                    ' is sized 0..3 and rows 1..3 are used, leaving index 0 empty.
                    _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                    ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                    ' Restarts the row counter for each panel, because XYData was just resized for
                    ' this panel alone.
                    _boxPlotInput.SPL.NumRows = 0
                    For i = 1 To Sections2(g).P(h).NumGrp1
                        _boxPlotInput.SPL.NumRows += 1
                        ' Starting from EmptyRow means any field not set below keeps its default
                        ' rather than a value from an earlier row.
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = EmptyRow
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Y = Sections2(g).P(h).AV(i).Val.Mean
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Group = i
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp1 = i
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp2 = 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).F = 1.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrX.N = 0.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.N = 0.0
                        ' The bar's upper and lower ends come straight from the stored confidence
                        ' limits, not from a spread computed here.
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserUpperBound = Sections2(g).P(h).AV(i).Val.UCL
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserLowerBound = Sections2(g).P(h).AV(i).Val.LCL
                    Next
                    ' With no levels the loop above writes nothing, so names and labels are left
                    ' as they were; RunInteractiveStep is still called after this block.
                    If _boxPlotInput.SPL.NumRows > 0 Then
                        ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups)
                        ReDim _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s)
                        ReDim _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                        ' NumGroups equals NumGrp1s here, so GroupName and Grp1Name get the same
                        ' level labels in the same order.
                        For i = 1 To _boxPlotInput.SPL.NumGroups
                            _boxPlotInput.SPL.GroupName(i) = Sections2(g).P(h).AV(i).Val.Label
                        Next i
                        For i = 1 To _boxPlotInput.SPL.NumGrp1s
                            _boxPlotInput.SPL.Grp1Name(i) = Sections2(g).P(h).AV(i).Val.Label
                        Next i
                        _boxPlotInput.SPL.Grp2Name(1) = "Columns"
                        _boxPlotInput.SPL.Labels.LabelX = "Column"
                        _boxPlotInput.SPL.Labels.LabelY = "Response"
                        _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                        _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                        _boxPlotInput.SPL.Labels.LabelT = "Means Plot " + Sections2(g).P(h).LabelSuffix
                        ' The caption is set only when NumNXVars is positive; otherwise whatever
                        ' caption was already in Labels stays.
                        If Options.NumNXVars > 0 Then
                            _boxPlotInput.SPL.Labels.CaptionLabel = FormatEquation(g, 2)
                        End If
                        _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr + "% Confidence Interval of " + Options.ConfLevelStr + "% Confidence Intervals of Means"
                        With _boxPlotInput.SPL.Labels
                            ' The group's tlabel and the confidence level are joined with text
                            ' read from StringTable.
                            .TextLabel2 = "Error Bar of " + Sections2(g).tlabel + " Level: " + Options.ConfLevelStr + StringTable.ReadString(931978)
                        End With
                        ' Called after every label field above has been assigned.
                        _boxPlotInput.SPL.Labels.LoadVariableInfo(0, 0, 0)
                        _boxPlotInput.SPL.OutMsg = "Means of Y are plotted for each Column"
                    End If
                    ' Runs once per non-intercept panel; this builder and the cross-group builder
                    ' pass 1, the multi-factor builder passes 2.
                    RunInteractiveStep(1)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same loop as BuildSingleFactorPlot, but the levels come from NumLSGrp1 and the LSA entries,
    ''' and the titles depend on _analysisCode.
    ''' </summary>
    Private Sub BuildMultiFactorPlot()

        Dim i As Integer, g As Integer, h As Integer
        Dim EmptyRow As LegendStructures.PlotArrayType

        Limit = 0
        ' Code 430 picks input type 7 and, further down, the LSMeans title, a fixed TextLabel2 and
        ' the LSMeans message; any other code picks type 6, a title built from Comment and a
        ' TextLabel2 built from LSLabel.
        Select Case _analysisCode
            Case 430
                _boxPlotInput.SPL.ProcDataInputType = 7
            Case Else
                _boxPlotInput.SPL.ProcDataInputType = 6
        End Select
        _boxPlotInput.SPL.YErrorInputType = 2

        Ordinal = 34
        _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(35).V(0))
        _boxPlotInput.SPL.Formtype = _FormType.ErrorBarFrm1
        _boxPlotInput.SPL.NumRows = 0
        For g = 0 To _lastGroupIndex
            For h = 1 To Sections2(g).NumPanels
                If Sections2(g).P(h).PanelType <> LogLinearModels.GroupKind.Intercept Then
                    _boxPlotInput.SPL.NumGrp1s = Sections2(g).P(h).NumLSGrp1
                    _boxPlotInput.SPL.NumGrp2s = 1
                    ' As in the single-factor case, NumGrp2s is 1, so there is one bar per
                    ' least-squares level.
                    _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                    ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                    _boxPlotInput.SPL.NumRows = 0
                    For i = 1 To Sections2(g).P(h).NumLSGrp1
                        _boxPlotInput.SPL.NumRows += 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = EmptyRow
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Y = Sections2(g).P(h).LSA(i).Val.Mean
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Group = i
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp1 = i
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp2 = 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).F = 1.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrX.N = 0.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.N = 0.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserUpperBound = Sections2(g).P(h).LSA(i).Val.UCL
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserLowerBound = Sections2(g).P(h).LSA(i).Val.LCL
                    Next
                    If _boxPlotInput.SPL.NumRows > 0 Then
                        ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups)
                        ReDim _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s)
                        ReDim _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                        ' GroupName and Grp1Name both get the LSA labels, since the two counts are
                        ' equal here.
                        For i = 1 To _boxPlotInput.SPL.NumGroups
                            _boxPlotInput.SPL.GroupName(i) = Sections2(g).P(h).LSA(i).Val.Label
                        Next i
                        For i = 1 To _boxPlotInput.SPL.NumGrp1s
                            _boxPlotInput.SPL.Grp1Name(i) = Sections2(g).P(h).LSA(i).Val.Label
                        Next i
                        _boxPlotInput.SPL.Grp2Name(1) = "Columns"
                        _boxPlotInput.SPL.Labels.LabelX = "Column"
                        _boxPlotInput.SPL.Labels.LabelY = "Response"
                        _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                        _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                        If _analysisCode = 430 Then
                            _boxPlotInput.SPL.Labels.LabelT = "LSMeans Plot " + Sections2(g).P(h).LabelSuffix
                        Else
                            _boxPlotInput.SPL.Labels.LabelT = "Statistics of Y for " + Comment + " Plot " + Sections2(g).P(h).LabelSuffix
                        End If
                        ' As in the single-factor case, the caption is left unchanged when
                        ' NumNXVars is zero.
                        If Options.NumNXVars > 0 Then _boxPlotInput.SPL.Labels.CaptionLabel = FormatEquation(g, 2)
                        _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr + "% Confidence Interval of " + Options.ConfLevelStr + "% Confidence Intervals of Means"
                        If _analysisCode = 430 Then
                            _boxPlotInput.SPL.Labels.TextLabel2 = "Number in this Least Squares Factor Level Combination " + Options.ConfLevelStr + " Confidence Interval"
                            _boxPlotInput.SPL.OutMsg = "LSMeans of Y are plotted for each Column"
                        Else
                            With _boxPlotInput.SPL.Labels
                                .TextLabel2 = "Error Bar of " + Sections2(g).LSLabel + " Level: " + Options.ConfLevelStr + StringTable.ReadString(931978)
                            End With
                            _boxPlotInput.SPL.OutMsg = "Level Statistics for " + Comment + " are plotted for each Column"
                        End If
                        _boxPlotInput.SPL.Labels.LoadVariableInfo(0, 0, 0)
                    End If
                    ' Passes 2 where the other two builders pass 1.
                    RunInteractiveStep(2)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Makes one plot per non-intercept panel of group 0, with each level repeated for every group
    ''' so the groups can be compared inside one chart.
    ''' </summary>
    Private Sub BuildCrossGroupPlot()

        Dim i As Integer, g As Integer, h As Integer, j As Integer
        Dim EmptyRow As LegendStructures.PlotArrayType

        ' With only group 0 there is nothing to compare, so the method returns before changing any
        ' plot state.
        If _lastGroupIndex = 0 Then Exit Sub

        Limit = 0
        _boxPlotInput.SPL.ProcDataInputType = 6
        _boxPlotInput.SPL.YErrorInputType = 2
        Ordinal = 38
        _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(39).V(0))
        _boxPlotInput.SPL.Formtype = _FormType.ErrorBarFrm2
        _boxPlotInput.SPL.NumRows = 0
        ' Panel count and PanelType come from group 0, and the same h indexes P(h) in every group,
        ' so each group must have at least that many panels.
        For h = 1 To Sections2(0).NumPanels
            If Sections2(0).P(h).PanelType <> LogLinearModels.GroupKind.Intercept Then
                _boxPlotInput.SPL.NumGrp1s = Sections2(0).P(h).NumGrp1
                ' One second-level category per group, counting group 0.
                _boxPlotInput.SPL.NumGrp2s = _lastGroupIndex + 1
                ' With NumGrp1 = 3 in group 0 and groups 0..1, NumGroups is 6 and XYData is sized
                ' 0..6.
                _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                _boxPlotInput.SPL.NumRows = 0
                For g = 0 To _lastGroupIndex
                    ' The level count is read per group, but XYData was sized from group 0's
                    ' count, so a group with more levels than group 0 would write past the array's
                    ' end.
                    For i = 1 To Sections2(g).P(h).NumGrp1
                        _boxPlotInput.SPL.NumRows += 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = EmptyRow
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Y = Sections2(g).P(h).AV(i).Val.Mean
                        ' Numbers rows level-first within each group: i = 2 in group 1 with
                        ' NumGrp1s = 3 gives Group 5, Grp1 2, Grp2 2.
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Group = i + g * _boxPlotInput.SPL.NumGrp1s
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp1 = i
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp2 = g + 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).F = 1.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrX.N = 0.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.N = 0.0
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserUpperBound = Sections2(g).P(h).AV(i).Val.UCL
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserLowerBound = Sections2(g).P(h).AV(i).Val.LCL
                    Next
                Next
                If _boxPlotInput.SPL.NumRows > 0 Then
                    ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups)
                    ReDim _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s)
                    ReDim _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                    For i = 1 To _boxPlotInput.SPL.NumGroups
                        ' Combined groups get plain numbers as names; the meaningful labels go in
                        ' Grp1Name and Grp2Name.
                        _boxPlotInput.SPL.GroupName(i) = CStr(i)
                    Next i
                    For i = 1 To _boxPlotInput.SPL.NumGrp1s
                        ' Level labels come from group 0 only, so the other groups are shown under
                        ' the same level names.
                        _boxPlotInput.SPL.Grp1Name(i) = Sections2(0).P(h).AV(i).Val.Label
                    Next i
                    For j = 1 To _boxPlotInput.SPL.NumGrp2s
                        ' j - 1 turns the 1-based category index back into the 0-based group index
                        ' that FormatEquation takes.
                        _boxPlotInput.SPL.Grp2Name(j) = FormatEquation(j - 1, 4)
                    Next j
                    _boxPlotInput.SPL.Labels.LabelX = "Column"
                    _boxPlotInput.SPL.Labels.LabelY = "Response"
                    _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                    _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                    _boxPlotInput.SPL.Labels.LabelT = "Means Plot " + Sections2(0).P(h).LabelSuffix
                    ' Cleared because no single group's equation applies to a plot that spans all
                    ' groups.
                    _boxPlotInput.SPL.Labels.CaptionLabel = ""
                    _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr + "% Confidence Interval of " + Options.ConfLevelStr + "% Confidence Intervals of Means"
                    With _boxPlotInput.SPL.Labels
                        .TextLabel2 = "Error Bar of " + Sections2(0).tlabel + " Level: " + Options.ConfLevelStr + StringTable.ReadString(931978)
                    End With
                    _boxPlotInput.SPL.OutMsg = "Means of Y are plotted for each Column"
                End If

                ' Runs once per non-intercept panel, after all groups for that panel have been
                ' written.
                RunInteractiveStep(1)
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
