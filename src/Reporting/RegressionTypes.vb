' Holds the settings and results of the regression reports as plain records and three
' serializable, cloneable structures: LinRegType, DemingRegType and DemingRegGroupType, which
' DemingRegType holds one of per group. Each Clone builds a new structure and copies fields one at
' a time. Most arrays are duplicated, several FactorType arrays are copied element by element
' through each element's own Clone, and DemingRegType.Clone hands each group to
' DemingRegGroupType.Clone. For a group, AllocateArrays sizes the per-row arrays for a maximum row
' count before data is gathered. ResizeArrays later trims them to SampleCount + 1 slots and must
' receive the same YV and XV bounds.
Namespace Reporting
''' <summary>
''' A module declared with no access modifier is Friend, so the Public structures inside it can be
''' reached only from this assembly. Code in the same namespace can name its members without the
''' module prefix.
''' </summary>
Module RegressionTypes
   ''' <summary>
   ''' A Const is compiled into each place that uses it as a literal value, and Friend limits those
   ''' uses to this assembly.
   ''' </summary>
   Friend Const DefaultPointCount As Integer = 101

   ''' <summary>
   ''' Explicit values keep each member's number fixed even if members are reordered or new ones are
   ''' added.
   ''' </summary>
   Friend Enum MeasErrorMode
      ''' <summary>
      ''' None has the value 0, so any MeasErrorMode field holds None until it is assigned. In a
      ''' freshly created DemingRegType, Y_MeasErrorInputType and X_MeasErrorInputType both read
      ''' None.
      ''' </summary>
      None = 0
      Known = 1
      Estimated = 2
   End Enum

   ''' <summary>
   ''' DemingRegType.Deming_DF_Type has this type. A new DemingRegType starts at Standard, because
   ''' the default value 0 matches that member.
   ''' </summary>
   Friend Enum DegreesOfFreedomKind
      Standard = 0
      Adjusted = 1
   End Enum

   ''' <summary>
   ''' DemingRegType.SE_Type has this type. A default instance holds Analytic, the member whose
   ''' value is 0.
   ''' </summary>
   Friend Enum StandardErrorKind
      Analytic = 0
      Bootstrap = 1
   End Enum

   ''' <summary>
   ''' DemingRegType.Y_InputType and X_InputType have this type, and both start as Raw until
   ''' assigned.
   ''' </summary>
   Friend Enum InputSource
      Raw = 0
      Summarized = 1
   End Enum

   ''' <summary>
   ''' DemingRegType.Reg_Type has this type, and an unassigned Reg_Type reads Ordinary.
   ''' </summary>
   Friend Enum RegressionKind
      Ordinary = 0
      Weighted = 1
   End Enum

   ''' <summary>
   ''' Every field is a public value type with no checks on assignment, so a new instance has all
   ''' counts and statistics at zero. Assigning one variable to another gives a fully independent
   ''' copy.
   ''' </summary>
   Public Structure RegressionOptions
      Public SampleSize As Integer
      Public ParameterCount As Integer
      Public IterationCount As Integer
      Public Estimate As Double
      Public EstimateStdError As Double
      Public EstimateLowerBound As Double
      Public EstimateUpperBound As Double
      Public EstimateTStatistic As Double
      Public EstimatePValue As Double
      Public ResidualSum As Double
      Public ResidualMean As Double
      Public ResidualVariance As Double
      Public ResidualMinimum As Double
      Public ResidualMaximum As Double
      Public ResidualLowerBound As Double
      Public ResidualUpperBound As Double
      Public ConvergenceCount As Integer
   End Structure
   ''' <summary>
   ''' As with RegressionOptions, all fields are value types. Copies never share state, and a
   ''' default instance holds zeros throughout.
   ''' </summary>
   Public Structure TestStatistics
      Public ParameterCount As Integer
      Public SampleSize As Integer
      Public IterationCount As Integer
      Public Statistic As Double
      Public StatisticStdError As Double
      Public StatisticLowerBound As Double
      Public StatisticUpperBound As Double
      Public StatisticSum As Double
      Public StatisticMean As Double
      Public StatisticVariance As Double
      Public StatisticMinimum As Double
      Public StatisticMaximum As Double
      Public ConvergenceCount As Integer
   End Structure
   ''' <summary>
   ''' Assigning this structure copies its fields, but IntervalValues is an array. Both copies share
   ''' the same elements until one of them is given a new array.
   ''' </summary>
   Public Structure LinearRegressionResult
      Public LowerBound As Double
      Public UpperBound As Double
      Public CenterValue As Double
      ''' <summary>
      ''' In a default instance IntervalValues is Nothing, so code must assign an array before
      ''' indexing it.
      ''' </summary>
      Public IntervalValues() As Double
      Public IntervalLimitType As Constants.ConLimitType
      Public IntervalStdError As Double
      Public IntervalLevel As Double
      Public IntervalMinimum As Double
      Public IntervalMaximum As Double
      Public IntervalMean As Double
      Public IntervalCount As Double
      Public IntervalIndex As Integer
      Public IntervalEstimate As Double
      Public IntervalRatio As Double
      Public IntervalScale As Double
      Public IntervalOffset As Double
      Public UpperLimitType As Constants.ConLimitType
      Public LowerLimitType As Constants.ConLimitType
      Public IntervalSpread As Double
      Public CenterLimitType As Constants.ConLimitType
      Public CenterStdError As Double
      Public CenterLowerLimitType As Constants.ConLimitType
      Public CenterUpperLimitType As Constants.ConLimitType
      Public CenterLowerBound As Double
      Public CenterUpperBound As Double
   End Structure

   ''' <summary>
   ''' Both fields are Doubles, so a default BivariatePoint is the point (0, 0), and assignment
   ''' copies both values.
   ''' </summary>
   Public Structure BivariatePoint
      Public X2 As Double
      Public Y2 As Double
   End Structure

   ''' <summary>
   ''' A default Observation has SampleCount 0 and every correlation figure at 0. No field here is a
   ''' reference, so copies are independent.
   ''' </summary>
   Public Structure Observation
      Public SampleSize As Integer
      Public CorrelationValue As Double
      Public CorrelationLowerBound As Double
      Public CorrelationUpperBound As Double
      Public CorrelationPValue As Double
   End Structure


   ''' <summary>
   ''' Serialization fails at run time if the type of any field reached from here is not itself
   ''' serializable.
   ''' </summary>
   <Serializable()>
   Public Structure LinRegType
      Implements ICloneable

      ''' <summary>
      ''' The array fields of LinRegType, such as Beta, SeBeta, TValue and the matrices, are Nothing
      ''' in a new instance until code assigns them. Clone therefore checks each one before copying.
      ''' </summary>
      Public AndersonDarlingStatistic As Double
      Public ADProb As Double
      Public AllRows As Integer
      Public Alpha As Double
      Public AlphaCL As Double
      Public AlphaCLStr As String
      Public Alpha1 As Double
      Public AlphaStr As String
      Public AdjustedX() As Double
      Public AdjustedXX() As Double
      Public Beta() As Double
      Public SlopeXOnY() As Double
      Public SlopeYOnX() As Double
      Public BetaLCL() As Double
      Public BetaUCL() As Double
      Public BootstrapType As PlotStructures.BootType
      Public Collab() As String
      Public Corr As Double
      Public CorrLCL As Double
      Public CorrUCL As Double
      Public CoefficientOfVariation As Double
      Public DoubleFlag As Integer
      Public Decision() As String
      Public DegreesOfFreedom As Double
      Public DegreesOfFreedomTotal As Double
      Public DFLOF As Double
      Public Determinant As Double
      Public DeterminantXY As Double
      Public Durwat As Object
      Public DurbinWatsonTest As Reporting2.DWType
      Public Fcrit As Double
      Public FmtAlpha As String
      Public FormatSlope As String
      Public FormatMatrix As String
      Public FormatProbability As String
      Public FmtRes As String
      Public FormatRSquared As String
      Public FormatStandardDeviation As String
      Public FormatSumOfSquares As String
      Public FormatStandardError As String
      Public FormatTStatistic As String
      Public FormatX As String
      Public FormatY As String
      Public FormError As String
      Public FProb As Double
      Public FPointCount As Integer
      Public FRatio As Double
      Public FVariableIndex As Integer
      ''' <summary>
      ''' FVars, Vars, XVars and YVars are copied by Clone element by element through FactorType's
      ''' own Clone, not with Array.Clone alone.
      ''' </summary>
      Public FVars() As Factors.FactorType
      Public HMinMax As Integer
      Public LevGroups As Integer
      Public Loess As ColorPalette.LoessType
      Public LOFSS As Double
      Public LOFMS As Double
      Public VarianceType As GroupSequentialModule.EqualVarianceType
      Public Max() As Double
      Public MaxColUsed As Integer
      Public MaxCols As Integer
      Public MaxCooksD As LogLinearModels.MinMaxType
      Public MaxDFBeta As LogLinearModels.MinMaxType
      Public MaxDffits As LogLinearModels.MinMaxType
      Public MaxHat As LogLinearModels.MinMaxType
      Public MaxResid As LogLinearModels.MinMaxType
      Public MaxRstudent As LogLinearModels.MinMaxType
      Public MaxStdResid As LogLinearModels.MinMaxType
      Public Mean() As Double
      Public Min() As Double
      Public MeanSquaredError As Double
      Public MSEtotal As Double
      Public SampleCount As Double
      Public CountInModel As Integer
      Public OneHotCount As Integer
      Public NoIntercept As Integer
      Public Notes As Integer
      Public ComputePower As Integer
      Public PowerNoncentrality As Double
      Public PowerNoncentralityAlt As Double
      Public NPredOnly As Integer
      Public RowCount As Integer
      Public NRandTest As Integer
      Public Nrows As Integer
      Public NRowsEst As Integer
      Public NRowsFiltered As Integer
      Public NRowsUsed As Integer
      Public VariableCount As Integer
      Public NumFMiss As Integer
      Public NumXMiss As Integer
      Public NXVals As Integer
      Public YCount As Integer
      Public OneHotColumns() As Integer
      Public PictureSizeFlag As Integer
      Public PictureSizeXY As Integer
      Public Power() As Double
      Public PValue2 As Double
      Public Press As Double
      Public PressAbs As Double
      Public PressR2 As Double
      Public ProbRand As Double
      Public ProbRandN As Double
      Public PureErrorDF As Double
      Public PureErrorF As Double
      Public PureErrorNG As Double
      Public PureErrorSS As Double
      Public PureErrorMS As Double
      Public PureErrorPr As Double
      Public RSquared As Double
      Public RSquaredLowerLimit As Double
      Public RSquaredUpperLimit As Double
      Public RBar As Double
      Public ResidAbs As Double
      Public ResidFlag As Integer
      Public RootMSE As Double
      Public RowUsed() As Integer
      Public RowComplete() As Integer
      Public StdDevX As Double
      Public StdDevY As Double
      Public SeBeta() As Double
      Public Spearman As Double
      Public ErrorSumOfSquares As Double
      Public SSError As Double
      Public ModelSumOfSquaresM As Double
      Public SSModel As Double
      Public RegressionSumOfSquares As Double
      Public SSTotal As Double
      Public TotalSumOfSquaresAlt As Double
      Public StdBeta() As Double
      Public SWilk As Double
      Public SWilkProb As Double
      Public SumSquaresXX As Double
      Public SumSquaresXY As Double
      Public SumSquaresYY As Double
      Public XVals() As Double
      ''' <summary>
      ''' The two-dimensional arrays CrossProductMatrix, InverseCrossProductMatrix and
      ''' VarianceCovariance are duplicated whole by Clone, bounds included.
      ''' </summary>
      Public CrossProductMatrix(,) As Double
      Public InverseCrossProductMatrix(,) As Double
      Public SumWeights As Double
      Public TSquared As Double
      Public TCrit As Double
      Public TValue() As Double
      Public TProb() As Double
      Public Vars() As Factors.FactorType
      Public VarianceCovariance(,) As Double
      Public ValueDescriptors() As Values.ValueType
      Public Warning As String
      Public WarningValue As Integer
      Public WeightProbability As Integer
      Public XPartition As Integer
      Public XVariableIndex As Integer
      Public XVars() As Factors.FactorType
      Public YPartition As Integer
      Public YVariableIndex As Integer
      Public YVars() As Factors.FactorType
      Public ZWarn As Integer
      Public XMean As Double
      Public YMean As Double
      Public VarianceXX As Double
      Public VarianceXY As Double
      Public VarianceYY As Double
      Public ConcordanceRho As Double
      Public ZEstimate As Double
      Public StandardErrorZ As Double
      Public HValue As Double
      Public UStatistic As Double
      Public LowerLZ As Double
      Public LowerLZ2 As Double
      Public UpperLZ As Double
      Public UpperLZ2 As Double
      Public LowerRhoC As Double
      Public UpperRhoC As Double
      Public LowerRhoC2 As Double
      Public UpperRhoC2 As Double
      Public ZAlpha As Double
      Public ZAlpha2 As Double

      ''' <summary>
      ''' Starts from New LinRegType, so any field not assigned below keeps its default value in the
      ''' copy. A field added to the structure must also be copied here. Array fields are
      ''' duplicated, so the clone's arrays can be changed without touching the original.
      ''' </summary>
      Public Function Clone() As Object Implements System.ICloneable.Clone
         ' ret is a local structure value. Returning it as Object boxes it, and a caller's
         ' DirectCast back to LinRegType unboxes a copy, so the caller ends up holding its own
         ' instance.
         Dim ret As New LinRegType

         '  Assign Value Types
         ret.AndersonDarlingStatistic = AndersonDarlingStatistic
         ret.ADProb = ADProb
         ret.AllRows = AllRows
         ret.Alpha = Alpha
         ret.AlphaCL = AlphaCL
         ' Strings are copied by reference, but a String cannot be changed in place. Giving either
         ' structure a new AlphaCLStr or AlphaStr later leaves the other unchanged.
         ret.AlphaCLStr = AlphaCLStr
         ret.Alpha1 = Alpha1
         ret.AlphaStr = AlphaStr
         ' Array.Clone copies elements one level deep. For Double, Integer and String elements
         ' that yields an independent array, since strings cannot be changed in place. A Nothing
         ' array is left as Nothing in the clone.
         If AdjustedX IsNot Nothing Then ret.AdjustedX = DirectCast(AdjustedX.Clone, Double())
         If AdjustedXX IsNot Nothing Then ret.AdjustedXX = DirectCast(AdjustedXX.Clone, Double())
         If Beta IsNot Nothing Then ret.Beta = DirectCast(Beta.Clone, Double())
         If SlopeXOnY IsNot Nothing Then ret.SlopeXOnY = DirectCast(SlopeXOnY.Clone, Double())
         If SlopeYOnX IsNot Nothing Then ret.SlopeYOnX = DirectCast(SlopeYOnX.Clone, Double())
         If BetaLCL IsNot Nothing Then ret.BetaLCL = DirectCast(BetaLCL.Clone, Double())
         If BetaUCL IsNot Nothing Then ret.BetaUCL = DirectCast(BetaUCL.Clone, Double())
         ' BootstrapType is not tested for Nothing, unlike the arrays. DirectCast requires the
         ' object its Clone returns to be a PlotStructures.BootType, or it throws
         ' InvalidCastException.
         ret.BootstrapType = DirectCast(BootstrapType.Clone, PlotStructures.BootType)
         If Collab IsNot Nothing Then ret.Collab = DirectCast(Collab.Clone, String())
         ret.Corr = Corr
         ret.CorrLCL = CorrLCL
         ret.CorrUCL = CorrUCL
         ret.CoefficientOfVariation = CoefficientOfVariation
         ret.DoubleFlag = DoubleFlag
         If Decision IsNot Nothing Then ret.Decision = DirectCast(Decision.Clone, String())
         ret.DegreesOfFreedom = DegreesOfFreedom
         ret.DegreesOfFreedomTotal = DegreesOfFreedomTotal
         ret.DFLOF = DFLOF
         ret.Determinant = Determinant
         ret.DeterminantXY = DeterminantXY
         ' Durwat is assigned, not cloned. If it holds a reference-type object, the original and
         ' the clone share that object.
         ret.Durwat = Durwat
         ' The same holds here: the result of DurbinWatsonTest.Clone must be a Reporting2.DWType
         ' for the cast to succeed.
         ret.DurbinWatsonTest = DirectCast(DurbinWatsonTest.Clone, Reporting2.DWType)
         ret.Fcrit = Fcrit
         ret.FmtAlpha = FmtAlpha
         ret.FormatSlope = FormatSlope
         ret.FormatMatrix = FormatMatrix
         ret.FormatProbability = FormatProbability
         ret.FmtRes = FmtRes
         ret.FormatRSquared = FormatRSquared
         ret.FormatStandardDeviation = FormatStandardDeviation
         ret.FormatSumOfSquares = FormatSumOfSquares
         ret.FormatStandardError = FormatStandardError
         ret.FormatTStatistic = FormatTStatistic
         ret.FormatX = FormatX
         ret.FormatY = FormatY
         ret.FormError = FormError
         ret.FProb = FProb
         ret.FPointCount = FPointCount
         ret.FRatio = FRatio
         ret.FVariableIndex = FVariableIndex
         ' FactorType elements are cloned one by one rather than with Array.Clone, so each
         ' element's own Clone runs instead of a plain element copy. A Nothing array stays Nothing
         ' in the clone.
         If FVars IsNot Nothing Then
            ' ReDim takes an upper bound, so the new array has the same length as FVars. With
            ' three elements the upper bound is 2, ReDim gives slots 0 to 2, and the loop fills
            ' all three. For an empty array GetUpperBound returns -1, ReDim makes an empty array
            ' and the loop never runs.
            ReDim ret.FVars(FVars.GetUpperBound(0))
            For I As Integer = 0 To FVars.GetUpperBound(0)
               ' Each element's Clone returns Object, which DirectCast converts back to
               ' Factors.FactorType before it is stored in the new array.
               ret.FVars(I) = DirectCast(FVars(I).Clone, Factors.FactorType)
            Next
         End If
         ret.HMinMax = HMinMax
         ret.LevGroups = LevGroups
         ' Loess and VarianceType are each copied through their own Clone. The returned object
         ' must match the field's declared type, or DirectCast throws.
         ret.Loess = DirectCast(Loess.Clone, ColorPalette.LoessType)
         ret.LOFSS = LOFSS
         ret.LOFMS = LOFMS
         ret.VarianceType = DirectCast(VarianceType.Clone, GroupSequentialModule.EqualVarianceType)
         ' Max and Min are duplicated separately, so changing an element in the clone's Max never
         ' shows up in the original's Max.
         If Max IsNot Nothing Then ret.Max = DirectCast(Max.Clone, Double())
         ret.MaxColUsed = MaxColUsed
         ret.MaxCols = MaxCols
         ' All seven MinMaxType fields, from MaxCooksD through MaxStdResid, go through
         ' MinMaxType's Clone. None of them is tested for Nothing first.
         ret.MaxCooksD = DirectCast(MaxCooksD.Clone, LogLinearModels.MinMaxType)
         ret.MaxDFBeta = DirectCast(MaxDFBeta.Clone, LogLinearModels.MinMaxType)
         ret.MaxDffits = DirectCast(MaxDffits.Clone, LogLinearModels.MinMaxType)
         ret.MaxHat = DirectCast(MaxHat.Clone, LogLinearModels.MinMaxType)
         ret.MaxResid = DirectCast(MaxResid.Clone, LogLinearModels.MinMaxType)
         ret.MaxRstudent = DirectCast(MaxRstudent.Clone, LogLinearModels.MinMaxType)
         ret.MaxStdResid = DirectCast(MaxStdResid.Clone, LogLinearModels.MinMaxType)
         If Mean IsNot Nothing Then ret.Mean = DirectCast(Mean.Clone, Double())
         If Min IsNot Nothing Then ret.Min = DirectCast(Min.Clone, Double())
         ret.MeanSquaredError = MeanSquaredError
         ret.MSEtotal = MSEtotal
         ret.SampleCount = SampleCount
         ret.CountInModel = CountInModel
         ret.OneHotCount = OneHotCount
         ret.NoIntercept = NoIntercept
         ret.Notes = Notes
         ret.ComputePower = ComputePower
         ret.PowerNoncentrality = PowerNoncentrality
         ret.PowerNoncentralityAlt = PowerNoncentralityAlt
         ret.NPredOnly = NPredOnly
         ret.RowCount = RowCount
         ret.NRandTest = NRandTest
         ret.Nrows = Nrows
         ret.NRowsEst = NRowsEst
         ret.NRowsFiltered = NRowsFiltered
         ret.NRowsUsed = NRowsUsed
         ret.VariableCount = VariableCount
         ret.NumFMiss = NumFMiss
         ret.NumXMiss = NumXMiss
         ret.NXVals = NXVals
         ret.YCount = YCount
         ' OneHotColumns holds Integers, so Array.Clone gives a copy with no shared elements.
         If OneHotColumns IsNot Nothing Then ret.OneHotColumns = DirectCast(OneHotColumns.Clone, Integer())
         ret.PictureSizeFlag = PictureSizeFlag
         ret.PictureSizeXY = PictureSizeXY
         If Power IsNot Nothing Then ret.Power = DirectCast(Power.Clone, Double())
         ret.PValue2 = PValue2
         ret.Press = Press
         ret.PressAbs = PressAbs
         ret.PressR2 = PressR2
         ret.ProbRand = ProbRand
         ret.ProbRandN = ProbRandN
         ret.PureErrorDF = PureErrorDF
         ret.PureErrorF = PureErrorF
         ret.PureErrorNG = PureErrorNG
         ret.PureErrorSS = PureErrorSS
         ret.PureErrorMS = PureErrorMS
         ret.PureErrorPr = PureErrorPr
         ret.RSquared = RSquared
         ret.RSquaredLowerLimit = RSquaredLowerLimit
         ret.RSquaredUpperLimit = RSquaredUpperLimit
         ret.RBar = RBar
         ret.ResidAbs = ResidAbs
         ret.ResidFlag = ResidFlag
         ret.RootMSE = RootMSE
         ' RowUsed and RowComplete are duplicated, so the clone can mark rows differently without
         ' affecting the original.
         If RowUsed IsNot Nothing Then ret.RowUsed = DirectCast(RowUsed.Clone, Integer())
         If RowComplete IsNot Nothing Then ret.RowComplete = DirectCast(RowComplete.Clone, Integer())
         ret.StdDevX = StdDevX
         ret.StdDevY = StdDevY
         If SeBeta IsNot Nothing Then ret.SeBeta = DirectCast(SeBeta.Clone, Double())
         ret.Spearman = Spearman
         ret.ErrorSumOfSquares = ErrorSumOfSquares
         ret.SSError = SSError
         ret.ModelSumOfSquaresM = ModelSumOfSquaresM
         ret.SSModel = SSModel
         ret.RegressionSumOfSquares = RegressionSumOfSquares
         ret.SSTotal = SSTotal
         ret.TotalSumOfSquaresAlt = TotalSumOfSquaresAlt
         If StdBeta IsNot Nothing Then ret.StdBeta = DirectCast(StdBeta.Clone, Double())
         ret.SWilk = SWilk
         ret.SWilkProb = SWilkProb
         ret.SumSquaresXX = SumSquaresXX
         ret.SumSquaresXY = SumSquaresXY
         ret.SumSquaresYY = SumSquaresYY
         If XVals IsNot Nothing Then ret.XVals = DirectCast(XVals.Clone, Double())
         ' Clone on a two-dimensional array keeps both bounds and copies every element.
         If CrossProductMatrix IsNot Nothing Then ret.CrossProductMatrix = DirectCast(CrossProductMatrix.Clone, Double(,))
         If InverseCrossProductMatrix IsNot Nothing Then ret.InverseCrossProductMatrix = DirectCast(InverseCrossProductMatrix.Clone, Double(,))
         ret.SumWeights = SumWeights
         ret.TSquared = TSquared
         ret.TCrit = TCrit
         If TValue IsNot Nothing Then ret.TValue = DirectCast(TValue.Clone, Double())
         If TProb IsNot Nothing Then ret.TProb = DirectCast(TProb.Clone, Double())
         ' Vars follows the same pattern as FVars: same length, with each element built by
         ' FactorType's Clone. An empty array gives an empty copy.
         If Vars IsNot Nothing Then
            ReDim ret.Vars(Vars.GetUpperBound(0))
            For I As Integer = 0 To Vars.GetUpperBound(0)
               ret.Vars(I) = DirectCast(Vars(I).Clone, Factors.FactorType)
            Next
         End If
         If VarianceCovariance IsNot Nothing Then ret.VarianceCovariance = DirectCast(VarianceCovariance.Clone, Double(,))
         ' ValueDescriptors uses Values.ValueType's own Clone for each element. The result must
         ' cast back to Values.ValueType.
         If ValueDescriptors IsNot Nothing Then
            ReDim ret.ValueDescriptors(ValueDescriptors.GetUpperBound(0))
            For I As Integer = 0 To ValueDescriptors.GetUpperBound(0)
               ret.ValueDescriptors(I) = DirectCast(ValueDescriptors(I).Clone, Values.ValueType)
            Next
         End If
         ' Warning is a String, shared by reference like the format strings above, which is
         ' harmless since strings cannot be altered in place.
         ret.Warning = Warning
         ret.WarningValue = WarningValue
         ret.WeightProbability = WeightProbability
         ret.XPartition = XPartition
         ret.XVariableIndex = XVariableIndex
         ' XVars gets its own array, and each element is copied by FactorType's Clone. An empty
         ' source array yields an empty copy.
         If XVars IsNot Nothing Then
            ReDim ret.XVars(XVars.GetUpperBound(0))
            For I As Integer = 0 To XVars.GetUpperBound(0)
               ret.XVars(I) = DirectCast(XVars(I).Clone, Factors.FactorType)
            Next
         End If
         ret.YPartition = YPartition
         ret.YVariableIndex = YVariableIndex
         ' YVars is treated exactly like XVars: the new array matches the source length and each
         ' element is cloned.
         If YVars IsNot Nothing Then
            ReDim ret.YVars(YVars.GetUpperBound(0))
            For I As Integer = 0 To YVars.GetUpperBound(0)
               ret.YVars(I) = DirectCast(YVars(I).Clone, Factors.FactorType)
            Next
         End If
         ret.ZWarn = ZWarn
         ret.XMean = XMean
         ret.YMean = YMean
         ret.VarianceXX = VarianceXX
         ret.VarianceXY = VarianceXY
         ret.VarianceYY = VarianceYY
         ' The concordance and interval figures from here on are plain Doubles, so simple
         ' assignment fully separates the clone's values from the original's.
         ret.ConcordanceRho = ConcordanceRho
         ret.ZEstimate = ZEstimate
         ret.StandardErrorZ = StandardErrorZ
         ret.HValue = HValue
         ret.UStatistic = UStatistic
         ret.LowerLZ = LowerLZ
         ret.LowerLZ2 = LowerLZ2
         ret.UpperLZ = UpperLZ
         ret.UpperLZ2 = UpperLZ2
         ret.LowerRhoC = LowerRhoC
         ret.UpperRhoC = UpperRhoC
         ret.LowerRhoC2 = LowerRhoC2
         ret.UpperRhoC2 = UpperRhoC2
         ret.ZAlpha = ZAlpha
         ret.ZAlpha2 = ZAlpha2



         ' Returning the structure as Object boxes it, and callers unbox it with DirectCast to
         ' LinRegType.
         Return ret
      End Function
   End Structure

   ''' <summary>
   ''' Data and results for one group of a Deming regression; DemingRegType.Group holds one of these
   ''' per group.
   ''' </summary>
   <Serializable()>
   Public Structure DemingRegGroupType
      Implements ICloneable
      ''' <summary>
      ''' SampleCount is a Double but serves as an array upper bound in ResizeArrays. There it is
      ''' converted to Integer, which rounds halves to the even number, so 40.5 becomes 40.
      ''' </summary>
      Public SampleCount As Double
      ''' <summary>
      ''' YData, XData and the other per-row arrays get NRows + 1 slots from AllocateArrays.
      ''' ResizeArrays later cuts them to SampleCount + 1.
      ''' </summary>
      Public YData() As Double
      Public XData() As Double
      Public Row() As Double
      Public YPred_Data() As Double
      Public YPredSE_Data() As Double
      Public YPredLCL_Data() As Double
      Public YPredUCL_Data() As Double
      ''' <summary>
      ''' The four YPred_X arrays are not sized by AllocateArrays or trimmed by ResizeArrays. They
      ''' stay Nothing in a new group until other code assigns them.
      ''' </summary>
      Public YPred_X() As Double
      Public YPredSE_X() As Double
      Public YPredLCL_X() As Double
      Public YPredUCL_X() As Double
      Public RawYResid() As Double
      Public XResid() As Double
      Public YResid() As Double
      Public WeightedResid() As Double
      Public Xhat() As Double
      Public Yhat() As Double
      Public Diff() As Double
      ''' <summary>
      ''' AllocateArrays shapes XMatrix as (XV, NRows) and YMatrix as (YV, NRows): the first index
      ''' runs over variables and the second over row slots.
      ''' </summary>
      Public XMatrix(,) As Double
      Public YMatrix(,) As Double
      Public SumY As Double
      Public SumX As Double
      Public SumXX As Double
      Public YMean As Double
      Public XMean As Double
      Public XMin As Double
      Public XMax As Double
      Public XMedian As Double
      Public YMedian As Double
      Public QuartileX1 As Double
      Public QuartileY1 As Double
      Public QuartileX3 As Double
      Public QuartileY3 As Double
      Public YMin As Double
      Public YMax As Double
      Public SumSquaresXX As Double
      Public SumSquaresXY As Double
      Public SumSquaresYY As Double
      Public VarianceXX As Double
      Public VarianceXY As Double
      Public VarianceYY As Double
      Public Beta() As Double
      Public BetaSE() As Double
      Public BetaLCL() As Double
      Public BetaUCL() As Double
      ''' <summary>
      ''' JackBeta is shaped (2, NRows): three coefficient rows by one column per row slot.
      ''' ResizeArrays changes only its second bound.
      ''' </summary>
      Public JackBeta(,) As Double
      Public SumD As Double
      Public DMean As Double
      Public DMedian As Double
      Public DMinimum As Double
      Public DMaximum As Double
      Public QuartileD1 As Double
      Public QuartileD3 As Double
      Public TStat() As Double
      Public PValue() As Double
      Public StdDevX As Double
      Public StdDevY As Double
      Public StdDevD As Double
      Public StdErrX As Double
      Public StdErrY As Double
      Public StdErrD As Double
      Public COVX As Double
      Public COVY As Double
      Public COVD As Double
      Public ErrorVarianceY As Double
      Public ErrorVarianceX As Double
      Public Lambda As Double
      Public Corr As Double
      Public Alpha As Double
      Public DegreesOfFreedom As Double
      Public Tau As Double
      Public TauZ As Double
      Public TauLowerLimit As Double
      Public TauUpperLimit As Double
      Public TauPVal As Double
      Public MaxCusum As Double
      Public CusumPValue As Double
      Public CusumZ As Double
      Public TValue_CI As Double
      ''' <summary>
      ''' BetaError is False in a new group and is copied as-is by Clone.
      ''' </summary>
      Public BetaError As Boolean
      Public Iters As Double
      Public MaxIters As Double
      Public ConvergenceZero As Double
      ''' <summary>
      ''' Weights is sized and trimmed with the other per-row arrays and starts every allocation at
      ''' zero.
      ''' </summary>
      Public Weights() As Double
      Public SumWeights As Double

      ''' <summary>
      ''' Friend visibility means code outside this assembly reaches Clone only through an
      ''' ICloneable reference. Every array field is duplicated, so the copy can be refilled or
      ''' re-dimensioned without affecting the original group.
      ''' </summary>
      Friend Function Clone() As Object Implements System.ICloneable.Clone
         ' ret starts with every field at its default value. Fields not copied below keep that
         ' default in the clone.
         Dim ret As New DemingRegGroupType

         ' Assign Value Types
         ret.SampleCount = SampleCount
         ' Weights is duplicated, so resizing or refilling the clone's weights leaves the original
         ' group's weights intact.
         If Weights IsNot Nothing Then ret.Weights = DirectCast(Weights.Clone, Double())
         ret.SumWeights = SumWeights

         If Diff IsNot Nothing Then ret.Diff = DirectCast(Diff.Clone, Double())
         If YData IsNot Nothing Then ret.YData = DirectCast(YData.Clone, Double())
         If XData IsNot Nothing Then ret.XData = DirectCast(XData.Clone, Double())
         If YPred_Data IsNot Nothing Then ret.YPred_Data = DirectCast(YPred_Data.Clone, Double())
         If YPredSE_Data IsNot Nothing Then ret.YPredSE_Data = DirectCast(YPredSE_Data.Clone, Double())
         If YPredLCL_Data IsNot Nothing Then ret.YPredLCL_Data = DirectCast(YPredLCL_Data.Clone, Double())
         If YPredUCL_Data IsNot Nothing Then ret.YPredUCL_Data = DirectCast(YPredUCL_Data.Clone, Double())
         If YPred_X IsNot Nothing Then ret.YPred_X = DirectCast(YPred_X.Clone, Double())
         If YPredSE_X IsNot Nothing Then ret.YPredSE_X = DirectCast(YPredSE_X.Clone, Double())
         If YPredLCL_X IsNot Nothing Then ret.YPredLCL_X = DirectCast(YPredLCL_X.Clone, Double())
         If YPredUCL_X IsNot Nothing Then ret.YPredUCL_X = DirectCast(YPredUCL_X.Clone, Double())
         If RawYResid IsNot Nothing Then ret.RawYResid = DirectCast(RawYResid.Clone, Double())
         If XResid IsNot Nothing Then ret.XResid = DirectCast(XResid.Clone, Double())
         If YResid IsNot Nothing Then ret.YResid = DirectCast(YResid.Clone, Double())
         If WeightedResid IsNot Nothing Then ret.WeightedResid = DirectCast(WeightedResid.Clone, Double())
         If Xhat IsNot Nothing Then ret.Xhat = DirectCast(Xhat.Clone, Double())
         If Yhat IsNot Nothing Then ret.Yhat = DirectCast(Yhat.Clone, Double())
         If Row IsNot Nothing Then ret.Row = DirectCast(Row.Clone, Double())
         ' YMatrix and XMatrix keep both bounds in the copy, so the clone can be passed to
         ' ResizeArrays with the same YV and XV as the original.
         If YMatrix IsNot Nothing Then ret.YMatrix = DirectCast(YMatrix.Clone, Double(,))
         If XMatrix IsNot Nothing Then ret.XMatrix = DirectCast(XMatrix.Clone, Double(,))
         ret.Corr = Corr
         ret.Alpha = Alpha
         ret.SumY = SumY
         ret.SumX = SumX
         ret.SumXX = SumXX
         ret.XMean = XMean
         ret.YMean = YMean
         ret.XMin = XMin
         ret.YMin = YMin
         ret.XMax = XMax
         ret.YMax = YMax
         ret.XMedian = XMedian
         ret.YMedian = YMedian
         ret.QuartileX1 = QuartileX1
         ret.QuartileY1 = QuartileY1
         ret.QuartileX3 = QuartileX3
         ret.QuartileY3 = QuartileY3
         ret.SumSquaresXX = SumSquaresXX
         ret.SumSquaresXY = SumSquaresXY
         ret.SumSquaresYY = SumSquaresYY
         ret.SumD = SumD
         ret.DMean = DMean
         ret.MaxCusum = MaxCusum
         ret.CusumPValue = CusumPValue
         ret.CusumZ = CusumZ
         ret.DMedian = DMedian
         ret.DMinimum = DMinimum
         ret.DMaximum = DMaximum
         ret.QuartileD1 = QuartileD1
         ret.QuartileD3 = QuartileD3
         ret.VarianceXX = VarianceXX
         ret.VarianceXY = VarianceXY
         ret.VarianceYY = VarianceYY
         ret.ErrorVarianceY = ErrorVarianceY
         ret.ErrorVarianceX = ErrorVarianceX
         ret.Lambda = Lambda
         ret.DegreesOfFreedom = DegreesOfFreedom
         ret.TValue_CI = TValue_CI
         ' BetaError, Iters, MaxIters and ConvergenceZero are value types and copy directly.
         ret.BetaError = BetaError
         ret.Iters = Iters
         ret.MaxIters = MaxIters
         ret.ConvergenceZero = ConvergenceZero
         ' The three-slot coefficient arrays Beta, BetaSE, BetaLCL and BetaUCL each get their own
         ' copy.
         If Beta IsNot Nothing Then ret.Beta = DirectCast(Beta.Clone, Double())
         If BetaSE IsNot Nothing Then ret.BetaSE = DirectCast(BetaSE.Clone, Double())
         If BetaLCL IsNot Nothing Then ret.BetaLCL = DirectCast(BetaLCL.Clone, Double())
         If BetaUCL IsNot Nothing Then ret.BetaUCL = DirectCast(BetaUCL.Clone, Double())
         ' JackBeta is cloned whole, so both of its bounds carry over to the copy.
         If JackBeta IsNot Nothing Then ret.JackBeta = DirectCast(JackBeta.Clone, Double(,))
         If TStat IsNot Nothing Then ret.TStat = DirectCast(TStat.Clone, Double())
         If PValue IsNot Nothing Then ret.PValue = DirectCast(PValue.Clone, Double())
         ret.StdDevX = StdDevX
         ret.StdDevY = StdDevY
         ret.StdDevD = StdDevD
         ret.StdErrX = StdErrX
         ret.StdErrY = StdErrY
         ret.StdErrD = StdErrD
         ret.COVX = COVX
         ret.COVY = COVY
         ret.COVD = COVD
         ret.Tau = Tau
         ret.TauZ = TauZ
         ret.TauLowerLimit = TauLowerLimit
         ret.TauUpperLimit = TauUpperLimit
         ret.TauPVal = TauPVal

         ' The group is boxed on return. DemingRegType.Clone casts it back with DirectCast to
         ' DemingRegGroupType.
         Return ret
      End Function

      ''' <summary>
      ''' ReDim takes upper bounds, so NRows gives NRows + 1 elements (0 to NRows), and Beta(2)
      ''' gives three. Without Preserve, earlier contents are discarded and every element starts at
      ''' zero, so calling this again wipes any data already gathered for the group. YV and XV are
      ''' the first-dimension upper bounds of YMatrix and XMatrix and must be passed unchanged to
      ''' ResizeArrays.
      ''' </summary>
      Friend Sub AllocateArrays(ByVal NRows As Integer, ByVal YV As Integer, ByVal XV As Integer)
         ' For example, AllocateArrays(100, 0, 1) makes YMatrix 1 by 101 and XMatrix 2 by 101, and
         ' YData, XData, Diff and Row 101 elements each.
         ReDim YMatrix(YV, NRows), XMatrix(XV, NRows), YData(NRows), XData(NRows), Diff(NRows), Row(NRows)
         ' Weights is allocated here with every entry at zero, so any weight must be written
         ' before it is used.
         ReDim YPred_Data(NRows), YPredSE_Data(NRows), YPredLCL_Data(NRows), YPredUCL_Data(NRows), Weights(NRows)
         ' Each of these residual and fitted-value arrays is replaced by a new zero-filled array,
         ' so references held elsewhere to the old arrays no longer see this group's data.
         ReDim RawYResid(NRows), XResid(NRows), YResid(NRows), WeightedResid(NRows), Xhat(NRows), Yhat(NRows)
         ' JackBeta's first dimension, 0 to 2, lines up with the three slots of Beta and the other
         ' coefficient arrays, and its second runs over the row slots.
         ReDim Beta(2), BetaSE(2), BetaLCL(2), BetaUCL(2), JackBeta(2, NRows), TStat(2), PValue(2)

         ' The sums restart at zero to match the freshly zeroed arrays. ResizeArrays later trims
         ' to whatever SampleCount holds at that point.
         SampleCount = 0
         SumY = 0
         SumX = 0
         SumXX = 0
         ' Only SampleCount, the three sums and the two error variances are reset. Means, medians,
         ' variances and other scalar results keep whatever values they held before.
         ErrorVarianceY = 0
         ErrorVarianceX = 0
      End Sub

      ''' <summary>
      ''' ReDim Preserve may change only the last dimension of a multi-dimensional array, so YV and
      ''' XV must equal the values given to AllocateArrays. A different first bound for YMatrix or
      ''' XMatrix throws ArrayTypeMismatchException. The last bound becomes SampleCount, leaving
      ''' SampleCount + 1 slots. For example, after AllocateArrays(100, ...) and SampleCount
      ''' reaching 40, each array shrinks from 101 to 41 elements and keeps its first 41 values.
      ''' Beta, BetaSE, BetaLCL, BetaUCL, TStat and PValue are not listed here and keep their three
      ''' elements, and the YPred_X arrays are left as they are.
      ''' </summary>
      Friend Sub ResizeArrays(ByVal YV As Integer, ByVal XV As Integer)
         ' If SampleCount is still 0, every array trimmed here keeps a single element at index 0.
         ' If SampleCount exceeds the NRows given to AllocateArrays, the arrays grow instead, and
         ' the new slots are zero.
         ReDim Preserve YMatrix(YV, SampleCount), XMatrix(XV, SampleCount), YData(SampleCount), XData(SampleCount)
         ' ReDim Preserve builds a new array and copies the kept elements, so each call costs time
         ' in proportion to the sizes involved.
         ReDim Preserve Row(SampleCount), YPred_Data(SampleCount), YPredSE_Data(SampleCount), YPredLCL_Data(SampleCount), YPredUCL_Data(SampleCount)
         ReDim Preserve Weights(SampleCount), Diff(SampleCount)
         ' JackBeta keeps its first bound of 2 and only its second bound changes, which is the
         ' only kind of change ReDim Preserve permits on a two-dimensional array.
         ReDim Preserve JackBeta(2, SampleCount), RawYResid(SampleCount), XResid(SampleCount), YResid(SampleCount), WeightedResid(SampleCount), Xhat(SampleCount), Yhat(SampleCount)
      End Sub
   End Structure

   ''' <summary>
   ''' Settings that apply to every group, plus one DemingRegGroupType per group in Group.
   ''' </summary>
   <Serializable()>
   Public Structure DemingRegType
      Implements ICloneable
      ''' <summary>
      ''' A new DemingRegType starts with Raw inputs, no measurement error mode, Ordinary
      ''' regression, Analytic standard errors and Standard degrees of freedom, because each enum's
      ''' 0 member is its default.
      ''' </summary>
      Public Y_InputType As InputSource
      Public X_InputType As InputSource
      Public Y_MeasErrorInputType As MeasErrorMode
      Public X_MeasErrorInputType As MeasErrorMode
      Public Y_MeasError As Double
      Public X_MeasError As Double
      ''' <summary>
      ''' NumYVars, NumXVars and NumGroupingVars are stored apart from the YVars, XVars and
      ''' GroupingVars arrays. Clone copies both, but nothing shown here derives one from the other.
      ''' </summary>
      Public NumYVars As Integer
      Public NumXVars As Integer
      Public NumGroupingVars As Integer
      Public YVars() As Factors.FactorType
      Public XVars() As Factors.FactorType
      Public GroupingVars() As Factors.FactorType
      Public NumGroupingLevels As Integer
      ''' <summary>
      ''' GroupingLevels and GroupingLabels hold Object elements. Clone copies the arrays but not
      ''' the objects inside them.
      ''' </summary>
      Public GroupingLevels() As Object
      Public GroupingLabels() As Object
      Public NumRowsProcessed As Integer
      Public MissingCount As Integer
      Public Reg_Type As RegressionKind
      Public SE_Type As StandardErrorKind
      Public Deming_DF_Type As DegreesOfFreedomKind
      ''' <summary>
      ''' Group is Nothing until assigned. Each element is a DemingRegGroupType whose arrays must be
      ''' sized with AllocateArrays before data is gathered.
      ''' </summary>
      Public Group() As DemingRegGroupType
      Public Alpha_Test As Double
      Public Alpha_CI As Double
      Public AlphaTStr As String
      Public AlphaCIStr As String
      Public MaxIters As Double
      Public ConvergenceZero As Double
      ''' <summary>
      ''' XPredVals holds Doubles and NumXPredVals is a separate count. Clone copies both.
      ''' </summary>
      Public XPredVals() As Double
      Public NumXPredVals As Integer

      ''' <summary>
      ''' Copies the settings shared by all groups and then each group in Group. Which arrays are
      ''' copied deeply and which share elements is noted at each step below.
      ''' </summary>
      Friend Function Clone() As Object Implements System.ICloneable.Clone
         ' Ret begins with default field values. Anything not assigned below stays at that default
         ' in the clone.
         Dim Ret As New DemingRegType

         'Assign Value Types
         Ret.Y_InputType = Y_InputType
         Ret.X_InputType = X_InputType
         Ret.Y_MeasErrorInputType = Y_MeasErrorInputType
         Ret.X_MeasErrorInputType = X_MeasErrorInputType
         Ret.Y_MeasError = Y_MeasError
         Ret.X_MeasError = X_MeasError
         Ret.NumYVars = NumYVars
         Ret.NumXVars = NumXVars
         Ret.NumGroupingVars = NumGroupingVars

         ' At this point YVars and XVars get Array.Clone copies, which copy each element as it
         ' stands and never call the element's own Clone.
         If YVars IsNot Nothing Then Ret.YVars = DirectCast(YVars.Clone, Factors.FactorType())
         If XVars IsNot Nothing Then Ret.XVars = DirectCast(XVars.Clone, Factors.FactorType())
         ' GroupingVars gets only Array.Clone, so unlike XVars and YVars, its elements never go
         ' through FactorType's Clone.
         If GroupingVars IsNot Nothing Then Ret.GroupingVars = DirectCast(GroupingVars.Clone, Factors.FactorType())
         Ret.NumRowsProcessed = NumRowsProcessed
         Ret.NumGroupingLevels = NumGroupingLevels

         ' Array.Clone copies the Object references, so clone and original share the same level
         ' and label objects. Only the arrays themselves are separate.
         If GroupingLevels IsNot Nothing Then Ret.GroupingLevels = DirectCast(GroupingLevels.Clone, Object())
         If GroupingLabels IsNot Nothing Then Ret.GroupingLabels = DirectCast(GroupingLabels.Clone, Object())
         Ret.MissingCount = MissingCount

         ' Array.Clone alone would copy each DemingRegGroupType value but leave both copies
         ' pointing at the same data arrays. Each group's own Clone runs instead, so the cloned
         ' groups get separate arrays.
         If Group IsNot Nothing Then
            ' Ret.Group matches Group in length. An empty Group gives an upper bound of -1, so the
            ' clone gets an empty array and the loop does nothing.
            ReDim Ret.Group(Group.GetUpperBound(0))
            For I As Integer = 0 To Group.GetUpperBound(0)
               Ret.Group(I) = DirectCast(Group(I).Clone, DemingRegGroupType)
            Next
         End If

         ' The alpha values and their strings, the regression, standard-error and
         ' degrees-of-freedom kinds, and the iteration limits are all values or strings, so
         ' assignment is enough to copy them.
         Ret.Alpha_Test = Alpha_Test
         Ret.Alpha_CI = Alpha_CI
         Ret.AlphaTStr = AlphaTStr
         Ret.AlphaCIStr = AlphaCIStr
         Ret.Reg_Type = Reg_Type
         Ret.SE_Type = SE_Type
         Ret.Deming_DF_Type = Deming_DF_Type
         Ret.MaxIters = MaxIters
         Ret.ConvergenceZero = ConvergenceZero
         Ret.NumXPredVals = NumXPredVals
         ' XPredVals is duplicated, so prediction points can be changed on the clone without
         ' affecting the original.
         If XPredVals IsNot Nothing Then Ret.XPredVals = DirectCast(XPredVals.Clone, Double())
         ' This element-wise copy replaces the arrays made by Array.Clone above, so each XVars and
         ' YVars element goes through its own Clone.
         If XVars IsNot Nothing Then
            ReDim Ret.XVars(XVars.GetUpperBound(0))
            For I As Integer = 0 To XVars.GetUpperBound(0)
               Ret.XVars(I) = DirectCast(XVars(I).Clone, Factors.FactorType)
            Next
         End If

         ' An empty YVars yields an upper bound of -1, which gives an empty array in the clone,
         ' and the loop body never runs.
         If YVars IsNot Nothing Then
            ReDim Ret.YVars(YVars.GetUpperBound(0))
            For I As Integer = 0 To YVars.GetUpperBound(0)
               Ret.YVars(I) = DirectCast(YVars(I).Clone, Factors.FactorType)
            Next
         End If

         ' Ret is boxed into Object on return. A caller casts it back with DirectCast to
         ' DemingRegType, which unboxes a separate copy.
         Return Ret
      End Function

   End Structure

End Module
End Namespace
