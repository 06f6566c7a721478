Namespace ZENDEZO
Partial Public NotInheritable Class StemLeafClass

    ''' <summary>
    ''' The stem-and-leaf plot of variable J in break cell K (cell 1 when the panel names no break
    ''' variable): the values of the cell as the normality tests read them (NormalityTestsType.CellValues,
    ''' with the break cells MLBreaks found), sorted, laid out by StemLeafPlot.BuildFirstPlot with the
    ''' settings read into ReportInfo, and written a line a stem: depth, stem and leaves, with the
    ''' caption BuildFirstPlot builds and the low and high outliers in the same three columns.
    ''' </summary>
    Private Sub GetTheFactors()
        Dim cell As Integer = If(VariableSet.NumVars = 0, 1, K)
        VariableS = NormalityTestsType.CellValues(FACTOR(J).Var, cell, VariableSet, factorsNull, labelsNull)
        NumRows = UBound(VariableS)
        ArraySorter.SortLeadingDoubles(NumRows, VariableS)
        StemLeafPlot.BuildFirstPlot(NumRows, VariableS, ReportInfo)

        AutoReportModule.SetReportTitleOnly(NormalityTestsType.CellName(FACTOR(J), DefaultWidth, VariableSet, factorsNull, labelsNull, cell), 0, ChartOptions)
        If ReportInfo.Total > 0 Then
            StemLeafPlot.WriteLabeledLine(1, New Object() {Nothing, ReportInfo.Owner}, ChartOptions)
            If ReportInfo.Sizes(0) > 0 Then
                StemLeafPlot.WriteLabeledLine(3, New Object() {Nothing, ReportInfo.Sizes(0), ReportInfo.Names(0), ReportInfo.Keywords(0)}, ChartOptions)
            End If
            For stemLine As Integer = 1 To ReportInfo.Total
                With ReportInfo.Categories(stemLine)
                    StemLeafPlot.WriteLabeledLine(3, New Object() {Nothing, .Header, .Tag, .Footer}, ChartOptions)
                End With
            Next
            If ReportInfo.Sizes(1) > 0 Then
                StemLeafPlot.WriteLabeledLine(3, New Object() {Nothing, ReportInfo.Sizes(1), ReportInfo.Names(1), ReportInfo.Keywords(1)}, ChartOptions)
            End If
        End If
        AutoReportModule.ApplyKeepTogetherLayout(ChartOptions)
    End Sub

End Class
End Namespace
