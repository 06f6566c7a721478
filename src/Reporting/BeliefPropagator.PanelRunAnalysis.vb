Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds the search, classification and report steps of procedure 46, but no step reads
        ' the panel or the data into their inputs (the output flags and the section inputs are set nowhere), and
        ' nothing in the first commit says which panel slot is which.
        Throw New NotSupportedException("BeliefPropagator.RunAnalysis")
    End Sub

End Class
End Namespace
