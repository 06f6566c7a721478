Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

    Friend Sub PopulatePanelForm(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds the meta-analysis steps of procedure 539, but no step reads its panel: the first
        ' commit has no layout for 539, and MetaAnalysisPanel.ReadMeansPanel reads the panel of 541 and 542.
        Throw New NotSupportedException("FactorTableWriter.PopulatePanelForm")
    End Sub

End Class
End Namespace
