Namespace Reporting
Partial Module MixedModelData

    ''' <summary>
    ''' The fields that the mixed-model loaders, kernel, estimator and report writers read and write on
    ''' ModelState beside those declared in MixedModelData.vb; plain data, typed as their callers use them.
    ''' </summary>
    Partial Public Structure ModelState
        Dim AAPError As String
        Dim AdjustedAlpha As Double
        Dim BasicIterMethod() As Factors.FactorType
        Dim BestIndex As Integer
        Dim BetaCovariance As Integer
        Dim BetaId As Integer
        Dim BetaLnk As Factors.FactorType
        Dim BetaMissingSet As Integer
        Dim BetaVariance As Double
        Dim BlockLevels() As Integer
        Dim BlockVarPos() As Integer
        Dim CV As Double
        Dim CVDistType As Integer
        Dim CVIsMixture As Integer
        Dim ColsInp As Integer
        Dim ComparisonLevel As Double
        Dim ComparisonMode As Integer
        Dim ConfidenceLevel As Double
        Dim ContrastTests() As LogLinearModels.LinTestType
        Dim ContrastVars() As Factors.FactorType
        Dim Convergence As PrecisionRecord
        Dim ConvergencePrecision As Double
        Dim CorrStartIndex As Integer
        Dim CorrStarts() As Double
        Dim CorrTransform As Integer
        Dim CorrType As Integer
        Dim CovLsMeans As Integer
        Dim CovMeanPlots As Integer
        Dim CovStructure As MatrixInfo
        Dim CovType As Integer
        Dim CovarianceGroupId As Integer
        Dim CovarianceInfo As MatrixInfo
        Dim DNum As Integer
        Dim DataFilePath As String
        Dim DataStore As DataSession
        Dim DataStream As DataSession
        Dim DefaultCode As Integer
        Dim DependentId As Integer
        Dim Design As PlotStructures.MRType
        Dim DeviationType As Integer
        Dim DfMethod As Integer
        Dim DigitCount As Integer
        Dim DigitPatterns() As String
        Dim DigitSettings() As String
        Dim DistributionIndexLink As Integer
        Dim EffectPatterns() As String
        Dim EffectSettings() As Integer
        Dim ErrorMessage As String
        Dim EstLevel As Integer
        Dim EstimationMethod As Integer
        Dim ExtraOption As Integer
        Dim Factor() As Integer
        Dim FamilyLnk As Factors.FactorType
        Dim FigTitInfStatIntegr As String
        Dim FileNumber As Integer
        Dim FilterVars() As Factors.FactorType
        Dim Fitting As FittingRecord
        Dim FixedModel As LogLinearModels.MdlModelType
        Dim FixedTerm As ModelTerm
        Dim Fmt() As String
        Dim FormError As String
        Dim FormatStrings() As String
        Dim Formats() As String
        Dim Formatter As PrecisionRecord
        Dim FrequencyVar As Factors.FactorType
        Dim FullModel As LogLinearModels.MdlModelType
        Dim FullModelFlag As Integer
        Dim GSets() As MxM_GrType
        Dim GoingBackward As Boolean
        Dim GoodBackward As Boolean
        Dim GroupAActive As Integer
        Dim GroupBActive As Integer
        Dim GroupCActive As Integer
        Dim GroupId As Integer
        Dim GroupModels() As LogLinearModels.MdlModelType
        Dim GroupVarIndex As Integer
        Dim GroupingVar As Factors.FactorType
        Dim Groups() As MxM_GrType
        Dim GrpFactors As Integer
        Dim HasBeta As Integer
        Dim HasGroupDeviation As Integer
        Dim History As Object
        Dim InfStatIntTXX As TolerancesRecord
        Dim InfStatMxMSpec As MxMSpecRecord
        Dim InfStatPVSSLab() As String
        Dim InfStatPVSSRows() As String
        Dim InitEst As Factors.FactorType
        Dim InitialScale As Double
        Dim InvTolerance As Double
        Dim IsDeterministic As Integer
        Dim IterInfo As Object
        Dim IterMethod As Integer
        Dim Iteration As IterationRecord
        Dim IterationLimit As Double
        Dim LabelFormat As Integer
        Dim LabelOption As Integer
        Dim LastLikelihood As Double
        Dim Level2GroupVar As Integer
        Dim Level3GroupVar As Integer
        Dim Likelihood() As MxM_PoolType
        Dim Limits As LimitsRecord
        Dim LinTests() As LogLinearModels.LinTestType
        Dim LsMeans As Integer
        Dim MCollection() As SplitInfo
        Dim MCollectionAtLevelDV() As BlockInfo
        Dim MSE As Double
        Dim MakePlots As Integer
        Dim MaxLikeIndex As Integer
        Dim MaxLikePool As Integer
        Dim MaxLikelihood As Double
        Dim MaxModels As Integer
        Dim MaxObsPerSubject As Integer
        Dim MaxRetries As Integer
        Dim MaxTries As Integer
        Dim Mdl As LogLinearModels.MdlModelType
        Dim MeanPlots As Integer
        Dim MeanVar As Factors.FactorType
        Dim MetaFileName As String
        Dim MethodId As Integer
        Dim MethodName As String
        Dim MethodType As Integer
        Dim Model As LogLinearModels.MdlModelType
        Dim ModelOption As Integer
        Dim ModelTerms() As Integer
        Dim MuLnk As Factors.FactorType
        Dim MulRsp As Integer
        Dim MultipleTestFlags() As Integer
        Dim MultipleTestLabels() As String
        Dim MxMRepeated() As MxM_RepeatedType
        Dim N As Integer
        Dim NeedComparisons As Integer
        Dim NeedPlots As Integer
        Dim NeedResiduals As Integer
        Dim NoLevels As Integer
        Dim NumCXVars As Integer
        Dim NumColumns As Integer
        Dim NumContrastRows As Integer
        Dim NumCorrStarts As Integer
        Dim NumEffectTypes As Integer
        Dim NumEntries As Integer
        Dim NumFilterVars As Integer
        Dim NumGSets As Integer
        Dim NumInfStatPVSSRows As Integer
        Dim NumIters As Integer
        Dim NumLSMeanContOut As Integer
        Dim NumLSMeanOut As Integer
        Dim NumLevelsDependentVar As Integer
        Dim NumMultipleTests As Integer
        Dim NumMxMRepeated As Integer
        Dim NumNXVars As Integer
        Dim NumParams As Integer
        Dim NumParms As Integer
        Dim NumRParms As Integer
        Dim NumRSets As Integer
        Dim NumRandom As Integer
        Dim NumRandomTerms As Integer
        Dim NumRepeated As Integer
        Dim NumRow As Integer
        Dim NumSizes As Integer
        Dim NumSubjectVars As Integer
        Dim NumTails As Integer
        Dim NumTimePoints As Integer
        Dim NumX As Integer
        Dim NumYVals As Integer
        Dim NumZ As Integer
        Dim OneWayPlotCount As Integer
        Dim OneWayPlotNames() As String
        Dim Optim As OptimRecord
        Dim OptimizationLevel As Integer
        Dim Option128 As Integer
        Dim Option135 As Integer
        Dim Option136 As Integer
        Dim Option18 As Integer
        Dim Option199 As Integer
        Dim Option21 As Integer
        Dim Option23 As Integer
        Dim Option24 As Integer
        Dim Option25 As Integer
        Dim Option251 As Integer
        Dim Option252 As Integer
        Dim Option26 As Integer
        Dim Option57 As Integer
        Dim Option75 As Integer
        Dim Option77 As Integer
        Dim Option78 As Integer
        Dim Option86 As Integer
        Dim Option88 As Integer
        Dim POptFI As Integer
        Dim POptRE As Integer
        Dim Panel5Var As Factors.FactorType
        Dim Panel6Var As Factors.FactorType
        Dim ParDef() As Integer
        Dim ParDefL() As Integer
        Dim Params() As Object
        Dim ParmList() As Object
        Dim PatternId As Integer
        Dim PatternMode As Integer
        Dim PatternVar As Factors.FactorType
        Dim PlotRange As Object
        Dim Pool() As MxM_PoolType
        Dim PoolInfo As Object
        Dim Power As PowerRecord
        Dim PowerCalc As PrecisionRecord
        Dim PowerLnk As Factors.FactorType
        Dim Proc As PlotStructures.MRType
        Dim RBar As Double
        Dim RDim As Integer
        Dim RSquare As Double
        Dim RTimes() As Double
        Dim RValues() As Double
        Dim RandomGroups() As MxM_GrType
        Dim RandomMdl() As LogLinearModels.MdlModelType
        Dim RandomModels() As LogLinearModels.MdlModelType
        Dim RandomTerms() As ModelTerm
        Dim Repeated() As MxM_RepeatedType
        Dim RepeatedGroupId As Integer
        Dim RepeatedIndex As Integer
        Dim RepeatedPatterns() As MxM_RepeatedType
        Dim RepeatedTimes() As Double
        Dim ReportFormat As Integer
        Dim ReportLsMeans As Integer
        Dim ReportOption As Integer
        Dim ReportTitle As String
        Dim ResidualDf As Double
        Dim ResidualVariance As Double
        Dim ResponseVar As Factors.FactorType
        Dim RootMSE As Double
        Dim Rows() As Object
        Dim RunOption As Integer
        Dim RunTests As Integer
        Dim SData2 As MxM_SData2Type
        Dim SOption As Integer
        Dim STransId As Integer
        Dim SVarId As Integer
        Dim ScaleFactor As Double
        Dim ScaleValue As Double
        Dim ScatterPlotCount As Integer
        Dim ScatterPlotNames() As String
        Dim Search As Object
        Dim SectionCount As Integer
        Dim SectionList() As Reporting2.SectionListType
        Dim SelectionLabel As String
        Dim SelectionMode As Integer
        Dim SensAnal As Integer
        Dim SensBackRes As Integer
        Dim SensVar As Integer
        Dim Setup As PlotStructures.MRType
        Dim ShowComparisons As Boolean
        Dim ShowCovParams As Boolean
        Dim ShowDescriptives As Boolean
        Dim ShowDiffTests As Boolean
        Dim ShowDifferences As Boolean
        Dim ShowFixedEffects As Boolean
        Dim ShowFixedTests As Boolean
        Dim ShowIterations As Boolean
        Dim ShowLikelihood As Boolean
        Dim ShowMeans As Boolean
        Dim ShowModelInfo As Boolean
        Dim ShowNormality As Boolean
        Dim ShowPlots As Boolean
        Dim ShowRandomEffects As Boolean
        Dim ShowResidualPlot As Boolean
        Dim ShowResiduals As Boolean
        Dim ShowRunSummary As Boolean
        Dim ShowSummary As Boolean
        Dim Sigma2 As Double
        Dim SigmaLnk As Factors.FactorType
        Dim SingularTolerance As Double
        Dim SlopeValue As Double
        Dim SlopeVar As Factors.FactorType
        Dim SlopeVariable As Integer
        Dim Sol() As Integer
        Dim Solver As SolverRecord
        Dim SpreadGroups() As Integer
        Dim StartHy As MxM_SData2Type
        Dim StartIndex As Integer
        Dim StartValues() As Double
        Dim StatASizeCase As Integer
        Dim StatCV As Double
        Dim StatPowerMax As Double
        Dim StatPowerMin As Double
        Dim StatSampSizeOrEff As Double
        Dim StatSampSizeOrEffCase As Integer
        Dim StatTails As Integer
        Dim StatTests As Integer
        Dim StepHalvings As Integer
        Dim StopFlag As Integer
        Dim SubjectFile As DataSession
        Dim SubjectFlags() As Integer
        Dim SubjectIndex() As Integer
        Dim SubjectInfo() As MatrixInfo
        Dim SubjectPos As Integer
        Dim SubjectVar As Factors.FactorType
        Dim SubjectVarPos As Integer
        Dim SubjectVars() As Factors.FactorType
        Dim Subjects() As BlockInfo
        Dim TempFile As String
        Dim TermSets() As Integer
        Dim TestOptions As MatrixInfo
        Dim TestTerms As Integer
        Dim TimeValues() As Double
        Dim TimeVar As Factors.FactorType
        Dim TimeVarFlags() As Integer
        Dim TimeVarPositions() As Integer
        Dim TimeVarying As Integer
        Dim Timing As Object
        Dim TotalObs As Integer
        Dim TotalXs As Integer
        Dim TransformOn As Integer
        Dim TwoWayPlotCount As Integer
        Dim TwoWayPlotNames() As String
        Dim UseAnyEstim As Integer
        Dim UseAnyGraph As Integer
        Dim UseAnyStatTest As Integer
        Dim UseBSPEstim As Integer
        Dim UseCovariance As Integer
        Dim UseEstimNI As Integer
        Dim UseGraph As Integer
        Dim UseInfoQuantType As Integer
        Dim UseMeanTypeNI As Integer
        Dim UseNumGrid As Integer
        Dim UsePowerEst As Integer
        Dim UsePrecLinIterInt As PrecisionRecord
        Dim UseStatInfo As Integer
        Dim UseStatTests As Integer
        Dim UseTransIfNeed As Integer
        Dim UserEst As Integer
        Dim Value21 As Integer
        Dim Value253 As Integer
        Dim Value254 As Integer
        Dim Value73 As Integer
        Dim VarScale As Double
        Dim VarSpec As PlotStructures.MRType
        Dim VarianceGroupId As Integer
        Dim Warning As String
        Dim WeightVar As Factors.FactorType
        Dim XInfo As Object
        Dim XVar As Factors.FactorType
        Dim XWeights() As Double
        Dim Xpool As MxM_PoolType
        Dim YPos As Integer
        Dim YVals() As Double
        Dim YVar As Factors.FactorType
        Dim YVariance As Double
        Dim ZeroTolerance As Double
        Dim ZeroValue As Double
        Dim Zpool As MxM_PoolType
        Dim df As Double
        Dim ePowLN As Double
        Dim pPowLN As Double

        ''' <summary>The run's error text, which ModelRunner and AnalysisRunner read as StatusString and ModelLoader sets as ErrMsg.</summary>
        Public Property StatusString As String
            Get
                Return ErrorMessage
            End Get
            Set(value As String)
                ErrorMessage = value
            End Set
        End Property
        Public Property ErrMsg As String
            Get
                Return ErrorMessage
            End Get
            Set(value As String)
                ErrorMessage = value
            End Set
        End Property
    End Structure

    ''' <summary>The limits ModelConfigLoader reads from panels 49, 200 and 198, with the scale of panel 201.</summary>
    Public Structure LimitsRecord
        Dim Value49, Value200, Value198, ScaleValue As Double
    End Structure

    ''' <summary>The iteration settings ModelConfigLoader reads from panels 45 to 48, 53 (or 228), 110, 198 and 200.</summary>
    Public Structure IterationRecord
        Dim StartValue, StepCount, MaxCount As Integer
        Dim Value46, Value200, Value198, Value45, Value47, Seed, Value48, Value53 As Double
        Dim RandomState As Boolean
    End Structure

    ''' <summary>ModelLoader's limits from panels 49, 200 and 198, with the scale of panel 201.</summary>
    Public Structure TolerancesRecord
        Dim Tol, Prec As Integer
        Dim Iter, AdjustedAlpha As Double
    End Structure

    ''' <summary>ModelLoader's iteration settings from panels 45 to 48, 53 (or 228), 110, 198 and 200.</summary>
    Public Structure MxMSpecRecord
        Dim NumMxMTerms, MxMType, MaxIters, ConvTol, Prec, NIter As Integer
        Dim Or_A_Tol, UsedLikelihood, Diff_h, StepDiff, PrecOneDim, NIterOneDim As Double
    End Structure

    ''' <summary>LinearModelReport's limits from panels 49, 200 and 198, with the scale of panel 201.</summary>
    Public Structure SolverRecord
        Dim MaxIterations, MaxHalvings As Integer
        Dim Tolerance, Scale As Double
    End Structure

    ''' <summary>LinearModelReport's iteration settings from panels 45 to 48, 53 (or 228), 110, 198 and 200.</summary>
    Public Structure FittingRecord
        Dim MinIterations, MaxFisherSteps, MaxStepCount, HalvingLimit, MaxEmIterations As Integer
        Dim InitialValue, ConvergenceTol, LikelihoodTol, RandomSeed, ParameterTol, Criterion As Double
        Dim RandomState As Boolean
    End Structure

    ''' <summary>
    ''' ModelEstimator's limits from panels 49, 200 and 198 with the scale of panel 201, and the
    ''' likelihoods and step sizes its iterations keep.
    ''' </summary>
    Public Structure OptimRecord
        Dim PrintOption, MaxIterations, ConvergenceNumber, ZeroTolerance As Double
        Dim CurrentLikelihood, PreviousLikelihood, BestLikelihood, RelChange, StepNorm, ParamNorm As Double
        Dim BestPool As Integer
    End Structure

    ''' <summary>ModelEstimator's iteration settings from panels 45 to 48, 53 (or 228), 120, 198 and 200.</summary>
    Public Structure PowerRecord
        Dim MinBeta, PValue, NumTrials, NumAsStep, NumIter, NumConv, PowerCurveType, MinSize, PowerTarget, Tolerance, Factor As Double
        Dim TargetValues As Boolean
    End Structure

    ''' <summary>The precision each loader sets for its linear iterations.</summary>
    Public Structure PrecisionRecord
        Dim Prec As Double
    End Structure

End Module
End Namespace
