' Defines the record structures that hold chart, plot, survival-table and quality-control settings
' and results, along with the copy routine for each one. Twelve of the sixteen structures are
' Serializable and implement ICloneable. Their Clone starts from a new default instance, assigns
' each scalar and string field, duplicates each array that is not Nothing with Array.Clone, and
' calls the Clone of each nested record so that the copy does not share that record's arrays. The
' larger records (KMType, QcParmsType, QCXbarParmsType, KMRowType) contain the smaller ones, so
' one Clone call on an outer record copies everything beneath it. Clone returns a boxed Object,
' and every caller here unboxes it with CType. The four structures without Clone are copied only
' by plain assignment.
Namespace Reporting
Partial Friend Module ChartParameterTypes
    ''' <summary>
    ''' The compiler substitutes a Const value into each place that uses it, so every caller sees a
    ''' changed value only after it is rebuilt. The text is used exactly as written.
    ''' </summary>
    Friend Const ReportTag As String = "5qyW"
    ''' <summary>
    ''' This integer limit sits beside PlotHeightLimit. No structure in this module clamps its own
    ''' size fields, such as Width, Height or PlotSize, to either limit.
    ''' </summary>
    Friend Const PlotWidthLimit As Integer = 160
    Friend Const PlotHeightLimit As Integer = 79
