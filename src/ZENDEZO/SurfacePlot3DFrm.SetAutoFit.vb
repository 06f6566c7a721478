Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm

    ''' <summary>
    ''' Turns the surface chart's auto-fit on or off: with it the chart fits its bounds to the
    ''' control (BoundsMode.Fit), without it the chart keeps its own bounds (BoundsMode.None).
    ''' </summary>
    Friend Sub SetAutoFit(ByVal fit As Boolean)
        ChartControl.Charts(0).BoundsMode = If(fit, Nevron.Chart.BoundsMode.Fit, Nevron.Chart.BoundsMode.None)
    End Sub

End Class
End Namespace
