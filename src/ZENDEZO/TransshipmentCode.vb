Namespace ZENDEZO
''' <summary>
''' Solves a transshipment program: the minimum-cost flow program of MinCostFlowCode on a panel
''' that has the same arc and node slots but no capacity slots, so every arc is unbounded.
''' </summary>
Public NotInheritable Class TransshipmentCode

    Friend Sub RunReport(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
        Dim Flow As New MinCostFlowCode
        Flow.RunUnbounded(P, Main)
    End Sub

End Class
End Namespace
