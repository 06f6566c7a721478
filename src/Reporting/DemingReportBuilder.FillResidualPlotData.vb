' Builds point arrays from the per-group regression results in _regressionSettings and passes
' them, with axis labels, a title and display options, to plot dialogs. PreparePlotData stacks
' every group that has no BetaError into one scatter, BuildDifferencePlot plots pair differences
' against pair means for a single group, and FillResidualPlotData plots a chosen residual series
' against a chosen X series for one group. All three reuse the shared _plotParams object and
' overwrite its NumRows, labels, EditInteractive and display options before opening a dialog, so
' nothing set by an earlier call carries over intentionally. Point arrays are filled from index 1,
' leaving slot 0 unused.
Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

    Private Sub PreparePlotData()
        Dim PlotArrayVar() As LegendStructures.PlotArrayType
        Dim i, K, M As Integer

        With _parentPanel

            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1032177))

            'Conversion
            _plotParams.NumGroups = _regressionSettings.NumGroupingLevels
            ' The upper bound NumGroups gives indices 0 to NumGroups, so group K is stored at
            ' GroupName(K) and slot 0 stays empty.
            ReDim _plotParams.GroupName(_plotParams.NumGroups)
            For i = 1 To _plotParams.NumGroups
                _plotParams.GroupName(i) = _regressionSettings.GroupingLabels(i)
            Next
            _plotParams.Labels.GroupLabel = _groupVarName

            ' Starting with only slot 0 lets each group append with ReDim Preserve; if every group
            ' is skipped the array keeps just that slot and NumRows stays 0.
            ReDim PlotArrayVar(0)
            _plotParams.Formtype = ZENDEZO.Enums._FormType.DemingRegPlotFrm
            ' NumRows is also the running offset where the next group's points start, so it must
            ' be zero before the group loop.
            _plotParams.NumRows = 0  'Initialize number of rows
            _plotParams.EditInteractive = _panelObjects(102).V(0)

            _plotParams.Labels.LabelX = _axisLabels.XLabel
            _plotParams.Labels.LabelY = _axisLabels.YLabel
            ' The title gets the extra prefix only for weighted regression, followed by the Y
            ' label, a joining string and the X label.
            _plotParams.Labels.LabelT = (If(_regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted, StringTable.ReadString(1032029), "")) & StringTable.ReadString(1032048) & _plotParams.Labels.LabelY & StringTable.ReadString(566694) & _plotParams.Labels.LabelX 'Labels
            _plotParams.Labels.LoadVariableInfo(_columnCount, _yColumn, 0)
            _plotParams.Labels.TextLabel2 = ""

            _plotParams.Deming = _regressionSettings.Clone
            ' Display options come from panel object 101, and its V(0) is passed to the dialog as
            ' well.
            With _panelObjects(101)
                _plotParams.PlotSubType = .PlotSubType
                _plotParams.ShowRadiusPct = .ShowRadiusPct
                _plotParams.ShowAlpha = .ShowAlpha
                _plotParams.ShowNoInt = .ShowNoInt
            End With

            For K = 1 To _regressionSettings.NumGroupingLevels
                With _regressionSettings.Group(K)
                    ' A skipped group adds no points and no rows, but K still advances, so the
                    ' Group values stored in the points can have gaps.
                    If .BetaError Then Continue For
                    ' Grows the array to hold this group after the earlier ones; with NumRows = 5
                    ' and SampleCount = 3 the upper bound becomes 8 and the new points go in slots
                    ' 6 to 8.
                    ReDim Preserve PlotArrayVar(_plotParams.NumRows + .SampleCount)
                    For M = 1 To .SampleCount
                        PlotArrayVar(_plotParams.NumRows + M).X = .XData(M)
                        PlotArrayVar(_plotParams.NumRows + M).Y = .YData(M)
                        PlotArrayVar(_plotParams.NumRows + M).Row = .Row(M)
                        PlotArrayVar(_plotParams.NumRows + M).Text = .Row(M)
                        PlotArrayVar(_plotParams.NumRows + M).Group = K
                        PlotArrayVar(_plotParams.NumRows + M).F = 1
                        PlotArrayVar(_plotParams.NumRows + M).W = 1
                    Next
                    ' The offset is advanced only after the inner loop, because every index inside
                    ' it is computed as NumRows + M.
                    _plotParams.NumRows = _plotParams.NumRows + .SampleCount
                End With
            Next
            _plotParams.OutMsg = StringTable.ReadString(1032218)
            PlotTypes.ShowPlotDialog(_plotParams, PlotArrayVar, _groupCount, _plotTitles, _panelObjects(101).V(0), _parentPanel)

        End With

    End Sub

    ''' <summary>
    ''' For group d, each point's Y is XData minus YData and its X is their mean; XData 10 and YData
    ''' 8 give the point (9, 2).
    ''' </summary>
    Private Sub BuildDifferencePlot(ByVal d As Integer)

        Dim PlotArrayVar() As LegendStructures.PlotArrayType
        Dim k As Integer

        With _regressionSettings.Group(d)
            ReDim PlotArrayVar(.SampleCount)

            For k = 1 To .SampleCount
                PlotArrayVar(k).Y = (.XData(k) - .YData(k))
                PlotArrayVar(k).X = (.XData(k) + .YData(k)) / 2
                PlotArrayVar(k).Row = .Row(k)
                PlotArrayVar(k).Text = .Row(k)
                ' Only one group is drawn, so every point is tagged as group 1 whatever d is.
                PlotArrayVar(k).Group = 1
                PlotArrayVar(k).F = 1
                PlotArrayVar(k).W = 1
            Next
            ' NumRows is assigned, not added to, which replaces any count left by an earlier plot.
            _plotParams.NumRows = .SampleCount

            _plotParams.EditInteractive = _panelObjects(105).V(0)

            _plotParams.Labels.LabelY = StringTable.ReadString(1010930) & _axisLabels.XLabel & StringTable.ReadString(1753) & _axisLabels.YLabel & StringTable.ReadString(37224)
            _plotParams.Labels.LabelX = StringTable.ReadString(1032293) & _axisLabels.XLabel & StringTable.ReadString(293499) & _axisLabels.YLabel & StringTable.ReadString(1032314) 'Labels
            _plotParams.Labels.LabelT = StringTable.ReadString(935230) & _plotParams.Labels.LabelY & StringTable.ReadString(566694) & _plotParams.Labels.LabelX
            _plotParams.Labels.TextLabel2 = ""
            ' All three arguments are zero here, whereas PreparePlotData passes _columnCount and
            ' _yColumn.
            _plotParams.Labels.LoadVariableInfo(0, 0, 0)

            With _panelObjects(104)
                _plotParams.PlotSubType = .PlotSubType
                _plotParams.ShowRadiusPct = .ShowRadiusPct
                _plotParams.ShowAlpha = .ShowAlpha
                _plotParams.ShowNoInt = .ShowNoInt
            End With
            _plotParams.OutMsg = StringTable.ReadString(1032323)

            PlotRenderer3.ShowScatterPlotDialog(_plotParams, PlotArrayVar, _groupIndex, _plotFootnotes, _panelObjects(104).V(0), _parentPanel)

        End With

    End Sub

    ''' <summary>
    ''' d selects the Y series, e selects the X series and g selects the group. The X choice does
    ''' not follow the enum names: None uses Yhat, Intercept uses Xhat, Slope uses the mean of Xhat
    ''' and Yhat, Residual uses YData, Axis uses XData and Legend uses the mean of XData and YData.
    ''' </summary>
    Private Sub FillResidualPlotData(ByVal d As PlotYSource, ByVal e As PlotXSource, ByVal g As Integer)

        Dim N, YS As String
        Dim PlotArrayVar() As LegendStructures.PlotArrayType
        Dim i As Integer

        With _regressionSettings.Group(g)
            ReDim PlotArrayVar(.SampleCount)
            For i = 1 To .SampleCount
                Select Case d
                    Case PlotYSource.WeightedResidual2
                        PlotArrayVar(i).Y = .WeightedResid(i)
                    Case PlotYSource.YResidual2
                        PlotArrayVar(i).Y = .YResid(i)
                    Case PlotYSource.RawYResidual2
                        PlotArrayVar(i).Y = .RawYResid(i)
                    Case PlotYSource.XResidual2
                        PlotArrayVar(i).Y = .XResid(i)
                End Select
                Select Case e
                    Case PlotXSource.None
                        PlotArrayVar(i).X = .Yhat(i)
                    Case PlotXSource.Intercept
                        PlotArrayVar(i).X = .Xhat(i)
                    Case PlotXSource.Slope
                        PlotArrayVar(i).X = (.Xhat(i) + .Yhat(i)) / 2
                    Case PlotXSource.Residual
                        PlotArrayVar(i).X = .YData(i)
                    Case PlotXSource.Axis
                        PlotArrayVar(i).X = .XData(i)
                    Case PlotXSource.Legend
                        PlotArrayVar(i).X = (.XData(i) + .YData(i)) / 2
                End Select
                ' Row, Text, Group and the remaining fields are filled the same way as in
                ' BuildDifferencePlot.
                PlotArrayVar(i).Row = .Row(i)
                PlotArrayVar(i).Text = .Row(i)
                PlotArrayVar(i).Group = 1
                PlotArrayVar(i).F = 1
                PlotArrayVar(i).W = 1
            Next
            _plotParams.NumRows = .SampleCount

            _plotParams.EditInteractive = _panelObjects(109).V(0)

            ' Resets the variable info first; the X cases drawn from a single data column reload
            ' it, while Slope and Legend keep the zeros.
            _plotParams.Labels.LoadVariableInfo(0, 0, 0)
            Select Case d
                Case PlotYSource.WeightedResidual2
                    ' Each Y case sets both the full axis label and the short name YS that later
                    ' starts the title.
                    _plotParams.Labels.LabelY = StringTable.ReadString(1032396) & _axisLabels.YLabel & StringTable.ReadString(457931) & _axisLabels.XLabel 'Labels
                    YS = StringTable.ReadString(717518)
                Case PlotYSource.YResidual2
                    _plotParams.Labels.LabelY = StringTable.ReadString(566612) & _axisLabels.YLabel & StringTable.ReadString(1032443) 'Labels
                    YS = StringTable.ReadString(717557)
                Case PlotYSource.RawYResidual2
                    _plotParams.Labels.LabelY = StringTable.ReadString(1032462) & _axisLabels.YLabel & StringTable.ReadString(1032497) 'Labels
                    YS = StringTable.ReadString(717598)
                Case PlotYSource.XResidual2
                    _plotParams.Labels.LabelY = StringTable.ReadString(566612) & _axisLabels.XLabel & StringTable.ReadString(1032520) 'Labels
                    YS = StringTable.ReadString(717651)
            End Select
            Select Case e
                Case PlotXSource.None
                    _plotParams.Labels.LabelX = StringTable.ReadString(1032539) & _axisLabels.YLabel & StringTable.ReadString(1032580) 'Labels
                    ' N is the short X name used in the title; it uses a different leading string
                    ' from the axis label but the same trailing one.
                    N = StringTable.ReadString(1032595) & _axisLabels.YLabel & StringTable.ReadString(1032580)
                    _plotParams.Labels.LoadVariableInfo(_yColumn, 0, 0)
                Case PlotXSource.Intercept
                    _plotParams.Labels.LabelX = StringTable.ReadString(1032539) & _axisLabels.XLabel & StringTable.ReadString(1032616) 'Labels
                    N = StringTable.ReadString(1032595) & _axisLabels.XLabel & StringTable.ReadString(1032616)
                    _plotParams.Labels.LoadVariableInfo(_columnCount, 0, 0)
                Case PlotXSource.Slope
                    _plotParams.Labels.LabelX = StringTable.ReadString(1032631) & _axisLabels.XLabel & StringTable.ReadString(457931) & _axisLabels.YLabel & StringTable.ReadString(1032694) 'Labels
                    ' Slope is the only case whose short name is a fixed string rather than one
                    ' built from the axis labels.
                    N = StringTable.ReadString(1032727)
                Case PlotXSource.Residual
                    _plotParams.Labels.LabelX = _axisLabels.YLabel
                    N = _plotParams.Labels.LabelX
                    _plotParams.Labels.LoadVariableInfo(_yColumn, 0, 0)
                Case PlotXSource.Axis
                    _plotParams.Labels.LabelX = _axisLabels.XLabel
                    N = _plotParams.Labels.LabelX
                    _plotParams.Labels.LoadVariableInfo(_columnCount, 0, 0)
                Case PlotXSource.Legend
                    _plotParams.Labels.LabelX = StringTable.ReadString(1032293) & _axisLabels.XLabel & StringTable.ReadString(293499) & _axisLabels.YLabel & StringTable.ReadString(1032314) 'Labels
                    ' For Residual, Axis and Legend the short name is the axis label itself.
                    N = _plotParams.Labels.LabelX
            End Select

            ' If d or e matches no case, YS or N stays Nothing and VB joins it as an empty string,
            ' so the title still builds.
            _plotParams.Labels.LabelT = YS & StringTable.ReadString(566694) & N 'Labels
            _plotParams.Labels.TextLabel2 = ""

            With _panelObjects(108)
                _plotParams.PlotSubType = .PlotSubType
                _plotParams.ShowRadiusPct = .ShowRadiusPct
                _plotParams.ShowAlpha = .ShowAlpha
                _plotParams.ShowNoInt = .ShowNoInt
            End With

            ' The message is built from the final labels, so it has to come after both Select
            ' blocks.
            _plotParams.OutMsg = StringTable.ReadString(1032782) & _plotParams.Labels.LabelY & StringTable.ReadString(536181) & _plotParams.Labels.LabelX

            ' Display options and V(0) come from panel object 108, while EditInteractive above was
            ' read from panel object 109.
            PlotRenderer3.ShowScatterPlotDialog(_plotParams, PlotArrayVar, _groupRowCount, _plotSubtitles, _panelObjects(108).V(0), _parentPanel)

        End With

    End Sub

End Class
End Namespace
