Namespace Reporting
Partial Friend NotInheritable Class ConfidenceBoundCalculator

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds the computation (ComputeBounds) and the report (AddSection) of procedures 57 and
        ' 418-420, but no step reads the panel; which slot holds the event count and which the trial count, and how
        ' the data input is counted, are not in the first commit.
        Throw New NotSupportedException("ConfidenceBoundCalculator.RunAnalysis")
    End Sub

End Class
End Namespace
