' Parses a text specification into a Distributions.SimDataType and draws random values from it.
' The result is a mixture of components, each with a weight and a chain of distributions that
' carry a type code, coefficient, combining option and parameters. ParseSpec fills the structure,
' and NormalizeWeights must then turn the weights into the Prob values that component selection
' reads. SampleDataValue picks a component and samples each of its distributions through
' SampleDistribution, which dispatches on the type code to the individual samplers, then combines
' the results into a sum of terms. ComputeMean, SampleMeanData and SampleMeanToTarget compute or
' steer the mean over many draws. The samplers draw their randomness from TextBuilder.NextUniform
' or NextInteger and use arrays from index 1.
Option Strict Off
Imports System.Math

Namespace Reporting
Module DistributionModule
    ''' <summary>
    ''' Holds the fixed constants read by SampleRoundedCauchy; they are filled by
    ''' InitializeCauchyParams, which ParseSpec calls whenever it parses the letter that maps to
    ''' type 5.
    ''' </summary>
    Public CauchyDistribution As Distributions.CauchyType

    ''' <summary>
    ''' Returns one draw for a single parsed distribution by dispatching on dist.disttype, the code
    ''' ParseSpec assigns from the distribution's first letter. Parameters are read from Parms(1)
    ''' upward, and for several types the second parameter is passed through Abs so a negative entry
    ''' acts as its magnitude. A code with no Case leaves value at 0. Coef is not applied here;
    ''' SampleDataValue multiplies it in afterwards.
    ''' </summary>
    Function SampleDistribution(ByRef dist As Distributions.SimDistType) As Double
        Dim low, high, center, spread, halfWidth, value As Double
        Dim weights() As Double
        Dim [iN] As Integer
        Select Case dist.disttype
            ' Four parameters, taken as mean, spread, low and high, become a bounded beta-shaped
            ' draw in SampleBoundedValue.
            Case 8
                value = SampleBoundedValue(dist.Parms(1).D, dist.Parms(2).D, dist.Parms(3).D, dist.Parms(4).D)
            ' Four parameters taken as the two shape values and the low and high ends of the
            ' output range.
            Case 17
                value = SampleRangedValue(dist.Parms(1).D, dist.Parms(2).D, dist.Parms(3).D, dist.Parms(4).D)
            ' Parms(1) goes in as the probability and the magnitude of Parms(2) as the trial
            ' count; outside trials of at least 1 and a probability strictly between 0 and 1,
            ' SampleBetaValue returns 0.
            Case 6
                value = SampleBetaValue(dist.Parms(1).D, Abs(dist.Parms(2).D))
            Case 26
                value = SampleBetaUpper(dist.Parms(1).D, Abs(dist.Parms(2).D))
            ' Type 5 yields a whole number, because SampleRoundedCauchy rounds with CInt before
            ' returning.
            Case 5
                value = SampleRoundedCauchy(dist.Parms(1).D, Abs(dist.Parms(2).D))
            ' A constant: the first parameter is returned as is. ParseSpec also assigns this code
            ' to an empty distribution text and to an unknown letter that still has values.
            Case 1
                value = dist.Parms(1).D
            ' The origin is fixed at 0, so the draw is exponential with mean equal to the
            ' magnitude of Parms(1).
            Case 9
                value = SampleExponential(dist.Parms(1).D, 0.0#)
            ' Parms(1) is the mean and Parms(2) the standard deviation; SampleGamma derives shape
            ' and scale from them.
            Case 10
                value = SampleGamma(dist.Parms(1).D, Abs(dist.Parms(2).D))
            ' Unlike type 10, the parameters here are the shape and scale themselves, with no
            ' shift.
            Case 18
                value = SampleScaledGamma(dist.Parms(1).D, Abs(dist.Parms(2).D), 0.0#)
            ' Type 24 treats Parms(2) as a spread and divides it by GlobalSettings.SqrtTwo to get
            ' the Laplace scale, while type 25 passes the scale directly.
            Case 24
                value = SampleLaplaceByScale(dist.Parms(1).D, Abs(dist.Parms(2).D))
            Case 25
                value = SampleLaplace(dist.Parms(1).D, Abs(dist.Parms(2).D))
            ' Types 14 and 23 invert the same Gumbel formula; type 14 first turns a mean and
            ' standard deviation into location and scale.
            Case 14
                value = SampleExtremeValue(dist.Parms(1).D, Abs(dist.Parms(2).D))
            Case 23
                value = SampleGumbelScaled(dist.Parms(1).D, Abs(dist.Parms(2).D))
            ' Types 15 and 20 share the logistic inverse; type 15 first converts a standard
            ' deviation into the scale with a fixed multiplier.
            Case 15
                value = SampleLogisticScaled(dist.Parms(1).D, dist.Parms(2).D)
            Case 20
                value = SampleLogistic(dist.Parms(1).D, dist.Parms(2).D)
            ' Type 16 takes the mean and standard deviation of the output itself, while type 19
            ' takes mu and sigma on the log scale.
            Case 16
                value = SampleLognormal(dist.Parms(1).D, dist.Parms(2).D)
            Case 19
                value = SampleLognormalMean(dist.Parms(1).D, dist.Parms(2).D)
            ' A standard normal from method 1 of SampleNormal, scaled by Parms(2) and shifted by
            ' Parms(1); mean 10 and sd 2 turn a standard draw of 0.5 into 11.
            Case 2
                value = SampleNormal(1) * dist.Parms(2).D + dist.Parms(1).D
            ' Passes Parms(1) as the mean to SampleTruncatedExponential, which returns 0 unless
            ' that mean is positive.
            Case 7
                value = SampleTruncatedExponential(dist.Parms(1).D)
            ' Four parameters: location, scale, skew and a tail parameter that SampleSkewLognormal
            ' clamps below 0.5.
            Case 0
                value = SampleSkewLognormal(dist.Parms(1).D, dist.Parms(2).D, dist.Parms(3).D, dist.Parms(4).D)
            ' A uniform with the given mean and standard deviation: a uniform of width w has
            ' variance w squared over 12, so a half-width of spread times the square root of 3
            ' gives standard deviation spread. Mean 10 and spread 2 give the range 6.536 to
            ' 13.464.
            Case 3
                center = dist.Parms(1).D : spread = dist.Parms(2).D
                halfWidth = spread * Sqrt(3.0#)
                low = center - halfWidth : high = center + halfWidth
                value = TextBuilder.NextUniform()
                value = low + value * (high - low)
            Case 21
                low = dist.Parms(1).D : high = dist.Parms(2).D
                ' Bounds may be given in either order; swapping keeps high - low non-negative so
                ' the draw lands between them.
                If low > high Then SpecialFunctions.Swap(low, high)
                value = TextBuilder.NextUniform()
                value = low + value * (high - low)
            Case 4
                ' Types 4 and 22 are Weibull draws: type 4 fits the shape to a mean and standard
                ' deviation by root solving, type 22 takes shape and scale.
                value = SampleWeibullFitted(dist.Parms(1).D, dist.Parms(2).D)
            Case 22
                value = SampleWeibullShape(dist.Parms(1).D, dist.Parms(2).D)
            Case 11
                ' Types 11 and 12 pass the magnitude of Parms(2) as the degrees-of-freedom
                ' argument of their samplers.
                value = SampleSymmetricCorrected(dist.Parms(1).D, Abs(dist.Parms(2).D))
            Case 12
                value = SampleCorrectedValue(dist.Parms(1).D, Abs(dist.Parms(2).D))
            Case 13
                ' A discrete draw of a 1-based index with chance proportional to each parameter's
                ' magnitude. A fresh weights array is built on every call because
                ' SampleWeightedIndex rewrites the array it is given.
                ReDim weights(dist.NParms)
                For [iN] = 1 To dist.NParms
                    weights([iN]) = Abs(dist.Parms([iN]).D)
                Next
                value = SampleWeightedIndex(dist.NParms, weights)
        End Select
        Return value

    End Function
    ''' <summary>
    ''' Sets the CauchyDistribution constants once; the Init flag makes repeated calls from
    ''' ParseSpec return at once and leaves the stored values unchanged. It must run before any type
    ''' 5 draw, as SampleRoundedCauchy reads these fields without checking Init.
    ''' </summary>
    Sub InitializeCauchyParams()
        If CauchyDistribution.Init = 1 Then Exit Sub
        CauchyDistribution.A = 0.63806313660778
        CauchyDistribution.B = 0.595948606052907
        CauchyDistribution.C = 0.933996295760366
        CauchyDistribution.W = 0.248870228008384
        CauchyDistribution.Ac = 0.636619772367581
        CauchyDistribution.BC = 0.597299759353996
        CauchyDistribution.H = 0.0214949004570452
        CauchyDistribution.P = 4.91250139530332
        ' Set last so the flag reads 1 only after every constant has been stored.
        CauchyDistribution.Init = 1
    End Sub
    ''' <summary>
    ''' Computes the mixture mean, stores it in data.Mean, which SampleMeanToTarget uses as its
    ''' target, and returns it. With any transform flag or UseMult set it averages 10000 draws;
    ''' otherwise it reduces each component with the same term rules as SampleDataValue, using Coef
    ''' times Parms(1), or the expected index for type 13, as each distribution's contribution, and
    ''' weights the component sums by Prob.
    ''' </summary>
    Function ComputeMean(ByRef data As Distributions.SimDataType) As Double
        Dim comp, i, j, nDist As Integer
        Dim prob, total As Double
        Dim sum As Double
        Dim values As Double()
        Dim terms As Double()
        Dim mean As Double = 0

        ' The flags are Integers joined with bitwise Or, so the result is nonzero exactly when at
        ' least one flag is nonzero.
        If (data.ForceInteger Or data.ForcePositive Or data.ForceLog Or data.ForceSQR Or data.ForceExp Or data.UseMult) <> 0 Then

            ' SampleMeanData leaves the sample average in data.MeanData, which is copied here; the
            ' draws depend on Prob, so NormalizeWeights must already have run.
            SampleMeanData(10000, data, values)
            mean = data.MeanData

        Else

            ' The direct path also reads Prob, so a component whose Prob was never set adds
            ' nothing.
            For comp = 1 To data.NComps
                prob = data.Comp(comp).Prob
                nDist = data.Comp(comp).NDist
                ReDim values(nDist)
                ReDim terms(nDist)
                For i = 1 To nDist
                    With data.Comp(comp).Dist(i)
                        ' For the weighted index the value is Coef times the expected index: each index j
                        ' times its share of the weight total. Example: weights 1 and 3 give (1*1
                        ' + 2*3)/4 = 1.75. An all-zero list uses a total of 1, so the result is 0
                        ' rather than a division by zero.
                        If (.disttype = 13) Then
                            values(i) = 0
                            total = 0
                            For j = 1 To .NParms
                                total = total + Abs(.Parms(j).D)
                            Next j
                            If (total = 0) Then total = 1
                            For j = 1 To .NParms
                                values(i) = values(i) + Abs(.Parms(j).D) * j / total
                            Next j
                            values(i) = .Coef * values(i)
                        Else
                            ' Every other type contributes its first parameter, taken here as that
                            ' distribution's mean.
                            values(i) = .Parms(1).D
                            values(i) = .Coef * values(i)
                        End If
                    End With
                Next i
                ' Terms are built left to right: option 3 multiplies the current term, option 4
                ' divides it, option 2 starts a new negated term and anything else starts a new
                ' term. Values 2, 3 and 4 with options 3 then 2 give terms 6 and -4, so the
                ' component sums to 2. The first distribution's option is never read.
                j = 1 : terms(j) = values(1)
                For i = 2 To nDist
                    Select Case data.Comp(comp).Dist(i).opt
                        Case 3
                            terms(j) = terms(j) * values(i)
                        Case 4
                            ' A zero divisor skips the division and leaves the current term as it
                            ' was instead of producing infinity.
                            If (values(i) = 0) Then
                                Continue For
                            End If
                            terms(j) = terms(j) / values(i)
                        Case 2
                            j = j + 1
                            terms(j) = -values(i)
                        Case Else
                            j = j + 1
                            terms(j) = values(i)
                    End Select
                Next i
                sum = 0
                For i = 1 To j
                    sum = sum + terms(i)
                Next i
                ' Each component's sum is weighted by its probability; with Prob summing to 1 this
                ' gives the mixture mean.
                mean = mean + prob * sum
            Next comp
        End If

        data.Mean = mean
        ComputeMean = mean
    End Function
    ''' <summary>
    ''' Fills samples(1..count) with independent draws from SampleDataValue and stores their average
    ''' in data.MeanData. The array is reallocated, so earlier contents are lost; when count is
    ''' below 1 the routine returns at once and leaves both samples and MeanData untouched.
    ''' </summary>
    Sub SampleMeanData(ByRef count As Integer, ByRef data As Distributions.SimDataType, ByRef samples() As Double)
        Dim i As Integer, total As Double
        If (count < 1) Then Exit Sub
        ReDim samples(count)
        total = 0
        For i = 1 To count
            samples(i) = SampleDataValue(data)
            total += samples(i)
        Next i
        ' count is at least 1 here, so the division is defined.
        total /= count
        data.MeanData = total
    End Sub
    ''' <summary>
    ''' Draws count values, then repeatedly swaps one stored value for a fresh draw when the swap
    ''' brings the sample mean closer to data.Mean, which ComputeMean sets. It stops once the error
    ''' is at most 0.0001 or after 10000 trials and stores the final sample mean in data.MeanData;
    ''' each stored value is still a real draw, only which draws are kept is steered.
    ''' </summary>
    Sub SampleMeanToTarget(ByRef count As Integer, ByRef data As Distributions.SimDataType, ByRef samples() As Double)
        Dim iter, slot As Integer
        Dim bestError, trialError, mean, trialMean, total, trialTotal, candidate As Double
        Dim target, tolerance As Double
        If (count < 1) Then Exit Sub
        ReDim samples(count)
        tolerance = 0.0001
        target = data.Mean
        total = 0
        For iter = 1 To count
            samples(iter) = SampleDataValue(data)
            total = total + samples(iter)
        Next iter
        mean = total / count
        iter = 0
        ' The error is relative to the target unless the target is 0, where dividing is impossible
        ' and the absolute gap is used instead. Target 5 and mean 5.1 give an error of 0.02.
        If (target = 0) Then
            bestError = Abs(mean - target)
        Else
            bestError = Abs((mean - target) / target)
        End If
        ' Both Booleans must hold: the error is still above tolerance and fewer than 10000 trials
        ' have run.
        Do While ((bestError > tolerance) And (iter < 10000))
            iter = iter + 1
            candidate = SampleDataValue(data)
            slot = TextBuilder.NextInteger(1, count)
            ' The total is updated incrementally rather than resummed. Example: count 4, total
            ' 20.4, target 5, a slot holding 6 and a candidate of 5.6 give a trial total of 20.0
            ' and a trial mean of 5.0, which is accepted.
            trialTotal = total + candidate - samples(slot)
            trialMean = trialTotal / count
            If (target = 0) Then
                trialError = Abs(target - trialMean)
            Else
                trialError = Abs((trialMean - target) / target)
            End If
            ' Only strict improvements are kept, so the error never rises and the stored total
            ' always matches the stored samples.
            If (trialError < bestError) Then
                samples(slot) = candidate
                total = trialTotal : mean = trialMean : bestError = trialError
            End If
        Loop
        data.MeanData = mean
    End Sub
    ''' <summary>
    ''' Draws a beta-shaped variate by a rejection loop, then rescales it so the output has mean
    ''' value. The inner ratio lies between 0 and 1 with mean alpha / (alpha + beta); stretching it
    ''' onto [lower, upper] with upper = (value - lower) * total / alpha + lower makes the expected
    ''' result lower + (value - lower) = value. With alpha or beta not positive, value is returned
    ''' unchanged.
    ''' </summary>
    Function SampleSkewedValue(ByRef value As Double, ByRef alpha As Double, ByRef beta As Double, ByRef lower As Double) As Double
        Dim total, spread, center, upper, result As Double
        Dim u1, u2, logit, ratio As Double
        Dim scaled As Double
        Dim reject As Integer
        total = alpha + beta
        If ((alpha <= 0) Or (beta <= 0)) Then
            result = value
        Else
            ' spread starts as SpecialFunctions.CountCombinations(alpha, beta) and is replaced by
            ' the square-root formula only when that first value exceeds 1.
            spread = SpecialFunctions.CountCombinations(alpha, beta)
            If (spread > 1) Then
                spread = Sqrt(Abs((2 * alpha * beta - total) / (total - 2)))
            End If
            center = alpha + spread
            Do
                reject = 0
                u1 = TextBuilder.NextUniform()
                u2 = TextBuilder.NextUniform()
                ' The log-odds of u1 divided by spread gives the candidate on the log scale;
                ' scaled = alpha * Exp(logit) is the candidate the test below accepts or rejects.
                logit = Log(u1 / (1.0# - u1)) / spread
                ' Candidates whose logit exceeds 300 are rejected before Exp is taken.
                If (logit > 300) Then
                    reject = 1
                Else
                    scaled = alpha * Exp(logit)
                    Dim limit As Double = Log(u1 * u1 * u2)
                    Dim test As Double
                    test = total * Log(total / (beta + scaled)) + center * logit - Log(4.0#)
                    ' A candidate is kept when test is at least Log(u1 * u1 * u2); otherwise the
                    ' loop draws a fresh pair of uniforms.
                    If test < limit Then reject = 1
                End If
            Loop While (reject = 1)
            ' scaled / (beta + scaled) maps the accepted candidate into the interval from 0 to 1.
            ratio = scaled / (beta + scaled)
            upper = (value - lower) * total / alpha + lower
            result = ratio * (upper - lower) + lower
        End If
        SampleSkewedValue = result
    End Function
    ''' <summary>
    ''' Matches a mean and spread on [low, high] to beta shape values and draws through
    ''' SampleSkewedValue. Example: mean 3, spread 1, low 0 and high 10 give ratio 7/3 and
    ''' normalized variance 0.01; alpha becomes 21 - 1 = 20, then 20 / (10/3) = 6, and beta = 14. A
    ''' beta(6, 14) has mean 0.3 and variance 0.01, and SampleSkewedValue's upper end works out to
    ''' 10.
    ''' </summary>
    Function SampleBoundedValue(ByVal mean As Double, ByVal spread As Double, ByVal low As Double, ByVal high As Double) As Double
        Dim alpha, beta, result, ratio, variance As Double
        ' Equal bounds leave no room to vary, so the mean is returned.
        If (low = high) Then
            result = mean
        Else
            ' Swapping first lets the clamping and ratio below assume low < high.
            If (low > high) Then SpecialFunctions.Swap(low, high)
            ' A mean on or outside a bound returns that bound, which also keeps both mean - low
            ' and high - mean positive for the ratio.
            If (mean <= low) Then
                result = low
            Else
                If (mean >= high) Then
                    result = high
                Else
                    ' ratio equals beta / alpha: (high - mean) / (mean - low) is (1 - m) / m for
                    ' the normalized mean m.
                    ratio = (high - mean) / (mean - low)
                    variance = (spread / (high - low)) ^ 2.0#
                    ' ratio / (ratio + 1)^2 equals m(1 - m), so this line yields alpha + beta =
                    ' m(1 - m) / variance - 1; dividing by ratio + 1, which is 1 / m, leaves
                    ' alpha. A spread too wide for the range makes alpha non-positive, and
                    ' SampleSkewedValue then returns the mean.
                    alpha = ratio / (variance * (ratio + 1.0#) ^ 2.0#) - 1.0#
                    alpha /= (ratio + 1.0#)
                    beta = alpha * ratio
                    result = SampleSkewedValue(mean, alpha, beta, low)
                End If
            End If
        End If
        SampleBoundedValue = result
    End Function
    ''' <summary>
    ''' Runs the same rejection loop as SampleSkewedValue, but alpha and beta are given directly and
    ''' the draw is stretched linearly onto [low, high] with no mean matching. Non-positive shape
    ''' values return (alpha + beta) / 2 instead of a draw.
    ''' </summary>
    Function SampleRangedValue(ByRef alpha As Double, ByRef beta As Double, ByRef low As Double, ByRef high As Double) As Double
        Dim scaled, total, spread, center As Double
        Dim u1, u2, logit, ratio As Double
        Dim reject As Integer
        If (alpha <= 0) Or (beta <= 0) Then
            SampleRangedValue = (alpha + beta) / 2
        Else
            total = alpha + beta
            spread = SpecialFunctions.CountCombinations(alpha, beta)

            If (spread > 1) Then
                spread = Sqrt(Abs((2 * alpha * beta - total) / (total - 2)))
            End If
            center = alpha + spread
            Do
                reject = 0
                u1 = TextBuilder.NextUniform()
                u2 = TextBuilder.NextUniform()
                logit = Log(u1 / (1.0# - u1)) / spread
                If (logit > 300) Then
                    reject = 1
                Else
                    scaled = alpha * Exp(logit)
                    Dim limit As Double = Log(u1 * u1 * u2)
                    Dim test As Double
                    test = total * Log(total / (beta + scaled)) + center * logit - Log(4.0#)
                    If test < limit Then reject = 1
                End If
            Loop While (reject = 1)
            ratio = scaled / (beta + scaled)
            SampleRangedValue = ratio * (high - low) + low
        End If
    End Function
    ''' <summary>
    ''' Returns BinomialFunctions.CumulativeBinomialTail(0, u, trials, probability) for a fresh
    ''' uniform u when trials is at least 1 and probability lies strictly between 0 and 1, and 0
    ''' otherwise. The uniform is drawn in every case, so the random stream always advances by one.
    ''' </summary>
    Function SampleBetaValue(ByRef probability As Double, ByRef trials As Double) As Double
        Dim u As Double = TextBuilder.NextUniform()
        Dim result As Double = 0

        If ((trials >= 1) And (probability > 0) And (probability < 1)) Then
            result = BinomialFunctions.CumulativeBinomialTail(0, u, trials, probability)
        End If

        SampleBetaValue = result
    End Function
    ''' <summary>
    ''' Converts a mean and trial count into probability = mean / trials, then calls the same
    ''' routine as SampleBetaValue; mean 3 with 10 trials gives probability 0.3. Returns 0 unless
    ''' trials is at least 1 and at least mean.
    ''' </summary>
    Function SampleBetaUpper(ByRef mean As Double, ByRef trials As Double) As Double
        Dim probability As Double
        Dim u As Double = TextBuilder.NextUniform()
        Dim result As Double = 0
        If (trials >= 1) And (trials >= mean) Then
            probability = mean / trials
            result = BinomialFunctions.CumulativeBinomialTail(0, u, trials, probability)
        End If
        SampleBetaUpper = result
    End Function
    ''' <summary>
    ''' Draws a Cauchy-type variate with the fixed CauchyDistribution constants, shifts and scales
    ''' it, and rounds to an Integer. The first uniform is used directly when y is positive;
    ''' otherwise a rejection loop draws new uniforms until test is at most 0.5.
    ''' InitializeCauchyParams must have set the constants first.
    ''' </summary>
    Function SampleRoundedCauchy(ByRef location As Double, ByRef scale As Double) As Integer
        Dim test As Double
        Dim y As Double
        Dim z As Double
        Dim s As Double
        s = TextBuilder.NextUniform()
        Dim t As Double = s - 0.5
        y = CauchyDistribution.W - t * t
        If (y > 0) Then
            z = t * (CauchyDistribution.Ac / y + CauchyDistribution.BC)
        Else
            Do
                s = TextBuilder.NextUniform()
                t = s - 0.5
                y = 0.25 - t * t
                z = t * (CauchyDistribution.A / y + CauchyDistribution.B)
                Dim u As Double = TextBuilder.NextUniform()
                test = y * y * ((1.0# + z * z) * (CauchyDistribution.H * u + CauchyDistribution.P) - CauchyDistribution.C) + y
            Loop While (test > 0.5)
        End If
        ' CInt rounds halves to the even neighbour, so 2.5 gives 2 and 3.5 gives 4, and it throws
        ' OverflowException when the value lies outside the Integer range.
        z = location + scale * z
        Return CInt(z)
    End Function
    ''' <summary>
    ''' Fills result(1..count) with paired differences first(pick) - second(pick), each pick from
    ''' TextBuilder.NextInteger(1, master.NMaster), so one index is used in both arrays and indices
    ''' may repeat. When NMaster is not positive, result is still reallocated and left at zeros.
    ''' </summary>
    Sub ComputeMasterDifference(ByRef count As Integer, ByRef master As Distributions.SimDataType, ByRef other As Distributions.SimDataType, ByRef first() As Double, ByRef second() As Double, ByRef result() As Double)
        Dim i, pick As Integer
        Dim nMaster As Integer
        ReDim result(count)
        nMaster = master.NMaster
        If (nMaster > 0) Then
            For i = 1 To count
                pick = TextBuilder.NextInteger(1, nMaster)
                result(i) = first(pick) - second(pick)
            Next
        End If
    End Sub
    ''' <summary>
    ''' -Log(u) is a standard exponential with mean 1; scaling by |value - origin| and adding origin
    ''' gives mean origin + |value - origin|. Value 4 with origin 0 gives mean 4, and a value below
    ''' origin still yields draws above origin.
    ''' </summary>
    Function SampleExponential(ByRef value As Double, ByRef origin As Double) As Double
        Dim draw As Double, scale As Double
        draw = -Log(TextBuilder.NextUniform())
        scale = Abs(value - origin)
        Dim result As Double
        result = draw * scale + origin
        SampleExponential = result
    End Function
    ''' <summary>
    ''' Draws an exponential variate whose median equals median when origin is 0: an exponential
    ''' with scale c has median c times ln 2, and c = -median / Log(0.5) = median / ln 2. Median 2
    ''' gives a scale of about 2.885. For other origins the scale is |c - origin| and the draw is
    ''' shifted by origin.
    ''' </summary>
    Function SampleGumbelMedian(ByRef median As Double, ByRef origin As Double) As Double
        Dim center As Double
        center = -median / Log(0.5)
        Dim draw As Double
        draw = -Log(TextBuilder.NextUniform())
        Dim result As Double
        result = Abs(center - origin)
        result = draw * result + origin
        Return result
    End Function
    ''' <summary>
    ''' Draws an F-distributed value from a beta variate B: B / (1 - B) times factor / df is F with
    ''' df and factor degrees of freedom. factor = 2v / (v - 1) makes the F mean factor / (factor -
    ''' 2) equal to value; value 3 gives factor 3 and mean 3. A value of at most 1, or df below 1,
    ''' returns value unchanged.
    ''' </summary>
    Function SampleCorrectedValue(ByRef value As Double, ByRef df As Double) As Double
        Dim alpha, beta, mean, draw, result, factor As Double
        If (value > 1) And (df >= 1) Then
            factor = (value + value) / (value - 1.0#)
            alpha = df / 2.0#
            beta = factor / 2.0#
            ' Passing the beta mean with lower 0 makes SampleSkewedValue's upper end 1, so draw
            ' stays within [0, 1] as the F formula needs.
            mean = alpha / (alpha + beta)
            Dim lower As Double = 0
            draw = SampleSkewedValue(mean, alpha, beta, lower)
            result = draw * factor / (df * (1.0# - draw))
        Else
            result = value
        End If
        SampleCorrectedValue = result
    End Function
    ''' <summary>
    ''' Draws a gamma variate from a mean and standard deviation: scale = sd^2 / mean and shape =
    ''' mean / scale, so mean 6 and sd 3 give scale 1.5 and shape 4. Shape 1 is a plain exponential,
    ''' shapes below and above 1 use separate rejection loops, and the unit-scale draw is multiplied
    ''' by scale. A non-positive sd or a negative mean leaves the result at 0.
    ''' </summary>
    Function SampleGamma(ByVal mean As Double, ByVal sd As Double) As Double
        Dim shape, scale, invShape, bound, expA, expB As Double
        Dim u1, u2, uv, dev, test, value As Double
        Dim accept As Integer
        Dim shift As Double = 0
        Dim dev0 As Double = 0
        If (sd > 0) Then
            scale = sd * sd / mean
            shape = mean / scale
            If (scale > 0) Then
                If (shape = 1.0#) Then
                    value = -Log(TextBuilder.NextUniform())
                Else
                    ' For shape below 1, each trial raises an exponential to 1 / shape and is
                    ' accepted once the sum of two exponentials reaches bound + value.
                    If (shape < 1.0#) Then
                        invShape = 1.0# / shape
                        bound = (1.0# - shape) * (shape ^ (shape / (1.0# - shape)))
                        Do
                            expA = -Log(TextBuilder.NextUniform())
                            expB = -Log(TextBuilder.NextUniform())
                            value = expA ^ invShape
                        Loop Until (expA + expB) >= (bound + value)
                    Else
                        ' For shape above 1, b and c set up the proposal value = b + dev, with dev
                        ' built from u1; a negative proposal is rejected at once.
                        Dim b As Double = shape - 1.0#
                        Dim c As Double = 3.0# * shape - 0.75
                        Do
                            u1 = TextBuilder.NextUniform()
                            u2 = TextBuilder.NextUniform()
                            uv = u1 * (1.0# - u1)
                            dev = Sqrt(Abs(c / uv)) * (u1 - 0.5)
                            value = b + dev
                            If value < 0.0# Then
                                accept = 0
                            Else
                                test = 64.0# * uv * uv * uv * u2 * u2
                                ' Under Option Strict Off the Boolean comparison is stored in an
                                ' Integer as -1 for True and 0 for False. Not turns -1 into 0 and
                                ' 0 into -1, so the second test runs only when the first fails,
                                ' and the loop repeats while accept is 0.
                                accept = (test <= (1.0# - 2.0# * dev * dev / value))
                                ' The cheaper polynomial test is tried first; the logarithmic test
                                ' settles the cases it rejects.
                                If (Not accept) Then accept = (Log(test) <= (2.0# * (b *
                                    Log(value / b) - dev)))
                            End If
                        Loop While (accept = 0)
                    End If
                End If
            End If
        End If
        ' shift is always 0 in this function, so only the scale is applied.
        value = value * scale + shift
        SampleGamma = value
    End Function
    ''' <summary>
    ''' Uses the same gamma core as SampleGamma, but shape and scale are passed directly and shift
    ''' is added to the result. If shape or scale is not positive, value keeps its initial 0 and the
    ''' result is just shift.
    ''' </summary>
    Function SampleScaledGamma(ByRef shape As Double, ByRef scale As Double, ByRef shift As Double) As Double
        Dim invShape, bound, expA, expB As Double
        Dim u1, u2, uv, dev, test, value As Double
        Dim accept As Integer
        Dim result As Double = 0
        If (shape > 0) Then
            If scale > 0 Then
                If (shape = 1.0#) Then
                    value = -Log(TextBuilder.NextUniform())
                Else
                    If (shape < 1.0#) Then
                        invShape = 1.0# / shape
                        bound = (1.0# - shape) * (shape ^ (shape / (1.0# - shape)))
                        Do
                            expA = -Log(TextBuilder.NextUniform())
                            expB = -Log(TextBuilder.NextUniform())
                            value = expA ^ invShape
                        Loop Until (expA + expB) >= (bound + value)
                    Else
                        Dim b As Double = shape - 1.0#
                        Dim c As Double = 3.0# * shape - 0.75
                        Do
                            u1 = TextBuilder.NextUniform()
                            u2 = TextBuilder.NextUniform()
                            uv = u1 * (1.0# - u1)
                            dev = Sqrt(Abs(c / uv)) * (u1 - 0.5)
                            value = b + dev
                            If value < 0.0# Then
                                accept = 0
                            Else
                                test = 64.0# * uv * uv * uv * u2 * u2
                                accept = (test <= (1.0# - 2.0# * dev * dev / value))
                                If (Not accept) Then accept = (Log(test) <= (2.0# *
                                    (b * Log(value / b) - dev)))
                            End If
                        Loop While (accept = 0)
                    End If
                End If
            End If
        End If

        result = value * scale + shift
        SampleScaledGamma = result
    End Function
    ''' <summary>
    ''' Uses the same gamma core, with scale = (value - origin) / shape so the mean origin + shape *
    ''' scale equals value; value 10, origin 2 and shape 4 give scale 2. If shape is not positive or
    ''' value is not above origin, draw stays 0 and origin is returned.
    ''' </summary>
    Function SampleShiftedGamma(ByRef value As Double, ByRef shape As Double, ByRef origin As Double) As Double
        Dim scale, invShape, bound, expA, expB As Double
        Dim u1, u2, uv, dev, test, draw As Double
        Dim accept As Integer
        Dim result As Double = 0
        If (shape > 0) Then
            scale = (value - origin) / shape
            If (scale > 0) Then
                If shape = 1.0# Then
                    draw = -Log(TextBuilder.NextUniform())
                Else
                    If (shape < 1.0#) Then
                        invShape = 1.0# / shape
                        bound = (1.0# - shape) * (shape ^ (shape / (1.0# - shape)))
                        Do
                            expA = -Log(TextBuilder.NextUniform())
                            expB = -Log(TextBuilder.NextUniform())
                            draw = expA ^ invShape
                        Loop Until (expA + expB) >= (bound + draw)
                    Else
                        Dim b As Double = shape - 1.0#
                        Dim c As Double = 3.0# * shape - 0.75
                        Do
                            u1 = TextBuilder.NextUniform()
                            u2 = TextBuilder.NextUniform()
                            uv = u1 * (1.0# - u1)
                            dev = Sqrt(Abs(c / uv)) * (u1 - 0.5)
                            draw = b + dev
                            If draw < 0.0# Then
                                accept = 0
                            Else
                                test = 64.0# * uv * uv * uv * u2 * u2
                                accept = (test <= (1.0# - 2.0# * dev * dev / draw))
                                If (Not accept) Then accept = (Log(test) <= (2.0# *
                                    (b * Log(draw / b) - dev)))
                            End If
                        Loop While (accept = 0)
                    End If
                End If
            End If
        End If
        result = draw * scale + origin
        SampleShiftedGamma = result
    End Function
    ''' <summary>
    ''' Converts a mean and standard deviation into a Gumbel location and scale with fixed
    ''' multipliers, then inverts the Gumbel distribution function at a fresh uniform, the same
    ''' formula SampleGumbelScaled applies to a location and scale given directly.
    ''' </summary>
    Function SampleExtremeValue(ByRef mean As Double, ByRef sd As Double) As Double
        Dim location, scale As Double
        scale = sd * 0.77969801233676
        location = mean - 0.5772156649015329 * scale
        Dim u As Double
        u = TextBuilder.NextUniform()
        Return location - scale * Log(-Log(u))
    End Function
    Function SampleGumbelScaled(ByRef location As Double, ByRef scale As Double) As Double
        Dim result, u As Double
        u = TextBuilder.NextUniform()
        ' As u nears 1, -Log(u) nears 0 and the result grows without bound, while as u nears 0 it
        ' falls below location only slowly, which skews the draws to the right.
        result = location - scale * Log(-Log(u))
        SampleGumbelScaled = result
    End Function
    ''' <summary>
    ''' Divides the given spread by GlobalSettings.SqrtTwo to get the Laplace scale, then samples
    ''' through SampleLaplace.
    ''' </summary>
    Function SampleLaplaceByScale(ByRef location As Double, ByRef sd As Double) As Double
        Dim scale As Double
        scale = sd / GlobalSettings.SqrtTwo
        Dim result As Double
        result = SampleLaplace(location, scale)
        SampleLaplaceByScale = result
    End Function
    ''' <summary>
    ''' Inverts the Laplace distribution function: offset is the uniform centred on 0 and its sign
    ''' picks the side of location. A uniform of 0.9 gives offset 0.4 and location + 1.609 * scale;
    ''' 0.1 gives the mirror image, location - 1.609 * scale.
    ''' </summary>
    Function SampleLaplace(ByRef location As Double, ByRef scale As Double) As Double
        Dim offset, value As Double
        Dim sign As Double
        offset = TextBuilder.NextUniform() - 0.5
        sign = 1.0#
        If offset < 0.0# Then
            sign = -1.0#
        End If
        value = location - scale * sign * Log(1.0# - 2.0# * Abs(offset))
        Return value
    End Function
    ''' <summary>
    ''' Draws a Tukey g-and-h style variate: a standard normal z becomes (Exp(skew * z) - 1) / skew
    ''' times Exp(k * z^2 / 2), and is then standardized by meanShift and sdFactor, the mean and
    ''' standard deviation of that term, so the result is location + scale * (term - meanShift) /
    ''' sdFactor. With skew 0 and kurt 0 this is simply location + scale * z.
    ''' </summary>
    Function SampleSkewLognormal(ByRef location As Double, ByRef scale As Double, ByRef skew As Double, ByRef kurt As Double) As Double
        Dim baseValue, skewSq, denom, e1, e2, e3 As Double
        Dim meanShift, sdFactor, term, normal, ratio As Double
        Dim k As Double
        ' k is kept in [0, 0.5): values at or above 0.5 become 0.49, so denom = 1 - 2k stays
        ' positive, as the moment formulas below require.
        k = kurt
        If (kurt <= 0.0#) Then k = 0.0#
        If (kurt >= 0.5) Then k = 0.49
        normal = SampleNormal(1)

        If (skew = 0.0#) Then
            If (k = 0.0#) Then
                meanShift = 0.0#
                sdFactor = 1.0#
                term = normal
            Else
                meanShift = 0.0#
                ' With no skew the term is symmetric with mean 0 and variance 1 / (1 - 2k)^1.5; k
                ' = 0.49 gives an sdFactor of about 18.8.
                sdFactor = (Abs(1.0# - k - k) ^ 1.5)
                sdFactor = Sqrt(1.0# / sdFactor)
                term = normal * Exp(k * normal * normal / 2.0#)
            End If
        Else
            skewSq = skew * skew
            If (k = 0.0#) Then
                ' With k = 0 the term is a shifted lognormal divided by skew, so meanShift and
                ' sdFactor follow the lognormal moments.
                meanShift = (Exp(skewSq / 2.0#) - 1.0#) / skew
                sdFactor = Exp(skewSq)
                sdFactor = sdFactor * (sdFactor - 1.0#) / skewSq
                sdFactor = Sqrt(Abs(sdFactor))
                term = (Exp(skew * normal) - 1.0#) / skew
            Else
                ' General case: e1 feeds the mean, since 1 + denom equals 2(1 - k), and e2 and e3
                ' feed the second moment, from which the squared mean is then subtracted.
                denom = 1.0# - k - k
                e1 = Exp(skewSq / (1.0# + denom))
                e2 = Exp(2.0# * skewSq / denom)
                e3 = Exp(skewSq / (2.0# * denom))
                meanShift = (e1 - 1.0#) / (skew * Sqrt(1.0# - k))
                sdFactor = (e2 - 2.0# * e3 + 1.0#) / skewSq
                sdFactor = sdFactor / Sqrt(Abs(denom)) - (meanShift * meanShift)
                sdFactor = Sqrt(Abs(sdFactor))
                term = ((Exp(skew * normal) - 1.0#) / skew) * Exp(k * normal * normal / 2.0#)
            End If
        End If

        ' baseValue + ratio * term is the same as location + ratio * (term - meanShift).
        ratio = scale / sdFactor
        baseValue = location - ratio * meanShift
        term = baseValue + ratio * term

        SampleSkewLognormal = term
    End Function
    ''' <summary>
    ''' Takes the mean and standard deviation of the output and converts them to log-scale
    ''' parameters: sigma^2 = Log(1 + sd^2 / mean^2) and mu = Log(mean) - sigma^2 / 2. Mean 1 and sd
    ''' 1 give sigma about 0.833 and mu about -0.347. A non-positive mean or sd returns 1.
    ''' </summary>
    Function SampleLognormal(ByRef mean As Double, ByRef sd As Double) As Double
        Dim result, mu, sigma, logValue As Double
        If (mean <= 0.0#) Or (sd <= 0.0#) Then
            result = 1.0#
        Else
            Dim logMean As Double
            logMean = Log(mean)
            sigma = Sqrt(Abs(Log(sd * sd + mean * mean) - 2.0# * logMean))
            mu = logMean - sigma * sigma / 2.0#
            logValue = mu + sigma * SampleNormal(1)
            ' The exponent is capped at 70, so no draw exceeds Exp(70).
            If (logValue < 70.0#) Then
                result = Exp(logValue)
            Else
                result = Exp(70.0#)
            End If
        End If
        SampleLognormal = result

    End Function
    ''' <summary>
    ''' Here mu and sigma are the log-scale parameters themselves; a non-positive sigma returns 1,
    ''' and the same cap of Exp(70) applies.
    ''' </summary>
    Function SampleLognormalMean(ByRef mu As Double, ByRef sigma As Double) As Double
        Dim result, logValue As Double
        If (sigma <= 0.0#) Then
            result = 1.0#
        Else
            logValue = mu + sigma * SampleNormal(1)
            If (logValue < 70.0#) Then
                result = Exp(logValue)
            Else
                result = Exp(70.0#)
            End If
        End If
        SampleLognormalMean = result
    End Function
    ''' <summary>
    ''' Multiplies sd by a fixed factor to get the logistic scale, then inverts the logistic
    ''' distribution function at a fresh uniform, as SampleLogistic does with a scale given
    ''' directly.
    ''' </summary>
    Function SampleLogisticScaled(ByRef mean As Double, ByRef sd As Double) As Double
        Dim result, scale As Double

        scale = sd * 0.551328895421792
        Dim u As Double
        u = TextBuilder.NextUniform()
        result = mean + scale * Log(u / (1.0# - u))
        SampleLogisticScaled = result

    End Function
    ''' <summary>
    ''' Log(u / (1 - u)) is 0 at u = 0.5, so location is the median, and u = 0.75 gives location +
    ''' 1.0986 * scale.
    ''' </summary>
    Function SampleLogistic(ByRef location As Double, ByRef scale As Double) As Double
        Dim result, u As Double

        u = TextBuilder.NextUniform()
        result = location + scale * Log(u / (1.0# - u))
        SampleLogistic = result

    End Function
    ''' <summary>
    ''' Returns a 1-based index chosen with chance proportional to |weights(i)|, by walking the
    ''' cumulative normalized weights until they reach a uniform draw. Weights 1 and 3 give total 4:
    ''' a draw of 0.2 picks 1 at cumulative 0.25, and 0.6 picks 2. The array is rewritten in place:
    ''' every entry becomes its absolute value, and entries up to the picked one are divided by
    ''' total.
    ''' </summary>
    Function SampleWeightedIndex(ByRef count As Integer, ByRef weights() As Double) As Double
        Dim cumulative, draw, total As Double
        Dim mm As Integer
        Dim picked As Integer
        total = 0.0#
        For mm = 1 To count
            weights(mm) = Abs(weights(mm))
            total = total + weights(mm)
        Next
        ' An all-zero list uses a total of 1 so nothing divides by zero; its cumulative sum stays
        ' 0, and the pick falls back to count unless the draw is exactly 0.
        If (total <= 0) Then total = 1
        draw = TextBuilder.NextUniform()
        cumulative = 0
        ' Defaulting to count covers rounding that leaves the cumulative sum just short of a draw
        ' near 1.
        picked = count
        For mm = 1 To count
            weights(mm) = weights(mm) / total
            cumulative = cumulative + weights(mm)
            If (cumulative >= draw) Then
                picked = mm
                Exit For
            End If
        Next
        Return picked
    End Function
    ''' <summary>
    ''' Picks a component by cumulative Prob and samples each of its distributions times Coef. It
    ''' then combines them into terms and applies the Force transforms. Prob should sum to 1, as
    ''' NormalizeWeights leaves it. If no earlier component is picked, the last one is used; with
    ''' no components the result is 0.
    ''' </summary>
    Function SampleDataValue(ByRef data As Distributions.SimDataType) As Double
        Dim comp, i, k, nDist As Integer
        Dim draw, cumulative As Double

        Dim values() As Double
        Dim terms() As Double

        Dim total As Double = 0
        Dim result As Double
        ' One uniform chooses the component; the distributions inside it then consume further
        ' uniforms.
        draw = TextBuilder.NextUniform()
        cumulative = 0

        For comp = 1 To data.NComps
            cumulative = cumulative + data.Comp(comp).Prob
            ' Or here joins two Booleans, so the last component is taken whenever the Prob values
            ' sum to less than the draw.
            If ((cumulative > draw) Or (comp = data.NComps)) Then
                nDist = data.Comp(comp).NDist
                ReDim values(nDist)
                ReDim terms(nDist)
                For i = 1 To nDist
                    values(i) = SampleDistribution(data.Comp(comp).Dist(i))
                    ' Coef is applied after sampling, so a Coef of 2 doubles every draw of that
                    ' distribution, its spread included.
                    values(i) = data.Comp(comp).Dist(i).Coef * values(i)
                Next i
                ' These term rules match ComputeMean's; the two must change together for the
                ' computed mean to describe the samples.
                k = 1
                terms(k) = values(1)
                For i = 2 To nDist
                    Select Case data.Comp(comp).Dist(i).opt
                        Case 3
                            terms(k) = terms(k) * values(i)
                        Case 4
                            If (values(i) = 0) Then
                                Continue For
                            End If
                            terms(k) = terms(k) / values(i)
                        Case 2
                            k = k + 1
                            terms(k) = -values(i)
                        Case Else
                            k = k + 1
                            terms(k) = values(i)
                    End Select
                Next i
                total = 0
                For i = 1 To k
                    total = total + terms(i)
                Next
                ' Transforms apply in a fixed order: log, square root, exponential, absolute
                ' value, rounding. A zero total becomes Log(1E-20), about -46.05, instead of minus
                ' infinity, and a negative total takes the log of its magnitude.
                If data.ForceLog <> 0 Then
                    If (total = 0) Then
                        total = Log(0.00000000000000000001)
                    Else
                        total = Log(Abs(total))
                    End If
                End If
                ' The root is taken of the magnitude, so a negative total gives the root of its
                ' absolute value.
                If (data.ForceSQR <> 0) Then total = Sqrt(Abs(total))
                If data.ForceExp <> 0 Then
                    ' The exponent is capped at 70, as in SampleLognormal.
                    If (total < 70) Then
                        total = Exp(total)
                    Else
                        total = Exp(70)
                    End If
                End If
                If (data.ForcePositive <> 0) Then total = Abs(total)
                ' Rounds halves away from zero: 2.5 gives 3, -2.5 gives -3 and 2.4 gives 2.
                If (data.ForceInteger <> 0) Then
                    If (total > 0) Then
                        total = Int(total + 0.5)
                    Else
                        total = -Int(Abs(total) + 0.5)
                    End If
                End If
                result = total
                ' Only one component is sampled per call.
                Exit For
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Returns one standard normal draw by the chosen method: 0 inverts
    ''' DistributionFunctions.NormalQuantile, 1 uses a Box-Muller pair and 2 uses a four-region mix
    ''' of uniforms; any other value returns 0. Iset and gset are Static, so they persist across
    ''' calls and are shared by every caller; setting GlobalSettings.IsPaired discards any cached
    ''' value before the next draw.
    ''' </summary>
    Function SampleNormal(ByRef method As Integer) As Double
        Static Iset As Integer, gset As Double
        ' IsPaired is cleared right away, so it forces a fresh pair only on the next call.
        If (GlobalSettings.IsPaired) Then
            Iset = 0
            GlobalSettings.IsPaired = False
        End If
        Dim outer, inner, u, radius, angle, r, x, bound, value, test As Double
        Dim cosPart As Double
        Select Case method
            Case 0
                ' Method 0 resets Iset, dropping any value cached by method 1.
                Iset = 0
                Dim r8 As Double = TextBuilder.NextUniform()
                value = DistributionFunctions.NormalQuantile(r8)
            Case 1
                ' Each pair costs two uniforms: the first call returns radius * Cos(angle) and
                ' caches radius * Sin(angle), and the next call returns the cached value without
                ' drawing.
                If (Iset = 0) Then
                    radius = Abs(Log(TextBuilder.NextUniform()))
                    ' radius = Sqrt(2 * |Log(u)|), the Box-Muller radius; Abs keeps the root real
                    ' because Log of a uniform below 1 is negative.
                    radius = Sqrt(radius + radius)
                    angle = 6.28318530717958 * TextBuilder.NextUniform()
                    cosPart = radius * Cos(angle)
                    gset = radius * Sin(angle)
                    value = cosPart
                    Iset = 1
                Else
                    value = gset
                    Iset = 0
                End If
            Case 2
                u = TextBuilder.NextUniform()
                outer = 4.5
                inner = 1.5
                ' u is compared with fixed thresholds to pick a region: the first and most common
                ' combines u with two more uniforms, the second uses a linear form of one uniform,
                ' the third is a rejection loop over [-3, 3], and the last draws the tails beyond
                ' 3.
                If (u <= 0.8638) Then
                    r = TextBuilder.NextUniform() * 2.0# - 1.0#
                    x = TextBuilder.NextUniform() * 2.0# - 1.0#
                    value = 2.31535088888889 * u - 1.0# + r + x
                ElseIf (u <= 0.9745) Then
                    r = TextBuilder.NextUniform()
                    value = inner * (r - 1.0# + 9.0334237777777 * (u - 0.8638))
                ElseIf (u < 0.9973002) Then
                    Do
                        value = TextBuilder.NextUniform() * 6.0# - 3.0#
                        u = TextBuilder.NextUniform()
                        r = Abs(value)
                        x = 6.63133333333333 * (3.0# - r) ^ 2.0#
                        bound = 0
                        If (r < inner) Then bound = 6.04328099999999 * (inner - r)
                        If (r < 1.0#) Then bound = bound + 13.2626678888889 * (3.0# - r * r) - x
                        test = 49.0024445555555 * Exp(-r * r / 2.0#) - bound - x
                    Loop Until (u <= test)
                Else
                    Do
                        r = TextBuilder.NextUniform()
                        x = TextBuilder.NextUniform()
                        value = outer - Log(x)
                        test = value * r * r
                    Loop Until (test < outer)
                    ' Sign of u minus the threshold puts the tail value on the positive side when
                    ' u is above it and on the negative side below it.
                    value = Sqrt(Abs(2.0# * value)) * Sign(u -
                        0.998650111111111)
                End If
        End Select
        SampleNormal = value
    End Function
    ''' <summary>
    ''' Returns DistributionFunctions.PoissonQuantile(0, u, mean) for a fresh uniform u, or 0 when
    ''' mean is not positive; the uniform is drawn either way.
    ''' </summary>
    Function SampleTruncatedExponential(ByRef mean As Double) As Double
        Dim u, result As Double
        u = TextBuilder.NextUniform()
        result = 0
        If (mean > 0) Then
            result = DistributionFunctions.PoissonQuantile(0, u, mean)
        End If
        SampleTruncatedExponential = result
    End Function
    ''' <summary>
    ''' Resamples count values from pool(1..poolSize) with replacement: each entry is picked
    ''' independently, so a pool value can appear several times or not at all.
    ''' </summary>
    Sub SelectByIndex(ByRef poolSize As Integer, ByRef count As Integer, ByRef pool() As Double, ByRef result() As Double)
        Dim j, pick As Integer
        ReDim result(count)
        For j = 1 To count
            pick = TextBuilder.NextInteger(1, poolSize)
            result(j) = pool(pick)
        Next
    End Sub
    ''' <summary>
    ''' Draws a Student t variate with df degrees of freedom and adds location. A symmetric beta
    ''' draw B with both shape values df / 2 gives t = Sqrt(df) * (B - 0.5) / Sqrt(B(1 - B)). Mean
    ''' 0.5 with lower 0 makes SampleSkewedValue's upper end 0.5 * df / (df / 2) = 1, so B stays in
    ''' [0, 1].
    ''' </summary>
    Function SampleSymmetricCorrected(ByRef location As Double, ByRef df As Double) As Double
        Dim half, mean, draw, spread As Double
        If (df <= 0) Then
            spread = 0
        Else
            half = df / 2.0#
            mean = 0.5
            Dim lower As Double = 0
            draw = SampleSkewedValue(mean, half, half, lower)
            spread = Sqrt(Abs(draw * (1.0# - draw)))
            ' A draw of exactly 0 or 1 makes the denominator 0, so location is returned instead of
            ' dividing by zero; a df that is not positive does the same.
            If (spread <= 0) Then
                spread = 0
            Else
                spread = Sqrt(df) * (draw - 0.5) / spread
            End If
        End If
        SampleSymmetricCorrected = spread + location
    End Function
    ''' <summary>
    ''' Draws a Weibull value with the given mean. The Weibull mean is scale times Gamma(1 +
    ''' 1/shape), and here scale = (mean - origin) / Exp(SpecialFunctions.LogGamma(1 + 1/shape));
    ''' shape 1 gives Gamma(2) = 1 and scale mean - origin, an exponential. With shape 0, or
    ''' LogGamma of 100 or more, the raw uniform u is returned.
    ''' </summary>
    Function SampleWeibull(ByRef mean As Double, ByRef shape As Double, ByRef origin As Double) As Double
        Dim scale, logGamma, result As Double
        Dim u As Double
        u = TextBuilder.NextUniform()
        result = u
        If shape <> 0.0# Then
            Dim x As Double
            x = 1.0# + 1.0# / shape
            logGamma = SpecialFunctions.LogGamma(x)

            If (logGamma < 100.0#) Then
                logGamma = Exp(logGamma)
                scale = (mean - origin) / logGamma
                result = origin + scale * ((-Log(1.0# - u)) ^ (1.0# / shape))
            End If
        End If
        SampleWeibull = result
    End Function
    ''' <summary>
    ''' Fits a Weibull shape to mean and sd with Evaluator.SolveRootBracketed, using function id 33
    ''' on the bracket [0.00001, 100] with tolerance 0.00001 and at most 100 iterations, then
    ''' samples with origin 0. parms holds mean and sd at indices 1 and 2, with index 0 set to 0. A
    ''' returned shape of 0, or LogGamma of 100 or more, returns the raw uniform.
    ''' </summary>
    Function SampleWeibullFitted(ByRef mean As Double, ByRef sd As Double) As Double
        Dim scale, logGamma As Double
        Dim u, result As Double
        u = TextBuilder.NextUniform()
        result = u
        Dim parms() As Double = {0.0#, mean, sd}
        Dim functionId As Integer
        functionId = 33
        Dim status As Integer
        status = 0
        Dim lowBound As Double
        lowBound = 0.00001
        Dim highBound As Double
        highBound = 100.0#
        Dim tolerance As Double
        tolerance = 0.00001
        Dim maxIter As Integer
        maxIter = 100
        Dim shape As Double
        shape = Evaluator.SolveRootBracketed(functionId, status, lowBound, highBound, tolerance, parms, maxIter)
        If shape <> 0.0 Then
            ' tolerance is reused here to hold 1 + 1/shape, the argument passed to LogGamma.
            tolerance = 1.0# + 1.0# / shape
            logGamma = SpecialFunctions.LogGamma(tolerance)
            If (logGamma < 100.0#) Then
                logGamma = Exp(logGamma)
                scale = mean / logGamma
                result = scale * ((-Log(1.0# - u)) ^ (1.0# / shape))
            End If
        End If
        SampleWeibullFitted = result
    End Function
    ''' <summary>
    ''' Weibull draw from shape and scale given directly: scale times (-Log(u))^(1/shape); shape 2,
    ''' scale 3 and u = Exp(-1) give 3. If either parameter is not positive, 1 is returned without
    ''' drawing a uniform.
    ''' </summary>
    Function SampleWeibullShape(ByRef shape As Double, ByRef scale As Double) As Double
        Dim result, u As Double
        If ((shape > 0) And (scale > 0)) Then
            u = TextBuilder.NextUniform()
            result = scale * ((-Log(u)) ^ (1.0# / shape))
        Else
            result = 1.0#
        End If
        SampleWeibullShape = result
    End Function
    ''' <summary>
    ''' Stores a parameter either as a number or as a reference to a named symbol. Numeric text sets
    ''' DType 0 and D from SpecialFunctions.ParseDouble. Otherwise the trimmed text is compared with
    ''' each single character of parms.Parms, and the first match sets DType to its 1-based position
    ''' and marks P(i) = 1, which ParseSpec later collects into Used. Text longer than one
    ''' character, or a character not in Parms, matches nothing and leaves number unchanged.
    ''' </summary>
    Sub ParseParameter(ByRef parms As Distributions.SimParmsType, ByRef text As String, ByRef number As Distributions.TextNumberType)
        Dim i As Integer
        Dim s As String
        s = Trim(text)
        If IsNumeric(s) Then
            number.DType = 0
            number.D = SpecialFunctions.ParseDouble(s)
        Else
            For i = 1 To parms.LenParms
                If s = Mid(parms.Parms, i, 1) Then
                    number.DType = i
                    parms.P(i) = 1
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Parses a specification string into data, filling components with weights, each holding a
    ''' chain of distributions with Coef, opt, disttype and parameters. After normalizing the text
    ''' it makes three passes: split off each weight, split each component into distribution tokens
    ''' with their lead coefficient and operator, then read each distribution letter and parameter
    ''' list. errorCode stays 0 on success; 2 means empty input, 3 a non-numeric coefficient or an
    ''' unknown letter with no values, and 1 a malformed parameter list, each setting errorText and
    ''' returning early with data partly filled.
    ''' </summary>
    Sub ParseSpec(ByRef spec As String, ByRef data As Distributions.SimDataType, ByRef errorCode As Integer, ByRef errorText As String)
        Dim parts() As String, tokens() As String
        Dim coefText As String
        Dim opCode As Integer
        Dim text As String
        Dim comp, pos, idx, p, charPos, textLen, itemLen, leadLen, nValues, nDist, skip, inWeight, eqPos, distCount As Integer
        Dim itemText, ch, leadText, distText, weightText, firstChar, firstLetter As String
        Dim findText As String, replaceText As String
        ' Upper-casing first makes every letter and marker comparison below case-insensitive.
        text = UCase(Trim(spec))
        errorCode = 0
        If Len(text) = 0 Then
            errorCode = 2
            errorText = StringTable.ReadString(559964)
            Exit Sub
        End If
        ' A fixed sequence of find/replace pairs from StringTable, each applied until the text
        ' stops changing; order matters because later pairs see the output of earlier ones, and
        ' the first pair runs again at the end on what the others produced.
        findText = StringTable.ReadString(121311) : replaceText = StringTable.ReadString(50523) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(424615) : replaceText = StringTable.ReadString(37525) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(388013) : replaceText = StringTable.ReadString(37224) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(560027) : replaceText = StringTable.ReadString(37525) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(49839) : replaceText = StringTable.ReadString(37525) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(560032) : replaceText = StringTable.ReadString(37224) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(37224) : replaceText = StringTable.ReadString(560037) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(388013) : replaceText = StringTable.ReadString(37224) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        findText = StringTable.ReadString(121311) : replaceText = StringTable.ReadString(50523) : text = ListSamples.ReplaceUntilStable(text, findText, replaceText)
        text = Trim(text)
        ' InStr returns a position or 0, so Or of the two is nonzero when either marker occurs;
        ' these are the same characters that later select opCode 3 and 4.
        If (InStr(text, StringTable.ReadString(195739)) Or InStr(text, StringTable.ReadString(244237))) <> 0 Then
            data.UseMult = 1
        Else
            data.UseMult = 0
        End If
        ' SplitComponents sets NComps and fills parts(1..NComps).
        SplitComponents(text, data.NComps, parts)
        ' P.P gets one cleared flag per symbol character in P.Parms so that ParseParameter can
        ' mark which symbols the spec uses.
        data.P.LenParms = Len(data.P.Parms)
        ReDim data.P.P(data.P.LenParms)
        ReDim data.Comp(data.NComps)
        distCount = 0
        For comp = 1 To data.NComps
            itemText = parts(comp)
            data.Comp(comp).V = ""
            weightText = ""
            textLen = Len(itemText)
            inWeight = 0
            ' Characters between the opening and closing weight markers go to weightText and all
            ' others to the component text; the markers themselves are dropped.
            For pos = 1 To textLen
                ch = Mid(itemText, pos, 1)
                If (ch = StringTable.ReadString(424612)) Then
                    inWeight = 1 : skip = 1
                ElseIf (ch = StringTable.ReadString(279562)) Then
                    inWeight = 0 : skip = 1
                Else
                    skip = 0
                End If
                If (skip = 0) Then
                    If (inWeight = 1) Then
                        weightText = weightText & ch
                    Else
                        data.Comp(comp).V = data.Comp(comp).V & ch
                    End If
                End If
            Next
            weightText = Trim(weightText)
            ' A missing weight is replaced by a fixed default string before parsing.
            If (Len(weightText) = 0) Then weightText = StringTable.ReadString(28406)
            ParseParameter(data.P, weightText, data.Comp(comp).Weight)
            data.Comp(comp).V = Trim(data.Comp(comp).V)
        Next comp
        For comp = 1 To data.NComps
            itemText = data.Comp(comp).V
            textLen = Len(itemText)
            If (textLen > 0) Then
                ReDim tokens(textLen)
                ' A token ends right after each character that SplitComponents treats as closing a
                ' level, except at the very end of the text, so each distribution with a parameter
                ' list becomes its own token.
                nDist = 1 : tokens(nDist) = ""
                skip = 0
                For pos = 1 To textLen
                    ch = Mid(itemText, pos, 1)
                    tokens(nDist) = tokens(nDist) & ch
                    If (ch = StringTable.ReadString(37224)) AndAlso (pos < textLen) Then
                        nDist = nDist + 1 : tokens(nDist) = ""
                    End If
                Next
                data.Comp(comp).NDist = nDist
                ReDim data.Comp(comp).Dist(nDist)
                For idx = 1 To nDist
                    tokens(idx) = Trim(tokens(idx))
                    data.Comp(comp).Dist(idx).V = tokens(idx)
                    textLen = Len(tokens(idx))
                    leadText = "" : distText = "" : skip = 0
                    If (textLen > 0) Then
                        ' skip is set by any listed letter and never cleared inside this loop, so
                        ' leadText is the prefix before the first listed letter and distText is
                        ' everything from that letter on.
                        For charPos = 1 To textLen
                            ch = Mid(tokens(idx), charPos, 1)
                            Select Case ch
                                Case StringTable.ReadString(2962), StringTable.ReadString(2942), StringTable.ReadString(2922),
                                     StringTable.ReadString(435369), StringTable.ReadString(306711), StringTable.ReadString(372941),
                                     StringTable.ReadString(306714), StringTable.ReadString(306717), StringTable.ReadString(306703),
                                     StringTable.ReadString(193410), StringTable.ReadString(200787), StringTable.ReadString(306720),
                                     StringTable.ReadString(181898), StringTable.ReadString(306726), StringTable.ReadString(42596),
                                     StringTable.ReadString(306729), StringTable.ReadString(526926)
                                    skip = 1
                                Case StringTable.ReadString(2885), StringTable.ReadString(560042), StringTable.ReadString(424381),
                                     StringTable.ReadString(560045), StringTable.ReadString(453503), StringTable.ReadString(306732),
                                     StringTable.ReadString(306735), StringTable.ReadString(560048), StringTable.ReadString(560051),
                                     StringTable.ReadString(341204)
                                    skip = 1
                            End Select
                            If (skip = 0) Then
                                leadText = leadText & ch
                            Else
                                distText = distText & ch
                            End If
                        Next
                        leadText = Trim(leadText) : distText = Trim(distText)
                        ' An empty lead gets the same default string as an empty weight.
                        If (leadText = "") Then leadText = StringTable.ReadString(28406)
                        leadLen = Len(leadText)
                        If (leadLen > 0) Then
                            firstChar = Left(leadText, 1)
                            coefText = ""
                            ' The lead's first character sets how the distribution joins the
                            ' chain: two characters give opCode 1, a new term; one gives 3,
                            ' multiply; one gives 4, divide. Any other lead gets opCode 3 with the
                            ' whole lead as coefficient, so a bare number multiplies into the
                            ' current term.
                            Select Case firstChar
                                Case StringTable.ReadString(295317)
                                    If (leadLen = 1) Then
                                        ' For this character a lone lead gets a fixed coefficient
                                        ' string, while a longer lead keeps the character as part
                                        ' of the number text; the other cases strip it.
                                        opCode = 1 : coefText = StringTable.ReadString(461979)
                                    Else
                                        opCode = 1 : coefText = leadText
                                    End If
                                Case StringTable.ReadString(195739)
                                    opCode = 3
                                    If (leadLen = 1) Then
                                        coefText = StringTable.ReadString(28406)
                                    Else
                                        coefText = Right(leadText, leadLen - 1)
                                    End If
                                Case StringTable.ReadString(244237)
                                    opCode = 4
                                    If (leadLen = 1) Then
                                        coefText = StringTable.ReadString(28406)
                                    Else
                                        coefText = Right(leadText, leadLen - 1)
                                    End If
                                Case StringTable.ReadString(393449)
                                    opCode = 1
                                    If (leadLen = 1) Then
                                        coefText = StringTable.ReadString(28406)
                                    Else
                                        coefText = Right(leadText, leadLen - 1)
                                    End If
                                Case Else
                                    opCode = 3 : coefText = leadText
                            End Select
                        Else
                            opCode = 3 : coefText = StringTable.ReadString(28406)
                        End If
                    End If

                    ' IsNumeric guards CDbl, so a bad coefficient ends parsing with errorCode 3
                    ' and the offending text appended to the message.
                    If (IsNumeric(coefText)) Then
                        data.Comp(comp).Dist(idx).Coef = CDbl(coefText)
                    Else
                        errorCode = 3
                        errorText = StringTable.ReadString(534079) & coefText
                        Exit Sub
                    End If
                    ' V now keeps only the distribution part, replacing the whole token stored
                    ' earlier.
                    data.Comp(comp).Dist(idx).V = distText
                    data.Comp(comp).Dist(idx).opt = opCode
                Next idx
            End If
        Next comp
        For comp = 1 To data.NComps
            For idx = 1 To data.Comp(comp).NDist
                itemText = data.Comp(comp).Dist(idx).V
                findText = StringTable.ReadString(121311) : replaceText = StringTable.ReadString(50523) : itemText = ListSamples.ReplaceUntilStable(itemText, findText, replaceText)
                itemText = Trim(itemText)
                If (Len(itemText) = 0) Then
                    'easiest way to handle distribution with no parameters
                    data.Comp(comp).Dist(idx).disttype = 1
                    data.Comp(comp).Dist(idx).NParms = 1
                    ReDim data.Comp(comp).Dist(idx).Parms(1)
                    data.Comp(comp).Dist(idx).Parms(1).D = 1
                Else
                    ' eqPos is the number of characters before the first opening mark, so a
                    ' missing mark gives -1 and a mark in first place gives 0; both are rejected,
                    ' as is a list with fewer than three characters counted from the mark to the
                    ' end.
                    eqPos = InStr(itemText, StringTable.ReadString(37525)) - 1
                    itemLen = Len(itemText)
                    If (eqPos <= 0) Or ((itemLen - eqPos) < 3) Then
                        errorCode = 1
                        errorText = StringTable.ReadString(534079) & itemText
                        Exit Sub
                    End If
                    ' Only the item's first character selects the distribution; other letters
                    ' before the opening mark are ignored.
                    firstLetter = Left(itemText, 1)
                    ' distText starts at the opening mark; both kinds of mark are then removed and
                    ' the remainder is split into value tokens.
                    distText = Right(itemText, itemLen - eqPos)
                    findText = StringTable.ReadString(37525) : ListSamples.RemoveAllOccurrences(distText, findText)
                    findText = StringTable.ReadString(37224) : ListSamples.RemoveAllOccurrences(distText, findText)
                    distText = Trim(distText)
                    ' nValues is the token count; each Case below parses parameters only when
                    ' enough values are present, and otherwise leaves Parms as reallocated.
                    nValues = SeriesModule.NormalizeAndSplit(distText, tokens)
                    Select Case firstLetter
                        ' Each Case sets the parameter count, reallocates Parms to that size and
                        ' stores the type code that SampleDistribution dispatches on.
                        Case StringTable.ReadString(560048)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 25
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(560051)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 24
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(2962)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 4
                            ReDim data.Comp(comp).Dist(idx).Parms(4)
                            data.Comp(comp).Dist(idx).disttype = 8
                            If (nValues >= 4) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                                ParseParameter(data.P, tokens(3), data.Comp(comp).Dist(idx).Parms(3))
                                ParseParameter(data.P, tokens(4), data.Comp(comp).Dist(idx).Parms(4))
                            End If
                        Case StringTable.ReadString(2885)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 4
                            ReDim data.Comp(comp).Dist(idx).Parms(4)
                            data.Comp(comp).Dist(idx).disttype = 17
                            If (nValues >= 4) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                                ParseParameter(data.P, tokens(3), data.Comp(comp).Dist(idx).Parms(3))
                                ParseParameter(data.P, tokens(4), data.Comp(comp).Dist(idx).Parms(4))
                            End If
                        Case StringTable.ReadString(2942)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 6
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(341204)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 26
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(2922)
                            ' The Cauchy-type constants are filled at parse time, so they are
                            ' ready before any type 5 draw.
                            InitializeCauchyParams()
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 5
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(435369)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 1
                            ReDim data.Comp(comp).Dist(idx).Parms(1)
                            data.Comp(comp).Dist(idx).disttype = 9
                            If (nValues >= 1) Then ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                        Case StringTable.ReadString(306711)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 12
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(372941)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 10
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(560042)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 18
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(306714)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 1
                            ReDim data.Comp(comp).Dist(idx).Parms(1)
                            data.Comp(comp).Dist(idx).disttype = 1
                            If (nValues >= 1) Then ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                        Case StringTable.ReadString(306717)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 4
                            ReDim data.Comp(comp).Dist(idx).Parms(4)
                            data.Comp(comp).Dist(idx).disttype = 0
                            If (nValues >= 4) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                                ParseParameter(data.P, tokens(3), data.Comp(comp).Dist(idx).Parms(3))
                                ParseParameter(data.P, tokens(4), data.Comp(comp).Dist(idx).Parms(4))
                            End If
                        ' The weighted-index type takes any number of values, one weight per
                        ' value.
                        Case StringTable.ReadString(306703)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = nValues
                            ReDim data.Comp(comp).Dist(idx).Parms(nValues)
                            data.Comp(comp).Dist(idx).disttype = 13
                            For p = 1 To nValues
                                ParseParameter(data.P, tokens(p), data.Comp(comp).Dist(idx).Parms(p))
                            Next
                        Case StringTable.ReadString(193410)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 2
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(200787)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 1
                            ReDim data.Comp(comp).Dist(idx).Parms(1)
                            data.Comp(comp).Dist(idx).disttype = 7
                            If (nValues >= 1) Then ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                        Case StringTable.ReadString(306720)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 16
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(424381)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 19
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(181898)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 15
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(560045)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 20
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(306726)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 11
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(42596)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 3
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(453503)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 21
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(306729)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 14
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(306735)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 23
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(526926)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 4
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        Case StringTable.ReadString(306732)
                            distCount = distCount + 1
                            data.Comp(comp).Dist(idx).NParms = 2
                            ReDim data.Comp(comp).Dist(idx).Parms(2)
                            data.Comp(comp).Dist(idx).disttype = 22
                            If (nValues >= 2) Then
                                ParseParameter(data.P, tokens(1), data.Comp(comp).Dist(idx).Parms(1))
                                ParseParameter(data.P, tokens(2), data.Comp(comp).Dist(idx).Parms(2))
                            End If
                        ' An unknown letter with values becomes a type 1 constant holding Coef;
                        ' with no values it is an error.
                        Case Else
                            Select Case nValues
                                Case 0
                                    errorCode = 3
                                    errorText = StringTable.ReadString(534079) & itemText
                                    Exit Sub
                                Case Else
                                    distCount = distCount + 1
                                    data.Comp(comp).Dist(idx).NParms = 1
                                    ReDim data.Comp(comp).Dist(idx).Parms(1)
                                    data.Comp(comp).Dist(idx).disttype = 1
                                    data.Comp(comp).Dist(idx).Parms(1).D =
                                        data.Comp(comp).Dist(idx).Coef
                            End Select
                    End Select
                End If
            Next
        Next
        ' Collects the 1-based positions of the marked symbols into Used and trims the array to
        ' NUsed entries. Flags set at positions 2 and 4 of five give NUsed 2, Used(1) = 2 and
        ' Used(2) = 4.
        data.P.NUsed = 0
        ReDim data.P.Used(data.P.LenParms)
        For pos = 1 To data.P.LenParms
            If (data.P.P(pos) = 1) Then
                data.P.NUsed = data.P.NUsed + 1
                data.P.Used(data.P.NUsed) = pos
            End If
        Next
        ReDim Preserve data.P.Used(data.P.NUsed)
    End Sub
    ''' <summary>
    ''' Turns component weights into probabilities by dividing each |Weight.D| by their sum, so
    ''' weights 1 and -3 give 0.25 and 0.75. If all weights are 0 the Prob values are left as they
    ''' were. It must run after ParseSpec and before sampling, because SampleDataValue and
    ''' ComputeMean read Prob.
    ''' </summary>
    Sub NormalizeWeights(ByRef data As Distributions.SimDataType)
        Dim comp As Integer
        Dim total As Double
        total = 0
        For comp = 1 To data.NComps
            total = total + Abs(data.Comp(comp).Weight.D)
        Next comp
        If (total > 0) Then
            For comp = 1 To data.NComps
                data.Comp(comp).Prob = Abs(data.Comp(comp).Weight.D) / total
            Next
        End If
    End Sub
    ''' <summary>
    ''' Splits text into components on a separator string from StringTable, giving one part when
    ''' none occurs. When Values.PrimaryText differs from the separator it splits on every
    ''' occurrence. Otherwise only separators at depth 0, outside the open and close marks, are
    ''' replaced by a marker string and the split uses that, so a separator inside a parameter list
    ''' stays within its component.
    ''' </summary>
    Private Sub SplitComponents(ByVal text As String,
          ByRef count As Integer, ByRef parts() As String)
        Dim ch As String
        Dim textLen, depth As Integer
        Dim joined As String
        If (InStr(text, StringTable.ReadString(78222)) > 0) Then
            If Values.PrimaryText <> StringTable.ReadString(78222) Then
                count = SeriesModule.SplitByAnyChar(text, StringTable.ReadString(78222), parts)
            Else
                textLen = text.Length
                For o As Integer = 1 To textLen
                    ch = Mid(text, o, 1)
                    ' depth counts open marks minus close marks seen so far; the marks themselves
                    ' are copied to joined unchanged.
                    If (ch = StringTable.ReadString(37525)) Then
                        depth = depth + 1 : joined = joined & ch
                    ElseIf (ch = StringTable.ReadString(37224)) Then
                        depth = depth - 1 : joined = joined & ch
                    ElseIf (ch = StringTable.ReadString(78222)) Then
                        If (depth > 0) Then
                            joined = joined & ch
                        Else
                            joined = joined & StringTable.ReadString(293506)
                        End If
                    Else
                        joined = joined & ch
                    End If
                Next

                ' If every separator was nested, no marker was inserted and the whole text is a
                ' single component.
                If (InStr(joined, StringTable.ReadString(293506)) > 0) Then
                    count = SeriesModule.SplitByAnyChar(joined, StringTable.ReadString(293506), parts)
                Else
                    count = 1 : ReDim parts(count)
                    parts(1) = joined
                End If
            End If
        Else
            count = 1 : ReDim parts(count) : parts(1) = text
        End If
    End Sub
    ''' <summary>
    ''' Fills result(1..count) with 1 where a fresh uniform is at most probability and 0 elsewhere,
    ''' so each entry is 1 with chance probability; 0.3 gives about 30 percent ones.
    ''' </summary>
    Sub SampleBernoulliVector(ByRef count As Integer, ByRef probability As Double, ByRef result() As Integer)
        Dim i As Integer, u As Double
        ReDim result(count)
        For i = 1 To count
            u = TextBuilder.NextUniform()
            If (u <= probability) Then
                result(i) = 1
            Else
                result(i) = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns one draw from TextBuilder.NextUniform unchanged.
    ''' </summary>
    Function SampleUniform() As Double
        Dim u As Double
        u = TextBuilder.NextUniform()
        SampleUniform = u
    End Function
End Module
End Namespace
