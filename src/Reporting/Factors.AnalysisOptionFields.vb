Namespace Reporting

Partial Module Factors

    Partial Structure AnalysisOptions
        Public TermCount As String
        Public CovariateCount As String
        Public FactorCount As String
        Public RowsUsed As Double
        Public ErrorDF As Double
        Public Length As Double
        Public Precision As Double
        Public RowCount As String
        Public LevelProduct As Double
        Public Total As Double
        Public MissingCount As Integer
        Public SkippedCount As Integer
        Public Notes As String
        Public TotalTermIndex As Integer
        Public CurrentLayerFactor As Double
        Public LayerFactor As Double
        Public LayerCount As Integer
        Public LeadingFactorCount As Integer
        Public TrailingFactorCount As Integer
        Public LeadingCellCount As Integer
        Public TrailingCellCount As Integer
        Public ResidualDF As Double
        Public GrandN As Double
        Public GrandNumVar As Double
        Public GrandTotal As Double
        Public NumTerms As Integer
        Public ResultCount As String
        Public ModelText As String
        Public DataCount As Integer
        Public TermLength As Double
        Public VariableCount As Integer
        Public TotalCount As Integer
        Public LabelCount As String
    End Structure

    Partial Structure SeriesStatistics
        Public TotalValue As Double
        Public ResultValue As Double
        Public LabelFormat As String
        Public Sum1 As Double
        Public Sum2 As Double
    End Structure

    Partial Structure CriteriaEntry
        Public AppraisalCount As Integer
        Public AppraisalFactors() As FactorType
        Public SalesCount As Integer
        Public SalesFactors() As FactorType
    End Structure

End Module

End Namespace
