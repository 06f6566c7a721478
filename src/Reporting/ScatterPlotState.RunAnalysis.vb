Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotState

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds field declarations only; the first commit holds no step of procedures 387 and 388.
        Throw New NotSupportedException("ScatterPlotState.RunAnalysis")
    End Sub

End Class
End Namespace
