Namespace Reporting
''' <summary>
''' Procedure 331 of the procedure window: the normality tests. Its panel (DialogPages, case 331)
''' is the panel of the descriptive statistics (procedure 24) cut down, and its message table
''' (MessageTable, set 331) is theirs: 1 the variables with the transformation 2 and its value 3
''' (read together as ReferenceIntervals reads them), 4 to 8 the break variables (read as
''' StemLeafClass reads them), 15 the width of the number formats and 42 and 43 the formats of the
''' statistics and the probabilities (built as ReferenceIntervals builds them), 45 the normality
''' tests, 48 the histogram (28, 29) and 49 the probability plot (24, 25). Each variable is tested
''' in each break cell with the tests and the table of TwoSampleReport's normality section; the run
''' is that of the descriptive statistics (PanelLoader2.RunDescriptives) without their table.
''' </summary>
Friend NotInheritable Class NormalityTestsType

    Friend Sub RunNormalityTests(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Dim run As New PanelLoader2
        run.RunDescriptives(PNum, PList, PanelF1, 1, 3, 2, New Integer() {4, 5, 6, 7, 8}, 15, 0, 0, 42, 43, 0, 45, 48, 49)
    End Sub

    ''' <summary>Lists the plots drawn into one file list as a section of the report, as TwoSampleReport lists them.</summary>
    Friend Shared Sub ListPlotSection(ByRef files As RegressionModule.WmfType, ByVal title As String, ByVal second As Integer, ByVal third As Integer, ByRef rulerCount As Integer, ByRef messages() As String, ByRef rulers() As Reporting2.RulerType, ByRef sections() As Reporting2.SectionListType, ByRef report As Reporting2.HeType)
        If files.NumPlots > 0 Then
            report.FirstSectionTitle = 1
            AutoReportModule.SyncState(files.NumPlots, title, 2, second, third, files.WmfName, rulerCount, messages, rulers, sections, report)
        End If
    End Sub

    ''' <summary>
    ''' Draws the histogram (panel slots 28, 29) into file list 1 and the probability plot (slots
    ''' 24, 25) into file list 2 of values(1..n), each when its box is checked.
    ''' </summary>
    Friend Shared Sub DrawPlots(ByRef panelObjects() As Reporting2.PanelObjType, ByVal showHistogram As Integer, ByVal showProbPlot As Integer, ByVal n As Integer, ByRef sample() As Double, ByVal name As String, ByVal varNo As Integer, ByVal labelCode As Integer, ByRef panel As ZENDEZO.PanelFrm, ByRef plots As RegressionModule.WmfNameType)
        If showHistogram <> 0 Then
            plots.IdWmf = 1
            With plots.Wmf(1)
                PlotRenderer2.ShowHistogram("", panelObjects(28).V(0), CInt(panelObjects(29).V(0)), panelObjects(28).PlotSubType, .NumPlots, .WmfName, n, sample, StringTable.ReadString(943908) & name, name, panel, varNo)
            End With
        End If
        If showProbPlot <> 0 Then
            plots.IdWmf = 2
            With plots.Wmf(2)
                PlotRenderer2.ShowProbPlot(panelObjects(24), panelObjects(25), labelCode, .NumPlots, .WmfName, n, sample, name, panel, 1, 0.0#, varNo)
            End With
        End If
    End Sub

    ''' <summary>The name of a variable in a break cell: the variable (with its transformation, as InitializeFactors names it), then each break variable and its value.</summary>
    Friend Shared Function CellName(ByRef factor As Factors.FactorType, ByVal labelCode As Integer, ByRef breakParms As Reporting2.BreakParmType, ByRef breakFactors() As Factors.FactorType, ByRef breakTable(,) As Object, ByVal cell As Integer) As String
        Dim name As String = ProcDataHelpers.GetVarDisplayName(factor, labelCode, 0)
        For i As Integer = 1 To breakParms.NumVars
            name = OutlierTests.GroupTitle(name, breakFactors(i).VarName, breakTable(i, cell))
        Next
        Return name
    End Function

    ''' <summary>
    ''' The values of one variable in one break cell (the rows that pass the filter, hold a value,
    ''' and whose break values are those of the cell), from index 1; index 0 stays unused.
    ''' </summary>
    Friend Shared Function CellValues(ByRef column As Values.ValueType, ByVal cell As Integer, ByRef breakParms As Reporting2.BreakParmType, ByRef breakFactors() As Factors.FactorType, ByRef breakTable(,) As Object) As Double()
        Dim values As New List(Of Double)
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        For row As Integer = 1 To rowCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) AndAlso InCell(row, cell, breakParms, breakFactors, breakTable) Then
                column.Row = row
                Dim value As Object = ProcDataHelpers.GetSheetValue(column)
                If Not column.IsMissing Then values.Add(CDbl(value))
            End If
        Next
        Dim sample(values.Count) As Double
        values.CopyTo(sample, 1)
        Return sample
    End Function

    ''' <summary>Whether the row's break values are those of the cell; without break variables every row is in.</summary>
    Friend Shared Function InCell(ByVal row As Integer, ByVal cell As Integer, ByRef breakParms As Reporting2.BreakParmType, ByRef breakFactors() As Factors.FactorType, ByRef breakTable(,) As Object) As Boolean
        For i As Integer = 1 To breakParms.NumVars
            Dim breakValue As Values.ValueType = breakFactors(i).Var
            breakValue.Row = row
            Dim value As Object = ProcDataHelpers.GetSheetValue(breakValue)
            If breakValue.IsMissing Then Return False
            If CStr(value) <> CStr(breakTable(i, cell)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' The tests of TwoSampleReport's normality section on values(1..n): the moment tests of
    ''' skewness, kurtosis and both together, and the Shapiro-Wilk test of the sorted values.
    ''' </summary>
    Friend Shared Sub ComputeNormality(ByVal n As Integer, ByRef values() As Double, ByRef normTest As NormalityTests.NormTestType, ByRef sw As Double, ByRef swProb As Double, ByRef panel As ZENDEZO.PanelFrm)
        Dim moments() As Double
        Dim momentMeans() As Double
        Dim errorCode As Integer
        Dim mean As Double
        For i As Integer = 1 To n
            mean += values(i)
        Next
        mean /= n
        CriticalValueTable.ResetOmnibusResult(normTest)
        normTest.MaxMoments = 4
        normTest.SkewnessB1Z = 0.0#
        normTest.B2prob = 1.0#
        MultiGroupAnalysis.ComputeSeriesSums(CDbl(n), values, mean, normTest.MaxMoments, moments, momentMeans, panel)
        CriticalValueTable.ComputeMomentTests(CDbl(n), moments, momentMeans, normTest)
        Dim sorted() As Double = DirectCast(values.Clone, Double())
        ArraySorter.SortLeadingDoubles(n, sorted)
        ShapiroWilk.Compute(n, sorted, sw, swProb, errorCode)
    End Sub

    ''' <summary>
    ''' TwoSampleReport's normality table: test, value and probability a row. The panel of this
    ''' procedure gives no level to judge the tests at, so the decision column is left out.
    ''' </summary>
    Friend Shared Sub WriteNormality(ByVal name As String, ByRef normTest As NormalityTests.NormTestType, ByVal sw As Double, ByVal swProb As Double, ByVal statFormat As String, ByVal probFormat As String, ByRef report As Reporting2.HeType)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & name, 0, report)
        AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, report)
        WriteRow(918330, sw, swProb, statFormat, probFormat, report)
        WriteRow(423334, normTest.SkewnessB1Z, normTest.Sb1Prob, statFormat, probFormat, report)
        WriteRow(423351, normTest.KurtosisB2Z, normTest.B2prob, statFormat, probFormat, report)
        WriteRow(1002449, normTest.OmniK, normTest.OmniProb, statFormat, probFormat, report)
        AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Shared Sub WriteRow(ByVal labelId As Integer, ByVal statistic As Double, ByVal probability As Double, ByVal statFormat As String, ByVal probFormat As String, ByRef report As Reporting2.HeType)
        AutoReportModule.AppendValues(StringTable.ReadString(labelId), 0, ListSamples.FormatNumberValue(statistic, statFormat), 2, ListSamples.FormatNumberValue(probability, probFormat), 2, report, "", 0)
    End Sub

End Class
End Namespace
