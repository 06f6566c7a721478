Option Strict Off
Option Explicit On
Namespace Reporting
''' <summary>
''' The records of the randomization and sample-listing procedures: the method and layout
''' choices, a grouping variable or treatment group with its levels, arms and allocation, and
''' the data set of a run (its groups, sections, strata and panels and the report options).
''' </summary>
Partial Module OutputModes

    Public Enum LayoutStyle As Integer
        Total = 0
        ByGroup = 1
        ByStratum = 2
    End Enum

    Public Enum CalcMode As Integer
        Simple = 0
        Permuted = 1
        BiasedCoin = 2
        Urn = 3
        ImbalanceLimit = 4
        Exponent = 5
        Single2 = 6
        Multiple = 7
        Summary = 8
    End Enum

    Public Enum FlagKind As Integer
        Specified = 0
        Derived = 1
    End Enum

    ''' <summary>
    ''' A grouping of the subjects: a variable with its levels (1 To LevelCount), or a treatment
    ''' group with its arms (1 To NArms), the arm sizes, the assignments made and the imbalance.
    ''' </summary>
    <Serializable()>
    Public Structure SampleGroup : Implements ICloneable
        Public Name, Label As String
        Public Source, InputMethod As Integer
        Public SizeKind As FlagKind
        Public LevelCount, Count, RowCount As Integer
        Public Levels(), LevelValues(), Values(), Categories() As Object
        Public LevelNames(), LevelLabels(), LevelCodes(), Labels(), RowLabels() As String
        Public CategoryIndex(), LevelCounts(), ItemIndexes(), SortOrder() As Integer
        Public Proportions(), Frequencies(), LevelFrequencies(), Weights(), SecondaryValues() As Double
        Public SampleSize, Size, SampleCount, Replications, RepeatCount, Seed As Integer
        Public Total, TotalSize As Double
        Public HasNote, Flagged As Boolean
        Public NArms, NSubjects As Integer
        Public ArmNames(), ArmCodes() As String
        Public ArmSizes(), ArmCounts() As Integer
        Public AssignedArms(), AssignedCodes() As String
        Public Allocation(), Allocations() As Double
        Public Assigned() As Integer
        Public Order() As Integer
        Public Iterations As Integer
        Public MaxImbalance() As Double
        Public Imbalance(,) As Double

        ''' <summary>Starts the assignment over: no subject counted in any arm.</summary>
        Public Sub ResetCounts()
            If ArmCounts IsNot Nothing Then Array.Clear(ArmCounts, 0, ArmCounts.Length)
            Count = 0
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As SampleGroup = Me
            If Levels IsNot Nothing Then copy.Levels = CType(Levels.Clone(), Object())
            If LevelValues IsNot Nothing Then copy.LevelValues = CType(LevelValues.Clone(), Object())
            If Values IsNot Nothing Then copy.Values = CType(Values.Clone(), Object())
            If LevelNames IsNot Nothing Then copy.LevelNames = CType(LevelNames.Clone(), String())
            If Proportions IsNot Nothing Then copy.Proportions = CType(Proportions.Clone(), Double())
            If ArmSizes IsNot Nothing Then copy.ArmSizes = CType(ArmSizes.Clone(), Integer())
            If ArmCounts IsNot Nothing Then copy.ArmCounts = CType(ArmCounts.Clone(), Integer())
            If Allocations IsNot Nothing Then copy.Allocations = CType(Allocations.Clone(), Double())
            If Assigned IsNot Nothing Then copy.Assigned = CType(Assigned.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>The subject total a stratum aims at (bvar), its share of the whole and its tag.</summary>
    <Serializable()>
    Partial Public Structure StratumTarget
        Public bvar As Integer
        Public ratio As Double
        Public tag() As Integer
    End Structure

    ''' <summary>One run of a randomization or listing: its method, groups, strata and report options.</summary>
    <Serializable()>
    Public Structure Dataset
        Public Method, Mode As CalcMode
        Public NSubjects, Count, Size, SizeSource As Integer
        Public Seed, SavedSeed As Integer
        Public GroupCount, SectionCount, PanelCount, RowCount As Integer
        Public Groups(), Sections(), Strata(), Panels() As SampleGroup
        Public Labels(), ShortLabels(), LongLabels(), PanelLabels(), SectionNames(), RowLabels() As String
        Public RowIds(), StartRows() As Integer
        Public RowLevels(), ColumnLevels(), PageLevels() As String
        Public RowValues(), ColumnValues(), PageValues() As Object
        Public Probabilities(), Proportions(), RawSizes(), PopulationTotals(), PopulationValues() As Double
        Public IdPrefix, LabelTemplate, Separator As String
        Public SeparatorIndex, ListOrder, BlockOption, PageBreaks, ReportFormat, PopulationOption As Integer
        Public NumberByCell, NumberByRow As Integer
        Public ShowColumnColumn, ShowRowColumn, ShowFormulas, ShowItemIndex, ShowPopulation As Integer
        Public ShowProbabilities, ShowRowLabel, ShowRowLabels, ShowRowNumber, ShowRowNumbers As Integer
        Public ShowSizes, ShowStartRows, ShowStrata, ShowValues, ShowWeights As Integer
        Public ShowSecondary, ShowGroupLabel, ShowRowIds As Integer
        Public UniqueLabels, UseSeparator, UseShortLabel As Integer
        Public StrataCount, clusterCount As Integer
        Public Total As Double
        Public StratumCodes(), StratumLabels(), StratumNames(), StratumDescriptions() As String
        Public StratumProportions(), WeightedSizes(), Weights() As Double
        Public pk() As StratumTarget

        ''' <summary>Makes room for count strata (1 To count).</summary>
        Public Sub SetStrataCount(ByVal count As Integer)
            ReDim Strata(count)
        End Sub
    End Structure

End Module
End Namespace
