''' <summary>
''' The canonical correlation analysis of two variable lists (procedure 44, FactorAnalysis, as
''' PanelFrm dispatches it): a column for each list typed into the data window, the procedure
''' window's panel naming them, and the report window showing each canonical pair's correlation,
''' its eigenvalue, the F test of it and what remains, and Wilks' lambda.
''' </summary>
Public Class MultivariateTests

    <Fact>
    Public Sub CanonicalCorrelationReportsEigenvalueFTestAndWilksLambda()
        ' X = 1..5 and Y = 2, 1, 4, 3, 5: both means 3, Sxx = Syy = 10 and Sxy = 2 + 2 + 0 + 0 + 4
        ' = 8, so r = 0.8. With one variable a list, the canonical correlation is |r| = 0.8, its
        ' eigenvalue r^2 = 0.64 and Wilks' lambda 1 - 0.64 = 0.36. Rao's F on 1 and n - 2 = 3 df is
        ' (1 - 0.36) / 0.36 * 3 = 5.3333 = t^2 with t = 2.3094 on 3 df, whose two-sided
        ' probability is 1 - 2/pi * (atan(u) + u / (1 + u^2)) with u = t / Sqrt(3) = 4/3:
        ' 1 - 0.636620 * (0.927295 + 0.48) = 0.104088.
        ' What the start sets: the data window's sheets, the message table's size, the precision
        ' exponent of the options window and the report font.
        GlobalSettings.FirstRowIndex = 10
        ReDim GlobalSettings.UpdateMessages(1000)
        GlobalSettings.PlotTop = -12
        GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop
        GlobalSettings.CurrentTextLine.Font.FontName = System.Drawing.SystemFonts.DefaultFont.Name
        GlobalSettings.CurrentTextLine.Font.Size = 10
        Dim grid As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        grid.WorkBooks_Init()
        grid.Sheet.ClearRange(0, 0, grid.Sheet.RowCount, grid.Sheet.ColumnCount, True)
        Dim y() As Double = {2, 1, 4, 3, 5}
        For row As Integer = 0 To 4
            grid.Sheet.SetValue(row, 0, CDbl(row + 1))
            grid.Sheet.SetValue(row, 1, y(row))
        Next
        ' The report windows as AutoReportModule.InitializeOutputFrames makes them, not shown, and
        ' the run marked so that RestoreOutputView leaves the window hidden.
        GlobalSettings.LastOutputForm = New ZENDEZO.OutputFrm(ImageFactory.OutputKind.opStandardPrint, 0)
        GlobalSettings.ActiveOutputForm = New ZENDEZO.OutputFrm(ImageFactory.OutputKind.opGenerateOutput, 0)
        GlobalSettings.IsProbabilityCalculated = True

        ' The slots the entry reads: the first list column 1 (3), the second column 2 (4), no
        ' partialled variables (5), tolerance 1E-6 (6), one canonical pair (8), the test section
        ' alone (14), no plots and no scores stored (69, 70); the labels (1, 2) empty.
        Dim panel As New ZENDEZO.PanelFrm
        ReDim panel.PanelObjects(80)
        For slot As Integer = 0 To 80
            ReDim panel.PanelObjects(slot).V(0)
            panel.PanelObjects(slot).V(0) = 0
        Next
        For Each textSlot As Integer In {1, 2, 5}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(3).V(0) = "1"
        panel.PanelObjects(4).V(0) = "2"
        panel.PanelObjects(6).V(0) = "6"
        panel.PanelObjects(8).V(0) = "1"
        panel.PanelObjects(14).V(0) = 1

        Dim ProcIdNum As Integer = 44
        Dim newProc As New FactorAnalysis
        newProc.LoadPanelData(ProcIdNum, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        ' The cells of the row stand side by side, as their separators are blank: pair 1, the
        ' canonical correlation, the eigenvalue, F, its df 1 and 3, the probability and Wilks'
        ' lambda, unrounded (5.33333333333334, 0.104088038661823).
        Assert.Matches("10\.80\.645\.3333\d*130\.104088\d*0\.36", report)
    End Sub

End Class
