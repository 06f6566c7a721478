Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis2

    ''' <summary>
    ''' Hands the variable list Generate built on to RunAnalysis under the names it reads: the
    ''' factors and their count, the rows of the data window, the class variable in slot Shifts,
    ''' the responses from slot Knots on, the grouping covariate in slot Hops and the frequency
    ''' (instrument) variable in slot Jumps, 0 when absent.
    ''' </summary>
    Private Sub PrepareData()
        Range.TotalVars = Range.ShowWCorr2
        Range.VarList = Range.Factors
        Range.NumRows = ProcDataHelpers.GetNonEmptyRowCount()
        Range.ClassIndex = Range.Shifts
        Range.FirstVarIndex = Range.Knots
        Range.NumVars = Range.ShowCov
        Range.GroupIndex = Range.Hops
        Range.WeightIndex = Range.Jumps
        Range.ResponseVars = Range.Responses
        Range.GroupVars = Range.Covariates
    End Sub

    Private Sub CalculateResults()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it computes.
        Throw New NotSupportedException("CorrelationAnalysis2.CalculateResults")
    End Sub

    Private Sub CreatePlots()
        ' Stand-in: the panel entries that hold this procedure's plot input and edit switch are not in the first commit.
        Throw New NotSupportedException("CorrelationAnalysis2.CreatePlots")
    End Sub

    ''' <summary>Closes the report with the section list, as the other procedures do before the settings report.</summary>
    Private Sub FinishReport()
        AutoReportModule.ReadSectionList(0, TickCount, Sections, Labels)
    End Sub

End Class
End Namespace
