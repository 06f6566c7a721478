Namespace Reporting
''' <summary>
''' Which ratio the confidence-limit report names (ConfidenceLimitCalculator): the odds ratio or
''' the ratio of proportions. Plain values in declaration order.
''' </summary>
Public Enum _OddsRatio
    Odds_Ratio = 0
    Ratio_of_Proportions = 1
End Enum
End Namespace
