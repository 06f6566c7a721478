Namespace Reporting
Partial Module Calculation

    ''' <summary>
    ''' A two-by-two table and the measures computed from it: the four cells, the confidence
    ''' level, the agreement and chi-square results TwoByTwoKappa writes, and the risk, odds-ratio
    ''' and paired results ComputeMeasures writes. ComputeMeasures reads the cells as TP, FN, FP
    ''' and TN, in the order it copies them into its paired table (cells A to D).
    ''' </summary>
    Public Structure ResultRecord
        Public Cell11, Cell12, Cell21, Cell22 As Double
        Public Alpha As Double
        Public Shape As Integer
        Public ErrorCode As Integer
        Public ChiSquare, ChiSquareProbability, PhiCoefficient As Double
        Public LowerProbability, UpperProbability, TwoSidedProbability As Double
        Public Proportion1, Proportion2, ProportionDifference As Double
        Public Table_Correction As Double
        Public Table_ExtraIntervals As Integer
        Public Table_RiskWithExposure, Table_RiskWithNoExposure, Table_OverallRisk, Table_OverallNonRisk As Double
        Public Table_ProportionExposed, Table_RiskRatio, Table_RelativeRisk As Double
        Public Table_RelativeRiskLower95, Table_RelativeRiskUpper95 As Double
        Public Table_SampleOdds1, Table_SampleOdds2, Table_SampleOddsRatio As Double
        Public Table_ORLower95, Table_ORUpper95, Table_LogitORLower95, Table_LogitORUpper95 As Double
        Public Table_LnORhat, Table_LnORVarianceEstimate, Table_LnORRootMSE, Table_LnORLower95, Table_LnORUpper95 As Double
        Public Table_ORSimple, Table_ORSimpleCorrected, Table_ORLogit, Table_ORLogitCorrected As EstimateTypes.ConLimType
        Public Table_ORRobins, Table_ORExact As EstimateTypes.ConLimType
        Public Table_Paired As PairedTable

        ''' <summary>Cell 11, under the name ComputeMeasures reads it.</summary>
        Public Property Table_TP As Double
            Get
                Return Cell11
            End Get
            Set(value As Double)
                Cell11 = value
            End Set
        End Property
        ''' <summary>Cell 12, under the name ComputeMeasures reads it.</summary>
        Public Property Table_FN As Double
            Get
                Return Cell12
            End Get
            Set(value As Double)
                Cell12 = value
            End Set
        End Property
        ''' <summary>Cell 21, under the name ComputeMeasures reads it.</summary>
        Public Property Table_FP As Double
            Get
                Return Cell21
            End Get
            Set(value As Double)
                Cell21 = value
            End Set
        End Property
        ''' <summary>Cell 22, under the name ComputeMeasures reads it.</summary>
        Public Property Table_TN As Double
            Get
                Return Cell22
            End Get
            Set(value As Double)
                Cell22 = value
            End Set
        End Property
        ''' <summary>The significance level (Alpha), under the name ComputeMeasures reads it.</summary>
        Public Property Table_Alpha As Double
            Get
                Return Alpha
            End Get
            Set(value As Double)
                Alpha = value
            End Set
        End Property
        ''' <summary>ErrorCode (1: an empty row or column, no results), under the name the reports read it.</summary>
        Public Property Status As Integer
            Get
                Return ErrorCode
            End Get
            Set(value As Integer)
                ErrorCode = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' The paired view of a ResultRecord's table that ComputeMeasures fills: cells A to D, their
    ''' counts and margins, the two hypothesis tests and the proportion and ratio limits.
    ''' </summary>
    Public Structure PairedTable
        Public CellA, CellB, CellC, CellD As Double
        Public Counts As Cursor2
        Public TestMethod As Integer
        Public Table_Alpha As Double
        Public Settings As PairedSettings
        Public Hypothesis1, Hypothesis2 As AnalysisModels.HypoType
        Public ProportionLimits, FirstRatioLimits, SecondRatioLimits As EstimateTypes.ConLimType
    End Structure

    ''' <summary>The null value the paired hypothesis tests are taken against.</summary>
    Public Structure PairedSettings
        Public NullValue As Double
    End Structure

End Module
End Namespace
