Namespace Reporting
Partial Module Constants
    ''' <summary>
    ''' The summary statistics of one cell (StatisticsCalculator and CrosstabBuilder fill them):
    ''' the weighted count, missing weight and sum as numbers; the statistics that stay blank
    ''' when they cannot be computed as Objects; the limits and ratio results as numbers, with
    ''' -1.7E+308 for missing.
    ''' </summary>
    Partial Public Structure ChartStyle
        Public Count, Missing, Sum, NumeratorSum, DenominatorSum, WeightedMean As Double
        Public Mean, Median, StdDev, StdErr, CoefVar, CoefDispersion, Minimum, Maximum As Object
        Public LowerQuartile, UpperQuartile, Percentile10, Percentile90, Range, InterquartileRange As Object
        Public MeanLower, MeanUpper, MedianLower, MedianUpper, PriceDifferential, Normality As Double
    End Structure
End Module
End Namespace
