' Declares the private per-instance state of a Friend, non-inheritable partial class. The state
' covers alpha and cutoff values, numeric format strings, group statistics and test-result
' structures, rank and value arrays, report-layout arrays, integer flags and counters, and many
' untyped Object slots. Because the class is Partial, every other part of the same class shares
' these fields. A class-level Dim makes each field Private to the class. Numeric fields start at
' zero, and strings, Object fields and arrays declared without bounds start as Nothing.
Namespace Reporting
Partial Friend NotInheritable Class BoxPlotReport

    Dim Alpha As Double
    Dim AlphaLabel As String
    Dim FTestAlpha As Double
    Dim ConfidenceLabel As String
    Dim ReportMode As Integer
    Dim BreakParms As Reporting2.BreakParmType
    ''' <summary>
    ''' Like every array here declared with empty parentheses, this stays Nothing until a ReDim or
    ''' an assignment gives it storage, so indexing it first throws a NullReferenceException.
    ''' </summary>
    Dim Factors() As Factors.FactorType
    Dim RowStatus As Integer
    Dim GroupOneCode As Integer
    Dim GroupTwoCode As Integer
    Dim SignificanceAlpha As Double
    Dim CriticalLevel As Double
    Dim ReportTitle As String
    Dim MomentCount As Integer
    Dim DecimalPlaces As Integer
    Dim FormattedStatistic As String
    Dim NumberFormat As String
    Dim ProbFormat As String
    Dim DeviationFormat As String
    Dim AlphaFormat As String
    Dim ZFormat As String
    Dim TFormat As String
    Dim ChiFormat As String
    Dim ReportPanel As ZENDEZO.PanelFrm
    Dim FactorsCopy() As Factors.FactorType
    Dim ReportWriter As Reporting2.HeType
    Dim HypoValueDiff As Double
    Dim UpperCutoff As Double
    Dim LowerCutoff As Double
    Dim BoxPlotData As LegendDrawing.BoxPlotInStructure
    Dim InputKind As ZENDEZO.Enums._InputType
    Dim ZeroTolerance As Double
    Dim Caption1 As String
    Dim Caption2 As String
    Dim Caption3 As String
    Dim SummaryText As String
    Dim EqualVarianceResult As GroupSequentialModule.EqualVarianceType
    Dim Group1Stats As GroupSequentialModule.MeanType
    Dim Group2Stats As GroupSequentialModule.MeanType
    Dim TieCount As Integer
    Dim ComparisonCount As Integer
    Dim Group1Ranks() As Double
    Dim Group2Ranks() As Double
    Dim MannWhitneyResult As GroupSequentialModule.MannWhitneytype
    Dim SampleSizes() As Integer
    Dim NormTest1 As NormalityTests.NormTestType
    Dim NormTest2 As NormalityTests.NormTestType
    Dim Section1Flag As Integer
    Dim Section2Flag As Integer
    Dim ResultCount As Integer
    Dim ObservationCount As Integer
    Dim Section3Flag As Integer
    Dim PanelObjects() As Reporting2.PanelObjType
    Dim CellValues() As Object
    Dim MaxCutoff As Double
    Dim MinCutoff As Double
    Dim MedianCutoff As Double
    Dim Group1Label As String
    Dim Group2Label As String
    Dim LoopIndex As Integer
    Dim Threshold As Double
    Dim RowIndex As Integer
    Dim StartRow As Integer
    Dim EndRow As Integer
    Dim Messages() As String
    Dim TestCode1 As Integer
    Dim TestCode2 As Integer
    ''' <summary>
    ''' Unlike the other arrays, this one is allocated when the instance is created: the 23 is VB's
    ''' upper bound, so it holds 24 elements indexed 0 through 23. A ReDim that does not include
    ''' Preserve discards their contents.
    ''' </summary>
    Dim Rulers(23) As Reporting2.RulerType
    Dim TitleCount As Integer
    Dim SectionLists() As Reporting2.SectionListType
    ''' <summary>
    ''' This field and the eleven that follow are Integer rather than Boolean, so each one starts at
    ''' 0 and can hold any integer value, not just two states.
    ''' </summary>
    Dim ShowConfidence As Integer
    Dim ShowBoxPlot As Integer
    Dim ShowSection1 As Integer
    Dim ShowOmnibus As Integer
    Dim ShowEqualVar As Integer
    Dim ShowWmf1 As Integer
    Dim ShowRank As Integer
    Dim ShowTies As Integer
    Dim ShowZ As Integer
    Dim ShowCC As Integer
    Dim ShowWmf2 As Integer
    Dim ShowUnequal As Integer
    Dim Sum1 As Double
    Dim Sum2 As Double
    Dim Ranks1() As Double
    Dim Ranks2() As Double
    Dim Stat1 As Double
    Dim Stat2 As Double
    Dim Prob1 As Double
    Dim Prob2 As Double
    Dim PlotSpecs() As PlotStructures.AlphaResult
    Dim Subtitle1 As String
    Dim Subtitle2 As String
    Dim TTestResult As GroupSequentialModule.Ttest2TwoMeansType
    ''' <summary>
    ''' Fields typed As Object box any value type assigned to them. Member calls on them bind late,
    ''' which needs Option Strict Off and fails only at run time when the member is absent. This
    ''' applies equally to the ObjectSlot fields and TempValue.
    ''' </summary>
    Dim ExtraResult As Object
    Dim Stat3 As Double
    Dim FactorIndex As Integer
    Dim FactorIndex2 As Integer
    Dim ObjectSlot1 As Object
    Dim ObjectSlot2 As Object
    Dim ObjectSlot3 As Object
    Dim ObjectSlot4 As Object
    Dim ObjectSlot5 As Object
    Dim ObjectSlot6 As Object
    Dim ObjectSlot7 As Object
    Dim ObjectSlot8 As Object
    Dim ObjectSlot9 As Object
    Dim WriteFlag As Integer
    ''' <summary>
    ''' Values.ValueType is resolved through the Values namespace or type, so it is not
    ''' System.ValueType despite the shared name.
    ''' </summary>
    Dim VarValue As Values.ValueType
    Dim SavedVar As Values.ValueType
    Dim SavedRow As Integer
    Dim VarSecond As Values.ValueType
    Dim VarThird As Values.ValueType
    Dim Counter1 As Integer
    Dim Counter2 As Integer
    Dim ObjectSlot10 As Object
    Dim ObjectSlot11 As Object
    Dim ObjectSlot12 As Object
    Dim ObjectSlot13 As Object
    Dim ObjectSlot14 As Object
    Dim ObjectSlot15 As Object
    Dim ObjectSlot16 As Object
    Dim ObjectSlot17 As Object
    Dim ObjectSlot18 As Object
    Dim ObjectSlot19 As Object
    Dim Header1 As String
    Dim Header2 As String
    Dim Header3 As String
    Dim Header4 As String
    Dim ObjectSlot20 As Object
    Dim ObjectSlot21 As Object
    Dim ObjectSlot22 As Object
    Dim ObjectSlot23 As Object
    Dim ObjectSlot24 As Object
    Dim ObjectSlot25 As Object
    Dim ObjectSlot26 As Object
    Dim Counter3 As Integer
    Dim Counter4 As Integer
    Dim Counter5 As Integer
    Dim Counter6 As Integer
    Dim Counter7 As Integer
    Dim Counter8 As Integer
    Dim Counter9 As Integer
    Dim Counter10 As Integer
    Dim Counter11 As Integer
    Dim Counter12 As Integer
    Dim Counter13 As Integer
    Dim Counter14 As Integer
    Dim Counter15 As Integer
    Dim Labels1() As String
    Dim Labels2() As String
    Dim Values1() As Double
    Dim Sum3 As Double
    Dim SortedValues1() As Double
    Dim Values2() As Double
    Dim Sum4 As Double
    Dim SortedValues2() As Double
    Dim Names1() As String
    Dim Names2() As String
    ''' <summary>
    ''' This is a two-dimensional array that stays Nothing until ReDim gives both bounds. ReDim
    ''' Preserve can resize only its last dimension, so changing the first dimension loses the
    ''' existing data.
    ''' </summary>
    Dim MatrixData(,) As Double
    Dim TempValue As Object
    Dim ParamIndex As Integer
    Dim ResultText As String
    Dim FactorList() As Factors.FactorType
End Class
End Namespace
