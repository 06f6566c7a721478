Namespace Reporting
''' <summary>
''' Procedure 411 of the procedure window: the one-sample t-test for non-inferiority. The work is TTestMarginReport's.
''' </summary>
Friend NotInheritable Class TTest1NI
    Friend Sub BuildReport(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Call New TTestMarginReport().Run(PNum, PList, PanelF1, False, TTestMarginReport.MarginForm.NonInferiority)
    End Sub
End Class
End Namespace
