Namespace Reporting
''' <summary>
''' Procedure 412 of the procedure window: the one-sample t-test for superiority by a margin. The work is TTestMarginReport's.
''' </summary>
Friend NotInheritable Class TTest1Sup
    Friend Sub RunAnalysis(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Call New TTestMarginReport().Run(PNum, PList, PanelF1, False, TTestMarginReport.MarginForm.Superiority)
    End Sub
End Class
End Namespace
