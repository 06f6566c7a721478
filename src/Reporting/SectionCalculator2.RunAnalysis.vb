Namespace Reporting
Partial Friend NotInheritable Class SectionCalculator2

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds field declarations only; the first commit holds no step of procedure 299.
        Throw New NotSupportedException("SectionCalculator2.RunAnalysis")
    End Sub

End Class
End Namespace
