' Pushes a legend text-line structure into one already-open plot window and then asks that window
' to refresh. The target window is picked by the form type and fetched through
' AppHost.ActiveDataFactory. Each branch follows the same order: reset a part or plot index to 0,
' store the cloned text structure in that window's own field, then call the window's refresh
' method. CreateForm handles the general text structure for many chart kinds. OpenPieForm handles
' only the pie-specific structure, so each window type keeps its own field name for the data.
Option Strict Off
Option Explicit On

Imports ZENDEZO

Namespace Reporting
''' <summary>
''' Stateless module; the only state it touches lives in the windows the data factory returns, so
''' calling order matters only through those windows.
''' </summary>
Friend Module PlotFormFactory
     ''' <summary>
     ''' When apply is False, or formType matches no Case below, the call returns without touching
     ''' any window because the Select has no Case Else.
     ''' </summary>
     Public Sub CreateForm(ByVal apply As Boolean, ByVal formType As Enums._FormType, ByVal textLine As LegendStructures.TextLineStructure)
        If apply Then
            Select Case formType
                ' Each branch sets fields first and calls the refresh method last, so the refresh
                ' sees the new text data and the zeroed part index; swapping those steps would
                ' refresh with the old values.
                Case Enums._FormType.ParetoFrm
                    With AppHost.ActiveDataFactory.GetParetoFrm()
                        ._ghostLinePart = 0
                        ' The window is given the result of textLine.Clone() rather than the
                        ' caller's textLine argument itself.
                        ._textLine = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.MosaicPlotFrm
                    With AppHost.ActiveDataFactory.GetMosaicPlotFrm()
                        ._ghostLinePart = 0
                        .TextLineData = textLine.Clone()
                        .GhostReset()
                    End With
                ' Both bar chart variants share one bar chart window, so the second of two calls
                ' overwrites the text data stored by the first.
                Case Enums._FormType.BarChartFrm1, Enums._FormType.BarChartFrm2
                    With AppHost.ActiveDataFactory.GetBarChartFrm()
                        ._ghostLinePart = 0
                        ._textLineData = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.BarChart3DFrm1, Enums._FormType.BarChart3DFrm2
                    With AppHost.ActiveDataFactory.GetBarChart3DFrm()
                        ._ghostLinePart = 0
                        ._textLineSettings = textLine.Clone()
                        .GhostReset()
                    End With
                ' Fourteen form types all route to the box plot window. For example, HistogramFrm1
                ' lands here and updates GetBoxPlotFrm, while plain HistogramFrm takes its own
                ' branch further down.
                Case Enums._FormType.BoxPlotFrm2, Enums._FormType.BoxPlotFrm1, Enums._FormType.DotPlotFrm1, Enums._FormType.DotPlotFrm2, Enums._FormType.PercentileFrm1, Enums._FormType.PercentileFrm2, Enums._FormType.DensityPlotFrm1, Enums._FormType.DensityPlotFrm2, Enums._FormType.ErrorBarFrm1, Enums._FormType.ErrorBarFrm2, Enums._FormType.HistogramFrm1, Enums._FormType.HistogramFrm2, Enums._FormType.ComboFrm1, Enums._FormType.ComboFrm2
                    With AppHost.ActiveDataFactory.GetBoxPlotFrm()
                        ._ghostLinePart = 0
                        ._textLineSettings = textLine.Clone()
                        .GhostReset()
                    End With
                ' DblDendroFrm is routed to the violin plot window, not the dendrogram window used
                ' by DendroFrm below.
                Case Enums._FormType.DblDendroFrm, Enums._FormType.ViolinPlotFrm2
                    With AppHost.ActiveDataFactory.GetViolinPlotFrm()
                        ._ghostLinePart = 0
                        .TextLineParms = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.DendroFrm
                    With AppHost.ActiveDataFactory.GetDendroFrm()
                        ._ghostLinePart = 0
                        .TextLineSettings = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.HistogramFrm
                    With AppHost.ActiveDataFactory.GetHistogramFrm()
                        ._ghostLinePart = 0
                        ._textLineStructure = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.ProbPlotFrm
                    With AppHost.ActiveDataFactory.GetProbPlotFrm()
                        ._ghostLinePart = 0
                        ._textLines = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.ScatPlotFrm1
                    With AppHost.ActiveDataFactory.GetScatterPlotFrm1()
                        ._ghostLinePart = 0
                        ._textLineData = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.ScatPlotErrorFrm
                    With AppHost.ActiveDataFactory.GetScatterPlotErrorFrm()
                        ._ghostLinePart = 0
                        ._textLineSettings = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.BAPlotFrm
                    With AppHost.ActiveDataFactory.GetBAPlotFrm()
                        ._ghostLinePart = 0
                        ._textLine = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.DemingRegPlotFrm
                    With AppHost.ActiveDataFactory.GetDemingRegPlotFrm()
                        ._ghostLinePart = 0
                        ._textLine = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.ScatterPlot3DFrm
                    With AppHost.ActiveDataFactory.GetScatterPlot3DFrm()
                        ._ghostLinePart = 0
                        ._textLineStructure = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.SurfacePlot3DFrm
                    With AppHost.ActiveDataFactory.GetSurfacePlot3DFrm()
                        ._ghostLinePart = 0
                        ._textLine = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.CFPlotFrm
                    With AppHost.ActiveDataFactory.GetCFPlotFrm()
                        ._ghostLinePart = 0
                        ._textLines = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.PieChartFrm
                    With AppHost.ActiveDataFactory.GetPieChartFrm()
                        ._ghostLinePart = 0
                        ._textLineData = textLine.Clone()
                        .GhostReset()
                    End With
                Case Enums._FormType.RosePlotFrm
                    With AppHost.ActiveDataFactory.GetRosePlotFrm()
                        ._ghostLinePart = 0
                        .TextLineData = textLine.Clone()
                        .GhostReset()
                    End With
                ' The contour window is refreshed through ApplyContourPlotSetting instead of
                ' GhostReset, although it still has _ghostLinePart zeroed first.
                Case Enums._FormType.ContourPlotFrm
                    With AppHost.ActiveDataFactory.GetContourPlotFrm()
                        ._ghostLinePart = 0
                        ._textLineStructure = textLine.Clone()
                        .ApplyContourPlotSetting()
                    End With
                ' KM and QC windows are reset through a plot index rather than _ghostLinePart, and
                ' each is refreshed through its own apply method.
                Case Enums._FormType.KMPlotFrm
                    With AppHost.ActiveDataFactory.GetKMPlotFrm()
                        ._selectedPlotIndex = 0
                        ._textLineData = textLine.Clone()
                        .ApplyPlotOptions()
                    End With
                Case Enums._FormType.QCPlotFrm
                    With AppHost.ActiveDataFactory.GetQCPlotFrm()
                        ._currentPlotIndex = 0
                        ._textLines = textLine.Clone()
                        .ApplyPlotSettings()
                    End With
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only PieChartFrm is acted on here; any other formType, or apply set to False, leaves every
    ''' window unchanged.
    ''' </summary>
    Public Sub OpenPieForm(ByVal apply As Boolean, ByVal formType As Enums._FormType, ByVal textLine As LegendStructures.TextPieLineStructure)
        If apply Then
            Select Case formType
                Case Enums._FormType.PieChartFrm
                    With AppHost.ActiveDataFactory.GetPieChartFrm()
                        ' _ghostLinePart is zeroed here too, as in the pie case of CreateForm, so
                        ' both paths leave the pie window at the same line part before refreshing.
                        ._ghostLinePart = 0
                        ' The pie window stores this structure in _textPieLineData, a separate
                        ' field from the _textLineData that CreateForm fills, so the two methods
                        ' update different data on the same window.
                        ._textPieLineData = textLine.Clone()
                        .GhostReset()
                    End With

            End Select
        End If
    End Sub
End Module
End Namespace
