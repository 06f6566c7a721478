Namespace Reporting

Partial Module MetaDataModel

    Partial Structure AnalysisInput
        Public GroupCount As Integer
        Public RowCount As Integer
        Public ValueFormat As String
        Public SEFormat As String
        Public StatFormat As String
        Public ProbFormat As String
        Public CountFormat As String
        Public LabelFormat As String
        Public GroupFactorIndex As Integer
        Public GroupNames() As String
        Public TotalRows As Integer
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
        Public Weight As Double
    End Structure

    Partial Structure Vector3D
        Public EffectValue As Double
        Public StdError As Double
        Public Variance As Double
    End Structure

End Module

End Namespace
