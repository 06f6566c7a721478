Namespace Reporting
''' <summary>
''' Procedure 413 of the procedure window: the one-sample t-test for equivalence (two one-sided tests). The work is TTestMarginReport's.
''' </summary>
Friend NotInheritable Class TTest1Eq
    Friend Sub RunAnalysis(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Call New TTestMarginReport().Run(PNum, PList, PanelF1, False, TTestMarginReport.MarginForm.Equivalence)
    End Sub
End Class
End Namespace
