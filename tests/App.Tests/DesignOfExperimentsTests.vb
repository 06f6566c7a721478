''' <summary>
''' The analysis of a two-level factorial design (procedure 27, FactorialAnalyzer): the response
''' and the factor typed into the data window, the procedure window's panel pointing at them, and
''' the report window's analysis of variance of the factor's effect.
''' </summary>
Public Class DesignOfExperimentsTests

    <Fact>
    Public Sub TwoLevelFactorialReportsTheEffectsAnalysisOfVariance()
        ' Factor low: 3 and 4 (mean 3.5); high: 5 and 8 (mean 6.5). The effect is 3 and its sum of
        ' squares 4 * 3^2 / 4 = 9 on 1 df; within the levels 0.25 + 0.25 + 2.25 + 2.25 = 5 on 2
        ' df (MS 2.5), so F = 9 / 2.5 = 3.6. On (1, 2) df, t = Sqrt(3.6) = 1.897367 and
        ' P = 1 - t / Sqrt(2 + t^2) = 1 - 1.897367 / 2.366432 = 0.198216.
        ProcedureRun.TypeColumns({3, 5, 4, 8}, {1, 2, 1, 2})
        ' The slots panel 27 (ControlLayoutBuilder) fills and its entry reads: response column 1,
        ' no block variable, factor column 2, no bar height, alpha 0.05 and four decimals in the
        ' effect tables; no plots, no two- or three-factor tables and no stored results.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(174)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = ""
        panel.PanelObjects(5).V(0) = "0"
        panel.PanelObjects(8).V(0) = "0.05"
        panel.PanelObjects(12).V(0) = "4"
        panel.PanelObjects(13).V(0) = "4"

        Dim procId As Integer = 27
        Dim newProc As New FactorialAnalyzer
        newProc.BuildReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The analysis of variance row of the factor: F and P side by side.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("3.60.198216", report)
    End Sub

End Class
