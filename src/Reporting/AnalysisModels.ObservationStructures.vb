Namespace Reporting

Partial Module AnalysisModels

    Partial Structure ObservationRow
        Public Resid As Integer
        Public PercentSort As Double
        Public Actual As Double
        Public Influence As Double
        Public Estimate As Double
        Public Res2 As Double
        Public RobustWeight As Double
        Public Weight As Double
        Public ObservationData As ObservationDataType
        Public Stat As StatType
        Public AM As AMType
        Public Fit As FitType
        Public Predictors As PredictorsType
    End Structure

    Partial Structure CurveParams
        Public Yhat As Double
        Public Leverage As Double
        Public MeanLimits As EstimateTypes.ConLimType
        Public PredictionLimits As EstimateTypes.ConLimType
        Public Residual As Double
        Public Beta As Double
        Public RangeBounds As EstimateTypes.ConLimType
        Public RangeLimits As EstimateTypes.ConLimType
        Public T As Double
        Public RStud As Double
        Public PredV As Double
        Public uResid As Integer
        Public Lev As Double
        Public YResid As Integer
        Public ResidVarH As Double
        Public StudResid As Integer
        Public ActDep As Double
        Public Weight As Double
        Public WeightedResidual As Double
        Public Predicted As Double
        Public DfBeta As Double
        Public ScaledDfBeta As Double
        Public DfBetas() As Double
        Public ActualValue As Double
        Public PressResidual As Double
        Public DelResid As Integer
        Public Std As Double
        Public HatDiag As Double
        Public Actual As Double
        Public PredictionInterval As EstimateTypes.ConLimType
        Public MeanInterval As EstimateTypes.ConLimType
        Public StandardizedResidual As Double
        Public StudentizedResidual As Double
        Public CooksD As Double
        Public Dffits As Double
        Public CovRatio As Double
        Public Value As Double
        Public Y As Double
        Public ResA As Double
        Public YPred As Double
        Public Variance As Double
    End Structure

    Partial Structure CensorObservation
        Public Label As String
        Public CensorType As Integer
        Public Rep As Double
        Public CaseWeight As Double
    End Structure

End Module

End Namespace
