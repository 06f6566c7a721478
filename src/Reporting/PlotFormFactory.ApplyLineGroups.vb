' Pushes a line-group setting into one plot form, chosen by a form-type code, and makes that form
' redraw from it. ApplyLineGroups maps each code to a form reached through My.Forms and stores the
' result of lineGroups.Clone in that form's line-group member. Where the form has a part or plot
' index, it sets that index to zero, then calls the form's reset or apply routine. Several codes
' share one form, and codes with no Case fall through with no effect.
Namespace Reporting
Partial Module PlotFormFactory
    ''' <summary>
    ''' When apply is False, nothing changes; when it is True, formType picks the target form.
    ''' My.Forms returns the form's default instance and creates one if none exists, so a call for a
    ''' form not yet shown still builds that form.
    ''' </summary>
    Public Sub ApplyLineGroups(ByVal apply As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal lineGroups As LegendStructures.LineGroupsStructure)
        If apply Then
            ' A code missing from every Case falls through End Select, so the call returns without
            ' touching any form.
            Select Case formType
                Case ZENDEZO.Enums._FormType.ParetoFrm
                    Dim objFrm As ZENDEZO.ParetoFrm = My.Forms.ParetoFrm
                    ' The part index is set to zero before GhostReset runs, so the reset works
                    ' from index 0 rather than from a value left by an earlier selection.
                    objFrm._ghostLinePart = 0
                    ' This is assigned before GhostReset so the reset reads the new groups. The
                    ' form receives what Clone returns, not the argument itself.
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    ' Clearing the local reference neither closes nor disposes the form; it stays
                    ' as the My.Forms default instance.
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.MosaicPlotFrm
                    Dim objFrm As ZENDEZO.MosaicPlotFrm = My.Forms.MosaicPlotFrm
                    objFrm._ghostLinePart = 0
                    ' MosaicPlotFrm takes the groups through LineGroupsData. Each form here uses
                    ' its own member name, so a new case must use the target form's own member.
                    objFrm.LineGroupsData = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' Both bar-chart codes land on the same BarChartFrm instance, so BarChartFrm2
                ' updates exactly the form that BarChartFrm1 would.
                Case ZENDEZO.Enums._FormType.BarChartFrm1, ZENDEZO.Enums._FormType.BarChartFrm2
                    Dim objFrm As ZENDEZO.BarChartFrm = My.Forms.BarChartFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroupsData = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' Both 3D bar-chart codes share BarChart3DFrm, which stores the groups in
                ' _lineGroupSettings.
                Case ZENDEZO.Enums._FormType.BarChart3DFrm1, ZENDEZO.Enums._FormType.BarChart3DFrm2
                    Dim objFrm As ZENDEZO.BarChart3DFrm = My.Forms.BarChart3DFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroupSettings = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' The four border forms skip the _ghostLinePart reset and only set LineGroups
                ' before GhostReset, so any index they hold keeps its prior value.
                Case ZENDEZO.Enums._FormType.BorderBoxFrm
                    Dim objFrm As ZENDEZO.BorderBoxFrm = My.Forms.BorderBoxFrm
                    objFrm.LineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.BorderDotFrm
                    Dim objFrm As ZENDEZO.BorderDotFrm = My.Forms.BorderDotFrm
                    objFrm.LineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.BorderDTraceFrm
                    Dim objFrm As ZENDEZO.BorderDTraceFrm = My.Forms.BorderDTraceFrm
                    objFrm.LineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.BorderHistoFrm
                    Dim objFrm As ZENDEZO.BorderHistoFrm = My.Forms.BorderHistoFrm
                    objFrm.LineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' Fourteen codes share the one BoxPlotFrm instance. For example, HistogramFrm2
                ' routes here and updates BoxPlotFrm, while the plain HistogramFrm code has its
                ' own case below and updates HistogramFrm instead.
                Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.BoxPlotFrm1,
                     ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2,
                     ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2,
                     ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2,
                     ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2,
                     ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2,
                     ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
                    Dim objFrm As ZENDEZO.BoxPlotFrm = My.Forms.BoxPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroupSettings = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' DblDendroFrm goes to ViolinPlotFrm, not to DendroFrm, which has its own case
                ' next.
                Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                    Dim objFrm As ZENDEZO.ViolinPlotFrm = My.Forms.ViolinPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm.LineGroupsParms = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.DendroFrm
                    Dim objFrm As ZENDEZO.DendroFrm = My.Forms.DendroFrm
                    objFrm._ghostLinePart = 0
                    objFrm.LineGroupSettings = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' HistogramFrm, like ScatterPlot3DFrm further down, keeps the groups in
                ' _lineGroupsStructure.
                Case ZENDEZO.Enums._FormType.HistogramFrm
                    Dim objFrm As ZENDEZO.HistogramFrm = My.Forms.HistogramFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroupsStructure = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' LineFormatFrm1 stores the groups as InitialLineGroups and, like the border
                ' forms, leaves any part index untouched before GhostReset.
                Case ZENDEZO.Enums._FormType.LineFormatFrm1
                    Dim objFrm As ZENDEZO.LineFormatFrm1 = My.Forms.LineFormatFrm1
                    objFrm.InitialLineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.ProbPlotFrm
                    Dim objFrm As ZENDEZO.ProbPlotFrm = My.Forms.ProbPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.ScatPlotFrm1
                    ' The ScatPlotFrm1 code targets the form named ScatterPlotFrm1; the code name
                    ' and the form name differ.
                    Dim objFrm As ZENDEZO.ScatterPlotFrm1 = My.Forms.ScatterPlotFrm1
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
                    Dim objFrm As ZENDEZO.ScatterPlotErrorFrm = My.Forms.ScatterPlotErrorFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.BAPlotFrm
                    Dim objFrm As ZENDEZO.BAPlotFrm = My.Forms.BAPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
                    Dim objFrm As ZENDEZO.DemingRegPlotFrm = My.Forms.DemingRegPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.ScatterPlot3DFrm
                    Dim objFrm As ZENDEZO.ScatterPlot3DFrm = My.Forms.ScatterPlot3DFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroupsStructure = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.SurfacePlot3DFrm
                    Dim objFrm As ZENDEZO.SurfacePlot3DFrm = My.Forms.SurfacePlot3DFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.CFPlotFrm
                    Dim objFrm As ZENDEZO.CFPlotFrm = My.Forms.CFPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.PieChartFrm
                    Dim objFrm As ZENDEZO.PieChartFrm = My.Forms.PieChartFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroupsData = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                Case ZENDEZO.Enums._FormType.RosePlotFrm
                    Dim objFrm As ZENDEZO.RosePlotFrm = My.Forms.RosePlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm.LineGroups = lineGroups.Clone
                    objFrm.GhostReset()
                    objFrm = Nothing
                ' ContourPlotFrm redraws through ApplyContourPlotSetting instead of GhostReset,
                ' after the same index reset and assignment.
                Case ZENDEZO.Enums._FormType.ContourPlotFrm
                    Dim objFrm As ZENDEZO.ContourPlotFrm = My.Forms.ContourPlotFrm
                    objFrm._ghostLinePart = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.ApplyContourPlotSetting()
                    objFrm = Nothing
                ' KMPlotFrm sets _selectedPlotIndex to zero in place of a ghost-line index, then
                ' calls ApplyPlotOptions once the new groups are stored.
                Case ZENDEZO.Enums._FormType.KMPlotFrm
                    Dim objFrm As ZENDEZO.KMPlotFrm = My.Forms.KMPlotFrm
                    objFrm._selectedPlotIndex = 0
                    objFrm._lineGroupsData = lineGroups.Clone
                    objFrm.ApplyPlotOptions()
                    objFrm = Nothing
                ' QCPlotFrm follows the same pattern with _currentPlotIndex and ApplyPlotSettings.
                ' In every case the index and groups are written before the apply call, so it
                ' reads the new values.
                Case ZENDEZO.Enums._FormType.QCPlotFrm
                    Dim objFrm As ZENDEZO.QCPlotFrm = My.Forms.QCPlotFrm
                    objFrm._currentPlotIndex = 0
                    objFrm._lineGroups = lineGroups.Clone
                    objFrm.ApplyPlotSettings()
                    ' The QC form is the last case. After End Select, no other form receives the
                    ' groups from this call.
                    objFrm = Nothing
            End Select
        End If
    End Sub

End Module
End Namespace
