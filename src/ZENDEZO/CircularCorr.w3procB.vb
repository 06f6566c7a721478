Namespace ZENDEZO
Partial Public NotInheritable Class CircularCorr

    Friend Sub BuildRosePlot(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting.Reporting2.PanelObjType, ByRef g_PanelFrm As PanelFrm)
        ' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
        Throw New NotSupportedException("CircularCorr.BuildRosePlot")
    End Sub

End Class
End Namespace
