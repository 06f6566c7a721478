' Copies caller data and a delimited spec into scatter-plot input and settings, then renders the
' plot with curve fitting turned on.
Namespace Reporting
    Partial Module CurveModels


        Public Sub StartScatterPlot(ByRef parms As LegendStructures.SpInParmsType, ByRef xyData() As LegendStructures.PlotArrayType, _
                                    ByRef inString As String)

            Dim plotIn As LegendStructures.ScatterPlotInType
            Dim plot As LegendStructures.ScatterPlotType

            plotIn.ScatterParms = parms.Clone
            ' Array Clone is a shallow copy, so replacing elements during rendering leaves the
            ' caller's array unchanged.
            plotIn.XYData = xyData.Clone
            plotIn.InString = inString
            plot.PlotSubType = parms.PlotSubType
            plot.ParseDelimitedSpecAlt(inString)
            plot.CurveFitFlag = 1
            Dim worker As New ComponentModel.BackgroundWorker
            ' RenderScatterPlot is called directly, so rendering runs on the calling thread even
            ' though a BackgroundWorker is passed in.
            RenderScatterPlot(plotIn, plot, worker)


        End Sub


    End Module
End Namespace
