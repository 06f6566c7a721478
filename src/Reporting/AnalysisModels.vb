' Declares record structures that hold the inputs, working values and results of the program's
' statistical reports, plus a few constants visible across the assembly. Most of the structures
' implement ICloneable, and their Clone methods follow one pattern. Scalar and String fields are
' assigned, and arrays of numbers, strings or Object are copied with Array.Clone when they are not
' Nothing. Arrays of structures are rebuilt with ReDim and filled element by element with the
' element type's own Clone. Cloning nests: WeibullState reaches WeibullGroupType, then
' WeibullParmsType, then LikeSearchType; ObservationRow goes through CurveParams and MLObsType;
' and the bootstrap records go through BootDetailType. The structures without Clone share any
' array fields when copied by assignment.
Option Strict Off
Option Explicit On

Namespace Reporting
''' <summary>
''' A module with no access modifier is Friend, so the Public structures inside it can only be used
''' from within this assembly. Its members, including these nested structures, can be named without
''' the AnalysisModels prefix wherever the Reporting namespace is in scope.
''' </summary>
Module AnalysisModels
    ''' <summary>
    ''' Friend Const values are compile-time constants, so each use is replaced by the literal value
    ''' when the referencing code is compiled. A change takes effect for a caller only once that
    ''' caller is rebuilt, which for Friend members means this same assembly.
    ''' </summary>
    Friend Const IterationCap As Integer = 88
    Friend Const PrecisionDigits As Integer = 161
    Friend Const BufferLength As Integer = 141
    Friend Const ColumnLimit As Integer = 50
    ''' <summary>
    ''' NoneCode and SecondaryCode are String constants rather than numbers, so callers compare
    ''' against them as text.
    ''' </summary>
    Friend Const NoneCode As String = "N"
    Friend Const PageSize As Integer = 187
    Friend Const SecondaryCode As String = "CS"

    ''' <summary>
    ''' Holds one run's report options, axis ranges, summary statistics, fitted arrays and shape,
    ''' scale and location values, together with an array of WeibullGroupType records. Because it is
    ''' a Structure, plain assignment copies the scalar fields but leaves both copies pointing at
    ''' the same arrays. Clone is the way to get a copy whose arrays can be changed independently.
    ''' </summary>
    Public Structure WeibullState
        Implements ICloneable
        ''' <summary>
        ''' Fields declared with Dim inside a Structure are Public, so any code in the assembly can
        ''' read and write them directly. Nothing here keeps counts such as RowCount or GroupCount
        ''' in step with the lengths of the arrays.
        ''' </summary>
        Dim Title As String
        ''' <summary>
        ''' The three label arrays start as Nothing in a new WeibullState, and Clone keeps Nothing
        ''' as Nothing rather than turning it into an empty array.
        ''' </summary>
        Dim ColumnNames() As String
        Dim RowLabels() As String
        Dim GroupLabels() As String
        Dim Precision As Integer
        Dim Digits As Integer
        Dim MaxRows2 As Integer
        Dim PageCount As Integer
        Dim ConfidenceLevel As Double 'Old Parameters
        Dim Threshold2 As Double
        Dim Tolerance As Double
        Dim MaxIterations As Integer
        Dim Seed As Integer
        Dim Replicates As Integer
        Dim Order As Integer
        Dim Method As Integer
        Dim Kind As Integer
        Dim Alpha7 As Double
        Dim ShowTable As Integer
        Dim ShowPlot As Integer
        Dim Scale3 As Double
        Dim Footnote As String
        Dim ShowLegend As Integer
        Dim ShowGrid As Integer
        Dim XMin As Double
        Dim XMax As Double
        Dim YMin As Double
        Dim YMax As Double
        Dim LabelCount As Integer
        Dim Spacing As Double
        Dim Columns As Integer
        Dim XLabel As String
        Dim YLabel As String
        Dim TitleText As String
        Dim SubTitle As String
        Dim Decimals As Integer
        Dim Offset4 As Double
        Dim Frequency As Integer
        Dim MeanValue As Double
        Dim VarianceValue As Double
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Median As Double
        Dim FirstRow As Integer
        Dim LastRow As Integer
        Dim RowCount As Integer
        Dim ColumnCount As Integer
        Dim GroupCount As Integer
        Dim Weight4 As Double
        Dim FirstIndex As Integer
        Dim StdDev As Double
        Dim Heading As String 'Start New Parameters
        Dim ValueCount As Integer
        Dim LowerBound As Double
        Dim UpperBound As Double
        Dim Iterations As Integer
        ''' <summary>
        ''' Estimates, Predictions and ResidualValues are Double arrays, so Array.Clone gives the
        ''' copy its own array of equal values, and later writes to one side never show up on the
        ''' other.
        ''' </summary>
        Dim Estimates() As Double
        Dim DegreesOfFreedom As Integer
        Dim Predictions() As Double
        Dim NumPredictors As Integer
        Dim ResidualValues() As Double
        ''' <summary>
        ''' Groups is the only field here whose elements are structures that carry arrays of their
        ''' own, which is why Clone copies it element by element instead of with a single
        ''' Array.Clone.
        ''' </summary>
        Dim Groups() As WeibullGroupType
        Dim ShapeValue As Double
        Dim ScaleValue As Double
        Dim LocationValue As Double
        Dim Hazard4 As Double
        Dim Sign As Integer
        Dim Epsilon As Double
        Dim Gamma2 As Double
        Dim Beta4 As Double
        Dim Sigma As Double
        Dim Rho2 As Double
        Dim Kappa As Double
        Dim Status As Integer
        Dim Mode5 As Integer
        Dim Index3 As Integer
        Dim MinRange As Double
        Dim MaxRange As Double
        Dim Factor2 As Double
        Dim Divisor As Double
        Dim Rank8 As Integer
        Dim Count12 As Integer
        Dim Stress As Double
        Dim Sum As Double
        ''' <summary>
        ''' Declared Friend, so code outside the assembly can reach it only through the ICloneable
        ''' interface. The result is a boxed WeibullState, and converting it back with CType unboxes
        ''' it into yet another copy of the value.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' New on a structure yields every field at its default of 0, Nothing or False. Any
            ' field added to WeibullState but not assigned in this method therefore comes out as
            ' its default in the copy.
            Dim A As New WeibullState
            A.Title = Title
            ' Skipping the copy when the source is Nothing leaves the target Nothing as well;
            ' calling Clone on a Nothing array would throw NullReferenceException.
            If ColumnNames IsNot Nothing Then
                ' Array.Clone makes a new array of the same length holding the same element
                ' values. For String these are the same immutable string instances, which is
                ' enough for an independent copy. CType only restores the static type, since
                ' Array.Clone returns Object.
                A.ColumnNames = CType(ColumnNames.Clone(), String())
            End If
            If RowLabels IsNot Nothing Then
                A.RowLabels = CType(RowLabels.Clone(), String())
            End If
            If GroupLabels IsNot Nothing Then
                A.GroupLabels = CType(GroupLabels.Clone(), String())
            End If
            ' Scalar fields are copied by plain assignment; Integer and Double values carry
            ' nothing that the two copies could end up sharing.
            A.Precision = Precision
            A.Digits = Digits
            A.MaxRows2 = MaxRows2
            A.PageCount = PageCount
            A.ConfidenceLevel = ConfidenceLevel
            A.Threshold2 = Threshold2
            A.Tolerance = Tolerance
            A.MaxIterations = MaxIterations
            A.Seed = Seed
            A.Replicates = Replicates
            A.Order = Order
            A.Method = Method
            A.Kind = Kind
            A.Alpha7 = Alpha7
            A.ShowTable = ShowTable
            A.ShowPlot = ShowPlot
            A.Scale3 = Scale3
            A.Footnote = Footnote
            A.ShowLegend = ShowLegend
            A.ShowGrid = ShowGrid
            A.XMin = XMin
            A.XMax = XMax
            A.YMin = YMin
            A.YMax = YMax
            A.LabelCount = LabelCount
            A.Spacing = Spacing
            A.Columns = Columns
            A.XLabel = XLabel
            A.YLabel = YLabel
            A.TitleText = TitleText
            A.SubTitle = SubTitle
            A.Decimals = Decimals
            A.Offset4 = Offset4
            A.Frequency = Frequency
            A.MeanValue = MeanValue
            A.VarianceValue = VarianceValue
            A.Minimum = Minimum
            A.Maximum = Maximum
            A.Median = Median
            A.FirstRow = FirstRow
            A.LastRow = LastRow
            A.RowCount = RowCount
            A.ColumnCount = ColumnCount
            A.GroupCount = GroupCount
            A.Weight4 = Weight4
            A.FirstIndex = FirstIndex
            A.StdDev = StdDev
            A.Heading = Heading
            A.ValueCount = ValueCount
            A.LowerBound = LowerBound
            A.UpperBound = UpperBound
            A.Iterations = Iterations
            ' Each numeric array is copied only when present, so a WeibullState whose fit has not
            ' filled Estimates, Predictions or ResidualValues clones with those fields still
            ' Nothing.
            If Estimates IsNot Nothing Then
                A.Estimates = CType(Estimates.Clone(), Double())
            End If
            A.DegreesOfFreedom = DegreesOfFreedom
            If Predictions IsNot Nothing Then
                A.Predictions = CType(Predictions.Clone(), Double())
            End If
            A.NumPredictors = NumPredictors
            If ResidualValues IsNot Nothing Then
                A.ResidualValues = CType(ResidualValues.Clone(), Double())
            End If
            ' Example: with Groups holding three elements, GetUpperBound(0) returns 2, ReDim
            ' A.Groups(2) creates three slots, and the loop clones indexes 0, 1 and 2. With a
            ' zero-length Groups, K is -1, ReDim produces an empty array, and the loop body never
            ' runs.
            If Groups IsNot Nothing Then
                Dim K As Integer = Groups.GetUpperBound(0)
                ReDim A.Groups(K)
                Dim WG As New WeibullGroupType
                For I As Integer = 0 To K
                    ' Going through WeibullGroupType.Clone copies each element's arrays and its
                    ' nested WeibullParmsType values as well. An Array.Clone of Groups would copy
                    ' the structures but leave their inner arrays shared with the source.
                    A.Groups(I) = CType(Groups(I).Clone(), WeibullGroupType)
                Next
            End If
            A.ShapeValue = ShapeValue
            A.ScaleValue = ScaleValue
            A.LocationValue = LocationValue
            A.Hazard4 = Hazard4
            A.Sign = Sign
            A.Epsilon = Epsilon
            A.Gamma2 = Gamma2
            A.Beta4 = Beta4
            A.Sigma = Sigma
            A.Rho2 = Rho2
            A.Kappa = Kappa
            A.Status = Status
            A.Mode5 = Mode5
            A.Index3 = Index3
            A.MinRange = MinRange
            A.MaxRange = MaxRange
            A.Factor2 = Factor2
            A.Divisor = Divisor
            A.Rank8 = Rank8
            A.Count12 = Count12
            A.Stress = Stress
            A.Sum = Sum
            ' Returning A as Object boxes the structure; the caller gets a snapshot that no later
            ' change to this instance can reach.
            Return A
        End Function
    End Structure
    ''' <summary>
    ''' Holds per-observation arrays (row indexes, leverage and influence measures, residuals,
    ''' weights, predictor values) alongside single-value flags and counts. Serializable lets
    ''' formatters that check this attribute, such as BinaryFormatter, write the structure. Every
    ''' type reachable through its fields, including ConLimType, must allow serialization too.
    ''' </summary>
    <Serializable()>
    Public Structure MLObsType
        Implements ICloneable
        ''' <summary>
        ''' CI, Rows and Vld are Integer arrays and, like the Double arrays, come back from
        ''' Array.Clone as independent copies of their values.
        ''' </summary>
        Dim CI() As Integer
        Dim DFBeta(,) As Double
        Dim DFC() As Double
        Dim DFCBar() As Double
        Dim DFChi2() As Double
        Dim DFDev() As Double
        Dim FMissing As Integer
        Dim Hat() As Double
        Dim Mj As Double
        Dim Nrows As Integer
        ''' <summary>
        ''' Pred and Score hold ConLimType elements, so Clone copies them one at a time through
        ''' ConLimType.Clone rather than copying the array in one step.
        ''' </summary>
        Dim Pred() As ConLimType
        Dim PredGroup As Integer
        Dim Resid() As Double
        Dim ResidD As Double
        Dim ResidP As Double
        Dim Row As Integer
        Dim Rows() As Integer
        Dim Score() As ConLimType
        Dim Used As Integer
        Dim Weight As Double
        Dim Weights() As Double
        Dim X() As Double
        Dim Xd() As Double
        Dim Validate As Integer
        Dim Vld() As Integer
        Dim YMissing As Integer
        ''' <summary>
        ''' This Clone has no access modifier, and members of a Structure default to Public. Unlike
        ''' most Clone methods in this module, it can therefore be called directly wherever
        ''' MLObsType is visible.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            ' Declared without New, which for a structure still gives a value with every field at
            ' its default, the same start as New MLObsType.
            Dim A As MLObsType
            ' I, J and K are shared by the whole method. K is reassigned before each structure
            ' loop, first for Pred and then for Score, so neither loop depends on the other's
            ' bound.
            Dim I, J, K As Integer
            If CI IsNot Nothing Then
                A.CI = CType(CI.Clone(), Integer())
            End If
            If DFBeta IsNot Nothing Then
                ' DFBeta is two-dimensional, and Array.Clone keeps both dimensions: a 5-by-3
                ' DFBeta comes back as a separate 5-by-3 array with equal entries.
                A.DFBeta = CType(DFBeta.Clone(), Double(,))
            End If
            If DFC IsNot Nothing Then
                A.DFC = CType(DFC.Clone(), Double())
            End If
            If DFCBar IsNot Nothing Then
                A.DFCBar = CType(DFCBar.Clone(), Double())
            End If
            If DFChi2 IsNot Nothing Then
                A.DFChi2 = CType(DFChi2.Clone(), Double())
            End If
            If DFDev IsNot Nothing Then
                A.DFDev = CType(DFDev.Clone(), Double())
            End If
            A.FMissing = FMissing
            If Hat IsNot Nothing Then
                A.Hat = CType(Hat.Clone(), Double())
            End If
            A.Mj = Mj
            A.Nrows = Nrows
            If Pred IsNot Nothing Then
                ' The upper bound of Pred sizes A.Pred to the same length. A zero-length Pred
                ' gives K = -1 and an empty copy, and the loop is skipped.
                K = Pred.GetUpperBound(0)
                ReDim A.Pred(K)
                Dim CN As New ConLimType
                For I = 0 To K
                    A.Pred(I) = CType(Pred(I).Clone(), ConLimType)
                Next
            End If
            A.PredGroup = PredGroup
            If Resid IsNot Nothing Then
                A.Resid = CType(Resid.Clone(), Double())
            End If
            A.ResidD = ResidD
            A.ResidP = ResidP
            A.Row = Row
            If Rows IsNot Nothing Then
                A.Rows = CType(Rows.Clone(), Integer())
            End If
            If Score IsNot Nothing Then
                ' Recomputing K from Score lets Pred and Score have different lengths, each copy
                ' keeping its own size.
                K = Score.GetUpperBound(0)
                ReDim A.Score(K)
                Dim CN As New ConLimType
                For J = 0 To K
                    A.Score(J) = CType(Score(J).Clone(), ConLimType)
                Next
            End If
            A.Used = Used
            A.Weight = Weight
            If Weights IsNot Nothing Then
                A.Weights = CType(Weights.Clone(), Double())
            End If
            If X IsNot Nothing Then
                A.X = CType(X.Clone(), Double())
            End If
            If Xd IsNot Nothing Then
                A.Xd = CType(Xd.Clone(), Double())
            End If
            A.Validate = Validate
            If Vld IsNot Nothing Then
                A.Vld = CType(Vld.Clone(), Integer())
            End If
            A.YMissing = YMissing
            ' A starts as a default MLObsType, so its scalar fields hold the source values only
            ' because of the assignments above.
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Every field of HypoType is a Double, Integer or String. Plain assignment of a HypoType
    ''' already yields an independent copy, and Clone gives the same result in boxed form for code
    ''' that works through ICloneable.
    ''' </summary>
    <Serializable()>
    Public Structure HypoType
        Implements ICloneable
        Dim Alpha As Double
        Dim Decision As String
        Dim HypoValue As Double
        Dim Prob As Double
        Dim Prob1 As Double
        Dim Prob2 As Double
        Dim SE As Double
        Dim Ts As Double
        Dim TS1 As Double
        Dim TS2 As Double
        Dim WFlag As Integer
        Dim Value As Double
        ''' <summary>
        ''' Public by default, like MLObsType.Clone. No field needs a Nothing check, because none is
        ''' an array.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            Dim A As New HypoType
            A.Alpha = Alpha
            A.Decision = Decision
            A.HypoValue = HypoValue
            A.Prob = Prob
            A.Prob1 = Prob1
            A.Prob2 = Prob2
            A.SE = SE
            A.Ts = Ts
            A.TS1 = TS1
            A.TS2 = TS2
            A.WFlag = WFlag
            A.Value = Value
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds alpha levels, proportions with their variances and standard deviations, a difference
    ''' test and its confidence limits, and a three-dimensional count array N. CIDiff and EDiff are
    ''' single nested values, and CIP is an array of them, so Clone has to reach into each one.
    ''' </summary>
    <Serializable()>
    Public Structure BinClusType
        Implements ICloneable
        Dim AlphaCI As Double
        Dim CIDiff As ConLimType
        Dim CIP() As ConLimType 'Confidence limits on proportions
        Dim COV As Double 'Covariance
        Dim Decision As String
        Dim DiffP As Double
        Dim EDiff As EquivTestType
        Dim AlphaH As Double 'Hypothesis alpha
        ''' <summary>
        ''' N is a three-dimensional Double array. Array.Clone copies every cell and keeps all three
        ''' bounds, so indexes that were valid on the source stay valid on the copy.
        ''' </summary>
        Dim N(,,) As Double
        Dim NClusters As Integer
        Dim NIn As Double
        Dim P() As Double
        Dim PFlag As Integer
        Dim ProbZ As Double
        Dim Rho As Double 'Rho of clusters
        Dim SDP() As Double
        Dim SDDiff As Double
        Dim VarP() As Double
        Dim VarDiff As Double
        Dim Z As Double
        Dim ZAlphaCI As Double
        Dim ZAlphaE As Double
        ''' <summary>
        ''' Friend, so outside the assembly this copy is reached only through ICloneable.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New BinClusType
            A.AlphaCI = AlphaCI
            ' CIDiff and EDiff are copied through their own Clone methods and cast back with
            ' CType. If a Clone returned a different type, the CType would fail at run time with
            ' InvalidCastException.
            A.CIDiff = CType(CIDiff.Clone(), ConLimType)
            If CIP IsNot Nothing Then
                ' CIP is rebuilt at the source's size and filled element by element, so each
                ' confidence-limit entry in the copy is separate from the source's.
                Dim K As Integer = CIP.GetUpperBound(0)
                ReDim A.CIP(K)
                Dim CN As New ConLimType
                For I As Integer = 0 To K
                    A.CIP(I) = CType(CIP(I).Clone(), ConLimType)
                Next
            End If
            A.COV = COV
            A.Decision = Decision
            A.DiffP = DiffP
            A.EDiff = CType(EDiff.Clone(), EquivTestType)
            A.AlphaH = AlphaH
            If N IsNot Nothing Then
                A.N = CType(N.Clone(), Double(,,))
            End If
            A.NClusters = NClusters
            A.NIn = NIn
            If P IsNot Nothing Then
                A.P = CType(P.Clone(), Double())
            End If
            A.PFlag = PFlag
            A.ProbZ = ProbZ
            A.Rho = Rho
            If SDP IsNot Nothing Then
                A.SDP = CType(SDP.Clone(), Double())
            End If
            A.SDDiff = SDDiff
            If VarP IsNot Nothing Then
                A.VarP = CType(VarP.Clone(), Double())
            End If
            A.VarDiff = VarDiff
            A.Z = Z
            A.ZAlphaCI = ZAlphaCI
            A.ZAlphaE = ZAlphaE
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds a correlation matrix with its size, labels and a transformation code. Clone gives Corr
    ''' and Labels new arrays, so editing a copy's matrix leaves the source unchanged. NumCols is
    ''' copied as given and is not compared with the real bounds of Corr.
    ''' </summary>
    <Serializable()>
    Public Structure CorrMatrixType
        Implements ICloneable
        Dim CorrTransformation As Integer
        Dim NumCols As Integer
        Dim Corr(,) As Double
        Dim Labels() As String
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New CorrMatrixType
            A.CorrTransformation = CorrTransformation
            A.NumCols = NumCols
            If Corr IsNot Nothing Then
                ' For a 4-by-4 Corr, Array.Clone yields another 4-by-4 array; setting A.Corr(0, 1)
                ' afterwards changes only the copy.
                A.Corr = CType(Corr.Clone(), Double(,))
            End If
            If Labels IsNot Nothing Then
                A.Labels = CType(Labels.Clone(), String())
            End If
            Return A
        End Function
    End Structure


    ''' <summary>
    ''' Holds the state of a clustering display: raw and scaled data matrices, distance matrices,
    ''' cluster and row assignments, row labels and ordering, percentile summaries, display flags
    ''' and drawing styles. Its Clone copies the fields in declaration order using the module's
    ''' usual split between assignment, Array.Clone and per-element Clone.
    ''' </summary>
    <Serializable()>
    Public Structure DblDendro1Type
        Implements ICloneable
        Dim FirstSlope As Double
        Dim SecondSlope As Double
        Dim Alpha As Double
        Dim AlphaType As Integer
        Dim Beta As Double
        Dim BetaType As Integer
        ''' <summary>
        ''' BreakParams and ClusterInfo are single nested values, so Clone copies them through their
        ''' own Clone methods rather than by assignment.
        ''' </summary>
        Dim BreakParams As BreakParmType
        Dim Break() As FactorType
        ''' <summary>
        ''' BreakValues holds Object cells. Array.Clone copies the references, so any reference-type
        ''' object stored in a cell is shared by the source and the copy.
        ''' </summary>
        Dim BreakValues(,) As Object
        Dim Corr As Double
        Dim CorrTransformation As Integer
        Dim Clusters() As Integer
        Dim ClustID() As Integer
        Dim CountDbl() As Double
        Dim ClusterInfo As ClusterType
        Dim MaxClusters As Double
        ''' <summary>
        ''' DendroRows elements are structures with their own Clone, so the copy is built element by
        ''' element like the other structure arrays.
        ''' </summary>
        Dim DendroRows() As DendroRowStructure
        Dim DoubleMode As Integer
        Dim DenMax As Double
        Dim Delta5 As Double
        Dim Delta10 As Double
        Dim DistanceIJ As Double
        Dim Dist() As Double
        Dim DistanceType As Integer
        Dim DistanceTypeName As String
        ''' <summary>
        ''' DistMat and DistMatHold are separate arrays, and each is cloned on its own. Writing to
        ''' one matrix in a copy therefore affects neither the other matrix nor the source.
        ''' </summary>
        Dim DistMat(,) As Double
        Dim DistMatHold(,) As Double
        Dim DistMax As Double
        Dim DistMin As Double
        Dim FactorMatrix(,) As Integer
        Dim font As Integer
        Dim FormError As String
        Dim GStatistic As Double
        Dim Gamma As Double
        Dim Group() As Integer
        Dim GroupName() As String
        Dim HeatMapTitle As String
        Dim HeatMapLabel As String
        Dim Index As Integer
        Dim JIndex As Integer
        Dim LabelVar As Integer
        Dim LabVarName As String
        Dim LinkType As Integer
        Dim LinkTypeName As String
        Dim LMin As Double
        Dim LMax As Double
        Dim MatrixDiagonal As Integer
        Dim Max() As Double
        Dim MaxRaw() As Double
        Dim MaxColUsed As Integer
        Dim MaxDistReset As Double
        Dim MaxItems As Double
        Dim MaxLabelChars As Integer
        Dim MaxLinkClusters As Integer
        Dim MaxRows As Integer
        Dim MinRows As Integer
        Dim MeanAry() As Double
        Dim ClusterMatrix(,) As Integer
        Dim Min() As Double
        Dim MinRaw() As Double
        Dim MinJ As Integer
        Dim MinK As Integer
        Dim RowMatrix(,) As Integer
        Dim NClust() As Integer
        Dim ClusterSizeI As Double
        Dim ClusterSizeJ As Double
        Dim NoClustering As Integer
        Dim NumColors As Integer
        Dim NumGroups As Integer
        Dim NumClusters As Integer
        Dim NumHeatMaps As Integer
        Dim NumLinks As Integer
        Dim NumRows As Integer 'Number of dendrogram objects (N minus OhmMode which are eliminated in AppendUnique)
        Dim NumSteps As Integer
        Dim NumVars As Integer
        Dim NumVars1 As Integer
        Dim OhmMode As Integer
        Dim Percentile() As Double
        Dim PenTypes() As PenType
        Dim Proc As Integer
        Dim PropXDendro As Double 'Proportion of X-Dimension for Dendrogram
        Dim PropYDendro As Double 'Proportion of Y-Dimension for Dendrogram
        Dim QStatistic As Double
        Dim Range() As Double
        Dim ReportClusters As Integer
        Dim RowLabIn() As String
        Dim RowNo() As Integer 'Original row number
        Dim RowInd() As Integer         'Current dendrogram location of the row
        Dim RowLabOut() As String
        Dim Ruler() As RulerType
        Dim ReverseOrder As Integer
        Dim ScaleType As Integer
        Dim ScaleTypeName As String
        Dim Scaling As Integer
        Dim SectionCount As Integer
        Dim SectionList() As SectionListType
        Dim ScaleFactors() As Double
        Dim ShowClusters As Integer
        Dim ShowLinkages As Integer
        Dim ShowDistances As Integer
        Dim ShowDendrogram As Integer
        Dim ShowTrunk As Integer
        Dim sortid() As Integer
        Dim StandardDeviations() As Double
        Dim SymColors() As ColorType
        Dim SymbolTypes() As SymType
        Dim TitleCheck As Integer
        Dim VariableNames As Integer
        Dim Vars() As FactorType
        Dim ValueTypes() As ValueType
        Dim WmfName() As String
        Dim X() As Double
        Dim Percentile0 As Double
        Dim Percentile25 As Double
        Dim Percentile50 As Double
        Dim Percentile75 As Double
        Dim Percentile100 As Double
        Dim XData(,) As Double
        Dim XRawData(,) As Double
        Dim XObs() As Object
        Dim XVarLab() As String
        ''' <summary>
        ''' Friend, so code outside the assembly reaches this copy only through the ICloneable
        ''' interface.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New DblDendro1Type
            A.FirstSlope = FirstSlope
            A.SecondSlope = SecondSlope
            A.Alpha = Alpha
            A.AlphaType = AlphaType
            A.Beta = Beta
            A.BetaType = BetaType
            A.BreakParams = CType(BreakParams.Clone(), BreakParmType)
            ' Break is rebuilt at the source's size and filled through FactorType.Clone, so a
            ' zero-length Break comes back as an empty array and a Nothing Break stays Nothing.
            If Break IsNot Nothing Then
                Dim K As Integer = Break.GetUpperBound(0)
                ReDim A.Break(K)
                Dim F As New FactorType
                For I As Integer = 0 To K
                    A.Break(I) = CType(Break(I).Clone(), FactorType)
                Next
            End If
            If BreakValues IsNot Nothing Then
                ' Unlike the structure arrays, BreakValues is not copied per element: the new
                ' two-dimensional array has the same bounds but points at the same objects.
                A.BreakValues = CType(BreakValues.Clone(), Object(,))
            End If
            A.Corr = Corr
            A.CorrTransformation = CorrTransformation
            If Clusters IsNot Nothing Then
                A.Clusters = CType(Clusters.Clone(), Integer())
            End If
            If ClustID IsNot Nothing Then
                A.ClustID = CType(ClustID.Clone(), Integer())
            End If
            If CountDbl IsNot Nothing Then
                A.CountDbl = CType(CountDbl.Clone(), Double())
            End If
            ' ClusterInfo.Clone returns Object, and CType turns it back into a ClusterType before
            ' it is stored on the copy.
            A.ClusterInfo = CType(ClusterInfo.Clone(), ClusterType)
            A.MaxClusters = MaxClusters
            ' Example: five DendroRows give K = 4, so ReDim A.DendroRows(4) creates five slots and
            ' each is filled from the matching source element's Clone.
            If DendroRows IsNot Nothing Then
                Dim K As Integer = DendroRows.GetUpperBound(0)
                ReDim A.DendroRows(K)
                Dim DRS As New DendroRowStructure
                For I As Integer = 0 To K
                    A.DendroRows(I) = CType(DendroRows(I).Clone(), DendroRowStructure)
                Next
            End If
            A.DoubleMode = DoubleMode
            A.DenMax = DenMax
            A.Delta5 = Delta5
            A.Delta10 = Delta10
            A.DistanceIJ = DistanceIJ
            If Dist IsNot Nothing Then
                A.Dist = CType(Dist.Clone(), Double())
            End If
            A.DistanceType = DistanceType
            A.DistanceTypeName = DistanceTypeName
            If DistMat IsNot Nothing Then
                ' A 10-by-10 DistMat comes back as a separate 10-by-10 array with equal distances,
                ' so a clustering step that changes the copy's distances leaves the source's
                ' matrix as it was.
                A.DistMat = CType(DistMat.Clone(), Double(,))
            End If
            If DistMatHold IsNot Nothing Then
                A.DistMatHold = CType(DistMatHold.Clone(), Double(,))
            End If
            A.DistMax = DistMax
            A.DistMin = DistMin
            If FactorMatrix IsNot Nothing Then
                A.FactorMatrix = CType(FactorMatrix.Clone(), Integer(,))
            End If
            A.font = font
            A.FormError = FormError
            A.GStatistic = GStatistic
            A.Gamma = Gamma
            If Group IsNot Nothing Then
                A.Group = CType(Group.Clone(), Integer())
            End If
            If GroupName IsNot Nothing Then
                A.GroupName = CType(GroupName.Clone(), String())
            End If
            A.HeatMapTitle = HeatMapTitle
            A.HeatMapLabel = HeatMapLabel
            A.Index = Index
            A.JIndex = JIndex
            A.LabelVar = LabelVar
            A.LabVarName = LabVarName
            A.LinkType = LinkType
            A.LinkTypeName = LinkTypeName
            A.LMin = LMin
            A.LMax = LMax
            A.MatrixDiagonal = MatrixDiagonal
            ' Max, MaxRaw, Min and MinRaw are separate Double arrays, and each is cloned
            ' independently, so a copy can rescale one set without touching the others.
            If Max IsNot Nothing Then
                A.Max = CType(Max.Clone(), Double())
            End If
            If MaxRaw IsNot Nothing Then
                A.MaxRaw = CType(MaxRaw.Clone(), Double())
            End If
            A.MaxColUsed = MaxColUsed
            A.MaxDistReset = MaxDistReset
            A.MaxItems = MaxItems
            A.MaxLabelChars = MaxLabelChars
            A.MaxLinkClusters = MaxLinkClusters
            A.MaxRows = MaxRows
            A.MinRows = MinRows
            If MeanAry IsNot Nothing Then
                A.MeanAry = CType(MeanAry.Clone(), Double())
            End If
            If ClusterMatrix IsNot Nothing Then
                A.ClusterMatrix = CType(ClusterMatrix.Clone(), Integer(,))
            End If
            If Min IsNot Nothing Then
                A.Min = CType(Min.Clone(), Double())
            End If
            If MinRaw IsNot Nothing Then
                A.MinRaw = CType(MinRaw.Clone(), Double())
            End If
            A.MinJ = MinJ
            A.MinK = MinK
            If RowMatrix IsNot Nothing Then
                A.RowMatrix = CType(RowMatrix.Clone(), Integer(,))
            End If
            If NClust IsNot Nothing Then
                A.NClust = CType(NClust.Clone(), Integer())
            End If
            A.ClusterSizeI = ClusterSizeI
            A.ClusterSizeJ = ClusterSizeJ
            A.NoClustering = NoClustering
            A.NumColors = NumColors
            A.NumGroups = NumGroups
            A.NumClusters = NumClusters
            A.NumHeatMaps = NumHeatMaps
            A.NumLinks = NumLinks
            A.NumRows = NumRows
            A.NumSteps = NumSteps
            A.NumVars = NumVars
            A.NumVars1 = NumVars1
            A.OhmMode = OhmMode
            If Percentile IsNot Nothing Then
                A.Percentile = CType(Percentile.Clone(), Double())
            End If
            ' PenTypes, Ruler, SectionList, SymColors, SymbolTypes, Vars and ValueTypes all use
            ' the same ReDim-then-Clone loop. Each sizes its copy from its own upper bound, so
            ' their lengths need not agree.
            If PenTypes IsNot Nothing Then
                Dim K As Integer = PenTypes.GetUpperBound(0)
                ReDim A.PenTypes(K)
                Dim PN As New PenType
                For I As Integer = 0 To K
                    A.PenTypes(I) = CType(PenTypes(I).Clone(), PenType)
                Next
            End If
            A.Proc = Proc
            A.PropXDendro = PropXDendro
            A.PropYDendro = PropYDendro
            A.QStatistic = QStatistic
            If Range IsNot Nothing Then
                A.Range = CType(Range.Clone(), Double())
            End If
            A.ReportClusters = ReportClusters
            If RowLabIn IsNot Nothing Then
                A.RowLabIn = CType(RowLabIn.Clone(), String())
            End If
            ' RowNo and RowInd are cloned separately. Reordering rows in a copy through RowInd
            ' therefore cannot change the source's row numbers or its current order.
            If RowNo IsNot Nothing Then
                A.RowNo = CType(RowNo.Clone(), Integer())
            End If
            If RowInd IsNot Nothing Then
                A.RowInd = CType(RowInd.Clone(), Integer())
            End If
            If RowLabOut IsNot Nothing Then
                A.RowLabOut = CType(RowLabOut.Clone(), String())
            End If
            If Ruler IsNot Nothing Then
                Dim K As Integer = Ruler.GetUpperBound(0)
                ReDim A.Ruler(K)
                Dim R As New RulerType
                For I As Integer = 0 To K
                    A.Ruler(I) = CType(Ruler(I).Clone(), RulerType)
                Next
            End If
            A.ReverseOrder = ReverseOrder
            A.ScaleType = ScaleType
            A.ScaleTypeName = ScaleTypeName
            A.Scaling = Scaling
            A.SectionCount = SectionCount
            If SectionList IsNot Nothing Then
                Dim K As Integer = SectionList.GetUpperBound(0)
                ReDim A.SectionList(K)
                Dim SL As New SectionListType
                For I As Integer = 0 To K
                    A.SectionList(I) = CType(SectionList(I).Clone(), SectionListType)
                Next
            End If
            If ScaleFactors IsNot Nothing Then
                A.ScaleFactors = CType(ScaleFactors.Clone(), Double())
            End If
            A.ShowClusters = ShowClusters
            A.ShowLinkages = ShowLinkages
            A.ShowDistances = ShowDistances
            A.ShowDendrogram = ShowDendrogram
            A.ShowTrunk = ShowTrunk
            If sortid IsNot Nothing Then
                A.sortid = CType(sortid.Clone(), Integer())
            End If
            If StandardDeviations IsNot Nothing Then
                A.StandardDeviations = CType(StandardDeviations.Clone(), Double())
            End If
            If SymColors IsNot Nothing Then
                Dim K As Integer = SymColors.GetUpperBound(0)
                ReDim A.SymColors(K)
                Dim C As New ColorType
                For I As Integer = 0 To K
                    A.SymColors(I) = CType(SymColors(I).Clone(), ColorType)
                Next
            End If
            If SymbolTypes IsNot Nothing Then
                Dim K As Integer = SymbolTypes.GetUpperBound(0)
                ReDim A.SymbolTypes(K)
                Dim S As New SymType
                For I As Integer = 0 To K
                    A.SymbolTypes(I) = CType(SymbolTypes(I).Clone(), SymType)
                Next
            End If
            A.TitleCheck = TitleCheck
            A.VariableNames = VariableNames
            If Vars IsNot Nothing Then
                Dim K As Integer = Vars.GetUpperBound(0)
                ReDim A.Vars(K)
                Dim F As New FactorType
                For I As Integer = 0 To K
                    ' Vars repeats the per-element copy used for Break, since both hold FactorType
                    ' values whose own Clone does the deeper copying.
                    A.Vars(I) = CType(Vars(I).Clone(), FactorType)
                Next
            End If
            If ValueTypes IsNot Nothing Then
                Dim K As Integer = ValueTypes.GetUpperBound(0)
                ReDim A.ValueTypes(K)
                Dim V As New ValueType
                For I As Integer = 0 To K
                    A.ValueTypes(I) = CType(ValueTypes(I).Clone(), ValueType)
                Next
            End If
            If WmfName IsNot Nothing Then
                A.WmfName = CType(WmfName.Clone(), String())
            End If
            If X IsNot Nothing Then
                A.X = CType(X.Clone(), Double())
            End If
            A.Percentile0 = Percentile0
            A.Percentile25 = Percentile25
            A.Percentile50 = Percentile50
            A.Percentile75 = Percentile75
            A.Percentile100 = Percentile100
            If XData IsNot Nothing Then
                A.XData = CType(XData.Clone(), Double(,))
            End If
            If XRawData IsNot Nothing Then
                A.XRawData = CType(XRawData.Clone(), Double(,))
            End If
            If XObs IsNot Nothing Then
                ' XObs is an Object array, so the copy is a new array holding the same references;
                ' reference-type objects inside it are shared between both values.
                A.XObs = CType(XObs.Clone(), Object())
            End If
            If XVarLab IsNot Nothing Then
                A.XVarLab = CType(XVarLab.Clone(), String())
            End If
            ' The boxed DblDendro1Type holds its own copies of all the numeric, Integer and String
            ' arrays, while BreakValues and XObs still share their referenced objects.
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Every field of PoisSSDetType is an Integer or a Double. Clone therefore returns the same
    ''' values that plain assignment would give, boxed as Object.
    ''' </summary>
    <Serializable()>
    Public Structure PoisSSDetType
        Implements ICloneable
        Dim Action As Integer
        Dim Varin As Integer
        Dim VarOut As Integer
        Dim LogLike As Double
        Dim MX As Integer
        Dim NumTerms As Integer
        Dim R2 As Double
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New PoisSSDetType
            A.Action = Action
            A.Varin = Varin
            A.VarOut = VarOut
            A.LogLike = LogLike
            A.MX = MX
            A.NumTerms = NumTerms
            A.R2 = R2
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds a log-likelihood, R-squared and term counts, plus iX, an Integer array of indexes. iX
    ''' is its only reference field, and the only one Clone needs to copy.
    ''' </summary>
    <Serializable()>
    Public Structure PoisSSSumType
        Implements ICloneable
        Dim iX() As Integer
        Dim LogLike As Double
        Dim NumTerms As Integer
        Dim NumXs As Integer
        Dim R2 As Double
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New PoisSSSumType
            If iX IsNot Nothing Then
                ' Array.Clone gives the copy its own iX. Changing the index list in one result
                ' cannot alter the other, and a Nothing iX stays Nothing.
                A.iX = CType(iX.Clone(), Integer())
            End If
            A.LogLike = LogLike
            A.NumTerms = NumTerms
            A.NumXs = NumXs
            A.R2 = R2
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds the settings, iteration state, coefficient and covariance matrices, percentile and
    ''' relative-time requests, and per-kind row counts and time ranges of a censored regression.
    ''' The comments on S and SU give the formulas those values follow; the structure itself
    ''' computes nothing.
    ''' </summary>
    <Serializable()>
    Public Structure CensorRegType
        Implements ICloneable
        Dim distribution As Integer ' Weibull (1) or Lognormal (2)
        Dim N As Integer
        Dim Nx1 As Integer
        Dim MaxIters As Integer 'Maximum # of iterations before stopping
        Dim MinRelChange As Double ' Minimum percent length of rho vector that can change before we stop
        Dim iter As Integer 'Iteration Counter
        Dim N1 As Double 'Count of uncensored
        Dim n1star As Double
        Dim S As Double 'sqrt((Indicator(Censor)'*y)/(Count(Censor)-qf-1));
        Dim SU As Double 'sqrt(((y(~Censor)-Xb(~Censor))'*(y(~Censor)-Xb(~Censor)))./((N1-qf-1)));
        Dim Ave() As Double 'The expected value of a censored observation
        Dim B() As Double
        Dim XXInv(,) As Double 'X-Prime X Inverse
        Dim Vc(,) As Double
        Dim LogLikelihood As Double
        Dim LogFlag As Integer
        'Percentile and Relative Time information
        Dim CLAlpha As Double
        Dim NumPercentiles As Integer
        Dim Percentiles() As Double
        Dim NumRelTimes As Integer
        Dim RelTimes() As Double
        'Goodness of Fit
        Dim RSquared As Double
        Dim NumRowsFail As Integer
        Dim NumRowsCensor As Integer
        Dim NumLeftCensorRows As Integer
        Dim NumIntCensorRows As Integer
        Dim SumLeftCensorCount As Double
        Dim SumIntCensorCount As Double
        Dim NumRowsMissing As Integer
        Dim SumFailedCount As Double
        Dim SumCensorCount As Double
        Dim TMin As Double
        Dim TMax As Double
        Dim TMinFail As Double
        Dim TMaxFail As Double
        Dim TMinCensor As Double
        Dim TMaxCensor As Double
        Dim TMinLCensor As Double
        Dim TMaxLCensor As Double
        Dim TMinICensor As Double
        Dim TMaxICensor As Double
        Dim StressVar As Integer
        Dim StressA As Double
        Dim StressB As Double
        Dim MinStress As Double
        Dim MaxStress As Double
        Dim Sts As Double
        Dim Lambda As Double
        Dim MP As Double
        Dim CFail As String
        Dim CRight As String
        Dim CLeft As String
        Dim CInterval As String
        Dim IntervalVar As Integer
        ''' <summary>
        ''' Friend, like most Clone methods here. The copy gets its own Ave, B, XXInv, Vc,
        ''' Percentiles and RelTimes arrays.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New CensorRegType
            A.distribution = distribution
            A.N = N
            A.Nx1 = Nx1
            A.MaxIters = MaxIters
            A.MinRelChange = MinRelChange
            A.iter = iter
            A.N1 = N1
            A.n1star = n1star
            A.S = S
            A.SU = SU
            ' Ave and B are one-dimensional and are copied whole with Array.Clone only when
            ' present.
            If Ave IsNot Nothing Then
                A.Ave = CType(Ave.Clone(), Double())
            End If
            If B IsNot Nothing Then
                A.B = CType(B.Clone(), Double())
            End If
            ' XXInv and Vc are two-dimensional; Array.Clone keeps their row and column bounds, so
            ' a 3-by-3 XXInv stays 3-by-3 in the copy.
            If XXInv IsNot Nothing Then
                A.XXInv = CType(XXInv.Clone(), Double(,))
            End If
            If Vc IsNot Nothing Then
                A.Vc = CType(Vc.Clone(), Double(,))
            End If
            A.LogLikelihood = LogLikelihood
            A.LogFlag = LogFlag
            A.CLAlpha = CLAlpha
            A.NumPercentiles = NumPercentiles
            ' Percentiles and RelTimes are cloned independently of the counts NumPercentiles and
            ' NumRelTimes, which are copied as plain integers and not checked against the array
            ' lengths.
            If Percentiles IsNot Nothing Then
                A.Percentiles = CType(Percentiles.Clone(), Double())
            End If
            A.NumRelTimes = NumRelTimes
            If RelTimes IsNot Nothing Then
                A.RelTimes = CType(RelTimes.Clone(), Double())
            End If
            A.RSquared = RSquared
            A.NumRowsFail = NumRowsFail
            A.NumRowsCensor = NumRowsCensor
            A.NumLeftCensorRows = NumLeftCensorRows
            A.NumIntCensorRows = NumIntCensorRows
            A.SumLeftCensorCount = SumLeftCensorCount
            A.SumIntCensorCount = SumIntCensorCount
            A.NumRowsMissing = NumRowsMissing
            A.SumFailedCount = SumFailedCount
            A.SumCensorCount = SumCensorCount
            A.TMin = TMin
            A.TMax = TMax
            A.TMinFail = TMinFail
            A.TMaxFail = TMaxFail
            A.TMinCensor = TMinCensor
            A.TMaxCensor = TMaxCensor
            A.TMinLCensor = TMinLCensor
            A.TMaxLCensor = TMaxLCensor
            A.TMinICensor = TMinICensor
            A.TMaxICensor = TMaxICensor
            A.StressVar = StressVar
            A.StressA = StressA
            A.StressB = StressB
            A.MinStress = MinStress
            A.MaxStress = MaxStress
            A.Sts = Sts
            A.Lambda = Lambda
            A.MP = MP
            ' The four censoring code strings are copied by reference, which is enough because
            ' .NET strings cannot be changed in place.
            A.CFail = CFail
            A.CRight = CRight
            A.CLeft = CLeft
            A.CInterval = CInterval
            A.IntervalVar = IntervalVar
            ' The copy is complete once A holds every copied value; the blank lines around the End
            ' Function line have no effect.
            Return A

        End Function

    End Structure

    ''' <summary>
    ''' Holds one group's sample size, estimate with standard error, limits and p-value, deviance,
    ''' and per-row arrays of coefficients, residuals, fitted values, leverage and weights. It
    ''' carries no Serializable attribute.
    ''' </summary>
    Public Structure GroupRecord
        Implements ICloneable
        Dim SampleSize As Integer
        Dim Estimate As Double
        Dim ParamCount As Integer
        Dim Coefficients() As Double
        Dim StdError As Double
        Dim Lower As Double
        Dim Upper As Double
        Dim PValue As Double
        Dim Deviance As Double
        Dim Residuals() As Double
        Dim FittedValues() As Double
        Dim Leverage() As Double
        Dim Weights4() As Double
        ''' <summary>
        ''' The copy gets fresh arrays for Coefficients, Residuals, FittedValues, Leverage and
        ''' Weights4, each skipped when the source array is Nothing.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New GroupRecord
            A.SampleSize = SampleSize
            A.Estimate = Estimate
            A.ParamCount = ParamCount
            If Coefficients IsNot Nothing Then
                A.Coefficients = CType(Coefficients.Clone(), Double())
            End If
            A.StdError = StdError
            A.Lower = Lower
            A.Upper = Upper
            A.PValue = PValue
            A.Deviance = Deviance
            If Residuals IsNot Nothing Then
                A.Residuals = CType(Residuals.Clone(), Double())
            End If
            If FittedValues IsNot Nothing Then
                A.FittedValues = CType(FittedValues.Clone(), Double())
            End If
            If Leverage IsNot Nothing Then
                A.Leverage = CType(Leverage.Clone(), Double())
            End If
            If Weights4 IsNot Nothing Then
                A.Weights4 = CType(Weights4.Clone(), Double())
            End If
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds one data row of a survival analysis: original and sorted positions, censor code,
    ''' times, group, count, plotting coordinates, ranks, and arrays of survival and hazard
    ''' confidence limits.
    ''' </summary>
    <Serializable()>
    Public Structure WeibullRowType
        Implements ICloneable
        Dim Row As Integer
        Dim SortRow As Integer
        Dim Censor As Integer
        Dim Time As Double
        Dim Time0 As Double
        ''' <summary>
        ''' Group is typed Object, so it can hold any value. When it holds a reference-type object,
        ''' Clone's assignment leaves both rows pointing at that same object.
        ''' </summary>
        Dim Group As Object
        Dim GroupNum As Integer
        Dim Count As Double
        Dim X As Double
        Dim Y As Double
        Dim Rank As Double
        Dim ReverseRank As Double
        Dim SurvivalCL() As ConLimType
        Dim Hazard() As ConLimType
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New WeibullRowType
            A.Row = Row
            A.SortRow = SortRow
            A.Censor = Censor
            A.Time = Time
            A.Time0 = Time0
            A.Group = Group
            A.GroupNum = GroupNum
            A.Count = Count
            A.X = X
            A.Y = Y
            A.Rank = Rank
            A.ReverseRank = ReverseRank
            ' SurvivalCL and Hazard are cloned by separate loops, each sized from its own upper
            ' bound. A row whose Hazard is Nothing still gets a copy of its SurvivalCL.
            If SurvivalCL IsNot Nothing Then
                Dim K As Integer = SurvivalCL.GetUpperBound(0)
                ReDim A.SurvivalCL(K)
                Dim C As New ConLimType
                For I As Integer = 0 To K
                    A.SurvivalCL(I) = CType(SurvivalCL(I).Clone(), ConLimType)
                Next
            End If
            If Hazard IsNot Nothing Then
                Dim K As Integer = Hazard.GetUpperBound(0)
                ReDim A.Hazard(K)
                Dim C As New ConLimType
                For I As Integer = 0 To K
                    A.Hazard(I) = CType(Hazard(I).Clone(), ConLimType)
                Next
            End If
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds one group's row counts and count sums per censoring kind, minimum and maximum times
    ''' per kind, failure-time mean and spread, and two WeibullParmsType fits. TMn and TMx are
    ''' arrays while TMin and TMax are single values, and Clone copies both forms.
    ''' </summary>
    <Serializable()>
    Public Structure WeibullGroupType
        Implements ICloneable
        'Array based Items (based on # of groups or censoring types)
        Dim NumRows() As Integer
        Dim SumCount() As Double
        Dim TCount As Double
        Dim TMn() As Double
        Dim TMx() As Double
        Dim N As Integer
        Dim Nxy As Integer
        Dim CensorType As String
        Dim SumTotalCount As Double
        Dim SumFailedTime As Double
        Dim MeanFailedTime As Double
        Dim SigmaFailedTime As Double
        Dim NumRowsTotal As Integer
        Dim NumRowsFail As Integer
        Dim NumRowsCensor As Integer
        Dim NumRightCensorRows As Integer
        Dim NumFailCensorRows As Integer
        Dim NumLeftCensorRows As Integer
        Dim NumIntCensorRows As Integer
        Dim SumLeftCensorCount As Double
        Dim SumRightCensorCount As Double
        Dim SumFailCensorCount As Double
        Dim SumIntCensorCount As Double
        Dim NumRowsMissing As Integer
        Dim SumFailedCount As Double
        Dim SumCensorCount As Double
        Dim TMin As Double
        Dim TMax As Double
        Dim TMinFail As Double
        Dim TMaxFail As Double
        Dim TMinCensor As Double
        Dim TMaxCensor As Double
        Dim TMinRCensor As Double
        Dim TMaxRCensor As Double
        Dim TMinFCensor As Double
        Dim TMaxFCensor As Double
        Dim TMinLCensor As Double
        Dim TMaxLCensor As Double
        Dim TMinICensor As Double
        Dim TMaxICensor As Double
        Dim SumCensorTime As Double
        Dim MeanCensorTime As Double
        ''' <summary>
        ''' wPP and wMLE are two separate WeibullParmsType values. Clone copies each through
        ''' WeibullParmsType.Clone, which also copies their matrices and ConLimType arrays, so
        ''' refitting one group copy cannot disturb the source.
        ''' </summary>
        Dim wPP As WeibullParmsType
        Dim wMLE As WeibullParmsType
        Dim LogLikelihood As Double
        ''' <summary>
        ''' Called by WeibullState.Clone for each element of its Groups array, and so one level in
        ''' the chain that reaches LikeSearchType.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim WG As New WeibullGroupType
            If NumRows IsNot Nothing Then
                WG.NumRows = CType(NumRows.Clone(), Integer())
            End If
            If SumCount IsNot Nothing Then
                WG.SumCount = CType(SumCount.Clone(), Double())
            End If
            WG.TCount = TCount
            If TMn IsNot Nothing Then
                WG.TMn = CType(TMn.Clone(), Double())
            End If
            If TMx IsNot Nothing Then
                WG.TMx = CType(TMx.Clone(), Double())
            End If
            WG.N = N
            WG.Nxy = Nxy
            WG.CensorType = CensorType
            WG.SumTotalCount = SumTotalCount
            WG.SumFailedTime = SumFailedTime
            WG.MeanFailedTime = MeanFailedTime
            WG.SigmaFailedTime = SigmaFailedTime
            WG.NumRowsTotal = NumRowsTotal
            WG.NumRowsFail = NumRowsFail
            WG.NumRowsCensor = NumRowsCensor
            WG.NumRightCensorRows = NumRightCensorRows
            WG.NumFailCensorRows = NumFailCensorRows
            WG.NumLeftCensorRows = NumLeftCensorRows
            WG.NumIntCensorRows = NumIntCensorRows
            WG.SumLeftCensorCount = SumLeftCensorCount
            WG.SumRightCensorCount = SumRightCensorCount
            WG.SumFailCensorCount = SumFailCensorCount
            WG.SumIntCensorCount = SumIntCensorCount
            WG.NumRowsMissing = NumRowsMissing
            WG.SumFailedCount = SumFailedCount
            WG.SumCensorCount = SumCensorCount
            WG.TMin = TMin
            WG.TMax = TMax
            WG.TMinFail = TMinFail
            WG.TMaxFail = TMaxFail
            WG.TMinCensor = TMinCensor
            WG.TMaxCensor = TMaxCensor
            WG.TMinRCensor = TMinRCensor
            WG.TMaxRCensor = TMaxRCensor
            WG.TMinFCensor = TMinFCensor
            WG.TMaxFCensor = TMaxFCensor
            WG.TMinLCensor = TMinLCensor
            WG.TMaxLCensor = TMaxLCensor
            WG.TMinICensor = TMinICensor
            WG.TMaxICensor = TMaxICensor
            WG.SumCensorTime = SumCensorTime
            WG.MeanCensorTime = MeanCensorTime
            ' Without these nested Clone calls the copy's wPP and wMLE would share Vc, B,
            ' Reliability and the other arrays with the source, because assigning a structure
            ' copies only array references.
            WG.wPP = CType(wPP.Clone(), WeibullParmsType)
            WG.wMLE = CType(wMLE.Clone(), WeibullParmsType)
            WG.LogLikelihood = LogLikelihood
            Return WG
        End Function

    End Structure

    ''' <summary>
    ''' Holds one distribution fit: iteration counters, covariance and working matrices, the best
    ''' likelihood found, shape, scale and threshold each with confidence limits, reliability and
    ''' percentile arrays, and summary moments.
    ''' </summary>
    <Serializable()>
    Public Structure WeibullParmsType
        Implements ICloneable
        Dim DeIters As Integer
        Dim NwIters As Integer
        Dim NwRestarts As Integer
        Dim M As Integer ' Sample Size
        ' Working variables
        Dim iter As Integer
        ''' <summary>
        ''' Vc, Vc1, B, F2Int and F3Int are two-dimensional; Array.Clone copies each with its bounds
        ''' unchanged.
        ''' </summary>
        Dim Vc(,) As Double
        Dim Vc1(,) As Double
        Dim B(,) As Double
        ''' <summary>
        ''' MxLike is a LikeSearchType, whose Clone copies its coefficient array B. A copied fit
        ''' therefore keeps its own best-likelihood coefficients.
        ''' </summary>
        Dim MxLike As LikeSearchType
        ' Parameters
        Dim Shape As ConLimType
        Dim Scale As ConLimType
        Dim Threshold As ConLimType
        Dim F2Int(,) As Double
        Dim F3Int(,) As Double
        Dim Reliability() As ConLimType 'Must have Time
        Dim Percentile() As ConLimType
        Dim Mean As Double
        Dim Variance As Double
        Dim median As Double
        Dim Mode As Double
        ''' <summary>
        ''' This structure has a field named A, which is why Clone names its local WP. A local named
        ''' A would hide the field, and WP.A = A would then copy the local into itself.
        ''' </summary>
        Dim A As Double
        Dim B1 As Double
        Dim P As ConLimType
        Dim Q As ConLimType
        Dim LogLikelihood As Double
        ''' <summary>
        ''' Friend. The chain ends here for WeibullGroupType, apart from the nested LikeSearchType
        ''' and ConLimType copies made below.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim WP As New WeibullParmsType
            WP.DeIters = DeIters
            WP.NwIters = NwIters
            WP.NwRestarts = NwRestarts
            WP.M = M
            WP.iter = iter
            If Vc IsNot Nothing Then
                WP.Vc = CType(Vc.Clone(), Double(,))
            End If
            If Vc1 IsNot Nothing Then
                WP.Vc1 = CType(Vc1.Clone(), Double(,))
            End If
            If B IsNot Nothing Then
                WP.B = CType(B.Clone(), Double(,))
            End If
            WP.MxLike = CType(MxLike.Clone(), LikeSearchType)
            ' Shape, Scale, Threshold, P and Q are single ConLimType values, and each is copied
            ' through ConLimType.Clone and cast back.
            WP.Shape = CType(Shape.Clone(), ConLimType)
            WP.Scale = CType(Scale.Clone(), ConLimType)
            WP.Threshold = CType(Threshold.Clone(), ConLimType)
            If F2Int IsNot Nothing Then
                WP.F2Int = CType(F2Int.Clone(), Double(,))
            End If
            If F3Int IsNot Nothing Then
                WP.F3Int = CType(F3Int.Clone(), Double(,))
            End If
            ' Reliability and Percentile are rebuilt at the source's sizes and filled element by
            ' element. A zero-length source gives K = -1 and an empty copy, and a Nothing source
            ' stays Nothing.
            If Reliability IsNot Nothing Then
                Dim K As Integer = Reliability.GetUpperBound(0)
                ReDim WP.Reliability(K)
                Dim CN As New ConLimType
                For I As Integer = 0 To K
                    WP.Reliability(I) = CType(Reliability(I).Clone(), ConLimType)
                Next
            End If
            If Percentile IsNot Nothing Then
                Dim K As Integer = Percentile.GetUpperBound(0)
                ReDim WP.Percentile(K)
                Dim CN As New ConLimType
                For I As Integer = 0 To K
                    WP.Percentile(I) = CType(Percentile(I).Clone(), ConLimType)
                Next
            End If
            WP.Mean = Mean
            WP.Variance = Variance
            WP.median = median
            WP.Mode = Mode
            WP.A = A
            WP.B1 = B1
            WP.P = CType(P.Clone(), ConLimType)
            WP.Q = CType(Q.Clone(), ConLimType)
            WP.LogLikelihood = LogLikelihood
            Return WP
        End Function
    End Structure

    ''' <summary>
    ''' Pairs a likelihood value with its coefficient array B. Clone copies B with Array.Clone, so
    ''' the stored best coefficients are not changed by later search steps on the source.
    ''' </summary>
    <Serializable()>
    Public Structure LikeSearchType
        Implements ICloneable
        Dim Likelihood As Double
        Dim B() As Double
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim LS As New LikeSearchType
            LS.Likelihood = Likelihood
            If B IsNot Nothing Then
                LS.B = CType(B.Clone(), Double())
            End If
            Return LS
        End Function
    End Structure

    ''' <summary>
    ''' Every field of RoseDataType is a Double, Integer or String, so Clone returns the same values
    ''' that plain assignment would give, boxed as Object.
    ''' </summary>
    <Serializable()>
    Public Structure RoseDataType
        Implements ICloneable
        Dim Cos As Double
        Dim CosOff As Double
        Dim Cos0 As Double
        Dim Count As Integer
        Dim Degree As Double
        Dim Group As Integer
        Dim Radian As Double
        Dim Sin As Double
        Dim Sin0 As Double
        Dim SinOff As Double
        Dim ValueStr As String
        Dim Value As Double
        ''' <summary>
        ''' Public by default, like HypoType.Clone, because no access modifier is given.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            Dim A As New RoseDataType
            A.Cos = Cos
            A.CosOff = CosOff
            A.Cos0 = Cos0
            A.Count = Count
            A.Degree = Degree
            A.Group = Group
            A.Radian = Radian
            A.Sin = Sin
            A.Sin0 = Sin0
            A.SinOff = SinOff
            A.ValueStr = ValueStr
            A.Value = Value
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds the settings and test results of a circular rose plot: alpha levels, angle references,
    ''' counts, radii, display switches, and arrays of F, kappa and uniformity statistics with their
    ''' probabilities.
    ''' </summary>
    <Serializable()>
    Public Structure RoseType
        Implements ICloneable
        Dim CAlpha As Double ' Circular Alpha Value for Timing Marks
        Dim CAlphaStr As String ' Circular Alpha StrValue for Timing Marks
        Dim HAlpha As Double 'Alpha value for statistical test
        Dim CircleRefPosition As Double
        Dim ClockWise As Integer
        Dim Deg0 As Double
        Dim Deg360 As Double
        Dim DataType As Integer
        Dim Factor As Double
        Dim FTest() As Double
        Dim FTestProb() As Double
        Dim GroupType As Integer
        Dim GroupVar As Integer
        Dim GroupVarName As String
        Dim Kappa0 As Double
        Dim KappaTest() As Double
        Dim KappaProb() As Double
        Dim MaxCount As Integer
        Dim MaxPCount As Integer 'Max Count based on petals only    
        Dim MaxPGCount As Integer
        Dim HeadingVar As String
        Dim HeadingGrp As String
        Dim NumPositions As Integer 'Number of positions for the plot
        Dim NumPairs As Integer 'Number of non-heading value pairs
        Dim NumGroups As Integer 'Number of groups
        Dim NumRows As Integer 'Number of rows of data on roses
        Dim NumYs As Integer 'Number of Ys in the Project
        Dim NumPetals As Integer 'Number of Y variables (petals) in each rose
        Dim N As Integer
        Dim NRowsAll As Integer
        Dim Offset As Double ' Offset of bigger rose in small rose plot
        Dim PlotObjects As Integer
        Dim PetalSpace As Double 'Blank space between petals as percent of max radius
        Dim RoseRadius As Double 'Length of radius of outer rose
        Dim HistoRadius As Double 'Length of radius of inner rose
        Dim ShowHypo As Integer ' Show Hypothesis tests
        Dim ShowSummary As Integer
        Dim ShowVonMises As Integer 'Plot Von Mises Density
        Dim ShowGOF As Integer 'Show Goodness-of-Fit tests 
        Dim ShowVar As Integer 'Show Variables
        Dim ShowRose As Integer 'Show singular Roses
        Dim ShowRoses As Integer 'Show all Rosess 
        Dim ShowMeans As Integer 'Show Rose Means 
        Dim ShowNotes As Integer
        Dim ShowCorr As Integer
        Dim Theta0 As Double
        Dim Theta0D As Double
        Dim Theta0R As Double
        Dim USValue() As Double 'Uniformity Score critical values
        Dim USProb() As Double 'Uniformity Score probabilities
        ''' <summary>
        ''' Friend. Only FTest, FTestProb, KappaTest, KappaProb, USValue and USProb need
        ''' Array.Clone; the remaining fields are assigned.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New RoseType
            A.CAlpha = CAlpha
            A.CAlphaStr = CAlphaStr
            A.HAlpha = HAlpha
            A.CircleRefPosition = CircleRefPosition
            A.ClockWise = ClockWise
            A.Deg0 = Deg0
            A.Deg360 = Deg360
            A.DataType = DataType
            A.Factor = Factor
            ' Each test array and its probability array are cloned separately, so their lengths
            ' are copied as they stand even if they differ.
            If FTest IsNot Nothing Then
                A.FTest = CType(FTest.Clone(), Double())
            End If
            If FTestProb IsNot Nothing Then
                A.FTestProb = CType(FTestProb.Clone(), Double())
            End If
            A.GroupType = GroupType
            A.GroupVar = GroupVar
            A.GroupVarName = GroupVarName
            A.Kappa0 = Kappa0
            If KappaTest IsNot Nothing Then
                A.KappaTest = CType(KappaTest.Clone(), Double())
            End If
            If KappaProb IsNot Nothing Then
                A.KappaProb = CType(KappaProb.Clone(), Double())
            End If
            A.MaxCount = MaxCount
            A.MaxPCount = MaxPCount
            A.MaxPGCount = MaxPGCount
            A.HeadingVar = HeadingVar
            A.HeadingGrp = HeadingGrp
            A.NumPositions = NumPositions
            A.NumPairs = NumPairs
            A.NumGroups = NumGroups
            A.NumRows = NumRows
            A.NumYs = NumYs
            A.NumPetals = NumPetals
            A.N = N
            A.NRowsAll = NRowsAll
            A.Offset = Offset
            A.PlotObjects = PlotObjects
            A.PetalSpace = PetalSpace
            A.RoseRadius = RoseRadius
            A.HistoRadius = HistoRadius
            A.ShowHypo = ShowHypo
            A.ShowSummary = ShowSummary
            A.ShowVonMises = ShowVonMises
            A.ShowGOF = ShowGOF
            A.ShowVar = ShowVar
            A.ShowRose = ShowRose
            A.ShowRoses = ShowRoses
            A.ShowMeans = ShowMeans
            A.ShowNotes = ShowNotes
            A.ShowCorr = ShowCorr
            A.Theta0 = Theta0
            A.Theta0D = Theta0D
            A.Theta0R = Theta0R
            If USValue IsNot Nothing Then
                A.USValue = CType(USValue.Clone(), Double())
            End If
            If USProb IsNot Nothing Then
                A.USProb = CType(USProb.Clone(), Double())
            End If
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds an intercept and slope with confidence limits, a coefficient array, bounds,
    ''' correlation, covariance, shape and scale, and likelihood values for one curve. It carries no
    ''' Serializable attribute.
    ''' </summary>
    Public Structure CurveParams
        Implements ICloneable
        Dim Intercept As Double
        Dim Slope As Double
        Dim Coefficients() As Double
        Dim Lower As Double
        Dim Upper As Double
        Dim InterceptLimit As ConLimType
        Dim SlopeLimit As ConLimType
        Dim Correlation As Double
        Dim Covariance As Double
        Dim ShapeParam As Double
        Dim ScaleParam As Double
        Dim Likelihood2 As Double
        Dim LogLikelihood2 As Double
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New CurveParams
            A.Intercept = Intercept
            A.Slope = Slope
            If Coefficients IsNot Nothing Then
                A.Coefficients = CType(Coefficients.Clone(), Double())
            End If
            A.Lower = Lower
            A.Upper = Upper
            ' InterceptLimit and SlopeLimit are single ConLimType values, so they go through
            ' ConLimType.Clone like the other nested limits in this module.
            A.InterceptLimit = CType(InterceptLimit.Clone(), ConLimType)
            A.SlopeLimit = CType(SlopeLimit.Clone(), ConLimType)
            A.Correlation = Correlation
            A.Covariance = Covariance
            A.ShapeParam = ShapeParam
            A.ScaleParam = ScaleParam
            A.Likelihood2 = Likelihood2
            A.LogLikelihood2 = LogLikelihood2
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Pairs a CurveParams with an MLObsType and a start and end value. Clone copies both nested
    ''' values through their own Clone methods, so the copy shares no arrays with the source.
    ''' </summary>
    Public Structure ObservationRow
        Implements ICloneable
        Dim Curve As CurveParams
        Dim Observations As MLObsType
        Dim StartValue As Double
        Dim EndValue As Double
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New ObservationRow
            A.Curve = CType(Curve.Clone(), CurveParams)
            ' MLObsType.Clone copies its arrays, including the two-dimensional DFBeta and the
            ' ConLimType arrays Pred and Score, so the observation data in the copy is fully
            ' separate.
            A.Observations = CType(Observations.Clone(), MLObsType)
            A.StartValue = StartValue
            A.EndValue = EndValue
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds one bootstrap summary: lower and upper limit arrays, minimum, maximum, mean, spread, a
    ''' point value, and the array X. Every bootstrap record below is built from this type.
    ''' </summary>
    <Serializable()>
    Public Structure BootDetailType
        Implements ICloneable
        Dim LCL() As Double
        Dim Max As Double
        Dim Mean As Double
        Dim Min As Double
        Dim S As Double
        Dim UCL() As Double
        Dim Value As Double
        Dim X() As Double
        ''' <summary>
        ''' LCL, UCL and X are cloned separately when present. A copy can hold limits for a
        ''' different set of levels without affecting the source.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim BD As New BootDetailType
            If LCL IsNot Nothing Then
                BD.LCL = CType(LCL.Clone(), Double())
            End If
            BD.Max = Max
            BD.Mean = Mean
            BD.Min = Min
            BD.S = S
            If UCL IsNot Nothing Then
                BD.UCL = CType(UCL.Clone(), Double())
            End If
            BD.Value = Value
            If X IsNot Nothing Then
                BD.X = CType(X.Clone(), Double())
            End If
            Return BD
        End Function
    End Structure

    ''' <summary>
    ''' Holds three bootstrap summaries, Diff, M1 and M2. Clone copies each through
    ''' BootDetailType.Clone, so the copy's LCL, UCL and X arrays are its own.
    ''' </summary>
    <Serializable()>
    Public Structure TTestBootType
        Implements ICloneable
        Dim Diff As BootDetailType
        Dim M1 As BootDetailType
        Dim M2 As BootDetailType
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TB As New TTestBootType
            TB.Diff = CType(Diff.Clone(), BootDetailType)
            TB.M1 = CType(M1.Clone(), BootDetailType)
            TB.M2 = CType(M2.Clone(), BootDetailType)
            Return TB
        End Function
    End Structure

    ''' <summary>
    ''' Holds three bootstrap summaries, D, O and r, each copied through BootDetailType.Clone just
    ''' as in TTestBootType.
    ''' </summary>
    <Serializable()>
    Public Structure P2BootType
        Implements ICloneable
        Dim D As BootDetailType
        Dim O As BootDetailType
        Dim r As BootDetailType
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim PB As New P2BootType
            PB.D = CType(D.Clone(), BootDetailType)
            PB.O = CType(O.Clone(), BootDetailType)
            PB.r = CType(r.Clone(), BootDetailType)
            Return PB
        End Function
    End Structure

    ''' <summary>
    ''' Holds bootstrap summaries for a set of coefficients, for R2, and for two arrays of per-point
    ''' limits. The coefficient array and the two limit arrays are rebuilt element by element, and
    ''' R2 is cloned as a single value.
    ''' </summary>
    <Serializable()>
    Public Structure MRBootType
        Implements ICloneable
        Dim B() As BootDetailType 'Coefficients
        Dim R2 As BootDetailType
        Dim YCL() As BootDetailType
        Dim YPL() As BootDetailType
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim MR As New MRBootType
            If B IsNot Nothing Then
                ' Example: three coefficients give K = 2, so MR.B has three slots and each holds
                ' its own BootDetailType copy with separate LCL, UCL and X arrays.
                Dim K As Integer = B.GetUpperBound(0)
                ReDim MR.B(K)
                Dim BD As New BootDetailType
                For I As Integer = 0 To K
                    MR.B(I) = CType(B(I).Clone(), BootDetailType)
                Next
            End If
            ' R2 is a single BootDetailType, so it needs no Nothing check or loop, only its own
            ' Clone.
            MR.R2 = CType(R2.Clone(), BootDetailType)
            If YCL IsNot Nothing Then
                Dim K As Integer = YCL.GetUpperBound(0)
                ReDim MR.YCL(K)
                Dim BD As New BootDetailType
                For I As Integer = 0 To K
                    MR.YCL(I) = CType(YCL(I).Clone(), BootDetailType)
                Next
            End If
            If YPL IsNot Nothing Then
                Dim K As Integer = YPL.GetUpperBound(0)
                ReDim MR.YPL(K)
                Dim BD As New BootDetailType
                For I As Integer = 0 To K
                    MR.YPL(I) = CType(YPL(I).Clone(), BootDetailType)
                Next
            End If
            Return MR
        End Function
    End Structure

    ''' <summary>
    ''' Holds bootstrap summaries for seven single statistics and two arrays of per-point limits.
    ''' The seven are each copied through BootDetailType.Clone, and YCL and YPL are rebuilt element
    ''' by element.
    ''' </summary>
    <Serializable()>
    Public Structure LRBootType
        Implements ICloneable
        Dim B0 As BootDetailType
        Dim B1 As BootDetailType
        Dim Bo0 As BootDetailType
        Dim Bo1 As BootDetailType
        Dim r As BootDetailType
        Dim R2 As BootDetailType
        Dim S As BootDetailType
        Dim YCL() As BootDetailType
        Dim YPL() As BootDetailType
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim CB As New LRBootType
            CB.B0 = CType(B0.Clone(), BootDetailType)
            CB.B1 = CType(B1.Clone(), BootDetailType)
            CB.Bo0 = CType(Bo0.Clone(), BootDetailType)
            CB.Bo1 = CType(Bo1.Clone(), BootDetailType)
            CB.r = CType(r.Clone(), BootDetailType)
            CB.R2 = CType(R2.Clone(), BootDetailType)
            CB.S = CType(S.Clone(), BootDetailType)
            ' YCL and YPL are sized independently from their own upper bounds; a Nothing array is
            ' left as Nothing in the copy.
            If YCL IsNot Nothing Then
                Dim K As Integer = YCL.GetUpperBound(0)
                ReDim CB.YCL(K)
                Dim BD As New BootDetailType
                For I As Integer = 0 To K
                    CB.YCL(I) = CType(YCL(I).Clone(), BootDetailType)
                Next
            End If
            If YPL IsNot Nothing Then
                Dim K As Integer = YPL.GetUpperBound(0)
                ReDim CB.YPL(K)
                Dim BD As New BootDetailType
                For I As Integer = 0 To K
                    CB.YPL(I) = CType(YPL(I).Clone(), BootDetailType)
                Next
            End If
            Return CB
        End Function
    End Structure

    ''' <summary>
    ''' Holds a count, mean and standard deviation as plain value fields. With no arrays, plain
    ''' assignment already gives an independent copy, so no Clone is needed.
    ''' </summary>
    Public Structure TimeStat
        Dim Count11 As Integer
        Dim Mean7 As Double
        Dim StdDev As Double
    End Structure

    ''' <summary>
    ''' Holds a key, a column index and a value. All three are value fields, so assignment copies it
    ''' completely.
    ''' </summary>
    Public Structure CensorObservation
        Dim Key As Integer
        Dim Column As Integer
        Dim Value8 As Double
    End Structure

    ''' <summary>
    ''' Holds a table of cells with row and column headings, totals and an index range. It has no
    ''' Clone, so assigning a ClusterData leaves Cells, RowHeads and ColHeads shared between the two
    ''' values.
    ''' </summary>
    Public Structure ClusterData
        Dim RowTotal As Integer
        Dim ColTotal As Integer
        Dim Cells(,) As Double
        Dim RowHeads() As String
        Dim ColHeads() As String
        Dim FirstIndex As Integer
        Dim LastIndex As Integer
    End Structure

    ''' <summary>
    ''' Holds test statistics, degrees of freedom, sums of squares, summary statistics, several
    ''' ConLimType limits and five HypoType results. It has no Clone, so copies are made only by
    ''' assignment.
    ''' </summary>
    Public Structure DataPoint
        Dim Statistic As Double
        Dim CriticalValue As Double
        Dim StatisticLimit As ConLimType
        Dim CriticalLimit As ConLimType
        Dim DfNumerator As Double
        Dim DfDenominator As Double
        Dim SumSquares As Double
        Dim MeanSquare As Double
        Dim Ratio As Double
        Dim Numerator As Double
        Dim Denominator As Double
        Dim Residual As Double
        Dim Effect As Double
        Dim EffectLimit As ConLimType
        Dim Lift As Double
        Dim Margin As Double
        Dim Bias As Double
        Dim Variance2 As Double
        Dim Skewness As Double
        Dim Observations As Double
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Median As Double
        Dim Quartile1 As Double
        Dim Quartile3 As Double
        Dim Range2 As Double
        Dim Spread As Double
        Dim Center As Double
        Dim CenterLimit As ConLimType
        Dim Power As Double
        Dim Cutoff As Double
        Dim BetaValue As Double
        Dim Delta As Double
        Dim Epsilon As Double
        Dim Zeta As Double
        ''' <summary>
        ''' The five HypoType fields are structures of plain values, so assigning a DataPoint gives
        ''' each of them its own copy.
        ''' </summary>
        Dim HypoFirst As HypoType
        Dim HypoSecond As HypoType
        Dim HypoThird As HypoType
        Dim HypoFourth As HypoType
        Dim HypoFifth As HypoType
        Dim Alpha6 As Double
        Dim Omega As Double
        Dim Kappa As Double
        Dim Lambda4 As Double
        Dim Theta As Double
        Dim Phi As Double
        Dim Psi As Double
        Dim Chi As Double
    End Structure

    ''' <summary>
    ''' Holds a group number, a start and finish index, and a Members array. Without a Clone,
    ''' assignment shares Members, so writing into one value's Members changes the other's as well.
    ''' </summary>
    Public Structure LeastSquaresState
        Dim Group5 As Integer
        Dim Start As Integer
        Dim Finish As Integer
        Dim Members() As Double
    End Structure

    ''' <summary>
    ''' Every field is a Double, so assigning a CellValue copies it completely.
    ''' </summary>
    Public Structure CellValue
        Dim Within As Double
        Dim Between As Double
        Dim Total As Double
        Dim ErrorTerm As Double
        Dim ModelTerm As Double
        Dim Adjusted As Double
        Dim Sample As Double
        Dim Pooled As Double
        Dim Shrinkage As Double
        Dim Weighted As Double
        Dim Unweighted As Double
        Dim Expected As Double
        Dim Observed As Double
        Dim Deviation As Double
    End Structure

    ''' <summary>
    ''' Holds the layout and content of a report element: positions, captions, two BinClusType
    ''' results, tensor and record arrays, factors, data arrays, binning and spline settings, and
    ''' formatting text. It has no Clone; assignment copies the nested BinClusType values but shares
    ''' every array field.
    ''' </summary>
    Public Structure ReportData
        Dim Sequence As Integer
        Dim XStart As Double
        Dim Caption As String
        Dim XEnd As Double
        Dim Footer As String
        Dim YStart As Double
        Dim Legend As String
        ''' <summary>
        ''' ClusterOne and ClusterTwo are BinClusType structures. Assigning a ReportData copies
        ''' their scalar fields, but the two copies still share those structures' arrays such as N,
        ''' P and CIP.
        ''' </summary>
        Dim ClusterOne As BinClusType
        Dim ClusterTwo As BinClusType
        ''' <summary>
        ''' Rulers and Entries use types from TslsDefinitions, so code that fills a ReportData
        ''' depends on that module as well as this one.
        ''' </summary>
        Dim Rulers() As TslsDefinitions.TensorState
        Dim CellObjects() As Object
        Dim Rows4 As Integer
        Dim Columns As Integer
        Dim YMinimum As Double
        Dim YMaximum As Double
        Dim Tag As String
        Dim Note As String
        Dim Subject As String
        Dim Factors() As FactorType
        Dim RowsKept As Integer
        Dim ColsKept As Integer
        ''' <summary>
        ''' Dim and Step are Visual Basic keywords, so the brackets are needed to use them as field
        ''' names; code refers to them as .[Dim] and .[Step] or through member access on a value.
        ''' </summary>
        Dim [Dim] As Integer
        Dim Level As Integer
        Dim Depth As Integer
        Dim Width As Integer
        Dim XValues() As Double
        Dim YValues() As Double
        Dim Bins As Integer
        Dim [Step] As Integer
        Dim StartOffset As Integer
        Dim EndOffset As Integer
        Dim Repeats As Integer
        Dim Batch As Integer
        Dim RowTotal As Integer
        Dim ColTotal As Integer
        Dim ScaleFactor As Double
        Dim Shift As Double
        Dim Kind As Integer
        Dim Knots() As Double
        Dim SplineOrder As Integer
        Dim TailLevel As Double
        Dim Weights5() As Double
        ''' <summary>
        ''' Labels4 and Extras hold Object values, so any reference-type objects in them are shared
        ''' by every copy of a ReportData.
        ''' </summary>
        Dim Labels4() As Object
        Dim Categories() As String
        Dim Selected As Integer
        Dim Format As String
        Dim Prefix As String
        Dim Means() As Double
        Dim StdDevs() As Double
        Dim Values() As ValueType
        Dim Extras() As Object
        Dim Entries() As TslsDefinitions.RecordState
        Dim Comment As String
        Dim Lowest As Double
        Dim Highest As Double
    End Structure

End Module
End Namespace
