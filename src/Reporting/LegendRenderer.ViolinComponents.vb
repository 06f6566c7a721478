Namespace Reporting
Partial Module LegendRenderer

    ''' <summary>
    ''' Draws the violin plot's extra symbols at their locations, as the box plot draws its own
    ''' (LegendDrawing.DrawExtraSymbols): each active symbol whose two locations are numbers, on
    ''' the plot's axes, with axes 0 and 2 swapping roles when the plot is rotated.
    ''' </summary>
    Public Sub PlotExtraSymbols(ByVal plot As ViolinPlotStructure, ByRef g As System.Drawing.Graphics)
        For i As Integer = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols.Ref(i)
                If .Active AndAlso IsNumeric(.LocationX) AndAlso IsNumeric(.LocationY) Then
                    Dim IX As Integer = 2
                    Dim IY As Integer = 0
                    If plot.Meta.Rotated Then
                        IX = 0 : IY = 2
                    End If
                    Dim xVal As Double = PlotFormFactory.UnscaleValue(CDbl(.LocationX), plot.Axis(IX).Scale, plot.Axis(IX).LogBaseId)
                    Dim locationX As Single = CSng(ChartRenderer2.LinearValue(xVal, xVal, plot.Axis(IX).Intercept, plot.Axis(IX).Slope))
                    Dim yVal As Double = PlotFormFactory.UnscaleValue(CDbl(.LocationY), plot.Axis(IY).Scale, plot.Axis(IY).LogBaseId)
                    Dim locationY As Single = CSng(ChartRenderer2.LinearValue(yVal, yVal, plot.Axis(IY).Intercept, plot.Axis(IY).Slope))
                    If plot.Meta.Rotated Then
                        AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(i), locationY, locationX, g)
                    Else
                        AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(i), locationX, locationY, g)
                    End If
                End If
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Draws the data layer of the violin plot with the given draw-order code (10 to 17; 12 is
    ''' the violin itself) through BoxPlotComponents, as the box plot draws its layers.
    ''' </summary>
    Private Sub DrawViolinComponent(ByVal code As Integer, ByRef plot As ViolinPlotStructure, ByRef values() As Double, ByRef sortOrder() As Integer, ByRef orderedGroup() As Integer, ByRef groupText() As String, ByRef densityTrace As LegendStructures.DensityTraceType, ByRef traceCells(,) As LogLinearModels.DataCell, ByRef summaries() As LegendStructures.FiveNumberSummaryType, ByRef g As System.Drawing.Graphics)
        Dim scene As New BoxPlotComponents.Scene
        scene.GroupAxis = plot.Axis(plot.Meta.HighGroup)
        scene.ValueAxis = plot.Axis(plot.Meta.LoNum)
        scene.Rotated = plot.Meta.Rotated
        scene.NumFactors = plot.NumFactors
        scene.BD = plot.BD
        scene.Box = plot.Box
        scene.ErrBar = plot.ErrBar
        scene.Density = plot.Density
        scene.Cells = traceCells
        scene.CellCount = densityTrace.NumDensities
        scene.HP = plot.HP
        scene.PTile = plot.PTile
        scene.DotPlot = plot.DotPlot
        scene.MedianLine = plot.MedianLine
        scene.MedianSymbols = plot.MedianSymbols
        scene.Meta = plot.Meta
        scene.Values = values
        scene.Order = sortOrder
        scene.OrderedGroup = orderedGroup
        scene.Summaries = summaries
        BoxPlotComponents.DrawLayer(code, scene, g)
    End Sub

    ''' <summary>
    ''' The violin plot's percentile legend lines, as the box plot draws them
    ''' (LegendDrawing.DrawEntryOutlines): the percentile outline under each group entry.
    ''' </summary>
    Public Sub PlotLegendPercentilePlot(ByVal pass As Integer, ByRef plot As ViolinPlotStructure, ByRef g As System.Drawing.Graphics)
        Dim groups As Integer = If(plot.Formtype = ZENDEZO.Enums._FormType.PercentileFrm2, plot.BD.NumGrp2s, plot.BD.NumGrp1s)
        LegendDrawing.DrawEntryOutlines(pass, groups, plot.PTile.OutLine, plot.Legend, g)
    End Sub

End Module
End Namespace
