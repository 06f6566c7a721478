Namespace Reporting

Partial Module AnalysisModels

    Partial Structure ObservationRow

        ''' <summary>
        ''' One observation's fit and influence diagnostics as the regression report reads them:
        ''' CDX is the residual, YHat the fitted value, DfBetas one entry per model term.
        ''' </summary>
        Public Structure ObservationDataType
            Public CDX As Double
            Public YHat As Double
            Public Predicted As Double
            Public Resid As Double
            Public Residual As Double
            Public Deviation As Double
            Public Distance As Double
            Public Ratio As Double
            Public Variance As Double
            Public ResidualVariance As Double
            Public PopVar As Double
            Public StandardError As Double
            Public RangeBounds As EstimateTypes.ConLimType
            Public RangeLimits As EstimateTypes.ConLimType
            Public Hat As Double
            Public HatDiagonal As Double
            Public Leverage As Double
            Public Influence As Double
            Public PRESS As Double
            Public PressResid As Double
            Public StdResid As Double
            Public StandardizedResidual As Double
            Public StudentResidual As Double
            Public RStudent As Double
            Public CooksD As Double
            Public Dffits As Double
            Public CovRatio As Double
            Public DfBetas() As Double
            Public Var_Names As Double
            Public RRank As Double
            Public RowColOne As Double
            Public RowColTwo As Double
        End Structure

        ''' <summary>
        ''' The same diagnostics as the panel report reads them: Resid the residual, Yvalue the
        ''' fitted value, Xty_PartRetro one entry per model term.
        ''' </summary>
        Public Structure StatType
            Public Yvalue As Double
            Public Resid As Double
            Public MeanLimits As EstimateTypes.ConLimType
            Public PredLimits As EstimateTypes.ConLimType
            Public StudentResid As Double
            Public HatDiag As Double
            Public RStudent As Double
            Public PressResid As Double
            Public CooksD As Double
            Public Dffits As Double
            Public CovRatio As Double
            Public Xty_PartRetro() As Double
        End Structure

        ''' <summary>
        ''' The same diagnostics as the report writer reads them: ResidE the residual, DepVar the
        ''' fitted value, ResidP1 the PRESS residual, Beta one entry per model term.
        ''' </summary>
        Public Structure AMType
            Public DepVar As Double
            Public ResidE As Double
            Public ResidP1 As Double
            Public PredMean As EstimateTypes.ConLimType
            Public Pred As EstimateTypes.ConLimType
            Public AIC As Double
            Public HatDiag As Double
            Public StudRes As Double
            Public InvVol As Double
            Public LevCode As Double
            Public CookD As Double
            Public Beta() As Double
        End Structure

        ''' <summary>
        ''' The fitted value, its limits and the residual diagnostics the listing tables print.
        ''' </summary>
        Public Structure FitType
            Public Predicted As Double
            Public Residual As Double
            Public Variance As Double
            Public MeanLimits As EstimateTypes.ConLimType
            Public PredLimits As EstimateTypes.ConLimType
            Public Standardized As Double
            Public Studentized As Double
            Public Leverage As Double
            Public CooksD As Double
            Public Dffits As Double
            Public CovRatio As Double
        End Structure

        ''' <summary>The observation's predictor values, one per model term.</summary>
        Public Structure PredictorsType
            Public Xd() As Double
        End Structure

    End Structure

End Module

End Namespace
