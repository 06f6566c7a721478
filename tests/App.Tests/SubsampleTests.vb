''' <summary>
''' The random subsamples of the data window's cases (procedures 512 to 515, ReportBuilder5, as
''' PanelFrm dispatches them): column 1 holds 10, 20, ..., 60 and column 2 the groups 1, 1, 1, 2,
''' 2, 2; the report window lists the sample's cases with their row and value, and with the break
''' group (513, 515) and the column each case is assigned to (514, 515).
''' </summary>
Public Class SubsampleTests

    ''' <summary>
    ''' The slots the entry reads: the break variable 2 (1) with equal weights (2 = 0), one sample
    ''' (4), the random seed 0.5 (24), the single variable 1 (5 = 1, 6), the sample size (8), two
    ''' columns with index labels and fixed weights (9 to 13), no output columns (29 = 0), the table
    ''' of each sample (26) with the break values (27) and the rows (28), and the sort (17) by the
    ''' key given (18) when one is. Gives the report text.
    ''' </summary>
    Private Shared Function RunSubsample(ByVal procId As Integer, ByVal size As String, Optional ByVal sortKey As Integer = -1) As String
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        For row As Integer = 0 To 5
            grid.Sheet.SetValue(row, 0, CDbl(10 * (row + 1)))
            grid.Sheet.SetValue(row, 1, If(row < 3, 1.0, 2.0))
        Next
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(36)
        panel.PanelObjects(1).V(0) = "2"
        panel.PanelObjects(3).V(0) = ""
        panel.PanelObjects(4).V(0) = "1"
        panel.PanelObjects(24).V(0) = "0.5"
        panel.PanelObjects(5).V(0) = 1
        panel.PanelObjects(6).V(0) = "1"
        panel.PanelObjects(8).V(0) = size
        panel.PanelObjects(9).V(0) = "2"
        panel.PanelObjects(11).V(0) = ""
        panel.PanelObjects(13).V(0) = ""
        panel.PanelObjects(32).V(0) = ""
        panel.PanelObjects(26).V(0) = 1
        panel.PanelObjects(27).V(0) = 1
        panel.PanelObjects(28).V(0) = 1
        If sortKey >= 0 Then
            panel.PanelObjects(17).V(0) = 1
            panel.PanelObjects(18).V(0) = sortKey
        End If

        Dim newProc As New ReportBuilder5
        newProc.PrintPanel(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub SampleOfAllCasesListsEachCaseOnce()
        ' A size of 0 takes every case: the six rows, each once, in drawn order. A row reads: the
        ' case's place, its row and its value (10 times the row).
        Dim report As String = RunSubsample(512, "0")
        Dim rows As New List(Of Integer)
        For Each found As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(report, "\], ([1-6])([1-6])([1-6]0)(?=\])")
            Assert.Equal(10 * CInt(found.Groups(2).Value), CInt(found.Groups(3).Value))
            rows.Add(CInt(found.Groups(2).Value))
        Next
        rows.Sort()
        Assert.Equal({1, 2, 3, 4, 5, 6}, rows.ToArray())
    End Sub

    <Fact>
    Public Sub SortByPercentWithoutColumnsKeepsTheDrawnCases()
        ' Without a column factor (512) the percent key (2) has nothing to sort on, so a sample of
        ' 3 of the 6 cases lists 3 distinct rows, each with its own value.
        Dim report As String = RunSubsample(512, "3", 2)
        Dim rows As New List(Of Integer)
        For Each found As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(report, "\], ([1-3])([1-6])([1-6]0)(?=\])")
            Assert.Equal(10 * CInt(found.Groups(2).Value), CInt(found.Groups(3).Value))
            rows.Add(CInt(found.Groups(2).Value))
        Next
        Assert.Equal(3, rows.Distinct().Count())
    End Sub

    ''' <summary>
    ''' With the break variable and equal weights, a sample of 4 takes 2 cases of each group
    ''' (513), also when the cases go to two columns as well (515).
    ''' </summary>
    <Theory>
    <InlineData(513)>
    <InlineData(515)>
    Public Sub BreakGroupsShareTheSampleEqually(ByVal procId As Integer)
        ' A row reads: the case's place, its group, its row (1 to 3 in group 1, 4 to 6 in group 2)
        ' and its value.
        Dim report As String = RunSubsample(procId, "4")
        Dim perGroup(2) As Integer
        For Each found As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(report, "\], ([1-4])([12])([1-6])([1-6]0)")
            Assert.Equal(If(CInt(found.Groups(3).Value) <= 3, 1, 2), CInt(found.Groups(2).Value))
            perGroup(CInt(found.Groups(2).Value)) += 1
        Next
        Assert.Equal(2, perGroup(1))
        Assert.Equal(2, perGroup(2))
    End Sub

    <Fact>
    Public Sub ColumnFactorSplitsTheSampleEqually()
        ' Procedure 514 assigns a sample of 4 to two columns: 2 cases each, 4 distinct rows. A row
        ' reads: the case's place, its row, its value and its column.
        Dim report As String = RunSubsample(514, "4")
        Dim perColumn(2) As Integer
        Dim rows As New List(Of Integer)
        For Each found As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(report, "\], ([1-4])([1-6])([1-6]0)([12])(?=\])")
            rows.Add(CInt(found.Groups(2).Value))
            perColumn(CInt(found.Groups(4).Value)) += 1
        Next
        Assert.Equal(4, rows.Distinct().Count())
        Assert.Equal(2, perColumn(1))
        Assert.Equal(2, perColumn(2))
    End Sub

End Class
