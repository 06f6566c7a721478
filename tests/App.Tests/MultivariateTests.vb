''' <summary>
''' The canonical correlation analysis of two variable lists (procedure 44, FactorAnalysis, as
''' PanelFrm dispatches it): a column for each list typed into the data window, the procedure
''' window's panel naming them, and the report window showing each canonical pair's correlation,
''' its eigenvalue, the F test of it and what remains, and Wilks' lambda. The K-means clustering
''' (procedure 8, StatsReport): each cluster's mean and the F test of the clustering. The
''' correlation procedure (431, CorrelationAnalysis): the titles of its matrices.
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
        Dim report As String = RunProcedure44({1, 2, 3, 4, 5}, {2, 1, 4, 3, 5}, Nothing)

        ' The cells of the row stand side by side, as their separators are blank: pair 1, the
        ' canonical correlation, the eigenvalue, F, its df 1 and 3, the probability and Wilks'
        ' lambda, unrounded (5.33333333333334, 0.104088038661823).
        Assert.Matches("10\.80\.645\.3333\d*130\.104088\d*0\.36", report)
    End Sub

    <Fact>
    Public Sub PartialledVariableIsSweptOutBeforeTheCanonicalPair()
        ' Centred, X = (1, 1, -1, -1), Z = (1, -1, 1, -1) and Y = (3, -1, -1, -1) = X + Z + (1, -1,
        ' -1, 1): r(X,Y) = r(Z,Y) = 4 / Sqrt(4 * 12) = 0.57735 and r(X,Z) = 0. With Z partialled
        ' out, r(X,Y.Z) = (0.57735 - 0) / Sqrt((1 - 0) * (1 - 1/3)) = 0.70711, eigenvalue 0.5 and
        ' Wilks' lambda 0.5. The error df lose one for Z: 4 - 1 - 1 - 1 = 1, so F = (1 - 0.5) / 0.5
        ' * 1 = 1 on 1 and 1 df, t = 1 on 1 df: p = 1 - 2/pi * atan(1) = 0.5.
        Dim report As String = RunProcedure44({2, 2, 0, 0}, {5, 1, 1, 1}, {2, 0, 2, 0})

        ' Pair 1, 0.70710678..., 0.5, F 1, df 1 and 1, p (0.499999999999954 from the F integral)
        ' and Wilks' lambda 0.5, side by side.
        Assert.Matches("10\.707106\d*0\.5111(0\.5|0\.49999\d*)0\.5", report)
    End Sub

    ''' <summary>
    ''' Types the columns into the data window (x, y and the partialled variable, if any, in
    ''' columns 1 to 3), fills the slots procedure 44's entry reads and runs it as PanelFrm does;
    ''' returns the report window's text.
    ''' </summary>
    Private Shared Function RunProcedure44(x() As Double, y() As Double, z() As Double) As String
        ' What the start sets, with the data window emptied.
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        For row As Integer = 0 To UBound(x)
            grid.Sheet.SetValue(row, 0, x(row))
            grid.Sheet.SetValue(row, 1, y(row))
            If z IsNot Nothing Then grid.Sheet.SetValue(row, 2, z(row))
        Next
        ProcedureRun.OpenReportWindows()

        ' The slots the entry reads: the first list column 1 (3), the second column 2 (4), the
        ' partialled variables (5), tolerance 1E-6 (6), one canonical pair (8), the test section
        ' alone (14), no plots and no scores stored (69, 70); the labels (1, 2) empty.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(80)
        For Each textSlot As Integer In {1, 2, 5}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(3).V(0) = "1"
        panel.PanelObjects(4).V(0) = "2"
        If z IsNot Nothing Then panel.PanelObjects(5).V(0) = "3"
        panel.PanelObjects(6).V(0) = "6"
        panel.PanelObjects(8).V(0) = "1"
        panel.PanelObjects(14).V(0) = 1

        Dim ProcIdNum As Integer = 44
        Dim newProc As New FactorAnalysis
        newProc.LoadPanelData(ProcIdNum, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub KMeansSplitsTwoSeparateGroupsAndTestsTheSplit()
        ' 1, 1, 2 and 8, 8, 9 fall into two clusters with means 4/3 = 1.333333 and 25/3 = 8.333333.
        ' The total sum of squares is 215 - 29^2 / 6 = 74.8333; within each cluster it is
        ' 1/9 + 1/9 + 4/9 = 0.6667, so 1.3333 within (MS 1.3333 / 4 = 0.3333333) and 73.5 between
        ' on 1 df: F = 73.5 / 0.3333333 = 220.5. On (1, 4) df, t = Sqrt(220.5) and, with
        ' x = 220.5 / 224.5, P = 1 - Sqrt(x) * (1 + (1 - x) / 2) = 0.0001198.
        ProcedureRun.TypeColumns({1, 1, 2, 8, 8, 9})
        ' The slots panel 8 (ScreenLayouts) fills and its entry reads: the variable, no label
        ' column, two to two clusters from two, three random starts of at most 20 passes, seed 7 and
        ' the report sections 12 to 17.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(87)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = "2"
        panel.PanelObjects(5).V(0) = "2"
        panel.PanelObjects(6).V(0) = "3"
        panel.PanelObjects(7).V(0) = "20"
        panel.PanelObjects(8).V(0) = "0"
        panel.PanelObjects(39).V(0) = "7"
        For section As Integer = 12 To 17
            panel.PanelObjects(section).V(0) = 1
        Next

        Dim procId As Integer = 8
        Dim newProc As New StatsReport
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: the two cluster means; then clusters, df, sums of squares, F and P.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("1.3333338.333333", report)
        Assert.Contains("73.50.3333333220.50.000119", report)
    End Sub

    <Fact>
    Public Sub RankCorrelationMatrixIsTitledAsTheRankMatrix()
        ' Procedure 431 on column 1 with the matrices (51) of the Pearson (52) and the rank (53)
        ' correlations: the second table's cells come from CorrS, so it is titled as the S matrix,
        ' like the other rank tables, not as the P matrix.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5, 6})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(111)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(39).V(0) = ""
        For Each slot As Integer In {51, 52, 53}
            panel.PanelObjects(slot).V(0) = 1
        Next

        Dim procId As Integer = 431
        Dim newProc As New CorrelationAnalysis
        newProc.BuildCorrelationReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("Correlation Matrix (S)", report)
        Assert.DoesNotContain("(P)", report)
    End Sub

    <Fact>
    Public Sub SingularValuesKeepAColumnWhoseLeadingEntryIsZero()
        ' The decomposition the correspondence analysis (procedure 45) takes of its scaled table.
        ' [[0, 1], [1, 0]] swaps the axes, so both its singular values are 1. Its first entry is
        ' 0, where the reflection still needs a sign: a sign of 0 loses the value.
        Dim source(2, 2), leftVectors(2, 2), rightVectors(2, 2), values(2) As Double
        Dim status As Integer
        source(1, 2) = 1.0
        source(2, 1) = 1.0

        MatrixRoutines.DecomposeSvd(source, 2, 2, leftVectors, values, rightVectors, 0.0, status)

        Assert.Equal(0, status)
        Assert.Equal(1.0, values(1), 10)
        Assert.Equal(1.0, values(2), 10)
    End Sub

End Class
