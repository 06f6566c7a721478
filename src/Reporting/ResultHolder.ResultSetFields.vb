Namespace Reporting

Partial Module ResultHolder

    Partial Structure ResultSet
        Public ExtraReport As Double
        Public ColumnSums() As Double
        Public RowLabelMode As Integer
        Public ChartEnabled As Double
        Public Exponents() As Double
        Public Specify As Double
        Public StdInterface As Double
        Public GroupNames() As String
        Public SortOrder() As Integer
        Public GroupCounts() As Integer
        Public NameStyle As String
        Public TestType As Integer
        Public NumContrasts As Integer
        Public ContrastValue As Double
        Public NumGroups As Integer
        Public MeanSquareError As Double
        Public ErrorDf As Double
        Public Alpha As Double
        Public LowerLimit As Double
        Public UpperLimit As Double
        Public TestValue As Double
        Public RowFormat As Integer
        Public ControlText As String
        Public RatioText As String
        Public SizeText As String
        Public ControlName As String
        Public LevelCount As Integer
        Public Mode As Integer
        Public Status As Integer
        Public HarmonicN As Double
        Public NonEmptyCount As Integer
        Public StdError As Double
        Public Prob As Double
        Public n_Double_Headers As Integer
        Public TitleGrid(,) As String
        Public Research() As Double
        Public Rpt() As Double
        Public Options() As Integer
        Public Threshold As Double
        Public DecimalPlaces As Double
        Public DifferenceAdjustment As Double
        Public BracketAdjustment As Double
        Public BracketSetting As Double
        Public RatioAdjustment As Double
        Public BoundaryMethod As Integer
        Public PrecisionMode As Integer
        Public LabelMode As String
        Public Method1Text As String
        Public Method4Text As String
        Public Method5Text As String
        Public ValueFormat As String
        Public ValueFormat2 As String
        Public LabelOption As String
        Public OptionValue As Double
        Public standardize As Double
        Public NumberFormat As String
        Public Hypothesis As Double
        Public Confidence As Double
        Public HePValue As Double
        Public ReinforcementRatio As EstimateTypes.ConLimType
        Public NumberFormat2 As String
        Public ShearRatio As EstimateTypes.ConLimType
        Public MomentRatio As EstimateTypes.ConLimType
        Public NumberFormatUnit As String
        Public CiEst As EstimateTypes.ConLimType
        Public Phase As Integer
        Public ShowFirstInterval As Integer
        Public ShowSecondInterval As Integer
        Public IntervalSuffix As String
        Public FirstInterval As EstimateTypes.ConLimType
        Public SecondInterval As EstimateTypes.ConLimType
        Public ResultCount As Integer
        ''' <summary>The test statistics' number format, read as Rounding where StatisticFormat is written.</summary>
        Public Property Rounding As String
            Get
                Return StatisticFormat
            End Get
            Set(value As String)
                StatisticFormat = value
            End Set
        End Property
        ''' <summary>The probabilities' number format, read as Tolerance where ProbabilityFormat is written.</summary>
        Public Property Tolerance As String
            Get
                Return ProbabilityFormat
            End Get
            Set(value As String)
                ProbabilityFormat = value
            End Set
        End Property
        Public ShowMethod1 As Integer
        Public ShowMethod2 As Integer
        Public ShowMethod3 As Integer
        Public ShowMethod4 As Integer
        Public ConfidenceLevelText As String
        Public Proportion1 As EstimateTypes.ConLimType
        Public Proportion2 As EstimateTypes.ConLimType
        Public Method1Interval As EstimateTypes.ConLimType
        Public Method2Interval As EstimateTypes.ConLimType
        Public Method3Interval As EstimateTypes.ConLimType
        Public Method4Interval As EstimateTypes.ConLimType
        Public DifferenceFormat As String
        Public MeanFormat As String
        Public ProbabilityFormat As String
        Public CountFormat As String
        Public StatisticFormat As String
        Public RatioFormat As String
        Public OddsRatioFormat As String
        Public Cell11 As Double
        Public Cell12 As Double
        Public Cell21 As Double
        Public Cell22 As Double
        Public ReportSwitch1 As Integer
        Public ReportSwitch2 As Integer
        Public ReportSwitch3 As Integer
        Public ReportSwitch4 As Integer
        Public ReportSwitch5 As Integer
        Public ReportSwitch6 As Integer
        Public ReportSwitch7 As Integer
        Public ReportSwitch8 As Integer
        Public SolveFor As Double
        Public AlphaValue As Double
        Public OneMinusConfidence As Double
        Public ConfidenceLabel As String
        Public PercentFormat As String
        Public AlphaLabel As String
        Public AlphaFormat As String
        Public DoubleAlpha As Double
        Public DoubleAlphaLabel As String
        Public Count As Integer
        Public CurrentGroup As Integer
        Public ColumnFormat As Integer
        Public TestStatistics(,) As Double
        Public Probabilities(,) As Double
        Public ContrastSpecs() As Double
        Public SpecItems() As String
        Public CriticalMatrix(,) As Double
        Public RangeValues() As Double
        Public ExactCriticalValues() As Double
        Public ExactRangeValues() As Double
        Public Txi As Integer
        Public CalcEnabled As Double
        Public RunLabel As String
        Public ExtraCheckEnabled As Double
        Public FullCheckEnabled As Double
        Public Flag0A As Double
        Public Flag0B As Double
        Public Flag0C As Double
        Public Flag0D As Double
        Public Flag0E As Double
        Public Flag1A As Double
        Public Flag1B As Double
        Public Flag2A As Double
        Public Flag2B As Double
        Public Flag99 As Double
        Public TailCheckEnabled As Double
        Public Coefficients(,) As Double
        Public Table As Calculation.Cursor2
        Public HypoMethod As Integer
        Public IntervalAlpha As Double
        Public EquivAlpha As Double
        Public McNemar As AnalysisModels.HypoType
        Public McNemarCorrected As AnalysisModels.HypoType
        Public ResultC As AnalysisModels.HypoType
        Public ExactCI As EstimateTypes.ConLimType
        Public OddsRatioExact As EstimateTypes.ConLimType
        Public OddsRatioLog As EstimateTypes.ConLimType
        Public DifferenceExact As EstimateTypes.ConLimType
        Public DifferenceScore As EstimateTypes.ConLimType
        Public DifferenceRatio As EstimateTypes.ConLimType
        Public DifferenceCorrected As EstimateTypes.ConLimType
        Public Ratio As EstimateTypes.ConLimType
        Public RatioScore As EstimateTypes.ConLimType
        Public DiffEquivalence As EstimateTypes.EquivTestType
        Public RatioEquivalence As EstimateTypes.EquivTestType
        Public NonInfLower As TestRecord
        Public NonInfUpper As TestRecord
        Public RatioLower As TestRecord
        Public RatioUpper As TestRecord
        Public DiffUpperTest As TestRecord
        Public DiffLowerTest As TestRecord
        Public ChiSquareTest As TestRecord
        Public NonInfTest As TestRecord
        Public SuperTest As TestRecord
        Public SuperChiSquare As TestRecord
        Public RatioSuperTest As TestRecord
        Public RatioNonInfTest As TestRecord
        Public RatioChiSquare As TestRecord
    End Structure

    Partial Structure Outcome
        Public Orientation As Double
        Public Alpha As Double
        Public OddsRatios(,) As Double
        Public Differences(,) As Double
        Public Ratios(,) As Double
        Public Estimates(,) As Double
        Public ZValues1(,) As Double
        Public ZValues2(,) As Double
        Public ZValues3(,) As Double
        Public ZValues4(,) As Double
        Public DeviationValues(,) As Double
        Public DeviationEstimates(,) As Double
        Public PValues1(,) As Double
        Public PValues2(,) As Double
        Public PValues3(,) As Double
        Public PValues4(,) As Double
        Public DeviationPValues(,) As Double
        Public LowerLimits1(,) As Double
        Public UpperLimits1(,) As Double
        Public LowerLimits2(,) As Double
        Public UpperLimits2(,) As Double
        Public LowerLimits3(,) As Double
        Public UpperLimits3(,) As Double
        Public LowerLimits4(,) As Double
        Public UpperLimits4(,) As Double
        Public RatioLowerLimits(,) As Double
        Public RatioUpperLimits(,) As Double
        Public Layout As Double
        Public ConfidenceLevel As Integer
        Public ArcsineDifferences(,) As Double
        Public ArcsineStdErrors(,) As Double
        Public ArcsineZ(,) As Double
        Public DifferenceZ(,) As Double
        Public BracketZ(,) As Double
        Public RatioStatistics(,) As Double
        Public ReservedValues1(,) As Double
        Public ArcsineCritical(,) As Double
        Public ArcsinePValues(,) As Double
        Public DifferencePValues(,) As Double
        Public BracketPValues(,) As Double
        Public RatioPValues(,) As Double
        Public ReservedValues2(,) As Double
        Public DifferenceLower(,) As Double
        Public DifferenceUpper(,) As Double
        Public BracketLower(,) As Double
        Public BracketUpper(,) As Double
        Public RatioLower(,) As Double
        Public RatioUpper(,) As Double
        Public ReservedValues3(,) As Double
        Public ReservedValues4(,) As Double
        Public DataFormat As String
        Public TStatistics(,) As Double
        Public PValues(,) As Double
        Public LowerLimits(,) As Double
        Public UpperLimits(,) As Double
        Public DifferencesB(,) As Double
        Public StatisticsB(,) As Double
        Public PValuesB(,) As Double
        Public LowerLimitsB(,) As Double
        Public UpperLimitsB(,) As Double
        Public StatisticsC(,) As Double
        Public PValuesC(,) As Double
        Public LowerLimitsC(,) As Double
        Public UpperLimitsC(,) As Double
        Public Statistics(,) As Double
        Public multicolinearity As Double
        Public varianceinflationfactor(,) As Double
        Public condition(,) As Double
        Public ridgetrace(,) As Double
        Public standardizedridgetrace(,) As Double
    End Structure

End Module

End Namespace
