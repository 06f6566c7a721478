Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

    Friend Sub BuildAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds report and plot writers only; no step reads the panel of procedures 427, 429 and
        ' 430 or fits the model the writers report.
        Throw New NotSupportedException("ErrorBarPlotBuilder.BuildAnalysis")
    End Sub

End Class
End Namespace
