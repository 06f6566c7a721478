' Declares two plot-state preparation routines that take the same plot, symbol, group, row, axis
' and panel arguments, differing only in the first: an Integer member index versus a Graphics
' surface.
Namespace Reporting
Module ScatterPlotDrawing
    Public Sub PreparePlotState(ByRef Member As Integer, ByRef MDPlot As LegendStructures.MDPlotFtype, ByRef ECount As Integer, ByRef PlotType As LegendStructures.ScatterPlotType, ByRef SymbolTypes() As LegendStructures.SymType, ByRef NumberOfPlottingGroups As Integer, ByRef ScatterPlots() As Object, ByRef Row As Integer, ByRef Axes() As Object, ByRef PanelPtr As ZENDEZO.PanelFrm)
    End Sub

    Public Sub PreparePlotStateGraphics(ByRef Graph As Graphics, ByRef MDPlot As LegendStructures.MDPlotFtype, ByRef ECount As Integer, ByRef PlotType As LegendStructures.ScatterPlotType, ByRef SymbolTypes() As LegendStructures.SymType, ByRef NumberOfPlottingGroups As Integer, ByRef ScatterPlots() As Object, ByRef Row As Integer, ByRef Axes() As Object, ByRef PanelPtr As ZENDEZO.PanelFrm)
    End Sub
End Module
End Namespace
