Namespace Reporting
    Public Class PlotReportBuilder3

        Friend Sub BuildPlotReport(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
            ' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
            Throw New NotSupportedException("PlotReportBuilder3.BuildPlotReport")
        End Sub

    End Class
End Namespace
