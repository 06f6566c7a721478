Namespace Reporting
    Public Class StepwiseSelector

        Friend Sub BuildReport(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
            ' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
            Throw New NotSupportedException("StepwiseSelector.BuildReport")
        End Sub

    End Class
End Namespace
