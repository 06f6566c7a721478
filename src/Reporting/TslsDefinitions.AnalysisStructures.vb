Namespace Reporting

Partial Module TslsDefinitions

    Partial Structure AnalysisOptions
        Public TotalVars As Double
        Public VarList() As Factors.FactorType
        Public NumRows As Integer
        Public NumObs As Integer
        Public NumGroups As Integer
        Public GroupValues() As String
        Public GroupLabels() As String
        Public WeightIndex As Integer
        Public ClassIndex As Integer
        Public NumVars As Integer
        Public FirstVarIndex As Integer
        Public GroupIndex As Integer
        Public ReportCount As Integer
        Public ResponseVars() As Factors.FactorType
        Public GroupVars() As Factors.FactorType
        Public TieMethod As Integer
        Public VariableCount As Integer
        Public Variables() As Factors.FactorType
        Public RowCount As Integer
        Public ValidCaseCount As Integer
        Public GroupNames() As String
        Public FrequencyColumn As Double
        Public TreatmentColumn As Double
        Public ResponseCount As Integer
        Public FirstResponseColumn As Double
        Public GroupColumn As Double
        Public ReportGroupCount As Integer
        Public ResponseVariables() As Factors.FactorType
        Public GroupVariables() As Factors.FactorType
        Public DifferenceMethod As Integer
        Public Vars() As Factors.FactorType
        Public FreqVarIndex As Integer
        Public CensorVarIndex As Integer
        Public NumResponses As Integer
        Public FirstResponseIndex As Integer
        Public GroupVarIndex As Integer
        Public NumOutputs As Integer
    End Structure

    Partial Structure ChartData
        Public MaxGroups As Double
        Public NumTypes As Integer
        Public Letters() As String
        Public DefaultSpec0 As String
        Public DefaultSpec1 As String
        Public DefaultSpec2 As String
        Public CriterionFraction As Double
        Public CriterionType As Integer
        Public NumBins As Integer
        Public OtherInc As Double
        Public NumOtherSteps As Integer
        Public EndOtherInc As Double
        Public SharedAlleleInc As Double
        Public MaxBeta As Double
        Public MinBeta As Double
        Public DispersionFromOne As Double
        Public StartHold As Double
        Public MaxIterations As Integer
        Public SearchOption As Integer
        Public NewHF As Integer
        Public NumRegressors As Integer
        Public NumSample As Integer
        Public FullStr() As String
        Public NumEstimate As Integer
        Public ExpandedBetas() As FBBetaType
        Public CriterionName As String
        Public ErrorString As Double
        Public BestValue As Double
        Public BestIndex As Integer
        Public GroupLabel As String
        Public EpsZero As Double
        Public MaxXVarNos As Double
        Public MaxXVarN As Double
        Public GroupNames() As String
        Public XBoundsText As String
        Public YBoundsText As String
        Public XYBoundsText As String
        Public CoverageRatio As Double
        Public FitKind As Double
        Public RSquaredEps As Double
        Public MaxFunctionCalls As Double
        Public LikelihoodEps As Double
        Public GradientEps As Double
        Public VcLimit As Double
        Public BcLimit As Double
        Public GammaLimit As Double
        Public WeightLimit As Double
        Public MinimumCount As Integer
        Public IterationReport As Double
        Public ShowValuesReport As Integer
        Public VariableCount As Integer
        Public RowCount As Integer
        Public RowIds() As Double
        Public ExpandedCount As Integer
        Public ErrorText As String
        Public FitValue As Double
        Public GroupTitle As String
        Public IterationCount As Integer
        Public CriterionAbbrev As String
        Public CriterionValue As Double
        Public ChiName As String
        Public FName As String
        Public ProbName As String
        Public DegreesOfFreedom As Double
    End Structure

    Partial Structure ResidualStats
        Public CovarianceMatrix As Double
        Public CorrelationMatrix As Double
        Public Mean1 As Double
        Public Mean2 As Double
        Public StdDev1 As Double
        Public StdDev2 As Double
        Public EffectSize As Double
        Public StdDevRatio As Double
        Public Totals As Double
        Public Gradient1 As Double
        Public Gradient2 As Double
        Public Gradient3 As Double
        Public StandardError As Double
        Public GrandTotal As Double
        Public LimitKind As EstimateTypes.ConLimType
        Public TransformedEstimate As Double
        Public TransformedStdError As Double
        Public TransformedVariance As Double
        Public UpperPValue As Double
        Public LowerPValue As Double
        Public TwoSidedPValue As Double
        Public N1 As Double
        Public N2 As Double
        Public SD1 As Double
        Public SD2 As Double
        Public Delta As Double
        Public SdRatio As Double
        Public Estimate As Double
        Public DerivDelta As Double
        Public DerivSd1 As Double
        Public DerivSd2 As Double
        Public SE As Double
        Public Z As Double
        Public Limits As EstimateTypes.ConLimType
        Public ZTransformed As Double
        Public TransformedSE As Double
        Public TransformedVar As Double
        Public PUpper As Double
        Public PLower As Double
        Public PTwoSided As Double
    End Structure

    Partial Structure FitStats
        Public Coefficient As Double
        Public StdError As Double
        Public Estimate As Double
        Public StandardError As Double
        Public StdDev As Double
        Public Mean As Double
    End Structure

    Partial Structure MatchState
        Public StartValue As Double
        Public Option1Flag As Integer
        Public Option1Column As Double
        Public Option2Flag As Integer
        Public Option2Column As Double
        Public Option3Flag As Integer
        Public Option3Column As Double
        Public ConfidenceLevel As Integer
        Public Option1 As Double
        Public Limit1 As Double
        Public Option2 As Double
        Public Limit2 As Double
        Public Option3 As Double
        Public Limit3 As Double
        Public Prevalence As Double
        Public UseFirst As Integer
        Public FirstValue As Double
        Public UseSecond As Integer
        Public SecondValue As Double
        Public UseThird As Integer
        Public ThirdValue As Double
    End Structure

    Partial Structure RecordItem
        Public ItemCursor As Double
        Public RecordDeviations() As Double
        Public RecordMeans() As Double
    End Structure

End Module

End Namespace
