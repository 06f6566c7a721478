Namespace Reporting
Partial Friend NotInheritable Class CorrelationMatrixBuilder2

    ''' <summary>
    ''' Hands the variable list BuildReport built on to BuildCorrelationMatrices under the names it
    ''' reads: the factors and their count, the rows of the data window, the treatment (control)
    ''' variable in slot Shifts, the responses from slot Knots on, the grouping covariate in slot
    ''' Hops and the frequency (instrument) variable in slot Jumps, 0 when absent.
    ''' </summary>
    Private Sub InitializeResults()
        _plotStyle.VariableCount = _plotStyle.ShowWCorr2
        _plotStyle.Variables = _plotStyle.Factors
        _plotStyle.RowCount = ProcDataHelpers.GetNonEmptyRowCount()
        _plotStyle.TreatmentColumn = _plotStyle.Shifts
        _plotStyle.FirstResponseColumn = _plotStyle.Knots
        _plotStyle.ResponseCount = _plotStyle.ShowCov
        _plotStyle.GroupColumn = _plotStyle.Hops
        _plotStyle.FrequencyColumn = _plotStyle.Jumps
        _plotStyle.ResponseVariables = _plotStyle.Responses
        _plotStyle.GroupVariables = _plotStyle.Covariates
    End Sub

    Private Sub ComputeStatistics()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it computes.
        Throw New NotSupportedException("CorrelationMatrixBuilder2.ComputeStatistics")
    End Sub

    Private Sub DrawPlots()
        ' Stand-in: the panel entries that hold this procedure's plot input and edit switch are not in the first commit.
        Throw New NotSupportedException("CorrelationMatrixBuilder2.DrawPlots")
    End Sub

    ''' <summary>Closes the report with the section list, as the other procedures do before the settings report.</summary>
    Private Sub FinishReport()
        AutoReportModule.ReadSectionList(0, _bottomEdge, _sections, _names)
    End Sub

End Class
End Namespace
