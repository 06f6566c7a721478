Namespace Reporting
Partial Module GroupSequentialModule

    ''' <summary>
    ''' Group sequential design numbers as LookType.GSDesign holds them (the panel choice plus 1).
    ''' Designs 2, 3, 5 and 6 add a difference row below the effect-size row.
    ''' </summary>
    Enum DesignType As Integer
        Design2 = 2
        Design3 = 3
        Design5 = 5
        Design6 = 6
        Design7 = 7
        Design8 = 8
        Design9 = 9
    End Enum

    Partial Structure GSMeanType
        ''' <summary>Values of tType. The t procedures set tType = 0, the Student (Welch df) form.</summary>
        Enum tTypes As Integer
            Students = 0
        End Enum
    End Structure

    Partial Structure IntervalStats
        Dim StdErr As Double        ' Standard Error Of The Mean
        Dim TAlpha As Double        ' Student T Critical Value For Alpha9
        Dim DF As Double        ' Degrees Of Freedom
        Dim LowerLimit As Double        ' Lower Confidence Limit
        Dim UpperLimit As Double        ' Upper Confidence Limit
        Dim TValue As Double        ' T-Statistic Against Intercept (Hypothesized Mean)
        Dim ProbBoth As Double        ' Prob Of The Two Tailed t-test
        Dim ProbLower As Double        ' Prob Of The Lower Tailed t-test
        Dim ProbUpper As Double        ' Prob Of The Upper Tailed t-test
        Dim LowerUpperRange As Hypo2Type    ' Range Test Statistics (Both, Lower, Upper)
        Dim ZRangeProbs As Hypo2Type    ' Range Test z-Probs (Both, Lower, Upper)
    End Structure

    Partial Structure DendrogramContext
        Dim InputError As Integer       ' Nonzero When The Input Could Not Be Used
        Dim ComputeError As Integer       ' Nonzero When The Estimation Failed
        Dim ProportionAvailable As Integer       ' 1 When Each Record Holds A Proportion
    End Structure

End Module
End Namespace
