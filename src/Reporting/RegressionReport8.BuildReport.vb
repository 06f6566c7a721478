Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8

    Friend Sub BuildReport(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        ' Stand-in: the class holds the model fit (RunModel) and fifteen report writers, each with its own arguments;
        ' the order and arguments in which procedure 152 calls them are not in the first commit.
        Throw New NotSupportedException("RegressionReport8.BuildReport")
    End Sub

End Class
End Namespace
