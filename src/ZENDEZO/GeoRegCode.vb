' Declares the private per-instance state of a sealed partial class. The state covers integer
' counters and settings, double scalars, arrays of factor, value, observation and report types,
' and two GeoSubModelType fields. A class-level Dim makes each field Private, so every part of
' this class shares them but outside code cannot reach them.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode
    Dim BestTermIndex As Integer
    ''' <summary>
    ''' Arrays declared without bounds start as Nothing, so each must be allocated, for example with
    ''' ReDim, before any element is indexed.
    ''' </summary>
    Dim ScratchEstimates() As Double
    Dim FactorTerms() As Factors.FactorType
    Dim ReportStyle As Integer
    Dim FormatStrings() As String
    Dim TermDf As Double
    Dim ReportPanel As PanelFrm
    Dim FrequencyFactors() As Factors.FactorType
    Dim ExposureScale As Double
    Dim CategoryMap As LogLinearModels.MLCatType
    Dim ReportBuffer As Reporting2.HeType
    Dim StepCount As Integer
    Dim ActiveTermCount As Integer
    Dim RowWriteCount As Integer

    ''' <summary>
    ''' In Visual Basic the ^ operator returns a Double, so this field starts at 1E9 on each new
    ''' instance. It is the only field here with an initializer; all the others start at their
    ''' default value.
    ''' </summary>
    Dim ReportPrecision As Double = 10 ^ 9


    Dim ObjectCount As Integer
    Dim VariableMaxima() As Double
    Dim TotalRowCount As Integer
    Dim VariableSums() As Double
    Dim VariableMinima() As Double
    Dim CurrentModel As GeoSubModelType
    Dim BestModel As GeoSubModelType
    Dim SelectedModelIndex As Integer
    Dim PanelObjects() As Reporting2.PanelObjType
    Dim ObservationRows() As ObservationRow
    Dim StepDetails() As GeoSSDetType
    Dim StepSummaries() As GeoSSSumType
    Dim ReportRowLabels() As String
    Dim RulerItems() As Reporting2.RulerType
    Dim ColumnWidth As Integer
    Dim SectionItems() As Reporting2.SectionListType
    Dim EnableTermScan As Integer
    Dim ImprovementFound As Integer
    Dim TermFactors() As Factors.FactorType
    Dim FactorLevel As Integer
    Dim ValueTypes() As Values.ValueType
    Dim ModelVariance As Double
    Dim ColumnHeaders() As String
    Dim RawValues() As Object
    Dim FrequencyFactorCache() As Factors.FactorType
    Dim ScratchWeights() As Double
    Dim ResponseLabel As String
End Class
End Namespace
