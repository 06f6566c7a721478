Namespace Reporting
Partial Module NormalityTests

    ''' <summary>
    ''' The fields the reference-interval report pages read from each grid cell: the counts and
    ''' labels of a cell, its descriptive statistics, the lower and upper reference limits with
    ''' their confidence bounds, and one observation's standardised score.
    ''' </summary>
    Partial Public Structure CellItem
        Public NumObs As Integer
        Public RowCount As Integer
        Public Count As Integer
        Public SampleCount As Integer
        Public CountText As String
        Public PrintStudy As String
        Public ObsName As String
        Public CodeNumber As Integer
        Public ConfidenceRange As Double
        Public Mean As Double
        Public StdErr As Double
        Public LL As Double
        Public UL As Double
        Public Minimum As Double
        Public Maximum As Double
        Public Skewness As Double
        Public LowerLimit As Double
        Public LowerLimitLow As Double
        Public LowerLimitHigh As Double
        Public LowerLimitLL As Double
        Public LowerLimitUL As Double
        Public LowerLimitLcl As Double
        Public LowerLimitUcl As Double
        Public UpperLimit As Double
        Public UpperLimitLow As Double
        Public UpperLimitHigh As Double
        Public UpperLimitLL As Double
        Public UpperLimitUL As Double
        Public UpperLimitLcl As Double
        Public UpperLimitUcl As Double
        Public EndNode As Double
        Public LowerValue As Double
        Public MiddleValue As Double
        Public UpperValue As Double
        Public ResLowerValue As Double
        Public ResMiddleValue As Double
        Public ResUpperValue As Double
        Public DataValue As Double
        Public ZScore As Double
        Public ZScorePredictedValue As Double
        Public ZScoreLow As Double
        Public ZScoreHigh As Double
        Public Probability As Double
        Public Rank As Double
        Public Score As Double
    End Structure

    ''' <summary>
    ''' The omnibus normality test of one group (K2 and its probability) and the observed and
    ''' critical values the appraisal-ratio report compares at the 5% and 1% levels.
    ''' </summary>
    Partial Public Structure NormTestEntry
        Public K2 As Double
        Public K2p As Double
        Public Low05 As Double
        Public High05 As Double
        Public High05mb As Double
        Public Low1 As Double
        Public High1 As Double
        Public High1mb As Double
    End Structure

End Module
End Namespace
