Namespace Reporting
''' <summary>
''' Procedure 313 of the procedure window: the paired t-test for non-inferiority, on the differences of two columns. The work is TTestMarginReport's.
''' </summary>
Friend NotInheritable Class TTestPairedNI
    Friend Sub RunBlandAltmanAnalysis(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Call New TTestMarginReport().Run(PNum, PList, PanelF1, True, TTestMarginReport.MarginForm.NonInferiority)
    End Sub
End Class
End Namespace
