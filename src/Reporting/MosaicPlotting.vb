' Copies the factor count from the input onto the plot data, then hands the request to the mosaic
' renderer for that count.
Namespace Reporting
Partial Module MosaicPlotting
    Friend Sub DispatchByFactorCount(ByRef input As MosaicInStructure, ByVal plot As MosaicPlotStructure, ByRef worker As ComponentModel.BackgroundWorker)
        plot.MPD.NumFactors = input.SPL.NumFactors
        ' Counts other than 2, 3 or 4 match no case, so nothing is drawn and no error is raised.
        Select Case plot.MPD.NumFactors
            Case 2 : RenderMosaicPlot2(input, plot, worker)
            Case 3 : RenderMosaicPlot(input, plot, worker)
            Case 4 : DrawMosaicPlot(input, plot, worker)
        End Select
    End Sub
End Module
End Namespace
