Namespace ZENDEZO
Partial Public NotInheritable Class CircularCorr

    Friend Sub BuildRosePlot(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting.Reporting2.PanelObjType, ByRef g_PanelFrm As PanelFrm)
        ' Stand-in: the class holds the report and rose-plot writers of procedure 398, but no step reads the panel
        ' and the angles into the rose settings and values they write, and nothing says which panel slot is which.
        Throw New NotSupportedException("CircularCorr.BuildRosePlot")
    End Sub

End Class
End Namespace
