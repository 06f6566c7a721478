Namespace Reporting

Partial Module MetaDataModel

    Partial Structure AnalysisInput
        Public GroupCount As Integer
        Public RowCount As Integer
        Public LastRow As Double
        Public IntervalType As Integer
        Public TestType As Integer
        Public ResponseFactor As Double
        Public LabelMode As String
        Public GroupFactor As Double
        Public ConfidenceText As String
        Public ValueFormat As String
        Public SEFormat As String
        Public StatFormat As String
        Public ProbFormat As String
        Public CountFormat As String
        Public GroupLabels() As String
        Public TotalRow As Double
        Public TermCount As Integer
        Public ChartFormat As String
        Public DepVarFormat As String
        Public OrderColumnFormat As String
        Public FactorIndex As Integer
        Public FactorTypes() As Factors.FactorType
        Public LabelFormat As String
        Public GroupFactorIndex As Integer
        Public XColumns As Double
        Public ColumnFormat As String
        Public GroupNames() As String
        Public TotalRows As Integer
        Public AllRows As Integer
        Public NumStudies As Integer
        Public NumGroups As Integer
        Public StudyFactor As Double
        Public SkippedCount As Integer
        Public LevelCount As Integer
        Public Alternative As Double
        Public ScaleOption As Integer
        Public TestOption As Integer
        Public ConfidenceLevel As Integer
        Public IntervalMethod As Integer
        Public ResponseIndex As Integer
        Public FactorList() As Factors.FactorType
        Public LevelText As String
        Public EstimateFormats() As Double
        Public CoefficientFormat As String
        Public ZFormat As String
        Public PercentFormat As String
        Public ColumnAlign As Double
    End Structure

    Partial Structure MemberData
        Public Cells() As MetaDataModel.GroupSummary
    End Structure

    Partial Structure BeamEndData
        Public Estimate As Double
        Public StandardError As Double
        Public Weight As Double
        Public Group1 As ArrayFormats.SummaryStats
        Public Group2 As ArrayFormats.SummaryStats
        Public Difference As Double
        Public StdDev As Double
        Public Statistic As Double
        Public Probability As Double
        Public Stage3 As Double
        Public Stage2 As Double
        Public Momentum As GroupMoments
        Public Modulus As GroupMoments
        Public Treatment As GroupCounts
        Public Control As GroupCounts
    End Structure

    Partial Structure RowItem
        Public Label As String
        Public Estimates() As EstimateTypes.ConLimType
        Public GroupIndex As Integer
    End Structure

    Partial Structure Vector3D
        Public EffectValue As Double
        Public StdError As Double
        Public Variance As Double
    End Structure

End Module

End Namespace
