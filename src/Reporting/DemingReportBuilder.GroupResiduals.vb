Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

    Private Sub SetupPanelLabels()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DemingReportBuilder.SetupPanelLabels")
    End Sub

    Private Sub WriteGroupValues(ByVal groupNo As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DemingReportBuilder.WriteGroupValues")
    End Sub

    ''' <summary>
    ''' The residuals of the chosen kind (the choices FillResidualPlotData plots against X) for one
    ''' group, from index 1, and the axis text that names them.
    ''' </summary>
    Private Function GroupResiduals(ByVal source As PlotYSource, ByVal groupNo As Integer, ByRef label As String) As Double()
        Dim values() As Double
        With _regressionSettings.Group(groupNo)
            ReDim values(CInt(.SampleCount))
            For i As Integer = 1 To CInt(.SampleCount)
                Select Case source
                    Case PlotYSource.WeightedResidual2
                        values(i) = .WeightedResid(i)
                    Case PlotYSource.YResidual2
                        values(i) = .YResid(i)
                    Case PlotYSource.RawYResidual2
                        values(i) = .RawYResid(i)
                    Case PlotYSource.XResidual2
                        values(i) = .XResid(i)
                End Select
            Next i
        End With
        Select Case source
            Case PlotYSource.WeightedResidual2
                label = StringTable.ReadString(1032396) & _axisLabels.YLabel & StringTable.ReadString(457931) & _axisLabels.XLabel
            Case PlotYSource.YResidual2
                label = StringTable.ReadString(566612) & _axisLabels.YLabel & StringTable.ReadString(1032443)
            Case PlotYSource.RawYResidual2
                label = StringTable.ReadString(1032462) & _axisLabels.YLabel & StringTable.ReadString(1032497)
            Case PlotYSource.XResidual2
                label = StringTable.ReadString(566612) & _axisLabels.XLabel & StringTable.ReadString(1032520)
            Case Else
                label = ""
        End Select
        Return values
    End Function

    ''' <summary>
    ''' The histogram of one kind of residual for one group (plot options in panel entry 111, the
    ''' interactive-edit switch in 112, after the section switch 110), added to the residual
    ''' section's plot list, as the regression reports draw their residual histogram.
    ''' </summary>
    Private Sub BuildResidualPlot(ByVal source As PlotYSource, ByVal groupNo As Integer)
        Dim label As String = ""
        Dim values() As Double = GroupResiduals(source, groupNo, label)
        Dim count As Integer = CInt(_regressionSettings.Group(groupNo).SampleCount)
        PlotRenderer2.ShowHistogram("", _panelObjects(111).V(0), CInt(_panelObjects(112).V(0)), _panelObjects(111).PlotSubType, _groupRowCount, _plotSubtitles, count, values, label, label, _parentPanel)
    End Sub

    ''' <summary>
    ''' The normal probability plot of one kind of residual for one group (plot options in panel
    ''' entry 114, settings in 115, after the section switch 113), added to the same list, as the
    ''' regression reports draw their residual probability plot.
    ''' </summary>
    Private Sub BuildPanelPlot(ByVal source As PlotYSource, ByVal groupNo As Integer)
        Dim label As String = ""
        Dim values() As Double = GroupResiduals(source, groupNo, label)
        Dim count As Integer = CInt(_regressionSettings.Group(groupNo).SampleCount)
        ArraySorter.SortLeadingDoubles(count, values)
        PlotRenderer2.ShowProbPlot(_panelObjects(114), _panelObjects(115), SelectedPanel, _groupRowCount, _plotSubtitles, count, values, label, _parentPanel, 1, 0, 0)
    End Sub

End Class
End Namespace
