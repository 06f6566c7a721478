' Declares a module of record structures that hold the options, metadata, intermediate sums and
' results of factor-based statistical reports. The first group of structures only carries data and
' has no behavior, while the serializable structures implement ICloneable so a caller can take an
' independent working copy. Each Clone copies scalars field by field and copies each array with
' Array.Clone only when the field is not Nothing. Nested records are copied by calling their own
' Clone: FactorType clones MxM and Var, MxM_InVarType clones COV and Class_Item, and BoxCoxType
' clones Levene. Array.Clone is shallow, so in Object arrays the elements themselves stay shared
' between original and copy.
Namespace Reporting
Module Factors

    ''' <summary>
    ''' Holds only value fields and a String, so assigning one AnalysisOptions to another copies
    ''' every field and no state is shared between the two.
    ''' </summary>
    Public Structure AnalysisOptions
        Public RowIndex As Integer
        Public Weight As Double
        Public ColumnIndex As Integer
        Public Width As Integer
        Public Height As Integer
        Public Depth As Integer
        Public StartIndex As Integer
        Public EndIndex As Integer
        Public Caption As String
        Public Seed As Integer
        Public Trials As Integer
        Public Period As Integer
        Public Lag As Integer
        Public Horizon As Integer
        Public Offset As Integer
        Public Priority As Integer
    End Structure
    Public Structure SeriesStatistics
        Public LowerLimit As Double
        Public UpperLimit As Double
        Public Prefix As String
        Public Suffix As String
        Public Rank As Integer
        Public Ratio As Double
        Public Flag As Integer
        Public Threshold As Double
        Public Tolerance As Double
        Public Precision As Integer
    End Structure
    Public Structure FactorSummary
        Public GroupId As Integer
        Public ItemCount As Integer
        Public SortOrder As Integer
        Public Header As String
        Public Footer As String
        Public Description As String
        Public Notes As String
        Public Tag As String
    End Structure
    ''' <summary>
    ''' Assigning one ReportMetadata to another copies its scalars but shares the Categories, Names,
    ''' Codes, Sizes and other arrays, because the structure has no Clone of its own. Writes through
    ''' one copy's arrays therefore show up in the other.
    ''' </summary>
    Public Structure ReportMetadata
        Public ReportTitle As String
        Public Version As Integer
        Public Author As String
        Public Year As Integer
        Public Month As Integer
        Public Day As Integer
        Public Revision As Integer
        Public Comment As String
        Public Score As Double
        Public Status As Integer
        Public Level As Integer
        Public Flags As Integer
        Public Options As Integer
        Public Counter As Integer
        Public Marker As Integer
        ''' <summary>
        ''' Each FactorSummary element is a value, but the array holding the elements is a single
        ''' shared reference.
        ''' </summary>
        Public Categories() As FactorSummary
        Public Total As Integer
        Public Names() As String
        Public Codes() As String
        Public Aliases() As String
        Public Keywords() As String
        Public Sources() As String
        Public Targets() As String
        Public Owner As String
        Public Location As String
        Public Reference As String
        Public Sizes() As Integer
        Public Ranks() As Integer
        Public Cursors() As Integer
    End Structure
    ''' <summary>
    ''' PrimaryFactors and SecondaryFactors are shared by plain assignment. To get independent
    ''' factors, call FactorType.Clone on each element.
    ''' </summary>
    Public Structure CriteriaEntry
        Public Ordinal As Integer
        Public GroupNumber As Integer
        Public PrimaryFactors() As FactorType
        Public SecondaryFactors() As FactorType
    End Structure
    ''' <summary>
    ''' NumSlices, NumLayers and Lengths record sizes separately from Cube and CountCube, and
    ''' nothing in this structure checks them against the actual array bounds.
    ''' </summary>
    Public Structure CrossTabData
        Public Cube(,,) As Double
        Public CountCube(,,) As Integer
        Public NumSlices As Integer
        Public NumLayers As Integer
        Public Lengths() As Integer
    End Structure
    Public Structure SummaryStatistics
        Public Count As Integer
        Public Minimum As Double
        Public Maximum As Double
        Public Mean8 As Double
        Public Variance As Double
        Public StdDev As Double
        Public Sum6 As Double
        Public SumSquares As Double
        Public Median As Double
        Public Skewness As Double
        Public Kurtosis As Double
        Public Range As Double
        Public Label As String
        Public LowerBound As Double
        Public UpperBound As Double
        Public Confidence As Double
        Public Weight As Double
    End Structure
    ''' <summary>
    ''' Off is 0, so the Toggle of a freshly declared AnalysisOptions2 reads Off, because structure
    ''' fields start zeroed.
    ''' </summary>
    Friend Enum OnOffState As Integer
        Off = 0
        [On] = 1
    End Enum
    ''' <summary>
    ''' Friend limits this structure to the assembly. Its many Object arrays and the Object matrix
    ''' hold references, so copies made by assignment share them.
    ''' </summary>
    Friend Structure AnalysisOptions2
        Public Toggle As OnOffState
        Public NumFactors As Integer
        Public NumCovariates As Integer
        Public NumDependents As Integer
        Public NumSubjects As Integer
        Public Factors() As FactorType
        Public CovariateFactors() As FactorType
        Public RandomFactors() As FactorType
        Public FixedFactors() As FactorType
        Public FactorNames() As Object
        Public LevelNames() As Object
        Public ChiSquare As Double
        Public Deviance As Double
        Public LogLikelihood As Double
        Public Estimates() As Double
        Public StdErrors() As Double
        Public Residuals() As Double
        Public Iterations As Integer
        Public Tolerance As Double
        Public MaxIterations As Integer
        Public Converged As Boolean
        Public Title As String
        Public RowCount As Integer
        Public ColumnCount As Integer
        Public NumParams As Integer
        Public NumCells As Integer
        Public NumObservations As Integer
        Public Labels() As Object
        Public Values6() As Object
        Public Groups() As Object
        Public Weights() As Object
        Public Codes() As Object
        Public Categories() As Object
        Public NumGroups2 As Integer
        Public Matrix(,) As Object
        Public Indices() As Integer
        Public Order As Integer
        Public Shift As Integer
        Public Scale As Double
        Public Width As Integer
        Public Height As Integer
        Public Depth As Integer
        Public StartIndex As Integer
        Public EndIndex As Integer
        Public Caption As String
        Public Seed As Integer
        Public Trials As Integer
        Public Period As Integer
        Public Lag As Integer
        Public Horizon As Integer
        Public Offset As Integer
    End Structure
    Friend Const ColorPaletteSize As Integer = 176
    Friend Const MaxTableRows As Integer = 93
    Friend Const DefaultLineWidth As Integer = 120

    ''' <summary>
    ''' Every field is a value type, so the clone is a complete independent copy.
    ''' </summary>
    <Serializable()> _
    Public Structure CovItem1Type
        Implements ICloneable
        Public [Type] As Integer
        Public Value As Double
        Public Percentile As Double
        Public Function Clone() As Object Implements ICloneable.Clone
            ' A structure variable declared without New is already zero-initialized, so its fields
            ' can be assigned directly.
            Dim newobj As CovItem1Type
            newobj.Type = [Type]
            newobj.Value = Value
            newobj.Percentile = Percentile
            ' Returning the structure as Object boxes it, and callers must unbox it with CType, as
            ' MxM_InVarType does with its fields.
            Return newobj
        End Function
    End Structure

    <Serializable()> _
    Public Structure ClassItemType
        Implements ICloneable
        Public BaseId As Integer
        Public Base As String
        Public Cat() As String
        Public C_Type As Integer
        Public Cust1() As Double
        Public Cust2() As Double
        Public NCust1 As Integer
        Public NCust2 As Integer
        Public NumCat As Integer
        ''' <summary>
        ''' Each array is cloned only when it is not Nothing, because calling Clone on Nothing would
        ''' throw a NullReferenceException. When the source array is Nothing, the new object's field
        ''' stays Nothing, as in the original.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As New ClassItemType
            newobj.BaseId = BaseId
            newobj.Base = Base
            If Cat Is Nothing Then
                'do nothing
            Else
                ' Cloning a String array copies the references, but strings are immutable, so the
                ' copy behaves independently.
                newobj.Cat = CType(Cat.Clone(), String())
            End If
            newobj.C_Type = C_Type
            If Cust1 Is Nothing Then
                'do nothing
            Else
                newobj.Cust1 = CType(Cust1.Clone(), Double())
            End If
            If Cust2 Is Nothing Then
                'do nothing
            Else
                newobj.Cust2 = CType(Cust2.Clone(), Double())
            End If
            ' The counts are copied as they are and are not checked against the lengths of Cust1,
            ' Cust2 or Cat.
            newobj.NCust1 = NCust1
            newobj.NCust2 = NCust2
            newobj.NumCat = NumCat
            Return newobj
        End Function
    End Structure

    <Serializable()> _
    Public Structure MxM_InVarType
        Implements ICloneable
        Public COV As Reporting2.CovItemType
        Public Class_Item As ClassItemType
        ''' <summary>
        ''' Class_Item is a structure, so it always has a value and its Clone can be called without
        ''' a Nothing check.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As MxM_InVarType
            ' CType unboxes the Object returned by Clone. If Clone returned some other type, the
            ' cast would throw an InvalidCastException.
            newobj.COV = CType(COV.Clone(), Reporting2.CovItemType)
            newobj.Class_Item = CType(Class_Item.Clone(), ClassItemType)
            Return newobj
        End Function
    End Structure

    ''' <summary>
    ''' Groups the counts, extremes, sums, group arrays and normality and equal-variance results of
    ''' one Box-Cox run, so that a single Clone can copy a whole run.
    ''' </summary>
    <Serializable()> _
    Public Structure BoxCoxType
        Implements ICloneable
        Public N As Integer
        Public NumFiltered As Integer
        Public NumNotMissing As Integer
        Public NumPositive As Integer
        Public NumTotalRows As Integer
        Public YMinimum As Double
        Public YMaximum As Double
        Public XMinimum As Double
        Public XMaximum As Double
        Public YLambda() As Double
        Public Lambda As Double
        Public SS As Double
        Public SD As Double
        Public Delta As Double
        Public DeltaType As Double
        Public Mean As Double
        Public NumGroups As Integer
        Public GroupCount() As Integer
        Public GroupMean() As Double
        Public Resid() As Double
        Public RSquared As Double
        Public Sum As Double
        Public SumCnt As Integer
        Public GeoMean As Double
        Public GeoCnt As Double
        Public GeoMeanLambda As Double
        Public SWilk As Double
        Public SWilkProb As Double
        Public Levene As GroupSequentialModule.EqualVarianceType
        ''' <summary>
        ''' Arrays get the same Nothing guard as elsewhere. Scalars, including the Double-typed
        ''' GeoCnt, are copied directly, so a change to the copy's YLambda, GroupCount, GroupMean or
        ''' Resid leaves the original untouched.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As New BoxCoxType
            newobj.N = N
            newobj.NumFiltered = NumFiltered
            newobj.NumNotMissing = NumNotMissing
            newobj.NumPositive = NumPositive
            newobj.NumTotalRows = NumTotalRows
            ' The X fields are assigned before the Y fields, unlike the declaration order. This
            ' has no effect, because each assignment is independent.
            newobj.XMinimum = XMinimum
            newobj.XMaximum = XMaximum
            newobj.YMinimum = YMinimum
            newobj.YMaximum = YMaximum
            If YLambda Is Nothing Then
                'do nothing
            Else
                newobj.YLambda = CType(YLambda.Clone(), Double())
            End If
            newobj.Lambda = Lambda
            newobj.SS = SS
            newobj.SD = SD
            newobj.Delta = Delta
            newobj.DeltaType = DeltaType
            newobj.Mean = Mean
            newobj.NumGroups = NumGroups
            If GroupCount Is Nothing Then
                'do nothing
            Else
                newobj.GroupCount = CType(GroupCount.Clone(), Integer())
            End If
            If GroupMean Is Nothing Then
                'do nothing
            Else
                newobj.GroupMean = CType(GroupMean.Clone(), Double())
            End If
            If Resid Is Nothing Then
                'do nothing
            Else
                newobj.Resid = CType(Resid.Clone(), Double())
            End If
            newobj.RSquared = RSquared
            newobj.Sum = Sum
            newobj.SumCnt = SumCnt
            newobj.GeoMean = GeoMean
            newobj.GeoCnt = GeoCnt
            newobj.GeoMeanLambda = GeoMeanLambda
            newobj.SWilk = SWilk
            newobj.SWilkProb = SWilkProb
            ' Levene is copied through its own Clone rather than assigned, so the copy receives
            ' whatever object that Clone returns.
            newobj.Levene = CType(Levene.Clone(), GroupSequentialModule.EqualVarianceType)
            Return newobj
        End Function
    End Structure

    ''' <summary>
    ''' Describes one factor in the analysis: its contrast matrices, its category values (C, CI,
    ''' CIS), its level and interval layout, its reference-level settings and its source variable.
    ''' Copying one of these by assignment would share all of its arrays.
    ''' </summary>
    <Serializable()> _
    Public Structure FactorType
        Implements ICloneable
        Public CatVarIdUsed As Integer
        Public Contrast(,) As Double
        Public C_Type As Integer
        Public CTypeDef As Integer
        Public DecimalPlaces As Integer
        Public Fixed As Integer
        ''' <summary>
        ''' C holds Object elements. Array.Clone gives the copy its own array, but any
        ''' reference-type elements are still the same objects as in the original.
        ''' </summary>
        Public C() As Object
        Public CI() As Integer
        Public CIS() As Integer
        Public MxM As MxM_InVarType
        Public HasMissing As Integer
        Public inputtype As Integer
        Public IntervalIndex As Integer
        Public IntervalMin As Double
        Public IntervalWidth As Double
        Public Levels() As Integer
        Public MixedContrast(,) As Double
        Public NumValues As Integer
        Public Mean As Double
        Public MeanCnt As Double
        Public NumCs As Integer
        Public NumIntervals As Integer
        Public NumVLs As Integer
        Public NumLevels As Integer
        Public NumMixedContrasts As Integer
        Public NumContrasts As Integer
        Public RefIndex As Integer
        Public RefFlag As Integer
        Public RefDef As Integer
        Public Ref As Object
        Public SubjectType As Integer
        Public UpperLimits As String
        Public Var As Global.Reporting.Values.ValueType
        Public VarName As String
        Public VarLabel As String
        Public VarNameLabel As String
        Public Varin As Object
        Public Values() As Double
        ''' <summary>
        ''' Performs a per-field copy. The six arrays are cloned when present, the nested MxM and
        ''' Var are cloned through their own Clone methods, and the remaining fields are assigned.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As New FactorType
            newobj.CatVarIdUsed = CatVarIdUsed
            If Contrast Is Nothing Then
                'do nothing
            Else
                ' A two-dimensional Double array keeps its shape and bounds under Array.Clone, and
                ' its elements are values, so the contrast copy is fully independent.
                newobj.Contrast = CType(Contrast.Clone(), Double(,))
            End If
            newobj.C_Type = C_Type
            newobj.CTypeDef = CTypeDef
            newobj.DecimalPlaces = DecimalPlaces
            newobj.Fixed = Fixed
            If C Is Nothing Then
                'do nothing
            Else
                newobj.C = CType(C.Clone(), Object())
            End If
            If CI Is Nothing Then
                'do nothing
            Else
                newobj.CI = CType(CI.Clone(), Integer())
            End If
            If CIS Is Nothing Then
                'do nothing
            Else
                newobj.CIS = CType(CIS.Clone(), Integer())
            End If
            ' MxM is a structure, so this call always runs. It goes on to clone both COV and
            ' Class_Item, which in turn clone their own arrays.
            newobj.MxM = CType(MxM.Clone(), MxM_InVarType)
            newobj.HasMissing = HasMissing
            newobj.inputtype = inputtype
            newobj.IntervalIndex = IntervalIndex
            newobj.IntervalMin = IntervalMin
            newobj.IntervalWidth = IntervalWidth
            If Levels Is Nothing Then
                'do nothing
            Else
                newobj.Levels = CType(Levels.Clone(), Integer())
            End If
            If MixedContrast Is Nothing Then
                'do nothing
            Else
                ' MixedContrast is guarded and cloned separately from Contrast, so either can be
                ' Nothing on its own.
                newobj.MixedContrast = CType(MixedContrast.Clone(), Double(,))
            End If
            newobj.NumValues = NumValues
            newobj.Mean = Mean
            newobj.MeanCnt = MeanCnt
            newobj.NumCs = NumCs
            newobj.NumIntervals = NumIntervals
            newobj.NumVLs = NumVLs
            newobj.NumLevels = NumLevels
            newobj.NumMixedContrasts = NumMixedContrasts
            newobj.NumContrasts = NumContrasts
            newobj.RefIndex = RefIndex
            newobj.RefFlag = RefFlag
            newobj.RefDef = RefDef
            ' Ref and Varin are assigned rather than cloned. When they hold reference-type
            ' objects, the original and the copy point at the same instance.
            newobj.Ref = Ref
            newobj.SubjectType = SubjectType
            newobj.UpperLimits = UpperLimits
            ' Var is cloned through its own Clone and cast back to Reporting.Values.ValueType. The
            ' Global prefix makes the name resolve from the root namespace rather than relative to
            ' this one.
            newobj.Var = CType(Var.Clone(), Global.Reporting.Values.ValueType)
            newobj.VarName = VarName
            newobj.VarLabel = VarLabel
            newobj.VarNameLabel = VarNameLabel
            newobj.Varin = Varin
            If Values Is Nothing Then
                'do nothing
            Else
                newobj.Values = CType(Values.Clone(), Double())
            End If
            Return newobj
        End Function
    End Structure

    ''' <summary>
    ''' Records one excluded observation: its row, its ratio, its group and two reason strings.
    ''' Every field is a value or an immutable string, so the clone shares nothing mutable.
    ''' </summary>
    <Serializable()> _
    Structure RemovedValueType
        Implements ICloneable
        Public Row As Integer
        Public RatioValue As Double
        Public Group As String
        Public Reason1 As String
        Public Reason2 As String
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As New RemovedValueType
            newobj.Row = Row
            newobj.RatioValue = RatioValue
            newobj.Group = Group
            newobj.Reason1 = Reason1
            newobj.Reason2 = Reason2
            Return newobj
        End Function
    End Structure
    Friend Const MaxPlotPoints As Integer = 66

    ''' <summary>
    ''' The flag fields sit next to each limit so that a minimum or maximum ratio can be stored
    ''' alongside its own flag. Clone is a plain four-field copy.
    ''' </summary>
    <Serializable()> _
    Structure RatioBoundaryType
        Implements ICloneable
        Public MinRatioFlag As Integer
        Public MinRatio As Double
        Public MaxRatioFlag As Integer
        Public MaxRatio As Double
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As New RatioBoundaryType
            newobj.MinRatioFlag = MinRatioFlag
            newobj.MinRatio = MinRatio
            newobj.MaxRatioFlag = MaxRatioFlag
            newobj.MaxRatio = MaxRatio
            Return newobj
        End Function
    End Structure

    ''' <summary>
    ''' Carries the inputs and running sums of an outlier search over X with group codes.
    ''' </summary>
    <Serializable()> _
    Structure OutlierType
        Implements ICloneable
        Public Alpha As Double
        Public MaxOutliers As Integer
        Public N As Integer
        Public NObs As Integer
        Public X() As Double
        Public SS As Double
        Public SD As Double
        Public Mean As Double
        Public NumGroups As Integer
        Public G() As Integer
        Public iGroup() As Integer
        Public GroupName() As Object
        Public Sum As Double
        Public SumCnt As Integer
        Public HypoType As Integer
        ''' <summary>
        ''' Copies every declared field, assigning them in a different order from the declaration.
        ''' X, G and iGroup are value arrays, so their clones are independent.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim newobj As New OutlierType
            newobj.MaxOutliers = MaxOutliers
            newobj.N = N
            newobj.Alpha = Alpha
            newobj.NObs = NObs
            If GroupName Is Nothing Then
                'do nothing
            Else
                ' GroupName is an Object array, so the clone gets a new array, but it refers to
                ' the same group-name objects as the original.
                newobj.GroupName = CType(GroupName.Clone(), Object())
            End If
            If X Is Nothing Then
                'do nothing
            Else
                newobj.X = CType(X.Clone(), Double())
            End If
            If G Is Nothing Then
                'do nothing
            Else
                newobj.G = CType(G.Clone(), Integer())
            End If
            If iGroup Is Nothing Then
                'do nothing
            Else
                newobj.iGroup = CType(iGroup.Clone(), Integer())
            End If
            newobj.SS = SS
            newobj.SD = SD
            newobj.Mean = Mean
            newobj.NumGroups = NumGroups
            newobj.Sum = Sum
            newobj.SumCnt = SumCnt
            newobj.HypoType = HypoType
            Return newobj
        End Function
    End Structure


End Module
End Namespace