#Region "Types --------------------------------------------------"
    ''' <summary>
    ''' This plain value record has no Clone and no Serializable attribute. Assigning it gives an
    ''' independent copy, because its fields are three numbers and one immutable String.
    ''' </summary>
    Public Structure PointSample
        Public Index As Integer, Label24 As String, Count8 As Integer, Weight As Double
    End Structure

    '   Distribution Results Title Type
    <Serializable()> Public Structure DistTitleType
        Implements ICloneable
        ''' <summary>
        ''' Every field is a String or an Integer. A Clone therefore holds the same values as a
        ''' plain structure assignment, and the only things it shares with the source are immutable
        ''' strings.
        ''' </summary>
        Public Label, Word1, Word2 As String
        Public N As Integer

        ''' <summary>
        ''' Clone fills a fresh default instance field by field and returns it boxed as Object,
        ''' which KMType.Clone unboxes with CType. If a field is added to this structure without a
        ''' matching line here, the copy gets Nothing or zero for it.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New DistTitleType()
            X.Label = Label
            X.Word1 = Word1
            X.Word2 = Word2
            X.N = N
            Return X
        End Function

        ''' <summary>
        ''' This is a private, explicit ICloneable implementation that forwards to the Friend Clone.
        ''' Code that holds the structure as ICloneable gets the same copy as a direct call from
        ''' inside the assembly.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    'Line Plot Parameter Type
    <Serializable()> Public Structure LinePlotParmsType
        Implements ICloneable

        'Report

        '   Program - Flag showing what program this is for (ie, KM, GR, etc)
        Public Censor As Integer
        Public PType As Integer
        ''' <summary>
        ''' ProbDistFlag is one of four Integer arrays in this structure. Clone gives the copy its
        ''' own instance of each one that is set, and every other field is a scalar or a String.
        ''' </summary>
        Public ProbDistFlag() As Integer
        Public WhichFlag As Integer
        Public obscount As Integer
        Public ReportSubTitle As String
        Public YMin As Double
        Public YMax As Double
        Public XMin As Double
        Public XMax As Double
        Public PlotSubtitle As String
        Public YLab As String
        Public XLab As String
        Public GLab As String
        Public ZLab As String
        Public MLab As String
        Public NumGroups As Integer
        ''' <summary>
        ''' Clone copies these three arrays at whatever length they have. Nothing in this structure
        ''' ties their lengths to NumGroups or to one another, so a copy keeps any mismatch the
        ''' source had.
        ''' </summary>
        Public GroupClr() As Integer
        Public GroupLnWd() As Integer
        Public GroupLnType() As Integer
        Public ProbClr As Integer
        Public ProbLnWd As Integer
        Public NumSurvivors As Integer
        Public Program As Integer
        Public Showruns As Integer
        Public RowVarSkip As Integer

        ''' <summary>
        ''' Clone copies fields in declaration order. Each assignment writes a different field, so
        ''' the order has no effect on the result. Any field added above needs a matching line here,
        ''' or the copy gets its default value for it.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New LinePlotParmsType()
            X.Censor = Censor
            X.PType = PType
            ' The fresh instance starts with Nothing in every array field, so an array that is
            ' Nothing in the source stays Nothing in the copy. An empty array is cloned into a new
            ' empty array, so the two states can still be told apart.
            If (Not (ProbDistFlag Is Nothing)) Then
                ' Array.Clone returns Object, so CType is needed to get back an Integer array. The
                ' elements are values, which means changing the copy's flags leaves the source
                ' unchanged.
                X.ProbDistFlag = CType(ProbDistFlag.Clone(), Integer())
            End If
            X.WhichFlag = WhichFlag
            X.obscount = obscount
            X.ReportSubTitle = ReportSubTitle
            X.YMin = YMin
            X.YMax = YMax
            X.XMin = XMin
            X.XMax = XMax
            X.PlotSubtitle = PlotSubtitle
            X.YLab = YLab
            X.XLab = XLab
            X.GLab = GLab
            X.ZLab = ZLab
            X.MLab = MLab
            X.NumGroups = NumGroups
            ' Each group array is copied only when it is set. If one is set and another is
            ' Nothing, the copy keeps exactly that pattern instead of filling in the missing
            ' array.
            If (Not (GroupClr) Is Nothing) Then X.GroupClr = CType(GroupClr.Clone(), Integer())
            If (Not (GroupLnWd) Is Nothing) Then X.GroupLnWd = CType(GroupLnWd.Clone(), Integer())
            If (Not (GroupLnType) Is Nothing) Then X.GroupLnType = CType(GroupLnType.Clone(), Integer())
            X.ProbClr = ProbClr
            X.ProbLnWd = ProbLnWd
            X.NumSurvivors = NumSurvivors
            X.Program = Program
            X.Showruns = Showruns
            X.RowVarSkip = RowVarSkip
            Return X
        End Function

        ''' <summary>
        ''' This forwards ICloneable.Clone to the Friend Clone above, so both paths return an
        ''' identical boxed copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    <Serializable()> Public Structure HazRatType
        Implements ICloneable
        Public Oa, Ob, Ea, EB, Hra, Hrb, V As Double
        ''' <summary>
        ''' These two fields, and the four ConLimType fields on the next lines, have types defined
        ''' in other modules. Clone below depends on each of those types having a Clone whose result
        ''' can be cast back to its own type.
        ''' </summary>
        Public CS_CM, CS_MH As AnalysisModels.HypoType
        Public LRatioCM, RatioCM, LRatioMH As EstimateTypes.ConLimType
        Public RatioMH As EstimateTypes.ConLimType

        ''' <summary>
        ''' Here Clone is Public and is itself the ICloneable implementation, so this structure has
        ''' no separate forwarding method. Clone assigns the seven Double fields first, then
        ''' replaces each of the six nested records with the result of its own Clone.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim X As New HazRatType()
            X.Oa = Oa
            X.Ob = Ob
            X.Ea = Ea
            X.EB = EB
            X.Hra = Hra
            X.Hrb = Hrb
            X.V = V
            ' CType checks the cast at run time. If a nested Clone returned an object of another
            ' type, this line would throw InvalidCastException, and the error would not be caught
            ' when compiling.
            X.CS_CM = CType(CS_CM.Clone(), AnalysisModels.HypoType)
            X.CS_MH = CType(CS_MH.Clone(), AnalysisModels.HypoType)
            X.LRatioCM = CType(LRatioCM.Clone(), EstimateTypes.ConLimType)
            X.RatioCM = CType(RatioCM.Clone(), EstimateTypes.ConLimType)
            X.LRatioMH = CType(LRatioMH.Clone(), EstimateTypes.ConLimType)
            X.RatioMH = CType(RatioMH.Clone(), EstimateTypes.ConLimType)
            Return X
        End Function
    End Structure

    '   Kaplan-Meir Statistics - Row Type
    <Serializable()> Public Structure KMRowType
        Implements ICloneable

        Public Censor As Integer
        Public Count, Di As Double
        ''' <summary>
        ''' Group is typed as Object. Clone passes it on without copying anything behind it.
        ''' </summary>
        Public Group As Object
        Public GroupNum As Integer
        Public HI As Double
        Public HR() As HazRatType, HT As EstimateTypes.ConLimType
        Public Ri, Risk, Si As Double
        Public ST As EstimateTypes.ConLimType
        Public Time, Time0 As Double
        ''' <summary>
        ''' Z is a one-dimensional Double array and ZS is a two-dimensional one. Clone copies both
        ''' with Array.Clone.
        ''' </summary>
        Public Z() As Double, ZS(,) As Double

        ''' <summary>
        ''' Like HazRatType, this structure exposes Clone publicly as its ICloneable implementation.
        ''' Scalars are assigned directly, and the array and record fields are duplicated so the
        ''' copy can be changed without affecting the source.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim X As New KMRowType()
            X.Censor = Censor
            X.Count = Count
            X.Di = Di
            ' Group is assigned with no Clone call. If it holds a reference-type object, the copy
            ' and the source refer to the same object afterward.
            X.Group = Group
            X.GroupNum = GroupNum
            X.HI = HI
            Dim Ub, j As Integer
            ' The HazRatType array is rebuilt one element at a time. Array.Clone would copy each
            ' structure value, but the reference fields inside each element would still point at
            ' the same objects; calling each element's Clone copies those too. For example, a
            ' source array of 3 elements gives Ub = 2, ReDim creates indices 0 to 2, and three
            ' Clone calls fill them.
            If (Not (HR) Is Nothing) Then
                ' For a zero-length array, GetUpperBound(0) returns -1. ReDim then creates an
                ' empty array and the loop body never runs, so an empty source still gives an
                ' empty copy rather than Nothing.
                Ub = HR.GetUpperBound(0)
                ' ReDim must run before the loop. The fresh copy holds Nothing in this field, and
                ' assigning to an element of Nothing would throw NullReferenceException.
                ReDim X.HR(Ub)
                For j = 0 To Ub
                    X.HR(j) = CType(HR(j).Clone(), HazRatType)
                Next
            End If
            ' Both ConLimType fields go through Clone unconditionally, even when they were never
            ' set. This depends on ConLimType.Clone accepting a default instance.
            X.HT = CType(HT.Clone(), EstimateTypes.ConLimType)
            X.Ri = Ri
            X.Risk = Risk
            X.Si = Si
            X.ST = CType(ST.Clone(), EstimateTypes.ConLimType)
            X.Time = Time
            X.Time0 = Time0
            If (Not (Z) Is Nothing) Then X.Z = CType(Z.Clone(), Double())
            ' Array.Clone on a two-dimensional array copies every cell and keeps both dimensions.
            ' A 4 by 3 source gives a 4 by 3 copy, with no reshaping or bound changes.
            If (Not (ZS) Is Nothing) Then X.ZS = CType(ZS.Clone(), Double(,))
            Return X
        End Function
    End Structure

    '   Kaplan-Meir Statistics - Group Type
    <Serializable()> Public Structure KMGroupType
        Implements ICloneable
        ''' <summary>
        ''' MeanMaxTime is a plain Double array, while RMST and RMTL hold ConLimType records. That
        ''' difference is why Clone below handles them in two different ways.
        ''' </summary>
        Public MeanMaxTime As Double()
        Public RMST() As EstimateTypes.ConLimType, RMTL() As EstimateTypes.ConLimType
        Public Median As EstimateTypes.ConLimType, N, NumRowsCensor, NumRowsFail As Integer
        Public SumRowsCensor, SumRowsFail, TMax, TMaxCensor, TMaxFail, TMin, TMinCensor, TMinFail As Double

        ''' <summary>
        ''' Clone copies this group's three arrays first, then its Median record, then its counts
        ''' and time bounds. The copied group shares none of those three arrays with the source.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New KMGroupType()
            ' A Double array holds only values, so a single Array.Clone gives a fully independent
            ' copy.
            If (Not (MeanMaxTime) Is Nothing) Then
                X.MeanMaxTime = CType(MeanMaxTime.Clone(), Double())
            End If
            Dim Ub, j As Integer
            ' RMST and RMTL are rebuilt element by element, with each element's own Clone, so any
            ' arrays inside each ConLimType are handled by that Clone. Ub and j are shared by both
            ' loops, and each loop resets them before use.
            If (Not (RMST) Is Nothing) Then
                Ub = RMST.GetUpperBound(0)
                ReDim X.RMST(Ub)
                For j = 0 To Ub
                    X.RMST(j) = CType(RMST(j).Clone(), EstimateTypes.ConLimType)
                Next
            End If
            ' RMTL is copied the same way as RMST and independently of it. A source with three
            ' RMST entries and Nothing for RMTL gives a copy with three cloned entries and Nothing
            ' for RMTL.
            If (Not (RMTL) Is Nothing) Then
                Ub = RMTL.GetUpperBound(0)
                ReDim X.RMTL(Ub)
                For j = 0 To Ub
                    X.RMTL(j) = CType(RMTL(j).Clone(), EstimateTypes.ConLimType)
                Next
            End If
            ' Median is cloned unconditionally, like the ConLimType fields in KMRowType, so a
            ' default Median goes through ConLimType.Clone as well.
            X.Median = CType(Median.Clone(), EstimateTypes.ConLimType)
            X.N = N
            X.NumRowsCensor = NumRowsCensor
            X.NumRowsFail = NumRowsFail
            X.SumRowsCensor = SumRowsCensor
            X.SumRowsFail = SumRowsFail
            X.TMax = TMax
            X.TMaxCensor = TMaxCensor
            X.TMaxFail = TMaxFail
            X.TMin = TMin
            X.TMinCensor = TMinCensor
            X.TMinFail = TMinFail
            Return X
        End Function

        ''' <summary>
        ''' This forwards ICloneable.Clone to the Friend Clone, so both paths copy the three arrays
        ''' in the same way.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure

    '   Kaplan-Meir Main Type
    <Serializable()> Public Structure KMType
        Implements ICloneable
        ''' <summary>
        ''' Each declaration line mixes several kinds of field. Clone below copies every field by
        ''' name, so a field added to any of these lines needs its own line in Clone, or the copy
        ''' silently gets its default value.
        ''' </summary>
        Public BandWidth, BandWidthAmt As Double, BandWidthType, CensorPos As Integer
        Public CensorName As String
        Public CensorVar As Integer, CCensor As String, CFail As String
        Public CLAlpha As Double, CLAlphaStr As String, CL_Type As Integer, CensorScores() As Double
        Public CSProb() As Double, DoublePrecision As Integer, FlipCons As Double, FmtTime As String
        Public FmtChi2 As String, FmtPct As String, FmtRatio As String, FormError As String
        Public FreqName As String, FreqPos As Integer, FreqVar As Integer, GroupCount As Integer
        ''' <summary>
        ''' Group is an Object array, GroupLabels is a String array and GroupLastObs is an Integer
        ''' array. Clone copies each one at its own length and does not check them against
        ''' GroupCount or NumGroups.
        ''' </summary>
        Public Group() As Object, GroupLabels() As String
        Public GroupLastObs() As Integer, GroupName As String
        Public GroupPos As Integer, GroupVar As Integer, GOrder() As Integer
        ''' <summary>
        ''' HazardRatioTable is a two-dimensional array of HazRatType records. The other hazard
        ''' arrays on the following lines are two-dimensional Double arrays. Clone copies each cell
        ''' of the table with its record's Clone, and copies the Double arrays whole.
        ''' </summary>
        Public HazardRatioTable(,) As HazRatType, HazardCLMax As Double, HazardCLMin As Double
        Public HazardMax As Double, HazardMin As Double, HazardVarType As Integer
        Public HazardRatios(,) As Double, HRCLU(,) As Double, HazardRatioLowerLimits(,) As Double, HazardRatioVariances(,) As Double
        Public HazNP(,) As Double, HazNPCLU(,) As Double, HazNPCLL(,) As Double, HazNPV(,) As Double
        Public HazardTimeScale As Double, IndPlots As Integer, Kernel As Integer
        ''' <summary>
        ''' These five titles are DistTitleType records, so Clone copies each one through
        ''' DistTitleType.Clone instead of relying on plain assignment.
        ''' </summary>
        Public LFailure As DistTitleType, LFailureTime As DistTitleType
        Public LHazardFunction As DistTitleType, LHazardRate As DistTitleType, LSurvival As DistTitleType
        ''' <summary>
        ''' LinePlotParameters is a nested LinePlotParmsType. Its four Integer arrays are copied by
        ''' that type's Clone, so the copied plot settings share no array with the source.
        ''' </summary>
        Public LinePlotParameters As LinePlotParmsType, LifeTimeScale As Double, Max As Double, MaxColUsed As Integer
        Public MaxHazardRate As Double, MaxHazardRateCL As Double, MaxX As Double
        Public MaxY As Double, Method As Integer, MedianLifes() As Double, Min As Double
        Public MinHazardRate As Double, MinHazardRateCL As Double, MinRelChange As Double
        Public MinX As Double, MinY As Double, MidpointProbability As Double, SampleCount As Integer, NDMaxX As Double
        Public Nobs As Integer, NMC As Integer, NumGroups As Integer, NumMedianLifes As Integer
        Public NumPercentiles As Integer, NumRelTimes As Integer, NumRowsCensor As Integer, NumRowsFail As Integer
        Public NumTests As Integer, NumVars As Integer, OverAllMax As Double
        Public PlotSize As Integer, MeanCalcType As ZENDEZO.Enums._KMMeanCalcType
        Public UserMaxTimeValue As Double
        Public RandProb() As Double, RelTimes() As Double, SurvivalTimeScale As Double, Percentiles() As Double
        Public DescPercentiles() As Double, SumRowsCensor As Double, SumRowsFail As Double
        Public TimeName As String, TimePos As Integer, TimeVar As Integer, Time0Min As Double
        Public Time0Name As String, Time0Pos As Integer, Time0Var As Integer, TMax As Double
        Public TMaxCensor As Double, TMaxFail As Double, TMin As Double, TMinCensor As Double
        Public TMinFail As Double, TMinMaxFlag As Integer, UnKnownType As Integer, ValueLabels As Integer
        ''' <summary>
        ''' Vars and ValueTypes have element types from other modules. Clone rebuilds them element
        ''' by element and depends on each element type having a Clone that casts back to it.
        ''' </summary>
        Public Vars() As Factors.FactorType, ValueTypes() As Values.ValueType
        ''' <summary>
        ''' KMGroups is an array of KMGroupType records and is copied group by group. ZTable is a
        ''' two-dimensional Double array and ZTableSet is a three-dimensional one; both are copied
        ''' whole with Array.Clone.
        ''' </summary>
        Public KMGroups() As KMGroupType, ZAlpha As Double, ZTable(,) As Double, ZTableSet(,,) As Double
        ''' <summary>
        ''' Both seed fields are copied by Clone, so a clone carries the same RandomSeed value and
        ''' SeedWasGenerated flag as its source.
        ''' </summary>
        Public RandomSeed As Double, SeedWasGenerated As Boolean

        ''' <summary>
        ''' Clone builds the copy in declaration order. It assigns scalars and strings, duplicates
        ''' each array that is not Nothing, rebuilds the arrays of records element by element, and
        ''' calls Clone on the five DistTitleType fields and on LinePlotParameters. The result comes
        ''' back boxed as Object.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New KMType
            X.BandWidth = BandWidth
            X.BandWidthAmt = BandWidthAmt
            X.BandWidthType = BandWidthType
            X.CensorPos = CensorPos
            X.CensorName = CensorName
            X.CensorVar = CensorVar
            X.CCensor = CCensor
            X.CFail = CFail
            X.CLAlpha = CLAlpha
            X.CLAlphaStr = CLAlphaStr
            X.CL_Type = CL_Type
            ' Every array copy in this method follows one pattern. An array that is Nothing in the
            ' source stays Nothing in the copy, and any other array, including an empty one,
            ' becomes a new instance of the same length.
            If (Not (CensorScores) Is Nothing) Then X.CensorScores = CType(CensorScores.Clone(), Double())
            If (Not (CSProb) Is Nothing) Then X.CSProb = CType(CSProb.Clone(), Double())
            X.DoublePrecision = DoublePrecision
            X.FlipCons = FlipCons
            X.FmtTime = FmtTime
            X.FmtChi2 = FmtChi2
            X.FmtPct = FmtPct
            X.FmtRatio = FmtRatio
            X.FormError = FormError
            X.FreqName = FreqName
            X.FreqPos = FreqPos
            X.FreqVar = FreqVar
            X.GroupCount = GroupCount
            ' Array.Clone makes only a shallow copy of an Object array. The copy is a new array,
            ' but any reference-type objects in its elements are shared with the source.
            If (Not (Group) Is Nothing) Then X.Group = CType(Group.Clone(), Object())
            If (Not (GroupLabels) Is Nothing) Then X.GroupLabels = CType(GroupLabels.Clone(), String())
            If (Not (GroupLastObs) Is Nothing) Then X.GroupLastObs = CType(GroupLastObs.Clone(), Integer())
            X.GroupName = GroupName
            X.GroupPos = GroupPos
            X.GroupVar = GroupVar
            If (Not (GOrder) Is Nothing) Then X.GOrder = CType(GOrder.Clone(), Integer())
            ' Ub1, Ub2, i and j are declared once and reused by later loops. Each loop assigns its
            ' own start and end values before it runs, so nothing carries over from one loop to
            ' the next.
            Dim Ub1, i, Ub2, j As Integer
            ' For example, a 3 by 3 table gives Ub1 = 2 and Ub2 = 2. ReDim creates a copy of the
            ' same shape, and the nested loops make nine HazRatType.Clone calls, working row by
            ' row.
            If (Not (HazardRatioTable) Is Nothing) Then
                Ub1 = HazardRatioTable.GetUpperBound(0)
                Ub2 = HazardRatioTable.GetUpperBound(1)
                ' ReDim has to come before the loops, because X.HazardRatioTable is still Nothing
                ' at this point. ReDim also matches the copy's bounds to the source's, so indexing
                ' (i, j) stays within range.
                ReDim X.HazardRatioTable(Ub1, Ub2)
                For i = 0 To Ub1
                    For j = 0 To Ub2
                        X.HazardRatioTable(i, j) = CType(HazardRatioTable(i, j).Clone(), HazRatType)
                    Next
                Next
            End If
            X.HazardCLMax = HazardCLMax
            X.HazardCLMin = HazardCLMin
            X.HazardMax = HazardMax
            X.HazardMin = HazardMin
            X.HazardVarType = HazardVarType
            ' These hazard arrays hold Doubles, so one Array.Clone per array gives an independent
            ' copy with the same dimensions. No element-by-element loop is needed for them.
            If (Not (HazardRatios) Is Nothing) Then X.HazardRatios = CType(HazardRatios.Clone(), Double(,))
            If (Not (HRCLU) Is Nothing) Then X.HRCLU = CType(HRCLU.Clone(), Double(,))
            If (Not (HazardRatioLowerLimits) Is Nothing) Then X.HazardRatioLowerLimits = CType(HazardRatioLowerLimits.Clone(), Double(,))
            If (Not (HazardRatioVariances) Is Nothing) Then X.HazardRatioVariances = CType(HazardRatioVariances.Clone(), Double(,))
            If (Not (HazNP) Is Nothing) Then X.HazNP = CType(HazNP.Clone(), Double(,))
            If (Not (HazNPCLU) Is Nothing) Then X.HazNPCLU = CType(HazNPCLU.Clone(), Double(,))
            If (Not (HazNPCLL) Is Nothing) Then X.HazNPCLL = CType(HazNPCLL.Clone(), Double(,))
            If (Not (HazNPV) Is Nothing) Then X.HazNPV = CType(HazNPV.Clone(), Double(,))
            X.HazardTimeScale = HazardTimeScale
            X.IndPlots = IndPlots
            X.Kernel = Kernel
            ' Each title is cloned unconditionally. DistTitleType.Clone only copies strings and an
            ' integer, so it works even on a default instance.
            X.LFailure = CType(LFailure.Clone(), DistTitleType)
            X.LFailureTime = CType(LFailureTime.Clone(), DistTitleType)
            X.LHazardFunction = CType(LHazardFunction.Clone(), DistTitleType)
            X.LHazardRate = CType(LHazardRate.Clone(), DistTitleType)
            X.LSurvival = CType(LSurvival.Clone(), DistTitleType)
            ' Cloning LinePlotParameters means changing the copy's GroupClr, GroupLnWd,
            ' GroupLnType or ProbDistFlag arrays leaves the source's plot settings unchanged.
            X.LinePlotParameters = CType(LinePlotParameters.Clone(), LinePlotParmsType)
            X.LifeTimeScale = LifeTimeScale
            X.Max = Max
            X.MaxColUsed = MaxColUsed
            X.MaxHazardRate = MaxHazardRate
            X.MaxHazardRateCL = MaxHazardRateCL
            X.MaxX = MaxX
            X.MaxY = MaxY
            X.Method = Method
            If (Not (MedianLifes) Is Nothing) Then X.MedianLifes = CType(MedianLifes.Clone(), Double())
            X.Min = Min
            X.MinHazardRate = MinHazardRate
            X.MinHazardRateCL = MinHazardRateCL
            X.MinRelChange = MinRelChange
            X.MinX = MinX
            X.MinY = MinY
            X.MidpointProbability = MidpointProbability
            X.SampleCount = SampleCount
            X.NDMaxX = NDMaxX
            X.Nobs = Nobs
            X.NMC = NMC
            X.NumGroups = NumGroups
            X.NumMedianLifes = NumMedianLifes
            X.NumPercentiles = NumPercentiles
            X.NumRelTimes = NumRelTimes
            X.NumRowsCensor = NumRowsCensor
            X.NumRowsFail = NumRowsFail
            X.NumTests = NumTests
            X.NumVars = NumVars
            X.OverAllMax = OverAllMax
            X.PlotSize = PlotSize
            X.MeanCalcType = MeanCalcType
            X.UserMaxTimeValue = UserMaxTimeValue
            If (Not (RandProb) Is Nothing) Then X.RandProb = CType(RandProb.Clone(), Double())
            If (Not (RelTimes) Is Nothing) Then X.RelTimes = CType(RelTimes.Clone(), Double())
            X.SurvivalTimeScale = SurvivalTimeScale
            If (Not (Percentiles) Is Nothing) Then X.Percentiles = CType(Percentiles.Clone(), Double())
            If (Not (DescPercentiles) Is Nothing) Then X.DescPercentiles = CType(DescPercentiles.Clone(), Double())
            X.SumRowsCensor = SumRowsCensor
            X.SumRowsFail = SumRowsFail
            X.TimeName = TimeName
            X.TimePos = TimePos
            X.TimeVar = TimeVar
            X.Time0Min = Time0Min
            X.Time0Name = Time0Name
            X.Time0Pos = Time0Pos
            X.Time0Var = Time0Var
            X.TMax = TMax
            X.TMaxCensor = TMaxCensor
            X.TMaxFail = TMaxFail
            X.TMin = TMin
            X.TMinCensor = TMinCensor
            X.TMinFail = TMinFail
            X.TMinMaxFlag = TMinMaxFlag
            X.UnKnownType = UnKnownType
            X.ValueLabels = ValueLabels
            ' The single counter c serves the Vars, ValueTypes and KMGroups loops in turn. Each
            ' loop sets c from its own array's upper bound first, and j is reused as the index.
            Dim c As Integer
            ' For example, a Vars array with upper bound 4 gives c = 4. ReDim creates five slots,
            ' and the loop makes five FactorType.Clone calls, at indices 0 through 4.
            If (Not (Vars) Is Nothing) Then
                c = Vars.GetUpperBound(0)
                ReDim X.Vars(c)
                For j = 0 To c
                    X.Vars(j) = CType(Vars(j).Clone(), Factors.FactorType)
                Next
            End If
            If (Not (ValueTypes) Is Nothing) Then
                c = ValueTypes.GetUpperBound(0)
                ReDim X.ValueTypes(c)
                For j = 0 To c
                    X.ValueTypes(j) = CType(ValueTypes(j).Clone(), Values.ValueType)
                Next
            End If
            ' Each KMGroupType.Clone also copies that group's MeanMaxTime, RMST and RMTL arrays,
            ' so the copied groups share none of those three arrays with the source.
            If (Not (KMGroups) Is Nothing) Then
                c = KMGroups.GetUpperBound(0)
                ReDim X.KMGroups(c)
                For j = 0 To c
                    X.KMGroups(j) = CType(KMGroups(j).Clone(), KMGroupType)
                Next
            End If
            X.ZAlpha = ZAlpha
            If (Not (ZTable) Is Nothing) Then X.ZTable = CType(ZTable.Clone(), Double(,))
            ' Array.Clone copies all cells of a three-dimensional array and keeps each of its
            ' dimensions. A 2 by 3 by 4 source gives a 24-cell copy of the same shape.
            If (Not (ZTableSet) Is Nothing) Then X.ZTableSet = CType(ZTableSet.Clone(), Double(,,))
            X.RandomSeed = RandomSeed
            X.SeedWasGenerated = SeedWasGenerated
            Return X
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure

    ''' <summary>
    ''' This structure has no Clone and no Serializable attribute, so copies are made by plain
    ''' assignment. Every field except DataType is a number or a String, so those fields become
    ''' independent values in the copy.
    ''' </summary>
    Public Structure RunningTotals
        Public DataKind, SubgroupCount As Integer
        Public SourceName As String
        Public PlotCount, RowLimit, Precision As Integer
        Public CenterLine, SigmaValue, LowerCutoff, UpperCutoff As Double
        Public ShowBands, ShowTrend, ShowPoints, ShowLegend As Integer
        Public Caption As String
        Public Colour As Integer
        Public Footer As String
        Public Width As Integer
        Public Title As String
        Public Height, Dpi, Border, Margin, Gap, Padding, Orientation As Integer
        Public Scale As Double
        Public Format As String
        Public Style As Integer
        Public Legend As String
        Public Order As Integer
        Public DataType As Values.DataKind
    End Structure
    'Row Range Type
    <Serializable()> Public Structure RowRangeType
        Implements ICloneable
        ''' <summary>
        ''' Method and the row bounds are plain integers and copy by value. Nothing in this
        ''' structure enforces an order between FirstRow and LastRow or between First and Last.
        ''' </summary>
        Public Method, LastRow, FirstRow, N, Last, First As Integer
        Public rowList As String
        Public NumSegments As Integer
        ''' <summary>
        ''' rFirst and RLast are the two array fields. Clone gives the copy separate instances of
        ''' both, and nothing here checks their lengths against NumSegments or against each other.
        ''' </summary>
        Public rFirst(), RLast() As Integer

        ''' <summary>
        ''' Clone assigns the integer fields and rowList, then duplicates the two segment arrays.
        ''' QcParmsType.Clone calls it for CalcRows and ChartRows, so each copied parameter set gets
        ''' its own segment arrays.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New RowRangeType()
            X.Method = Method
            X.LastRow = LastRow
            X.FirstRow = FirstRow
            X.N = N
            X.Last = Last
            X.First = First
            X.rowList = rowList
            X.NumSegments = NumSegments
            ' An array is copied only if it is set. A range whose rFirst is set but whose RLast is
            ' Nothing keeps that same pattern in its copy.
            If (Not (rFirst) Is Nothing) Then X.rFirst = CType(rFirst.Clone(), Integer())
            If (Not (RLast) Is Nothing) Then X.RLast = CType(RLast.Clone(), Integer())
            Return X
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    'Row Range Extended Type
    <Serializable()> Public Structure RowRangeExtType
        Implements ICloneable
        Public Method, RowKeepMethod, LastRow, FirstRow, N, Last, First As Integer
        Public rowList As String
        Public NumSegments As Integer
        ''' <summary>
        ''' This structure has four Integer arrays: the two segment arrays plus a held pair. Clone
        ''' copies each one separately, so the held pair in the copy does not share storage with the
        ''' live pair.
        ''' </summary>
        Public rFirst(), RLast(), rFirstHold(), RLastHold() As Integer
        Public KeepRowsVar As Integer
        Public KeepRowsVarFormat As String
        Public KeepRowsVarDataType As Values.DataKind
        Public KeepRowsValue As String
        Public RemoveRowsVar As Integer
        Public RemoveRowsVarFormat As String
        Public RemoveRowsVarDataType As Values.DataKind
        ''' <summary>
        ''' Each keep or remove filter uses four fields: a variable number, a format String, a
        ''' DataKind and a value String. Clone copies all eight of these fields.
        ''' </summary>
        Public RemoveRowsValue As String

        ''' <summary>
        ''' Clone copies the scalars and the keep and remove settings first, then the four arrays.
        ''' Each step writes a separate field, so the order does not matter. QCXbarParmsType.Clone
        ''' relies on this for its CalcRows and ChartRows fields.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New RowRangeExtType()
            X.Method = Method
            X.RowKeepMethod = RowKeepMethod
            X.LastRow = LastRow
            X.FirstRow = FirstRow
            X.N = N
            X.Last = Last
            X.First = First
            X.rowList = rowList
            X.NumSegments = NumSegments

            X.KeepRowsVar = KeepRowsVar
            X.KeepRowsVarFormat = KeepRowsVarFormat
            X.KeepRowsVarDataType = KeepRowsVarDataType
            X.KeepRowsValue = KeepRowsValue
            X.RemoveRowsVar = RemoveRowsVar
            X.RemoveRowsVarFormat = RemoveRowsVarFormat
            X.RemoveRowsVarDataType = RemoveRowsVarDataType
            X.RemoveRowsValue = RemoveRowsValue

            ' The four array copies are independent of one another. If only rFirstHold and
            ' RLastHold are set, the copy has those two and keeps Nothing for rFirst and RLast.
            If (Not (rFirst) Is Nothing) Then X.rFirst = CType(rFirst.Clone(), Integer())
            If (Not (RLast) Is Nothing) Then X.RLast = CType(RLast.Clone(), Integer())
            If (Not (rFirstHold) Is Nothing) Then X.rFirstHold = CType(rFirstHold.Clone(), Integer())
            If (Not (RLastHold) Is Nothing) Then X.RLastHold = CType(RLastHold.Clone(), Integer())
            Return X
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure

    ''' <summary>
    ''' This is a large parameter and result record made of scalars, strings, arrays of values,
    ''' Object arrays, a two-dimensional array of LimitsType, and two nested RowRangeType fields.
    ''' Its Clone copies each of these in the way that suits its kind.
    ''' </summary>
    <Serializable()> Public Structure QcParmsType
        Implements ICloneable

        'General Section
        Public DataStructureType As Integer
        Public MName, DFmt As String

        'Global Section
        Public Program, ChartType As Integer
        Public ReportSubTitle, PlotSubtitle As String

        'Main Header Section
        Public showCusum As Integer, CusumH As Double, CuSumK As Double, CuSumRestart As Integer
        Public Count() As Integer
        Public LabelLines As Integer, LabelFmt As String
        Public EwmaFlag, ShowEwmaXbar, ShowMA, MaWidth, ShowEwmaR As Integer
        Public Ewma As Double
        ''' <summary>
        ''' LimitBins is a two-dimensional array of LimitsType records and is copied one cell at a
        ''' time. bincount and capcount hold Doubles and are each copied whole with Array.Clone.
        ''' </summary>
        Public capcount() As Double, LimitBins(,) As LimitsType, bincount(,) As Double, LabelVar As Integer
        Public LabelVarFormat As String
        Public LabelVarDataType As Values.DataKind
        ''' <summary>
        ''' CalcRows and ChartRows are separate RowRangeType values. Clone copies each one through
        ''' its own Clone, so changing the chart range in a copy never changes the calculation range
        ''' or the source.
        ''' </summary>
        Public First, Last As Integer, CalcRows As RowRangeType, ChartRows As RowRangeType
        Public OoCsymbol, iCsymbol, Datasymbol, ShowLowerLimit As Integer

        'New QC Color/Line Width/ Line Width
        Public DataOutlineClr, DataFillClr, ooCOutlineClr, ICOutlineClr, ooCfillClr, ConnectClr, ICfillClr As Integer
        Public PrimaryClr, SecondaryClr, MeanClr, TrendClr, SpecClr, ZoneClr, NormalClr, HistoClr As Integer
        Public ObservationIds() As Integer
        Public DataOutlineLnWd, OoCOutlineLnWd, ICOutlineLnWd, ConnectLnWd, PrimaryLnWd, SecondaryLnWd, MeanLnWd, TrendLnWd As Integer
        Public SpecLnWd, ZoneLnWd, NormalLnWd, HistoLnWd As Integer
        Public shownormal, normalcount, LowerSpecFlag, showHistoSpecs As Integer
        Public UpperSpecFlag, TargetFlag As Integer
        Public XCenter(), rcenter() As Double, LowerSpec As Double, arbar(), brbar() As Double
        Public axbar(), ScaledXBarHigh() As Double, UpperSpec, Target As Double, XSigma(), rsigma() As Double
        Public PrimaryFlag, SecondaryFlag, S1Flag As Integer, PrimaryMult, SecondaryMult, S1Mult As Double
        Public UseRuns As Integer, RunsTests() As Integer, ShowMean, showtrend, showIndData, showspecs, showzones As Integer
        Public Showruns, ShowRowLabels, showOOClabels, showCap, ShowXBARplot As Integer
        Public ShowHistogram, ShowRplot, rowvarskip As Integer, YLab, XLab, GLab As String
        Public fixedxbar, FixedSigma As Double, NumExceptions As Integer, RangeChart As Integer
        Public FixedMeanInt, FixedSigmaInt As Integer, Sigma(), Mean() As Double
        Public mincount() As Integer, MaxCount As Integer, MeanFactorF1, MeanFactorD3 As Double, obscount, NumVars As Integer, NumRows As Integer
        Public RowStart, RowStop As Integer
        Public EwmaFirstFlag As Integer, xewmamin, xewmamax As Double, MovingAverageCount, Newma, NewmaR As Integer
        Public EwmaAdjustment, EwmaFactor As Double
        Public yLastHold, MAmin, MAmax, REWMAmin, REWMAmax As Double
        Public dsum(), nSum(), pBarLow(), pBarUp() As Double
        Public Freq(,) As Integer
        ''' <summary>
        ''' PrcntUs, PrcntLs and the Object arrays on the next lines are copied by Array.Clone,
        ''' which is shallow. Each copy is a new array, but any reference-type objects in its
        ''' elements are shared with the source.
        ''' </summary>
        Public PrcntUs(), PrcntLs() As Object, cl3Lower(), cl3upper() As Double, cl4lower(), cl4upper() As Double
        Public zlower(), zupper() As Object, CpkFirst(), CpkSecond(), ztarget(), cpk() As Object, CapabilityCp() As Object
        Public cpkUpper(), cpkLower(), cpLower(), cpUpper() As Object, xbarLow(), xbarUp() As Double, xbar2Low(), xbar2Up() As Double
        Public rbarLow(), rbarUp() As Double, sbarLow(), sbarUp() As Double
        Public StdDeviations() As Double, CoefficientsOfVariation() As Double
        Public XBarMin, XBarMax, XLimitsMin, XLimitsMax As Double, SegmentIndex As Integer

        ''' <summary>
        ''' Clone goes through the fields in declaration order. Arrays that are not Nothing are
        ''' duplicated, nested records are cloned, and everything else is assigned. A field added to
        ''' this structure needs a matching line here.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New QcParmsType
            X.DataStructureType = DataStructureType
            X.MName = MName
            X.DFmt = DFmt
            X.Program = Program
            X.ChartType = ChartType
            X.ReportSubTitle = ReportSubTitle
            X.PlotSubtitle = PlotSubtitle

            X.showCusum = showCusum
            X.CusumH = CusumH
            X.CuSumK = CuSumK
            X.CuSumRestart = CuSumRestart

            If (Not (Count) Is Nothing) Then X.Count = CType(Count.Clone(), Integer())

            X.LabelLines = LabelLines
            X.LabelFmt = LabelFmt
            X.EwmaFlag = EwmaFlag
            X.ShowEwmaXbar = ShowEwmaXbar
            X.ShowMA = ShowMA
            X.MaWidth = MaWidth
            X.ShowEwmaR = ShowEwmaR

            X.Ewma = Ewma
            If (Not (capcount) Is Nothing) Then X.capcount = CType(capcount.Clone(), Double())
            ' Ub1, Ub2, i and j are used only for the LimitBins loop below. Each of the other
            ' arrays is copied with a single Array.Clone.
            Dim Ub1, i, Ub2, j As Integer
            ' For example, a 2 by 5 LimitBins gives Ub1 = 1 and Ub2 = 4. ReDim creates the same
            ' shape, and the nested loops make ten LimitsType.Clone calls, one for each Upper and
            ' Lower pair.
            If (Not (LimitBins) Is Nothing) Then
                Ub1 = LimitBins.GetUpperBound(0)
                Ub2 = LimitBins.GetUpperBound(1)
                ' ReDim has to run before the loops, because the copy's LimitBins starts as
                ' Nothing and assigning to a cell of Nothing would throw NullReferenceException.
                ReDim X.LimitBins(Ub1, Ub2)
                For i = 0 To Ub1
                    For j = 0 To Ub2
                        X.LimitBins(i, j) = CType(LimitBins(i, j).Clone(), LimitsType)
                    Next
                Next
            End If
            If (Not (bincount) Is Nothing) Then X.bincount = CType(bincount.Clone(), Double(,))
            X.LabelVar = LabelVar
            X.LabelVarFormat = LabelVarFormat

            X.LabelVarDataType = LabelVarDataType
            X.First = First
            X.Last = Last

            ' Both row ranges are cloned unconditionally. RowRangeType.Clone handles the case
            ' where its segment arrays are Nothing, so this also works on a default range.
            X.CalcRows = CType(CalcRows.Clone(), RowRangeType)
            X.ChartRows = CType(ChartRows.Clone(), RowRangeType)

            X.OoCsymbol = OoCsymbol
            X.iCsymbol = iCsymbol
            X.Datasymbol = Datasymbol
            X.ShowLowerLimit = ShowLowerLimit

            'New QC Color/Line Width/ Line Width
            X.DataOutlineClr = DataOutlineClr
            X.DataFillClr = DataFillClr
            X.ooCOutlineClr = ooCOutlineClr
            X.ICOutlineClr = ICOutlineClr

            X.ooCfillClr = ooCfillClr
            X.ConnectClr = ConnectClr
            X.ICfillClr = ICfillClr
            X.PrimaryClr = PrimaryClr

            X.SecondaryClr = SecondaryClr
            X.MeanClr = MeanClr
            X.TrendClr = TrendClr
            X.SpecClr = SpecClr

            X.ZoneClr = ZoneClr
            X.NormalClr = NormalClr
            X.HistoClr = HistoClr
            If (Not (ObservationIds) Is Nothing) Then X.ObservationIds = CType(ObservationIds.Clone(), Integer())

            X.DataOutlineLnWd = DataOutlineLnWd
            X.OoCOutlineLnWd = OoCOutlineLnWd
            X.ICOutlineLnWd = ICOutlineLnWd
            X.ConnectLnWd = ConnectLnWd
            X.PrimaryLnWd = PrimaryLnWd
            X.SecondaryLnWd = SecondaryLnWd
            X.MeanLnWd = MeanLnWd
            X.TrendLnWd = TrendLnWd

            X.SpecLnWd = SpecLnWd
            X.ZoneLnWd = ZoneLnWd
            X.NormalLnWd = NormalLnWd
            X.HistoLnWd = HistoLnWd

            X.shownormal = shownormal
            X.normalcount = normalcount
            X.LowerSpecFlag = LowerSpecFlag
            X.showHistoSpecs = showHistoSpecs
            X.UpperSpecFlag = UpperSpecFlag
            X.TargetFlag = TargetFlag
            If (Not (XCenter) Is Nothing) Then X.XCenter = CType(XCenter.Clone(), Double())
            If (Not (rcenter) Is Nothing) Then X.rcenter = CType(rcenter.Clone(), Double())
            X.LowerSpec = LowerSpec
            If (Not (arbar) Is Nothing) Then X.arbar = CType(arbar.Clone(), Double())
            If (Not (brbar) Is Nothing) Then X.brbar = CType(brbar.Clone(), Double())
            If (Not (axbar) Is Nothing) Then X.axbar = CType(axbar.Clone(), Double())
            If (Not (ScaledXBarHigh) Is Nothing) Then X.ScaledXBarHigh = CType(ScaledXBarHigh.Clone(), Double())
            X.UpperSpec = UpperSpec
            X.Target = Target
            If (Not (XSigma) Is Nothing) Then X.XSigma = CType(XSigma.Clone(), Double())
            If (Not (rsigma) Is Nothing) Then X.rsigma = CType(rsigma.Clone(), Double())
            X.PrimaryFlag = PrimaryFlag
            X.SecondaryFlag = SecondaryFlag
            X.S1Flag = S1Flag
            X.PrimaryMult = PrimaryMult
            X.SecondaryMult = SecondaryMult
            X.S1Mult = S1Mult
            X.UseRuns = UseRuns
            If (Not (RunsTests) Is Nothing) Then X.RunsTests = CType(RunsTests.Clone(), Integer())
            X.ShowMean = ShowMean
            X.showtrend = showtrend
            X.showIndData = showIndData
            X.showspecs = showspecs
            X.showzones = showzones
            X.Showruns = Showruns
            X.ShowRowLabels = ShowRowLabels
            X.showOOClabels = showOOClabels
            X.showCap = showCap
            X.ShowXBARplot = ShowXBARplot

            X.ShowHistogram = ShowHistogram
            X.ShowRplot = ShowRplot
            X.rowvarskip = rowvarskip
            X.YLab = YLab
            X.XLab = XLab
            X.GLab = GLab
            X.fixedxbar = fixedxbar
            X.FixedSigma = FixedSigma
            X.NumExceptions = NumExceptions
            X.RangeChart = RangeChart
            X.FixedMeanInt = FixedMeanInt
            X.FixedSigmaInt = FixedSigmaInt
            If (Not (Sigma) Is Nothing) Then X.Sigma = CType(Sigma.Clone(), Double())
            If (Not (Mean) Is Nothing) Then X.Mean = CType(Mean.Clone(), Double())

            If (Not (mincount) Is Nothing) Then X.mincount = CType(mincount.Clone(), Integer())
            X.MaxCount = MaxCount
            X.MeanFactorF1 = MeanFactorF1
            X.MeanFactorD3 = MeanFactorD3
            X.obscount = obscount
            X.NumVars = NumVars
            X.NumRows = NumRows
            X.RowStart = RowStart
            X.RowStop = RowStop
            X.EwmaFirstFlag = EwmaFirstFlag
            X.xewmamin = xewmamin
            X.xewmamax = xewmamax
            X.MovingAverageCount = MovingAverageCount
            X.Newma = Newma
            X.NewmaR = NewmaR
            X.EwmaAdjustment = EwmaAdjustment
            X.EwmaFactor = EwmaFactor
            X.yLastHold = yLastHold
            X.MAmin = MAmin
            X.MAmax = MAmax
            X.REWMAmin = REWMAmin
            X.REWMAmax = REWMAmax

            If (Not (dsum) Is Nothing) Then X.dsum = CType(dsum.Clone(), Double())
            If (Not (nSum) Is Nothing) Then X.nSum = CType(nSum.Clone(), Double())
            If (Not (pBarLow) Is Nothing) Then X.pBarLow = CType(pBarLow.Clone(), Double())
            If (Not (pBarUp) Is Nothing) Then X.pBarUp = CType(pBarUp.Clone(), Double())
            If (Not (Freq) Is Nothing) Then X.Freq = CType(Freq.Clone(), Integer(,))
            ' From here on, the Object arrays are copied shallowly, as described at their
            ' declarations. The Double arrays that follow are fully independent once copied.
            If (Not (PrcntUs) Is Nothing) Then X.PrcntUs = CType(PrcntUs.Clone(), Object())
            If (Not (PrcntLs) Is Nothing) Then X.PrcntLs = CType(PrcntLs.Clone(), Object())
            If (Not (cl3Lower) Is Nothing) Then X.cl3Lower = CType(cl3Lower.Clone(), Double())
            If (Not (cl3upper) Is Nothing) Then X.cl3upper = CType(cl3upper.Clone(), Double())
            If (Not (cl4lower) Is Nothing) Then X.cl4lower = CType(cl4lower.Clone(), Double())
            If (Not (cl4upper) Is Nothing) Then X.cl4upper = CType(cl4upper.Clone(), Double())
            If (Not (zlower) Is Nothing) Then X.zlower = CType(zlower.Clone(), Object())
            If (Not (zupper) Is Nothing) Then X.zupper = CType(zupper.Clone(), Object())
            If (Not (CpkFirst) Is Nothing) Then X.CpkFirst = CType(CpkFirst.Clone(), Object())
            If (Not (CpkSecond) Is Nothing) Then X.CpkSecond = CType(CpkSecond.Clone(), Object())
            If (Not (ztarget) Is Nothing) Then X.ztarget = CType(ztarget.Clone(), Object())
            If (Not (cpk) Is Nothing) Then X.cpk = CType(cpk.Clone(), Object())
            If (Not (CapabilityCp) Is Nothing) Then X.CapabilityCp = CType(CapabilityCp.Clone(), Object())
            If (Not (cpkUpper) Is Nothing) Then X.cpkUpper = CType(cpkUpper.Clone(), Object())
            If (Not (cpkLower) Is Nothing) Then X.cpkLower = CType(cpkLower.Clone(), Object())
            If (Not (cpLower) Is Nothing) Then X.cpLower = CType(cpLower.Clone(), Object())
            If (Not (cpUpper) Is Nothing) Then X.cpUpper = CType(cpUpper.Clone(), Object())


            If (Not (xbarLow) Is Nothing) Then X.xbarLow = CType(xbarLow.Clone(), Double())
            If (Not (xbarUp) Is Nothing) Then X.xbarUp = CType(xbarUp.Clone(), Double())
            If (Not (xbar2Low) Is Nothing) Then X.xbar2Low = CType(xbar2Low.Clone(), Double())
            If (Not (xbar2Up) Is Nothing) Then X.xbar2Up = CType(xbar2Up.Clone(), Double())
            If (Not (rbarLow) Is Nothing) Then X.rbarLow = CType(rbarLow.Clone(), Double())
            If (Not (rbarUp) Is Nothing) Then X.rbarUp = CType(rbarUp.Clone(), Double())
            If (Not (sbarLow) Is Nothing) Then X.sbarLow = CType(sbarLow.Clone(), Double())
            If (Not (sbarUp) Is Nothing) Then X.sbarUp = CType(sbarUp.Clone(), Double())

            If (Not (StdDeviations) Is Nothing) Then X.StdDeviations = CType(StdDeviations.Clone(), Double())
            If (Not (CoefficientsOfVariation) Is Nothing) Then X.CoefficientsOfVariation = CType(CoefficientsOfVariation.Clone(), Double())
            X.XBarMin = XBarMin
            X.XBarMax = XBarMax
            X.XLimitsMin = XLimitsMin
            X.XLimitsMax = XLimitsMax
            ' SegmentIndex is the last field copied. After this, the copy matches the source in
            ' every field declared in this structure.
            X.SegmentIndex = SegmentIndex

            Return X
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    <Serializable()> Partial Public Structure QCXbarParmsType
        Implements ICloneable

        'General Section
        Public DataStructureType As Integer
        ''' <summary>
        ''' Apart from the extra fields it adds, this structure declares the same fields as
        ''' QcParmsType. The differences are CuSumStart, the input, subgroup, point-label, stage and
        ''' R fields, the keep and remove filters, and RowRangeExtType instead of RowRangeType for
        ''' the two row ranges.
        ''' </summary>
        Public MName, DFmt As String

        'Global Section
        Public Program, ChartType As Integer
        Public ReportSubTitle, PlotSubtitle As String

        'Main Header Section
        Public showCusum As Integer, CusumH As Double, CuSumK As Double, CuSumStart As Integer, CuSumRestart As Integer
        Public Count() As Integer
        Public LabelLines As Integer, LabelFmt As String
        Public EwmaFlag, ShowEwmaXbar, ShowMA, MaWidth, ShowEwmaR As Integer
        Public Ewma As Double
        Public capcount() As Double, LimitBins(,) As LimitsType, bincount(,) As Double, LabelVar As Integer

        Public LabelVarFormat As String
        ''' <summary>
        ''' Each variable setting here uses three fields: a variable number, a format String and a
        ''' Values.DataKind. Clone copies all three for each setting.
        ''' </summary>
        Public InputType, RespVar As Integer, RespVarFormat As String
        Public RespVarDataType As Values.DataKind
        Public SubgroupType, SubgroupVar As Integer, SubgroupVarFormat As String
        Public SubgroupVarDataType As Values.DataKind
        Public SubgroupSize As Integer
        Public PointLabelVar As Integer, PointLabelVarFormat As String
        Public PointLabelVarDataType As Values.DataKind
        Public PointLabelUpperVar As Integer, PointLabelUpperVarFormat As String
        Public PointLabelUpperVarDataType As Values.DataKind
        Public StageVar As Integer, StageVarFormat As String
        Public StageVarDataType As Values.DataKind
        Public RSpecType As Integer, RValues As String
        Public RVar As Integer, RVarFormat As String
        Public RVarDataType As Values.DataKind
        Public PrimaryRMult As Double, SecondaryRMult As Double
        Public StageType, StagesSpecType As Integer
        ''' <summary>
        ''' There are eight filter groups: keep and remove, for calculation and chart, for single
        ''' and multiple. Each group has four fields (variable, format, DataKind and value), and
        ''' Clone copies every one of them.
        ''' </summary>
        Public KeepRowsCalcOneVar As Integer, KeepRowsCalcOneVarFormat As String
        Public KeepRowsCalcOneVarDataType As Values.DataKind, KeepRowsCalcOneVal As String
        Public RemoveRowsCalcOneVar As Integer, RemoveRowsCalcOneVarFormat As String
        Public RemoveRowsCalcOneVarDataType As Values.DataKind, RemoveRowsCalcOneVal As String
        Public KeepRowsChartOneVar As Integer, KeepRowsChartOneVarFormat As String
        Public KeepRowsChartOneVarDataType As Values.DataKind, KeepRowsChartOneVal As String
        Public RemoveRowsChartOneVar As Integer, RemoveRowsChartOneVarFormat As String
        Public RemoveRowsChartOneVarDataType As Values.DataKind, RemoveRowsChartOneVal As String
        Public KeepRowsCalcMultVar As Integer, KeepRowsCalcMultVarFormat As String
        Public KeepRowsCalcMultVarDataType As Values.DataKind, KeepRowsCalcMultVal As String
        Public RemoveRowsCalcMultVar As Integer, RemoveRowsCalcMultVarFormat As String
        Public RemoveRowsCalcMultVarDataType As Values.DataKind, RemoveRowsCalcMultVal As String
        Public KeepRowsChartMultVar As Integer, KeepRowsChartMultVarFormat As String
        Public KeepRowsChartMultVarDataType As Values.DataKind, KeepRowsChartMultVal As String
        Public RemoveRowsChartMultVar As Integer, RemoveRowsChartMultVarFormat As String
        Public RemoveRowsChartMultVarDataType As Values.DataKind, RemoveRowsChartMultVal As String
        ''' <summary>
        ''' CalcRows and ChartRows are RowRangeExtType here. Cloning them also copies their held
        ''' segment arrays and their own keep and remove settings.
        ''' </summary>
        Public First, Last As Integer, CalcRows As RowRangeExtType, ChartRows As RowRangeExtType
        Public OoCsymbol, iCsymbol, Datasymbol, ShowLowerLimit As Integer

        'New QC Color/Line Width/ Line Width
        Public DataOutlineClr, DataFillClr, ooCOutlineClr, ICOutlineClr, ooCfillClr, ConnectClr, ICfillClr As Integer
        Public PrimaryClr, SecondaryClr, MeanClr, TrendClr, SpecClr, ZoneClr, NormalClr, HistoClr As Integer
        Public ObservationIds() As Integer
        Public DataOutlineLnWd, OoCOutlineLnWd, ICOutlineLnWd, ConnectLnWd, PrimaryLnWd, SecondaryLnWd, MeanLnWd, TrendLnWd As Integer
        Public SpecLnWd, ZoneLnWd, NormalLnWd, HistoLnWd As Integer
        Public shownormal, normalcount, LowerSpecFlag, showHistoSpecs As Integer
        Public UpperSpecFlag, TargetFlag As Integer
        Public XCenter(), rcenter() As Double, LowerSpec As Double, arbar(), brbar() As Double
        Public axbar(), ScaledXBarHigh() As Double, UpperSpec, Target As Double, XSigma(), rsigma() As Double
        Public PrimaryFlag, SecondaryFlag, S1Flag As Integer, PrimaryMult, SecondaryMult, S1Mult As Double
        Public UseRuns As Integer, RunsTests() As Integer, ShowMean, showtrend, showIndData, showspecs, showzones As Integer
        Public Showruns, ShowRowLabels, showOOClabels, showCap, ShowXBARplot As Integer
        Public ShowHistogram, ShowRplot, rowvarskip As Integer, YLab, XLab, GLab As String
        Public fixedxbar, FixedSigma As Double, NumExceptions As Integer, RangeChart As Integer
        Public FixedMeanInt, FixedSigmaInt As Integer, Sigma(), Mean() As Double
        Public mincount() As Integer, MaxCount As Integer, MeanFactorF1, MeanFactorD3 As Double, obscount, NumVars As Integer, NumRows As Integer
        Public RowStart, RowStop As Integer
        Public EwmaFirstFlag As Integer, xewmamin, xewmamax As Double, MovingAverageCount, Newma, NewmaR As Integer
        Public EwmaAdjustment, EwmaFactor As Double
        Public yLastHold, MAmin, MAmax, REWMAmin, REWMAmax As Double
        Public dsum(), nSum(), pBarLow(), pBarUp() As Double
        Public Freq(,) As Integer, PrcntUs(), PrcntLs() As Object
        Public cl3Lower(), cl3upper() As Double, cl4lower(), cl4upper() As Double
        Public zlower(), zupper() As Object, CpkFirst(), CpkSecond(), ztarget(), cpk() As Object, CapabilityCp() As Object
        Public cpkUpper(), cpkLower(), cpLower(), cpUpper() As Object, xbarLow(), xbarUp() As Double
        Public xbar2Low(), xbar2Up() As Double
        Public rbarLow(), rbarUp() As Double, sbarLow(), sbarUp() As Double
        Public StdDeviations() As Double, CoefficientsOfVariation() As Double
        Public XBarMin, XBarMax, XLimitsMin, XLimitsMax As Double, SegmentIndex As Integer

        ''' <summary>
        ''' Clone follows the same steps as QcParmsType.Clone for the fields the two structures
        ''' share. It also copies CuSumStart, the subgroup, point-label, stage and R settings, and
        ''' the eight keep and remove filter groups, each of which keeps its own variable, format,
        ''' DataKind and value.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New QCXbarParmsType()
            X.DataStructureType = DataStructureType
            X.MName = MName
            X.DFmt = DFmt
            X.Program = Program
            X.ChartType = ChartType
            X.ReportSubTitle = ReportSubTitle
            X.PlotSubtitle = PlotSubtitle
            X.showCusum = showCusum
            X.CusumH = CusumH
            X.CuSumK = CuSumK
            X.CuSumRestart = CuSumRestart
            ' CuSumStart has no counterpart in QcParmsType. Copying it here keeps it from being
            ' reset to zero in a clone.
            X.CuSumStart = CuSumStart
            If (Not (Count) Is Nothing) Then X.Count = CType(Count.Clone(), Integer())
            X.LabelLines = LabelLines
            X.LabelFmt = LabelFmt
            X.EwmaFlag = EwmaFlag
            X.ShowEwmaXbar = ShowEwmaXbar
            X.ShowMA = ShowMA
            X.MaWidth = MaWidth
            X.ShowEwmaR = ShowEwmaR
            X.Ewma = Ewma
            If (Not (capcount) Is Nothing) Then X.capcount = CType(capcount.Clone(), Double())
            Dim Ub1, i, Ub2, j As Integer
            ' The LimitBins copy works exactly as in QcParmsType.Clone. The nested loops call
            ' LimitsType.Clone once for each cell, after ReDim has given the copy the source's
            ' bounds.
            If (Not (LimitBins) Is Nothing) Then
                Ub1 = LimitBins.GetUpperBound(0)
                Ub2 = LimitBins.GetUpperBound(1)
                ReDim X.LimitBins(Ub1, Ub2)
                For i = 0 To Ub1
                    For j = 0 To Ub2
                        X.LimitBins(i, j) = CType(LimitBins(i, j).Clone(), LimitsType)
                    Next
                Next
            End If
            If (Not (bincount) Is Nothing) Then X.bincount = CType(bincount.Clone(), Double(,))
            X.LabelVar = LabelVar
            X.LabelVarFormat = LabelVarFormat
            X.InputType = InputType
            X.RespVar = RespVar
            X.RespVarFormat = RespVarFormat
            X.RespVarDataType = RespVarDataType
            X.SubgroupType = SubgroupType
            X.SubgroupVar = SubgroupVar
            X.SubgroupVarFormat = SubgroupVarFormat
            X.SubgroupVarDataType = SubgroupVarDataType
            X.SubgroupSize = SubgroupSize
            X.PointLabelVar = PointLabelVar
            X.PointLabelVarFormat = PointLabelVarFormat
            X.PointLabelVarDataType = PointLabelVarDataType
            X.PointLabelUpperVar = PointLabelUpperVar
            X.PointLabelUpperVarFormat = PointLabelUpperVarFormat
            X.PointLabelUpperVarDataType = PointLabelUpperVarDataType

            X.StageVar = StageVar
            X.StageVarFormat = StageVarFormat

            X.StageVarDataType = StageVarDataType

            X.RSpecType = RSpecType
            X.RValues = RValues
            X.RVar = RVar
            X.RVarFormat = RVarFormat

            X.RVarDataType = RVarDataType
            X.PrimaryRMult = PrimaryRMult
            X.SecondaryRMult = SecondaryRMult

            X.StageType = StageType
            X.StagesSpecType = StagesSpecType

            ' The filter groups are copied in the same order as they are declared: calculation
            ' single, chart single, calculation multiple, then chart multiple. Each group copies
            ' the keep fields before the remove fields.
            X.KeepRowsCalcOneVar = KeepRowsCalcOneVar
            X.KeepRowsCalcOneVarFormat = KeepRowsCalcOneVarFormat
            X.KeepRowsCalcOneVarDataType = KeepRowsCalcOneVarDataType
            X.KeepRowsCalcOneVal = KeepRowsCalcOneVal
            X.RemoveRowsCalcOneVar = RemoveRowsCalcOneVar
            X.RemoveRowsCalcOneVarFormat = RemoveRowsCalcOneVarFormat
            X.RemoveRowsCalcOneVarDataType = RemoveRowsCalcOneVarDataType
            X.RemoveRowsCalcOneVal = RemoveRowsCalcOneVal

            X.KeepRowsChartOneVar = KeepRowsChartOneVar
            X.KeepRowsChartOneVarFormat = KeepRowsChartOneVarFormat
            X.KeepRowsChartOneVarDataType = KeepRowsChartOneVarDataType
            X.KeepRowsChartOneVal = KeepRowsChartOneVal
            X.RemoveRowsChartOneVar = RemoveRowsChartOneVar
            X.RemoveRowsChartOneVarFormat = RemoveRowsChartOneVarFormat
            X.RemoveRowsChartOneVarDataType = RemoveRowsChartOneVarDataType
            X.RemoveRowsChartOneVal = RemoveRowsChartOneVal

            X.KeepRowsCalcMultVar = KeepRowsCalcMultVar
            X.KeepRowsCalcMultVarFormat = KeepRowsCalcMultVarFormat
            X.KeepRowsCalcMultVarDataType = KeepRowsCalcMultVarDataType
            X.KeepRowsCalcMultVal = KeepRowsCalcMultVal
            X.RemoveRowsCalcMultVar = RemoveRowsCalcMultVar
            X.RemoveRowsCalcMultVarFormat = RemoveRowsCalcMultVarFormat
            X.RemoveRowsCalcMultVarDataType = RemoveRowsCalcMultVarDataType
            X.RemoveRowsCalcMultVal = RemoveRowsCalcMultVal

            X.KeepRowsChartMultVar = KeepRowsChartMultVar
            X.KeepRowsChartMultVarFormat = KeepRowsChartMultVarFormat
            X.KeepRowsChartMultVarDataType = KeepRowsChartMultVarDataType
            X.KeepRowsChartMultVal = KeepRowsChartMultVal
            X.RemoveRowsChartMultVar = RemoveRowsChartMultVar
            X.RemoveRowsChartMultVarFormat = RemoveRowsChartMultVarFormat
            X.RemoveRowsChartMultVarDataType = RemoveRowsChartMultVarDataType
            X.RemoveRowsChartMultVal = RemoveRowsChartMultVal


            X.First = First
            X.Last = Last

            ' Because RowRangeExtType.Clone copies all four of its arrays, the copied calculation
            ' and chart ranges share no segment storage with the source.
            X.CalcRows = CType(CalcRows.Clone(), RowRangeExtType)
            X.ChartRows = CType(ChartRows.Clone(), RowRangeExtType)

            X.OoCsymbol = OoCsymbol
            X.iCsymbol = iCsymbol
            X.Datasymbol = Datasymbol
            X.ShowLowerLimit = ShowLowerLimit

            'New QC Color/Line Width/ Line Width
            X.DataOutlineClr = DataOutlineClr
            X.DataFillClr = DataFillClr
            X.ooCOutlineClr = ooCOutlineClr
            X.ICOutlineClr = ICOutlineClr

            X.ooCfillClr = ooCfillClr
            X.ConnectClr = ConnectClr
            X.ICfillClr = ICfillClr
            X.PrimaryClr = PrimaryClr

            X.SecondaryClr = SecondaryClr
            X.MeanClr = MeanClr
            X.TrendClr = TrendClr
            X.SpecClr = SpecClr

            X.ZoneClr = ZoneClr
            X.NormalClr = NormalClr
            X.HistoClr = HistoClr
            If (Not (ObservationIds) Is Nothing) Then X.ObservationIds = CType(ObservationIds.Clone(), Integer())

            X.DataOutlineLnWd = DataOutlineLnWd
            X.OoCOutlineLnWd = OoCOutlineLnWd
            X.ICOutlineLnWd = ICOutlineLnWd
            X.ConnectLnWd = ConnectLnWd
            X.PrimaryLnWd = PrimaryLnWd
            X.SecondaryLnWd = SecondaryLnWd
            X.MeanLnWd = MeanLnWd
            X.TrendLnWd = TrendLnWd

            X.SpecLnWd = SpecLnWd
            X.ZoneLnWd = ZoneLnWd
            X.NormalLnWd = NormalLnWd
            X.HistoLnWd = HistoLnWd

            X.shownormal = shownormal
            X.normalcount = normalcount
            X.LowerSpecFlag = LowerSpecFlag
            X.showHistoSpecs = showHistoSpecs
            X.UpperSpecFlag = UpperSpecFlag
            X.TargetFlag = TargetFlag
            If (Not (XCenter) Is Nothing) Then X.XCenter = CType(XCenter.Clone(), Double())
            If (Not (rcenter) Is Nothing) Then X.rcenter = CType(rcenter.Clone(), Double())
            X.LowerSpec = LowerSpec
            If (Not (arbar) Is Nothing) Then X.arbar = CType(arbar.Clone(), Double())
            If (Not (brbar) Is Nothing) Then X.brbar = CType(brbar.Clone(), Double())
            If (Not (axbar) Is Nothing) Then X.axbar = CType(axbar.Clone(), Double())
            If (Not (ScaledXBarHigh) Is Nothing) Then X.ScaledXBarHigh = CType(ScaledXBarHigh.Clone(), Double())
            X.UpperSpec = UpperSpec
            X.Target = Target
            If (Not (XSigma) Is Nothing) Then X.XSigma = CType(XSigma.Clone(), Double())
            If (Not (rsigma) Is Nothing) Then X.rsigma = CType(rsigma.Clone(), Double())
            X.PrimaryFlag = PrimaryFlag
            X.SecondaryFlag = SecondaryFlag
            X.S1Flag = S1Flag
            X.PrimaryMult = PrimaryMult
            X.SecondaryMult = SecondaryMult
            X.S1Mult = S1Mult
            X.UseRuns = UseRuns
            If (Not (RunsTests) Is Nothing) Then X.RunsTests = CType(RunsTests.Clone(), Integer())
            X.ShowMean = ShowMean
            X.showtrend = showtrend
            X.showIndData = showIndData
            X.showspecs = showspecs
            X.showzones = showzones
            X.Showruns = Showruns
            X.ShowRowLabels = ShowRowLabels
            X.showOOClabels = showOOClabels
            X.showCap = showCap
            X.ShowXBARplot = ShowXBARplot
            X.ShowHistogram = ShowHistogram
            X.ShowRplot = ShowRplot
            X.rowvarskip = rowvarskip
            X.YLab = YLab
            X.XLab = XLab
            X.GLab = GLab
            X.fixedxbar = fixedxbar
            X.FixedSigma = FixedSigma
            X.NumExceptions = NumExceptions
            X.RangeChart = RangeChart
            X.FixedMeanInt = FixedMeanInt
            X.FixedSigmaInt = FixedSigmaInt
            If (Not (Sigma) Is Nothing) Then X.Sigma = CType(Sigma.Clone(), Double())
            If (Not (Mean) Is Nothing) Then X.Mean = CType(Mean.Clone(), Double())
            If (Not (mincount) Is Nothing) Then X.mincount = CType(mincount.Clone(), Integer())
            X.MaxCount = MaxCount
            X.MeanFactorF1 = MeanFactorF1
            X.MeanFactorD3 = MeanFactorD3
            X.obscount = obscount
            X.NumVars = NumVars
            X.NumRows = NumRows
            X.RowStart = RowStart
            X.RowStop = RowStop
            X.EwmaFirstFlag = EwmaFirstFlag
            X.xewmamin = xewmamin
            X.xewmamax = xewmamax
            X.MovingAverageCount = MovingAverageCount
            X.Newma = Newma
            X.NewmaR = NewmaR
            X.EwmaAdjustment = EwmaAdjustment
            X.EwmaFactor = EwmaFactor
            X.yLastHold = yLastHold
            X.MAmin = MAmin
            X.MAmax = MAmax
            X.REWMAmin = REWMAmin
            X.REWMAmax = REWMAmax
            If (Not (dsum) Is Nothing) Then X.dsum = CType(dsum.Clone(), Double())
            If (Not (nSum) Is Nothing) Then X.nSum = CType(nSum.Clone(), Double())
            If (Not (pBarLow) Is Nothing) Then X.pBarLow = CType(pBarLow.Clone(), Double())
            If (Not (pBarUp) Is Nothing) Then X.pBarUp = CType(pBarUp.Clone(), Double())
            If (Not (Freq) Is Nothing) Then X.Freq = CType(Freq.Clone(), Integer(,))
            ' As in QcParmsType, the Object arrays are copied shallowly, so their element objects
            ' are shared with the source. The Double and Integer arrays are fully independent.
            If (Not (PrcntUs) Is Nothing) Then X.PrcntUs = CType(PrcntUs.Clone(), Object())
            If (Not (PrcntLs) Is Nothing) Then X.PrcntLs = CType(PrcntLs.Clone(), Object())

            If (Not (cl3Lower) Is Nothing) Then X.cl3Lower = CType(cl3Lower.Clone(), Double())
            If (Not (cl3upper) Is Nothing) Then X.cl3upper = CType(cl3upper.Clone(), Double())
            If (Not (cl4lower) Is Nothing) Then X.cl4lower = CType(cl4lower.Clone(), Double())
            If (Not (cl4upper) Is Nothing) Then X.cl4upper = CType(cl4upper.Clone(), Double())
            If (Not (zlower) Is Nothing) Then X.zlower = CType(zlower.Clone(), Object())
            If (Not (zupper) Is Nothing) Then X.zupper = CType(zupper.Clone(), Object())
            If (Not (CpkFirst) Is Nothing) Then X.CpkFirst = CType(CpkFirst.Clone(), Object())
            If (Not (CpkSecond) Is Nothing) Then X.CpkSecond = CType(CpkSecond.Clone(), Object())
            If (Not (ztarget) Is Nothing) Then X.ztarget = CType(ztarget.Clone(), Object())
            If (Not (cpk) Is Nothing) Then X.cpk = CType(cpk.Clone(), Object())
            If (Not (CapabilityCp) Is Nothing) Then X.CapabilityCp = CType(CapabilityCp.Clone(), Object())
            If (Not (cpkUpper) Is Nothing) Then X.cpkUpper = CType(cpkUpper.Clone(), Object())
            If (Not (cpkLower) Is Nothing) Then X.cpkLower = CType(cpkLower.Clone(), Object())
            If (Not (cpLower) Is Nothing) Then X.cpLower = CType(cpLower.Clone(), Object())
            If (Not (cpUpper) Is Nothing) Then X.cpUpper = CType(cpUpper.Clone(), Object())

            If (Not (xbarLow) Is Nothing) Then X.xbarLow = CType(xbarLow.Clone(), Double())
            If (Not (xbarUp) Is Nothing) Then X.xbarUp = CType(xbarUp.Clone(), Double())
            If (Not (xbar2Low) Is Nothing) Then X.xbar2Low = CType(xbar2Low.Clone(), Double())
            If (Not (xbar2Up) Is Nothing) Then X.xbar2Up = CType(xbar2Up.Clone(), Double())
            If (Not (rbarLow) Is Nothing) Then X.rbarLow = CType(rbarLow.Clone(), Double())
            If (Not (rbarUp) Is Nothing) Then X.rbarUp = CType(rbarUp.Clone(), Double())
            If (Not (sbarLow) Is Nothing) Then X.sbarLow = CType(sbarLow.Clone(), Double())
            If (Not (sbarUp) Is Nothing) Then X.sbarUp = CType(sbarUp.Clone(), Double())

            If (Not (StdDeviations) Is Nothing) Then X.StdDeviations = CType(StdDeviations.Clone(), Double())
            If (Not (CoefficientsOfVariation) Is Nothing) Then X.CoefficientsOfVariation = CType(CoefficientsOfVariation.Clone(), Double())
            X.XBarMin = XBarMin
            X.XBarMax = XBarMax
            X.XLimitsMin = XLimitsMin

            X.XLimitsMax = XLimitsMax
            X.SegmentIndex = SegmentIndex

            Return X
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    ''' <summary>
    ''' This record holds only two Doubles. LimitBins cells and the limit fields in Xbartype are
    ''' copied through its Clone.
    ''' </summary>
    <Serializable()> Public Structure LimitsType
        Implements ICloneable
        Public Upper, Lower As Double

        ''' <summary>
        ''' Clone returns Upper and Lower in a new boxed instance. Because both fields are values,
        ''' the copy never shares anything with the source.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New LimitsType()
            X.Upper = Upper
            X.Lower = Lower
            Return X
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    <Serializable()> Public Structure Xbartype
        Implements ICloneable
        Public Row, Segment As Integer
        Public xbar, Ewmaxbar, EwmaRbar, Range, SSTotal, SD As Double
        Public Count, SsTotalCount As Integer
        ''' <summary>
        ''' Runs is the only Integer array in this structure. Clone copies it at its own length,
        ''' alongside the Xruns and Rruns counts, without checking it against them.
        ''' </summary>
        Public Runs() As Integer
        Public Xruns, Rruns As Integer
        Public RunId As String
        Public Missing As Integer
        Public MA As Double
        ''' <summary>
        ''' These nine LimitsType values are each copied through LimitsType.Clone. Each holds its
        ''' own Upper and Lower pair.
        ''' </summary>
        Public MaLimits, ExLimits, ErLimits, RSecLimits, XPriLimits, XSecLimits, XS1Limits, Rprilimits, Cusum As LimitsType
        Public NumRawData As Integer
        ''' <summary>
        ''' Clone copies RawData at whatever length it has. NumRawData is copied separately and is
        ''' not checked against that length.
        ''' </summary>
        Public RawData() As Double

        ''' <summary>
        ''' Clone assigns the numeric and String fields, copies Runs and RawData when they are set,
        ''' and clones each of the nine limit records. Changes to the copy's raw data or limits do
        ''' not reach the source.
        ''' </summary>
        Friend Function Clone() As Object
            Dim X As New Xbartype()
            X.Row = Row
            X.Segment = Segment
            X.xbar = xbar
            X.Ewmaxbar = Ewmaxbar
            X.EwmaRbar = EwmaRbar
            X.Range = Range
            X.SSTotal = SSTotal
            X.SD = SD
            X.Count = Count
            X.SsTotalCount = SsTotalCount
            If (Not (Runs) Is Nothing) Then X.Runs = CType(Runs.Clone(), Integer())
            X.Xruns = Xruns
            X.Rruns = Rruns
            X.RunId = RunId
            X.Missing = Missing
            X.MA = MA
            X.MaLimits = CType(MaLimits.Clone(), LimitsType)
            X.ExLimits = CType(ExLimits.Clone(), LimitsType)
            X.ErLimits = CType(ErLimits.Clone(), LimitsType)
            X.RSecLimits = CType(RSecLimits.Clone(), LimitsType)
            X.XPriLimits = CType(XPriLimits.Clone(), LimitsType)
            X.XSecLimits = CType(XSecLimits.Clone(), LimitsType)
            X.XS1Limits = CType(XS1Limits.Clone(), LimitsType)
            X.Rprilimits = CType(Rprilimits.Clone(), LimitsType)
            X.Cusum = CType(Cusum.Clone(), LimitsType)
            X.NumRawData = NumRawData
            If (Not (RawData) Is Nothing) Then X.RawData = CType(RawData.Clone(), Double())
            Return X
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Structure
    ''' <summary>
    ''' This structure has no Clone and no Serializable attribute, so it is copied only by plain
    ''' assignment. Unlike the cloned records, its ConLimType fields are never passed through
    ''' ConLimType.Clone, so they are copied exactly as assignment copies them.
    ''' </summary>
    Public Structure KMCell
        Public Estimate, StdError, LowerLimit, UpperLimit As Double
        Public EstimateLimits, StdErrLimits, BoundLimits As EstimateTypes.ConLimType
        Public Variance, Rate, Ratio, Mean3, Spread As Double
        Public SpreadLimits As EstimateTypes.ConLimType
        Public Median2, Quantile, Total, Sum, SumSquares As Double
        Public SumLimits As EstimateTypes.ConLimType
        Public MinValue, MaxValue, Offset As Double
    End Structure
    ''' <summary>
    ''' This structure has no Clone. Its fields are numbers and one immutable String, so plain
    ''' assignment gives an independent copy.
    ''' </summary>
    Public Structure GroupStatistics
        Public Minimum, Maximum, Average, Deviation As Double
        Public Note As String
        Public Rank, Flag As Integer
    End Structure
#End Region
End Module
End Namespace
