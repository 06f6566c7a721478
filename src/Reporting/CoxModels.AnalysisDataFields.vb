Namespace Reporting

Partial Module CoxModels

    Partial Structure RegressionOutput
        Public FormError As String
        Public NumXCats As Integer
        Public NCats As Integer
        Public FactorFlag As Integer
        Public NumXVars As Integer
        Public yVar As Double
        Public wFlag As Integer
        Public Validate As Double
        Public wVar As Double
        Public NObs As Integer
        Public ObsGroup() As Double
        Public ObsWeight() As Double
        Public ObsValid() As Integer
        Public DFFlag As Integer
        Public Weights() As Double
        Public CatTotals() As Double
        Public NumRows As Integer
        Public Quantity As Double
        Public SearchMethod As Integer
        Public ErrorText As String
        Public NumIterations As Integer
        Public LogLikeSat As Double
        Public LogLikeNull As Double
        Public PseudoRSquared As Double
        Public ConEps As Double
        Public IError As Double
        Public ActiveTerms() As Integer
        Public MaxTerms As Double
        Public HierarchyMode As Integer
        Public ReportCounts As Integer
        Public CountLimit As Double
        Public ModelType As Integer
        Public ReportType As Integer
        Public ObsIndex() As Integer
        Public RowIncluded() As Double
        Public ErrorMessage As String
        Public CatVarCount As Integer
        Public NumStrata As Integer
        Public VarCount As Integer
        Public ResponseVarIndex As Integer
        Public FreqVarIndex As Integer
        Public FilterVarIndex As Integer
        Public XVarCount As Integer
        Public FreqVar As Double
        Public NumPatterns As Integer
        Public RowToPattern() As Double
        Public RowWeight() As Double
        Public RowValid() As Integer
        Public StrataSpecText As String
        Public BaseFlag As Integer
        Public BaseRatios() As Double
        Public StrataWeights() As String
        Public DesignCount As Integer
        Public MinSampleSize As Double
        Public SelectionMethod As Integer
        Public NumIterates As Integer
        Public LLSat As Double
        Public LLMin As Double
        Public LastNormGrad As Double
        Public TermsInModel() As Integer
        Public HierarchyType As Integer
        Public SaveCounts As Integer
        Public CountColumn As Double
        Public RowIndex() As Integer
        Public InEstimation() As Double
        ''' <summary>The callers' name for LogLikelihood.</summary>
        Public Property LogLike As Double
            Get
                Return LogLikelihood
            End Get
            Set(value As Double)
                LogLikelihood = value
            End Set
        End Property
        Public ResponseIndex As Integer
        Public ConfidenceType As Integer
        Public ConfLevelText As String
        Public CategoryCount As Integer
        Public ResponseCategories As Double
        ''' <summary>Gauge limits of the diagnostics table, one per statistic (DFBetaMinMax per term).</summary>
        Public ResidPMinMax As LogLinearModels.MinMaxType
        Public ResidDMinMax As LogLinearModels.MinMaxType
        Public HatMinMax As LogLinearModels.MinMaxType
        Public DFBetaMinMax() As LogLinearModels.MinMaxType
        Public DFCMinMax As LogLinearModels.MinMaxType
        Public DFCBarMinMax As LogLinearModels.MinMaxType
        Public DFDevMinMax As LogLinearModels.MinMaxType
        Public DFChi2MinMax As LogLinearModels.MinMaxType
    End Structure

    Partial Structure AnalysisData
        Public ForAccept As Double
        Public XWasUsed() As Integer
        Public LogLikeFull As Double
        Public LogLike0Init As Double
        Public StatR2Init As Double
        Public NumFailed As Integer
        Public NumCensored As Integer
        Public LookupForAccept As Double
        Public Iterations As Integer
        Public StepHistoryMaxSize As Double
        Public HierarchyOption As Integer
        Public NumVars As Integer
        Public NumCats As Integer
        Public NumRows As Integer
        Public NumMissing As Integer
        Public NumEvents As Integer
        Public CensoredWeight As Double
        Public EventWeight As Double
        Public TotalWeight As Double
        Public MaxTime As Double
        Public MaxEventTime As Double
        Public MaxCensorTime As Double
        Public MinTime As Double
        Public MinEventTime As Double
        Public MinCensorTime As Double
        Public MaxTime0 As Double
        Public MaxEventTime0 As Double
        Public MinTime0 As Double
        Public MinEventTime0 As Double
        Public NumXs As Integer
        Public CensorVar As Double
        Public EventLabel As String
        Public CensorLabel As String
        Public CensorVarIndex As Integer
        Public CensorCode As Double
        Public EntryTimeVar As Double
        Public TimeVar As Double
        Public WeightVar As Double
        Public TotalTimeWeight As Double
        Public TotalTime0Weight As Double
        Public NumInvalid As Integer
        Public RowsSkipped As Double
        Public FormError As String
        Public NumInts As Integer
        Public NumModelXs As Integer
        Public SortMode As Integer
        Public Method As Integer
        Public LastStepInModel() As Integer
        Public LogLikeFullModel As Double
        Public LogLike0 As Double
        Public PValue0 As Double
        Public DF0 As Double
        Public DFE As Double
        Public ErrorMessage As String
        Public NumStepsInOutput As Integer
        Public Hierarchy As Double
        Public CovariateCount As Integer
        Public Alpha As Double
        Public GroupCount As Integer
        Public NumTerms As Integer
        Public NumCatVars As Integer
        Public NumRowsMissing As Integer
        Public FailedWeight As Double
        Public MaxCensoredTime As Double
        Public MaxFailedTime As Double
        Public MinCensoredTime As Double
        Public MinFailedTime As Double
        Public MaxEntryTime As Double
        Public MaxWeight As Double
        Public MinEntryTime As Double
        Public MinWeight As Double
        Public NumNumericVars As Integer
        Public CensorVarNo As Double
        Public CensoredCode As Double
        Public FailedCode As Double
        Public OtherCodeAction As Double
        Public EntryTimeVarNo As Double
        Public TimeVarNo As Double
        Public WeightVarNo As Double
        Public SumWeightedTime As Double
        Public SumWeightedEntryTime As Double
        Public NumExcluded As Integer
        Public NumRowsFiltered As Integer
        Public CatOptions As Integer
        Public SortOption As Integer
        Public StepwiseDirection As Double
        Public Active() As Integer
        Public LogLike As Double
        Public OmegaSq As Double
        Public NumCases As Integer
        Public NumSummaryRows As Integer
        Public ErrorMessages As Double
        Public TopNum As Integer
    End Structure

End Module

End Namespace
