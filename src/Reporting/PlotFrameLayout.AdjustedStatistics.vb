' Computes test statistics for binary outcomes, group means and event rates over exposure time,
' and draws random event and entry times from a decay rate that SolveDecayRate finds. Each
' statistic function first reduces its 1-based input arrays to counts, sums or exposure totals. It
' then divides a difference by a standard error and returns -1.7E+308 when that statistic cannot
' be formed. The variants that take a margin shift the difference by it, with a sign chosen by
' tailOption. SolveDecayRate serves ComputeExpectedDuration and ComputeDiscountedRatio and keeps
' its last inputs and result in module-level fields, so repeated calls with the same pair reuse
' one solve. The rate-based statistics hand their event totals back through ByRef arguments.
Imports System.Math
Namespace Reporting
Partial Friend Module PlotFrameLayout
    ''' <summary>
    ''' Two-proportion z statistic in which each entry of values1 and values2 counts as a failure
    ''' when it equals 0 and as a success otherwise. varianceType 0 selects the pooled standard
    ''' error and any other value the unpooled one. correctionType 1 skips the continuity
    ''' correction; any other value applies it as correctionMode directs. The result is a boxed
    ''' Double, or -1.7E+308 when a group total is below 1, the totals sum below 3, or the chosen
    ''' error is not positive.
    ''' </summary>
    Public Function ComputeAdjustedZReversed(ByRef varianceType As Integer, _
 ByRef correctionType As Integer, ByRef zeroMethod As Integer, ByRef zeroAdjustment As Double, ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef values1() As Double, ByRef values2() As Double, ByRef correctionMode As Integer, _
 ByRef tailOption As Integer, ByRef margin As Double) As Object
        Dim correction As Double
        Dim index As Integer
        Dim totalSuccess As Double
        Dim totalFailure As Double
        Dim grandTotal As Double
        Dim total1 As Double
        Dim total2 As Double
        Dim pooledProportion As Double
        Dim proportion1 As Double
        Dim proportion2 As Double
        Dim pooledStdError As Double
        Dim unpooledStdError As Double
        Dim success1 As Double = 0
        Dim failure1 As Double = 0
        ' Arrays are read from index 1 through the count, so element 0 is never touched, and a
        ' count of 0 or less leaves both tallies at 0.
        For index = 1 To count1
            If values1(index) = 0 Then
                failure1 = failure1 + 1
            Else
                success1 = success1 + 1
            End If
        Next index
        Dim success2 As Double = 0
        Dim failure2 As Double = 0
        For index = 1 To count2
            If values2(index) = 0 Then
                failure2 = failure2 + 1
            Else
                success2 = success2 + 1
            End If
        Next index
        ' zeroMethod 1 replaces only the cells that are exactly 0 with zeroAdjustment, zeroMethod
        ' 2 adds zeroAdjustment to all four cells, and any other value keeps the raw tallies. The
        ' adjusted counts feed every total below. With a positive zeroAdjustment, a group with no
        ' values can therefore still pass the size check.
        Select Case zeroMethod
            Case 1
                If success1 = 0 Then success1 = zeroAdjustment
                If failure1 = 0 Then failure1 = zeroAdjustment
                If success2 = 0 Then success2 = zeroAdjustment
                If failure2 = 0 Then failure2 = zeroAdjustment
            Case 2
                success1 = success1 + zeroAdjustment
                failure1 = failure1 + zeroAdjustment
                success2 = success2 + zeroAdjustment
                failure2 = failure2 + zeroAdjustment
        End Select
        Dim result As Double
        total1 = success1 + failure1
        total2 = success2 + failure2
        grandTotal = total1 + total2
        totalSuccess = success1 + success2
        totalFailure = failure1 + failure2
        ' Both standard errors and the correction are computed before any size check. A zero total
        ' makes these Double divisions yield NaN or Infinity rather than raise, and the checks
        ' below keep such values out of the result.
        pooledProportion = (success1 + success2) / (total1 + total2)
        ' The pooled error uses the common proportion for both groups. With 6 of 10 and 4 of 10
        ' successes, p = 0.5 and the error is Sqrt(0.025 + 0.025) = 0.2236. The unpooled error
        ' below uses 0.6 and 0.4 separately: Sqrt(0.024 + 0.024) = 0.2191.
        pooledStdError = Sqrt((pooledProportion * (1 - pooledProportion)) / total1 + (pooledProportion * (1 - pooledProportion)) / total2)
        proportion1 = success1 / total1
        proportion2 = success2 / total2
        unpooledStdError = Sqrt((proportion1 * (1 - proportion1)) / total1 + (proportion2 * (1 - proportion2)) / total2)
        ' The continuity correction is half the sum of the reciprocal totals; for two groups of 10
        ' it is 0.5 * (0.1 + 0.1) = 0.1.
        correction = 0.5 * (1 / total1 + 1 / total2)

        ' With correctionType 1 the difference p1 - p2 is used uncorrected, and tailOption 1 adds
        ' margin while any other value subtracts it. For the 6/10 versus 4/10 data, pooled, with
        ' tailOption 2 and margin 0.05, the result is (0.2 - 0.05) / 0.2236 = 0.671.
        If correctionType = 1 Then
            If varianceType = 0 Then
                ' The size rule uses the totals after zero adjustment: each group needs at least 1
                ' and the two together at least 3.
                If total1 + total2 < 3 Or total1 < 1 Or total2 < 1 Then
                    result = -1.7E+308
                Else
                    If pooledStdError > 0 Then
                        Select Case tailOption
                            Case 1
                                result = (((proportion1 - proportion2) + margin)) / pooledStdError
                            Case Else
                                result = (((proportion1 - proportion2) - margin)) / pooledStdError
                        End Select
                    Else
                        result = -1.7E+308
                    End If
                End If
            Else
                ' This follows the same logic as the pooled branch, divided by the unpooled error.
                ' That error is 0 when both proportions are 0 or 1, for instance when every value
                ' is nonzero and no adjustment was made, and then the sentinel is returned.
                If total1 + total2 < 3 Or total1 < 1 Or total2 < 1 Then
                    result = -1.7E+308
                Else
                    If unpooledStdError > 0 Then
                        Select Case tailOption
                            Case 1
                                result = (((proportion1 - proportion2) + margin)) / unpooledStdError
                            Case Else
                                result = (((proportion1 - proportion2) - margin)) / unpooledStdError
                        End Select
                    Else
                        result = -1.7E+308
                    End If
                End If
            End If

        Else
            If varianceType = 0 Then
                If total1 + total2 < 3 Or total1 < 1 Or total2 < 1 Then
                    result = -1.7E+308
                Else
                    If pooledStdError > 0 Then
                        ' correctionMode 2 subtracts the correction from p1 - p2 and
                        ' correctionMode 1 adds it, both before the tail margin is applied. Any
                        ' other value shifts the difference toward zero by the correction and
                        ' ignores margin and tailOption. With p1 - p2 = 0.2 and correction 0.1,
                        ' that last case gives (0.2 - 0.1) / 0.2236 = 0.447.
                        Select Case correctionMode
                            Case 2
                                Select Case tailOption
                                    Case 1
                                        result = (((((proportion1 - proportion2) - correction) + margin)) / pooledStdError)
                                    Case Else
                                        result = (((((proportion1 - proportion2) - correction) - margin)) / pooledStdError)
                                End Select
                            Case 1
                                Select Case tailOption
                                    Case 1
                                        result = (((((proportion1 - proportion2) + correction) + margin)) / pooledStdError)
                                    Case Else
                                        result = (((((proportion1 - proportion2) + correction) - margin)) / pooledStdError)
                                End Select
                            Case Else
                                ' A difference of exactly 0 takes the subtracting branch and
                                ' becomes -correction. A difference smaller than the correction is
                                ' carried past zero.
                                If (proportion1 - proportion2) < 0 Then
                                    result = ((((proportion1 - proportion2) + correction)) / pooledStdError)
                                Else
                                    result = ((((proportion1 - proportion2) - correction)) / pooledStdError)
                                End If
                        End Select
                    Else
                        result = -1.7E+308
                    End If
                End If
            Else
                If total1 + total2 < 3 Or total1 < 1 Or total2 < 1 Then
                    result = -1.7E+308
                Else
                    If unpooledStdError > 0 Then
                        ' These are the same three correction choices as in the pooled branch,
                        ' divided by the unpooled error instead.
                        Select Case correctionMode
                            Case 2
                                Select Case tailOption
                                    Case 1
                                        result = (((((proportion1 - proportion2) - correction) + margin)) / unpooledStdError)
                                    Case Else
                                        result = (((((proportion1 - proportion2) - correction) - margin)) / unpooledStdError)
                                End Select
                            Case 1
                                Select Case tailOption
                                    Case 1
                                        result = (((((proportion1 - proportion2) + correction) + margin)) / unpooledStdError)
                                    Case Else
                                        result = (((((proportion1 - proportion2) + correction) - margin)) / unpooledStdError)
                                End Select
                            Case Else
                                If (proportion1 - proportion2) < 0 Then
                                    result = ((((proportion1 - proportion2) + correction)) / unpooledStdError)
                                Else
                                    result = ((((proportion1 - proportion2) - correction)) / unpooledStdError)
                                End If
                        End Select
                    Else
                        result = -1.7E+308
                    End If
                End If
            End If

        End If
        ComputeAdjustedZReversed = result
    End Function
    ''' <summary>
    ''' Computes z for the difference of two group means, with standard error Sqrt(mean1/count1 +
    ''' mean2/count2), so each mean also serves as its group's variance. Sums of 30 and 20 over 10
    ''' values each give means 3 and 2, an error of Sqrt(0.3 + 0.2) = 0.707 and z = 1.414.
    ''' </summary>
    Public Function ComputeMeanDifferenceZ(ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef values1() As Double, ByRef values2() As Double) As Object
        Dim index As Integer
        Dim stdError As Double
        Dim mean1 As Double
        Dim mean2 As Double
        Dim sum1 As Double = 0
        For index = 1 To count1
            sum1 = sum1 + values1(index)
        Next index
        Dim sum2 As Double = 0
        For index = 1 To count2
            sum2 = sum2 + values2(index)
        Next index
        ' Either count at 0 or below returns the sentinel before any division. An error that is
        ' not positive, including NaN from a negative radicand, does the same.
        If count1 > 0 And count2 > 0 Then
            mean1 = sum1 / count1
            mean2 = sum2 / count2
            stdError = Sqrt((mean1 / count1) + (mean2 / count2))
            If stdError > 0 Then
                Dim z As Double
                z = (mean1 - mean2) / stdError
                ComputeMeanDifferenceZ = z
            Else
                ComputeMeanDifferenceZ = -1.7E+308
            End If
        Else
            ComputeMeanDifferenceZ = -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Computes the same mean-difference z shifted by margin: tailOption 1 subtracts margin from
    ''' mean1 - mean2 and any other value adds it, the reverse of ComputeUpperMarginStatistic. With
    ''' means 3 and 2, error 0.707 and margin 0.5, tailOption 1 gives 0.5 / 0.707 = 0.707.
    ''' </summary>
    Public Function ComputeLowerMarginStatistic(ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef values1() As Double, ByRef values2() As Double, ByRef tailOption As Integer, _
 ByRef margin As Double) As Object
        Dim index As Integer
        Dim stdError As Double
        Dim mean1 As Double
        Dim mean2 As Double
        Dim sum1 As Double = 0
        For index = 1 To count1
            sum1 = sum1 + values1(index)
        Next index
        Dim sum2 As Double = 0
        For index = 1 To count2
            sum2 = sum2 + values2(index)
        Next index
        If count1 > 0 And count2 > 0 Then
            mean1 = sum1 / count1
            mean2 = sum2 / count2
            stdError = Sqrt((mean1 / count1) + (mean2 / count2))
            If stdError > 0 Then
                Dim z As Double
                Select Case tailOption
                    Case 1
                        z = (((mean1 - mean2) - margin)) / stdError
                    Case Else
                        z = (((mean1 - mean2) + margin)) / stdError
                End Select
                ComputeLowerMarginStatistic = z
            Else
                ComputeLowerMarginStatistic = -1.7E+308
            End If
        Else
            ComputeLowerMarginStatistic = -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Mirrors ComputeLowerMarginStatistic: tailOption 1 adds margin and any other value subtracts
    ''' it. With means 3 and 2, error 0.707 and margin 0.5, tailOption 1 gives 1.5 / 0.707 = 2.121.
    ''' The sentinel cases match the other mean-difference functions.
    ''' </summary>
    Public Function ComputeUpperMarginStatistic(ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef values1() As Double, ByRef values2() As Double, ByRef tailOption As Integer, _
 ByRef margin As Double) As Object
        Dim index As Integer
        Dim stdError As Double
        Dim mean1 As Double
        Dim mean2 As Double
        Dim sum1 As Double = 0
        For index = 1 To count1
            sum1 = sum1 + values1(index)
        Next index
        Dim sum2 As Double = 0
        For index = 1 To count2
            sum2 = sum2 + values2(index)
        Next index
        If count1 > 0 And count2 > 0 Then
            mean1 = sum1 / count1
            mean2 = sum2 / count2
            stdError = Sqrt((mean1 / count1) + (mean2 / count2))
            If stdError > 0 Then
                Dim z As Double
                Select Case tailOption
                    Case 1
                        z = (((mean1 - mean2) + margin)) / stdError
                    Case Else
                        z = (((mean1 - mean2) - margin)) / stdError
                End Select
                ComputeUpperMarginStatistic = z
            Else
                ComputeUpperMarginStatistic = -1.7E+308
            End If
        Else
            ComputeUpperMarginStatistic = -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Makes a Bernoulli draw, returning boxed 1 when the value from TextBuilder.NextUniform is at
    ''' most probability and 0 otherwise. A draw exactly equal to probability counts as 1.
    ''' </summary>
    Public Function SampleBinaryOutcome(ByRef probability As Double) _
 As Object
        Dim draw As Double = TextBuilder.NextUniform()
        If draw <= probability Then
            SampleBinaryOutcome = 1
        Else
            SampleBinaryOutcome = 0
        End If
    End Function
    ''' <summary>
    ''' Draws a time in [0, duration] by inverting the distribution function of an exponential
    ''' density cut off at duration. rateMode 0 derives the rate from percent through
    ''' SolveDecayRate, and any other value uses rate directly.
    ''' </summary>
    Public Function ComputeExpectedDuration(ByRef rateMode As Integer, _
 ByRef percent As Double, ByRef rate As Double, ByRef duration As Double) As Double
        Dim decayRate As Double
        If rateMode = 0 Then
            decayRate = SolveDecayRate(duration, percent)
        Else
            decayRate = rate
        End If
        Dim uniform As Double = DistributionModule.SampleUniform()
        Dim result As Double
        ' With a zero rate the density is flat and the draw is uniform, since the general formula
        ' would divide 0 by 0. Otherwise u = 0 maps to 0 and u = 1 maps to duration. For duration
        ' 10, rate 0.1 and u = 0.5: 1 - 0.5 * (1 - e^-1) = 0.684, and -ln(0.684) / 0.1 = 3.80. A
        ' negative rate, which SolveDecayRate gives for percent above 50, skews draws toward the
        ' end of the interval.
        If decayRate = 0 Then
            result = duration * uniform
        Else
            result = -Log(1 - uniform * (1 - Exp(-decayRate * duration))) / decayRate
        End If
        Return result
    End Function
    ''' <summary>
    ''' Makes an exponential draw by inversion, -ln(u) / rate, with u from
    ''' DistributionModule.SampleUniform; rate 0.5 and u = 0.25 give 1.386 / 0.5 = 2.77. A rate of 0
    ''' or below returns -1.7E+308 instead of a time.
    ''' </summary>
    Public Function SampleExponentialTime(ByRef rate As Double) _
 As Double
        Dim result As Double
        Dim uniform As Double = DistributionModule.SampleUniform()
        If rate > 0 Then
            result = -Log(uniform) / rate
        Else
            result = -1.7E+308
        End If
        Return result
    End Function
    ''' <summary>
    ''' Solves for a rate from a duration and a percent by bisection. For positive duration it
    ''' returns 0 at percent 50, a rate of 0 or below above 50, and a positive rate below 50. Only
    ''' the most recent pair is remembered, in the module fields ThirdReading (duration),
    ''' SecondReading (percent) and FirstReading (rate).
    ''' </summary>
    Public Function SolveDecayRate(ByRef duration As Double, _
 ByRef percent As Double) As Double
        Dim upperBound As Double
        Dim lowerBound As Double
        Dim midpoint As Double
        Dim upperLimit As Double
        Dim lowerLimit As Double
        Dim halfWidth As Double
        Dim residual As Double
        Dim result As Double
        ' An exact Double match on both inputs returns FirstReading without solving, so values
        ' that differ only by rounding trigger a fresh solve. The keys are overwritten before
        ' solving, and FirstReading is assigned in every branch, so the stored triple always
        ' describes one solve.
        If duration = ThirdReading And percent = SecondReading Then
            result = FirstReading
        Else
            ThirdReading = duration
            SecondReading = percent
            Dim iteration As Integer
            Dim offset As Double
            Dim fraction As Double
            Dim tolerance As Double = 0.0001
            ' Exactly 50 gives a rate of 0, which both callers handle in their own zero-rate
            ' branch.
            If percent = 50 Then
                FirstReading = 0
            ElseIf percent > 50 Then
                ' Above 50 the target fraction is percent / 100 capped at 0.97, so any percent
                ' above 97 solves the same equation as 97.
                If Abs(percent) <= 97 Then
                    fraction = Abs(percent) / 100
                Else
                    fraction = 0.97
                End If
                ' Each percent band sets its own starting bracket for x in fraction * ln(x) - ln(x
                ' + 1) + offset = 0. The lower end is never below 1, and the upper end grows to
                ' 1.9E+10 above 95.
                lowerLimit = 1
                If percent <= 55 Then
                    upperLimit = 3
                    lowerLimit = 1
                ElseIf percent <= 65 Then
                    upperLimit = 3.6
                    lowerLimit = 1.5
                ElseIf percent <= 75 Then
                    upperLimit = 11.5
                    lowerLimit = 3.5
                ElseIf percent <= 85 Then
                    upperLimit = 94.8
                    lowerLimit = 11.4
                ElseIf percent <= 90 Then
                    upperLimit = 1014
                    lowerLimit = 94.7
                ElseIf percent <= 93 Then
                    upperLimit = 20000
                    lowerLimit = 1013
                ElseIf percent <= 95 Then
                    upperLimit = 1048557
                    lowerLimit = 19957
                Else
                    upperLimit = 1.9E+10
                    lowerLimit = 1048556
                End If
                iteration = 0
                offset = GlobalSettings.LnTwo
                ' This is bisection on x: a negative residual moves the upper end to the midpoint,
                ' and otherwise the lower end moves up. It stops after 500 halvings or once
                ' |residual| < 0.0001. For percent 60 the bracket is [1.5, 3.6] and the first
                ' midpoint is 1.5 + 1.05 = 2.55.
                Do
                    iteration = iteration + 1
                    halfWidth = Abs(upperLimit - lowerLimit) / 2
                    midpoint = lowerLimit + halfWidth
                    residual = fraction * Log(midpoint) - Log(midpoint + 1) + offset
                    If residual < 0 Then
                        upperLimit = midpoint
                    Else
                        lowerLimit = midpoint
                    End If
                Loop Until iteration = 500 Or Abs(0 - residual) < tolerance
                ' The rate is -ln(x) / duration at the last midpoint tested. Midpoints stay inside
                ' a bracket that starts at 1 or above, so the rate is 0 or negative for positive
                ' duration.
                FirstReading = -Log(midpoint) / duration
            Else
                ' Below 50 the fraction is percent / 100, and anything under 1 percent, including
                ' 0 and negative values, is raised to about 0.01.
                If percent >= 1 Then
                    fraction = percent / 100
                Else
                    fraction = 0.010000000000000002
                End If
                ' This bisects on r over [0, 1000] for 2e^(-r * duration * fraction) - e^(-r *
                ' duration) = 1. For positive duration the left side is 1 at r = 0, rises above 1,
                ' then falls toward 0, so a residual above 1 means r is still below the nonzero
                ' root. The step cap of 100 makes the first probe r = 100. For duration 10 and
                ' percent 25 the root is about 0.244, where e^(-2.5r) is about 0.544.
                upperBound = 1000
                lowerBound = 0
                iteration = 0
                Do
                    iteration = iteration + 1
                    halfWidth = Abs(upperBound - lowerBound) / 2
                    If halfWidth > 100 Then halfWidth = 100
                    FirstReading = lowerBound + halfWidth
                    residual = 2 * Exp(-FirstReading * duration * fraction) - Exp(-FirstReading * duration)
                    If residual > 1 Then
                        lowerBound = FirstReading
                    Else
                        upperBound = FirstReading
                    End If
                Loop Until iteration = 30 Or Abs(1 - residual) < tolerance
            End If
            ' Both bisection branches leave their answer in FirstReading, which later calls with
            ' the same inputs return directly.
            result = FirstReading
        End If
        Return result
    End Function
    ''' <summary>
    ''' Compares two event rates at a cutoff time. For each group it sums exposure and events
    ''' observed before the cutoff and forms rate = events / exposure with Poisson variance events /
    ''' exposure^2. It returns (rate1 - rate2) / Sqrt(variance1 + variance2), or -1.7E+308.
    ''' </summary>
    Public Function ComputeWeightedRiskStatistic(ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef entryTimes1() As Double, ByRef entryTimes2() As Double, ByRef exitTimes1() As Double, _
 ByRef exitTimes2() As Double, ByRef events1() As Double, ByRef events2() As Double, ByRef timeIndex As Integer, _
 ByRef timeFractions() As Double, ByRef maxTime As Double, ByRef eventCount1 As Double, ByRef eventCount2 As Double) _
 As Object
        Dim totalEvents1 As Integer
        Dim totalEvents2 As Integer
        Dim rate1 As Double
        Dim rate2 As Double
        Dim index As Integer
        Dim followUp As Double
        Dim atRisk1 As Integer
        Dim atRisk2 As Integer
        ' timeIndex picks the cutoff fraction; a fraction of 0.5 and maxTime 20 give a cutoff of
        ' 10.
        Dim cutoff As Double = timeFractions(timeIndex) * maxTime
        followUp = maxTime
        Dim exposure As Double
        Dim exposure1 As Double
        Dim exposure2 As Double
        Dim variance1 As Double
        Dim variance2 As Double
        Dim result As Double
        ' An exit of -1.7E+308 marks a subject with no recorded exit and gets exposure maxTime +
        ' 1, which takes it past any cutoff up to maxTime when entries are not negative. Subjects
        ' entering at or after the cutoff add nothing. With cutoff 10, entry 2 and exit 6 add 4
        ' units plus the event value. Entry 5 and exit 18 add 10 - 5 = 5 units and no event.
        For index = 1 To count1
            If exitTimes1(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes1(index) - entryTimes1(index)
            End If
            If entryTimes1(index) < cutoff Then
                atRisk1 = atRisk1 + 1
                ' Only a subject whose entry + exposure is strictly before the cutoff has its
                ' event counted. One ending exactly at the cutoff is truncated there with no
                ' event. Event values are added into an Integer total, so non-integer values are
                ' rounded on each addition.
                If entryTimes1(index) + exposure < cutoff Then
                    exposure1 = exposure1 + exposure
                    totalEvents1 = totalEvents1 + events1(index)
                Else
                    exposure1 = exposure1 + (cutoff - entryTimes1(index))
                    totalEvents1 = totalEvents1 + 0
                End If
            End If
        Next index
        ' Group 2 is tallied under the same rules into its own totals.
        For index = 1 To count2
            If exitTimes2(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes2(index) - entryTimes2(index)
            End If
            If entryTimes2(index) < cutoff Then
                atRisk2 = atRisk2 + 1
                If entryTimes2(index) + exposure < cutoff Then
                    exposure2 = exposure2 + exposure
                    totalEvents2 = totalEvents2 + events2(index)
                Else
                    exposure2 = exposure2 + (cutoff - entryTimes2(index))
                    totalEvents2 = totalEvents2 + 0
                End If
            End If
        Next index
        ' A group with no exposure before the cutoff keeps a variance of 0 and gets the sentinel
        ' rate, and the final check then returns -1.7E+308 whatever the other group holds.
        If exposure1 > 0 Then
            rate1 = totalEvents1 / exposure1
            variance1 = totalEvents1 / (exposure1 * exposure1)
        Else
            rate1 = -1.7E+308
        End If
        If exposure2 > 0 Then
            rate2 = totalEvents2 / exposure2
            variance2 = totalEvents2 / (exposure2 * exposure2)
        Else
            rate2 = -1.7E+308
        End If
        ' The event totals are written back through the ByRef arguments before the final check, so
        ' callers get them even when the statistic is the sentinel.
        eventCount1 = totalEvents1
        eventCount2 = totalEvents2
        ' At least one group needs events, since the error is 0 otherwise. Take 1 event over 9
        ' units (rate 0.111, variance 0.0123) and 2 events over 10 units (rate 0.2, variance
        ' 0.02): the result is (0.111 - 0.2) / Sqrt(0.0323) = -0.49.
        If (variance1 > 0 Or variance2 > 0) And exposure1 > 0 And exposure2 > 0 Then
            result = (rate1 - rate2) / Sqrt(variance1 + variance2)
        Else
            result = -1.7E+308
        End If
        Return result
    End Function
    ''' <summary>
    ''' Uses the cutoff tally and rates of ComputeWeightedRiskStatistic and applies margin to rate1
    ''' - rate2: tailOption 1 subtracts it and any other value adds it. With rates 0.111 and 0.2,
    ''' error 0.180 and margin 0.05, tailOption 1 gives (-0.089 - 0.05) / 0.180 = -0.77.
    ''' </summary>
    Public Function ComputeAdjustedStatisticMinus(ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef entryTimes1() As Double, ByRef entryTimes2() As Double, ByRef exitTimes1() As Double, _
 ByRef exitTimes2() As Double, ByRef events1() As Double, ByRef events2() As Double, ByRef timeIndex As Integer, _
 ByRef timeFractions() As Double, ByRef maxTime As Double, ByRef eventCount1 As Double, ByRef eventCount2 As Double, _
 ByRef tailOption As Integer, ByRef margin As Double) As Object
        Dim totalEvents1 As Integer
        Dim totalEvents2 As Integer
        Dim rate1 As Double
        Dim rate2 As Double
        Dim index As Integer
        Dim followUp As Double
        Dim atRisk1 As Integer
        Dim atRisk2 As Integer
        Dim cutoff As Double = timeFractions(timeIndex) * maxTime
        followUp = maxTime
        Dim exposure As Double
        Dim exposure1 As Double
        Dim exposure2 As Double
        Dim variance1 As Double
        Dim variance2 As Double
        Dim result As Double
        For index = 1 To count1
            If exitTimes1(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes1(index) - entryTimes1(index)
            End If
            If entryTimes1(index) < cutoff Then
                atRisk1 = atRisk1 + 1
                If entryTimes1(index) + exposure < cutoff Then
                    exposure1 = exposure1 + exposure
                    totalEvents1 = totalEvents1 + events1(index)
                Else
                    exposure1 = exposure1 + (cutoff - entryTimes1(index))
                    totalEvents1 = totalEvents1 + 0
                End If
            End If
        Next index
        For index = 1 To count2
            If exitTimes2(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes2(index) - entryTimes2(index)
            End If
            If entryTimes2(index) < cutoff Then
                atRisk2 = atRisk2 + 1
                If entryTimes2(index) + exposure < cutoff Then
                    exposure2 = exposure2 + exposure
                    totalEvents2 = totalEvents2 + events2(index)
                Else
                    exposure2 = exposure2 + (cutoff - entryTimes2(index))
                    totalEvents2 = totalEvents2 + 0
                End If
            End If
        Next index
        If exposure1 > 0 Then
            rate1 = totalEvents1 / exposure1
            variance1 = totalEvents1 / (exposure1 * exposure1)
        Else
            rate1 = -1.7E+308
        End If
        If exposure2 > 0 Then
            rate2 = totalEvents2 / exposure2
            variance2 = totalEvents2 / (exposure2 * exposure2)
        Else
            rate2 = -1.7E+308
        End If
        eventCount1 = totalEvents1
        eventCount2 = totalEvents2
        If (variance1 > 0 Or variance2 > 0) And exposure1 > 0 And exposure2 > 0 Then
            Select Case tailOption
                Case 1
                    result = (rate1 - rate2 - margin) / Sqrt(variance1 + variance2)
                Case Else
                    result = (rate1 - rate2 + margin) / Sqrt(variance1 + variance2)
            End Select
            Return result
        Else
            Return -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Mirrors ComputeAdjustedStatisticMinus: tailOption 1 adds margin to rate1 - rate2 and any
    ''' other value subtracts it. The same data with margin 0.05 give (-0.089 + 0.05) / 0.180 =
    ''' -0.22 for tailOption 1.
    ''' </summary>
    Public Function ComputeAdjustedStatisticPlus(ByRef count1 As Integer, _
 ByRef count2 As Integer, ByRef entryTimes1() As Double, ByRef entryTimes2() As Double, ByRef exitTimes1() As Double, _
 ByRef exitTimes2() As Double, ByRef events1() As Double, ByRef events2() As Double, ByRef timeIndex As Integer, _
 ByRef timeFractions() As Double, ByRef maxTime As Double, ByRef eventCount1 As Double, ByRef eventCount2 As Double, _
 ByRef tailOption As Integer, ByRef margin As Double) As Object
        Dim totalEvents1 As Integer
        Dim totalEvents2 As Integer
        Dim rate1 As Double
        Dim rate2 As Double
        Dim index As Integer
        Dim followUp As Double
        Dim atRisk1 As Integer
        Dim atRisk2 As Integer
        Dim cutoff As Double = timeFractions(timeIndex) * maxTime
        followUp = maxTime
        Dim exposure As Double
        Dim exposure1 As Double
        Dim exposure2 As Double
        Dim variance1 As Double
        Dim variance2 As Double
        Dim result As Double
        For index = 1 To count1
            If exitTimes1(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes1(index) - entryTimes1(index)
            End If
            If entryTimes1(index) < cutoff Then
                atRisk1 = atRisk1 + 1
                If entryTimes1(index) + exposure < cutoff Then
                    exposure1 = exposure1 + exposure
                    totalEvents1 = totalEvents1 + events1(index)
                Else
                    exposure1 = exposure1 + (cutoff - entryTimes1(index))
                    totalEvents1 = totalEvents1 + 0
                End If
            End If
        Next index
        For index = 1 To count2
            If exitTimes2(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes2(index) - entryTimes2(index)
            End If
            If entryTimes2(index) < cutoff Then
                atRisk2 = atRisk2 + 1
                If entryTimes2(index) + exposure < cutoff Then
                    exposure2 = exposure2 + exposure
                    totalEvents2 = totalEvents2 + events2(index)
                Else
                    exposure2 = exposure2 + (cutoff - entryTimes2(index))
                    totalEvents2 = totalEvents2 + 0
                End If
            End If
        Next index
        If exposure1 > 0 Then
            rate1 = totalEvents1 / exposure1
            variance1 = totalEvents1 / (exposure1 * exposure1)
        Else
            rate1 = -1.7E+308
        End If
        If exposure2 > 0 Then
            rate2 = totalEvents2 / exposure2
            variance2 = totalEvents2 / (exposure2 * exposure2)
        Else
            rate2 = -1.7E+308
        End If
        eventCount1 = totalEvents1
        eventCount2 = totalEvents2
        If (variance1 > 0 Or variance2 > 0) And exposure1 > 0 And exposure2 > 0 Then
            Select Case tailOption
                Case 1
                    result = (rate1 - rate2 + margin) / Sqrt(variance1 + variance2)
                Case Else
                    result = (rate1 - rate2 - margin) / Sqrt(variance1 + variance2)
            End Select
            Return result
        Else
            Return -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Applies the cutoff tally to one group and compares its rate with nullRate as (rate -
    ''' nullRate) / Sqrt(events / exposure^2). The accumulators are declared As Object, so their
    ''' arithmetic and comparisons are late-bound. For example, 3 events over 12 units give rate
    ''' 0.25 and error Sqrt(3) / 12 = 0.144, and against nullRate 0.1 the result is 0.15 / 0.144 =
    ''' 1.04.
    ''' </summary>
    Public Function ComputeObjectWeightedStatistic(ByRef count As Integer, _
 ByRef entryTimes() As Double, ByRef exitTimes() As Double, ByRef events() As Double, ByRef timeIndex As Integer, _
 ByRef timeFractions() As Double, ByRef maxTime As Double, ByRef eventCount As Double, ByRef nullRate As Double) _
 As Object
        Dim eventSum As Object
        Dim index As Integer
        Dim followUp As Double
        Dim atRiskCount As Object
        Dim exposure As Double
        Dim totalExposure As Object
        Dim rate As Object
        Dim variance As Double
        Dim cutoff As Double = timeFractions(timeIndex) * maxTime
        followUp = maxTime
        For index = 1 To count
            If exitTimes(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes(index) - entryTimes(index)
            End If
            If entryTimes(index) < cutoff Then
                atRiskCount = atRiskCount + 1
                If entryTimes(index) + exposure < cutoff Then
                    totalExposure = totalExposure + exposure
                    eventSum = eventSum + events(index)
                Else
                    totalExposure = totalExposure + (cutoff - entryTimes(index))
                    eventSum = eventSum + 0
                End If
            End If
        Next index
        If totalExposure > 0 Then
            rate = eventSum / totalExposure
            variance = eventSum / (totalExposure * totalExposure)
        Else
            rate = -1.7E+308
        End If
        ' eventCount receives the event total before the variance check, as in the two-group
        ' functions.
        eventCount = eventSum
        ' Only a positive event total over positive exposure yields a statistic; zero events
        ' return -1.7E+308 even though the rate itself is 0.
        If variance > 0 Then
            ComputeObjectWeightedStatistic = (rate - nullRate) / Sqrt(variance)
        Else
            ComputeObjectWeightedStatistic = -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' In the one-group margin variant, tailOption 1 subtracts margin from rate - nullRate and any
    ''' other value adds it. The 3-events example with margin 0.05 gives 0.10 / 0.144 = 0.69 for
    ''' tailOption 1.
    ''' </summary>
    Public Function ComputeObjectSignedStatisticMinus(ByRef count As Integer, _
 ByRef entryTimes() As Double, ByRef exitTimes() As Double, ByRef events() As Double, ByRef timeIndex As Integer, _
 ByRef timeFractions() As Double, ByRef maxTime As Double, ByRef eventCount As Double, ByRef nullRate As Double, _
 ByRef tailOption As Integer, ByRef margin As Double) As Object
        Dim eventSum As Object
        Dim index As Integer
        Dim followUp As Double
        Dim atRiskCount As Object
        Dim exposure As Double
        Dim totalExposure As Object
        Dim rate As Object
        Dim variance As Double
        Dim cutoff As Double = timeFractions(timeIndex) * maxTime
        followUp = maxTime
        For index = 1 To count
            If exitTimes(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes(index) - entryTimes(index)
            End If
            If entryTimes(index) < cutoff Then
                atRiskCount = atRiskCount + 1
                If entryTimes(index) + exposure < cutoff Then
                    totalExposure = totalExposure + exposure
                    eventSum = eventSum + events(index)
                Else
                    totalExposure = totalExposure + (cutoff - entryTimes(index))
                    eventSum = eventSum + 0
                End If
            End If
        Next index
        If totalExposure > 0 Then
            rate = eventSum / totalExposure
            variance = eventSum / (totalExposure * totalExposure)
        Else
            rate = -1.7E+308
        End If
        eventCount = eventSum
        If variance > 0 Then
            Select Case tailOption
                Case 1
                    ComputeObjectSignedStatisticMinus = (((rate - nullRate) - margin)) / Sqrt(variance)
                Case Else
                    ComputeObjectSignedStatisticMinus = (((rate - nullRate) + margin)) / Sqrt(variance)
            End Select
        Else
            ComputeObjectSignedStatisticMinus = -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Mirrors ComputeObjectSignedStatisticMinus: tailOption 1 adds margin and any other value
    ''' subtracts it. The same data and margin 0.05 give 0.20 / 0.144 = 1.39 for tailOption 1.
    ''' </summary>
    Public Function ComputeObjectSignedStatisticPlus(ByRef count As Integer, _
 ByRef entryTimes() As Double, ByRef exitTimes() As Double, ByRef events() As Double, ByRef timeIndex As Integer, _
 ByRef timeFractions() As Double, ByRef maxTime As Double, ByRef eventCount As Double, ByRef nullRate As Double, _
 ByRef tailOption As Integer, ByRef margin As Double) As Object
        Dim eventSum As Object
        Dim index As Integer
        Dim followUp As Double
        Dim atRiskCount As Object
        Dim exposure As Double
        Dim totalExposure As Object
        Dim rate As Object
        Dim variance As Double
        Dim cutoff As Double = timeFractions(timeIndex) * maxTime
        followUp = maxTime
        For index = 1 To count
            If exitTimes(index) = -1.7E+308 Then
                exposure = followUp + 1
            Else
                exposure = exitTimes(index) - entryTimes(index)
            End If
            If entryTimes(index) < cutoff Then
                atRiskCount = atRiskCount + 1
                If entryTimes(index) + exposure < cutoff Then
                    totalExposure = totalExposure + exposure
                    eventSum = eventSum + events(index)
                Else
                    totalExposure = totalExposure + (cutoff - entryTimes(index))
                    eventSum = eventSum + 0
                End If
            End If
        Next index
        If totalExposure > 0 Then
            rate = eventSum / totalExposure
            variance = eventSum / (totalExposure * totalExposure)
        Else
            rate = -1.7E+308
        End If
        eventCount = eventSum
        If variance > 0 Then
            Select Case tailOption
                Case 1
                    ComputeObjectSignedStatisticPlus = (((rate - nullRate) + margin)) / Sqrt(variance)
                Case Else
                    ComputeObjectSignedStatisticPlus = (((rate - nullRate) - margin)) / Sqrt(variance)
            End Select
        Else
            ComputeObjectSignedStatisticPlus = -1.7E+308
        End If
    End Function
    ''' <summary>
    ''' Returns hazardRate^2 / (hazardRate / total + adjustment), where total = hazardRate +
    ''' dropoutRate. The adjustment is built from follow-up and accrual times and a decay rate.
    ''' hazardRate is passed ByVal and the rest ByRef, and none of them is assigned here.
    ''' </summary>
    Public Function ComputeDiscountedRatio(ByVal hazardRate As Double, _
 ByRef dropoutRate As Double, ByRef accrualTime As Double, ByRef followUpTime As Double, ByRef rateMode As Integer, _
 ByRef percent As Double, ByRef rate As Double) As Double
        Dim decayRate As Double
        ' SolveDecayRate is keyed on accrualTime here. Its single remembered pair is shared with
        ' ComputeExpectedDuration, so alternating calls with different times or percents solve
        ' afresh each time.
        If rateMode = 0 Then
            decayRate = SolveDecayRate(accrualTime, percent)
        Else
            decayRate = rate
        End If
        Dim accrualFactor As Double
        Dim totalRate As Double
        Dim netRate As Double
        Dim numerator As Double
        Dim growthFactor As Double
        ' With decay rate 0 the accrual factor is accrualTime itself and the net rate equals the
        ' total rate. Otherwise the accrual factor is 1 - e^(-decay * accrualTime) and the net
        ' rate is total - decay.
        If decayRate = 0 Then
            numerator = hazardRate * Exp(-(hazardRate + dropoutRate) * followUpTime)
            growthFactor = 1 - Exp((hazardRate + dropoutRate) * accrualTime)
            accrualFactor = accrualTime
            totalRate = hazardRate + dropoutRate
            netRate = hazardRate + dropoutRate
        Else
            numerator = (hazardRate * decayRate) * Exp(-(hazardRate + dropoutRate) * followUpTime)
            growthFactor = 1 - Exp((((hazardRate + dropoutRate) - decayRate)) * accrualTime)
            accrualFactor = 1 - Exp(-decayRate * accrualTime)
            totalRate = hazardRate + dropoutRate
            netRate = (hazardRate + dropoutRate) - decayRate
        End If
        Dim adjustment As Double
        Dim result As Double
        ' If any divisor is 0, including a decay rate equal to the total rate, result keeps its
        ' default 0 and 0 is returned. With decay 0, hazardRate 0.1, no dropout, accrual 1 and
        ' follow-up 2: numerator 0.0819, growth factor -0.105, adjustment -0.861, so the result is
        ' 0.01 / (1 - 0.861) = 0.072.
        If accrualFactor <> 0 And totalRate <> 0 And netRate <> 0 Then
            adjustment = (numerator * growthFactor) / ((accrualFactor * totalRate) * netRate)
            result = (hazardRate * hazardRate) / ((hazardRate / totalRate) + adjustment)
        End If
        Return result
    End Function
End Module
End Namespace
