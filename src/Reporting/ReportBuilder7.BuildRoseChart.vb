Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

    Friend Sub BuildRoseChart(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds the report and rose-plot writers of procedure 261, but no step reads the panel
        ' and the angles into the rose settings and values they write, and nothing says which panel slot is which.
        Throw New NotSupportedException("ReportBuilder7.BuildRoseChart")
    End Sub

End Class
End Namespace
