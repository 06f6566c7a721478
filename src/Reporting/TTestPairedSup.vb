Namespace Reporting
''' <summary>
''' Procedure 410 of the procedure window: the paired t-test for superiority by a margin, on the differences of two columns. The work is TTestMarginReport's.
''' </summary>
Friend NotInheritable Class TTestPairedSup
    Friend Sub RunAnalysis(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Call New TTestMarginReport().Run(PNum, PList, PanelF1, True, TTestMarginReport.MarginForm.Superiority)
    End Sub
End Class
End Namespace
