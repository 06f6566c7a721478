Namespace Reporting
Partial Friend NotInheritable Class ScatterPlot3DRunner

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds only the step that shows and saves a finished 3D plot (RunScatterPlot3D); no step
        ' reads the panel's variables into its input, and nothing says which panel slot is which.
        Throw New NotSupportedException("ScatterPlot3DRunner.RunAnalysis")
    End Sub

End Class
End Namespace
