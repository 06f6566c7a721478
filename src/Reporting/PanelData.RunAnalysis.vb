Namespace Reporting
Partial Friend NotInheritable Class PanelData

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds field declarations only; the first commit holds no step of procedure 297.
        Throw New NotSupportedException("PanelData.RunAnalysis")
    End Sub

End Class
End Namespace
