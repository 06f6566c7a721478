' Computes a two-sample binomial comparison from success and failure counts: a point estimate,
' sometimes a standard error, and confidence limits, all returned through ConLim. CIMethod chooses
' the statistic (difference, ratio or odds ratio of the two proportions) and the interval method.
' Some methods are closed-form. Others bracket each limit and hand it to
' Evaluator.SolveRootBracketed, and case 3 first calls ComputeLimits recursively with method 2 to
' build its brackets. Every method then goes through a shared step that reorders the limits and,
' for difference methods, clamps them to [-1, 1].
Namespace Reporting
Friend Module DifferenceLimits
    ''' <summary>
    ''' Reads only the counts and ZValue and writes only ConLim. Either sign of ZValue gives a lower
    ''' limit at or below the upper one in the closed-form cases. Unknown CIMethod codes leave every
    ''' field at the sentinel.
    ''' </summary>
    Public Sub ComputeLimits(ByRef CIMethod As Integer, ByRef Success1 As Double, ByRef Failure1 As Double, ByRef Success2 As Double, ByRef Failure2 As Double, ByRef ZValue As Double, ByRef ConLim As EstimateTypes.ConLimType)
        ' Returns the confidence limit on a parameter
        Dim i, j, k, n1, n2, delta, a, b, c As Double, d(), Alimit, Blimit, LowerBound As Double
        Dim LowerLimit, UpperLimit, LowerLimit2, Orig As Double, SumRows As Double
        Dim ConDummy As EstimateTypes.ConLimType
        ' -1.7E+308 marks a value that was not computed. Every early exit leaves these sentinels
        ' in place, and the final swap and clamp skip any field that still holds one.
        ConLim.Value = -1.7E+308
        ConLim.Lower = -1.7E+308
        ConLim.Upper = -1.7E+308
        ConLim.SE = -1.7E+308
        LowerBound = 0.0#
        n1 = Success1 + Failure1
        n2 = Success2 + Failure2
        ' An empty sample returns all sentinels before any division by n1 or n2 can happen.
        If (n1 <= 0.0# Or n2 <= 0.0#) Then
            Return
        End If
        SumRows = n1 + n2
        ' i and j are the two sample proportions; for example, 3 of 10 and 2 of 5 give i = 0.3 and
        ' j = 0.4.
        i = Success1 / n1
        j = Success2 / n2
        Select Case CIMethod
            ' Wald interval for i - j using the unpooled variance. If either success count is
            ' zero, only Value is set and SE and the limits stay at the sentinel. With 3/10 and
            ' 2/5, SE = sqrt(0.021 + 0.048) = 0.263, so z = 1.96 gives -0.1 ± 0.515, which is
            ' [-0.615, 0.415].
            Case 0
                ConLim.Value = i - j
                If (Success1 > 0.0# And Success2 > 0.0#) Then
                    ConLim.SE = Math.Sqrt(i * (1.0# - i) / n1 + j * (1.0# - j) / n2)
                    ' Testing the sign of ZValue keeps Lower at or below Upper whichever sign the
                    ' caller passes.
                    If (ZValue > 0.0#) Then
                        ConLim.Lower = ConLim.Value - ZValue * ConLim.SE
                        ConLim.Upper = ConLim.Value + ZValue * ConLim.SE
                    Else
                        ConLim.Lower = ConLim.Value + ZValue * ConLim.SE
                        ConLim.Upper = ConLim.Value - ZValue * ConLim.SE
                    End If
                    If (ConLim.Upper > 1.0#) Then
                        ConLim.Upper = 1.0#
                    End If
                    If (ConLim.Lower < -1.0#) Then
                        ConLim.Lower = -1.0#
                    End If
                End If
            ' Same as case 0, but each side widens by 0.5(1/n1 + 1/n2); with n1 = 10 and n2 = 5
            ' that adds 0.15.
            Case 1
                ConLim.Value = i - j
                If (Success1 > 0.0# And Success2 > 0.0#) Then
                    ConLim.SE = Math.Sqrt(i * (1.0# - i) / n1 + j * (1.0# - j) / n2)
                    If (ZValue > 0.0#) Then
                        ConLim.Lower = ConLim.Value - ZValue * ConLim.SE - 0.5 * (1.0# / n1 + 1.0# / n2)
                        ConLim.Upper = ConLim.Value + ZValue * ConLim.SE + 0.5 * (1.0# / n1 + 1.0# / n2)
                    Else
                        ConLim.Lower = ConLim.Value + ZValue * ConLim.SE - 0.5 * (1.0# / n1 + 1.0# / n2)
                        ConLim.Upper = ConLim.Value - ZValue * ConLim.SE + 0.5 * (1.0# / n1 + 1.0# / n2)
                    End If
                    If (ConLim.Upper > 1.0#) Then
                        ConLim.Upper = 1.0#
                    End If
                    If (ConLim.Lower < -1.0#) Then
                        ConLim.Lower = -1.0#
                    End If
                End If
            ' Solves (n+z²)p² − (2x+z²)p + x²/n = 0 for each sample to get its Wilson score
            ' limits. Math.Abs keeps a slightly negative discriminant from rounding away from
            ' producing NaN.
            Case 2
                ConLim.Value = i - j
                k = ZValue * ZValue
                a = n1 + k
                b = -Success1 - Success1 - k
                c = Success1 * Success1 / n1
                delta = Math.Sqrt(Math.Abs(b * b - 4.0# * a * c))
                LowerLimit = (-b - delta) / (a + a)
                UpperLimit = (-b + delta) / (a + a)
                a = n2 + k
                b = -Success2 - Success2 - k
                c = Success2 * Success2 / n2
                delta = Math.Sqrt(Math.Abs(b * b - 4.0# * a * c))
                LowerLimit2 = (-b - delta) / (a + a)
                Alimit = (-b + delta) / (a + a)
                ' Lower half-width: it pairs sample 1's lower root with sample 2's upper root. For
                ' Wilson roots this equals the distance of each proportion to its opposite limit.
                Blimit = ZValue * Math.Sqrt(Math.Abs(LowerLimit * (1.0# - LowerLimit) / n1 + Alimit * (1.0# - Alimit) / n2))
                ' LowerLimit is reused here to hold the upper half-width, so its earlier root
                ' value is gone after this line.
                LowerLimit = ZValue * Math.Sqrt(Math.Abs(UpperLimit * (1.0# - UpperLimit) / n1 + LowerLimit2 * (1.0# - LowerLimit2) / n2))
                ConLim.Lower = ConLim.Value - Blimit
                ConLim.Upper = ConLim.Value + LowerLimit
            ' Four degenerate tables are answered in closed form. With no successes anywhere, z =
            ' 1.96 (k = 3.8416), n1 = 10 and n2 = 5, the limits are -3.8416/8.8416 = -0.434 and
            ' 3.8416/13.8416 = 0.278.
            Case 3, 103, 203
                If (Success1 = 0.0# And Success2 = 0.0#) Then
                    k = ZValue * ZValue
                    ConLim.Value = 0.0#
                    ConLim.Lower = -k / (n2 + k)
                    ConLim.Upper = k / (n1 + k)
                    Exit Select
                End If
                If (Failure1 = 0.0# And Failure2 = 0.0#) Then
                    k = ZValue * ZValue
                    ConLim.Value = 0.0#
                    ConLim.Lower = -k / (n1 + k)
                    ConLim.Upper = k / (n2 + k)
                    Exit Select
                End If
                ' Here i = 0 and j = 1, so the difference is exactly -1. With N = 15 and k =
                ' 3.8416 the upper limit is -11.16/18.84 = -0.592.
                If (Success1 = 0.0# And Failure2 = 0.0#) Then
                    k = ZValue * ZValue
                    ConLim.Value = -1.0#
                    ConLim.Lower = -1.0#
                    ConLim.Upper = -(n1 + n2 - k) / (n1 + n2 + k)
                    Exit Select
                End If
                If (Failure1 = 0.0# And Success2 = 0.0#) Then
                    k = ZValue * ZValue
                    ConLim.Value = 1.0#
                    ConLim.Lower = (n1 + n2 - k) / (n1 + n2 + k)
                    ConLim.Upper = 1.0#
                    Exit Select
                End If
                ConLim.Value = i - j
                ' A method 2 interval supplies the bracket ends. Each end is pushed outward by its
                ' distance from the estimate: an estimate of 0.1 with a score lower limit of -0.2
                ' gives Alimit = -0.5. The ends are then held inside ±0.9999999999.
                Call ComputeLimits(2, Success1, Failure1, Success2, Failure2, ZValue, ConDummy)
                ' Orig keeps the estimate as the inner end of both brackets.
                Orig = ConLim.Value
                If (ConDummy.Lower <> -1.7E+308) Then
                    Alimit = ConDummy.Lower - Math.Abs(ConLim.Value - ConDummy.Lower)
                Else
                    Alimit = -0.9999999999
                End If
                If (Alimit < -0.9999999999) Then
                    Alimit = -0.9999999999
                End If
                If (ConDummy.Upper <> -1.7E+308) Then
                    Blimit = ConDummy.Upper + Math.Abs(ConLim.Value - ConDummy.Upper)
                    If (Blimit > 0.9999999999) Then
                        Blimit = 0.9999999999
                    End If
                Else
                    Blimit = 0.9999999999
                End If
                If (Blimit > 0.9999999999) Then
                    Blimit = 0.9999999999
                End If
                ' d holds the four counts in elements 1 to 4 and the z magnitude in element 5.
                ' d(5) is positive for the lower-limit search and is negated before the upper one.
                ' k and delta are reused here as the solver's 500 and 1e-10 arguments.
                ReDim d(6)
                d(1) = Success1
                d(2) = Failure1
                d(3) = Success2
                d(4) = Failure2
                d(5) = Math.Abs(ZValue)
                k = 500
                delta = 0.0000000001
                If (ConLim.Value = -1.0#) Then
                    ConLim.Lower = -1.0#
                Else
                    ConLim.Lower = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Orig, delta, d, k)
                End If
                d(5) = -Math.Abs(ZValue)
                If (ConLim.Value = 1.0#) Then
                    ConLim.Upper = 1.0#
                Else
                    ConLim.Upper = Evaluator.SolveRootBracketed(CIMethod, 0, Orig, Blimit, delta, d, k)
                End If
                ' If the upper search fails (sentinel) while the estimate is essentially 1, the
                ' upper limit becomes 1.
                If (ConLim.Upper = -1.7E+308 And ConLim.Value > 0.9999) Then
                    ConLim.Upper = 1.0#
                End If
            ' Ratio i/j with a log-scale interval: Orig·exp(±z·sqrt(1/x1 − 1/n1 + 1/x2 − 1/n2)).
            ' For 3/10 versus 2/5 the ratio is 0.75, the exponent is 1.96·0.730 = 1.431, and the
            ' limits are 0.179 and 3.14.
            Case 5
                If (Success1 = 0.0#) Then
                    If (Success2 = 0.0#) Then
                        ConLim.Value = -1.7E+308
                        ConLim.Lower = 0.0#
                        ConLim.Upper = -1.7E+308
                        Exit Select
                    End If
                    ' A zero numerator count is replaced by 0.5 successes, and 2 stands in for
                    ' 1/0.5 in the variance. An exponent of 50 or more leaves the upper limit at
                    ' the sentinel, meaning unbounded.
                    Orig = 0.5 / n1 / j
                    ConLim.Value = Orig
                    delta = 2.0# - 1.0# / n1 + 1.0# / Success2 - 1.0# / n2
                    delta = Math.Sqrt(Math.Abs(delta)) * Math.Abs(ZValue)
                    ConLim.Lower = 0.0#
                    If (delta < 50.0#) Then
                        ConLim.Upper = Orig * Math.Exp(delta)
                    Else
                        ConLim.Upper = -1.7E+308
                    End If
                ElseIf (Success2 = 0.0#) Then
                    Orig = i / (0.5 / n2)
                    ConLim.Value = Orig
                    delta = 1.0# / Success1 - 1.0# / n1 + 2.0# - 1.0# / n2
                    delta = Math.Sqrt(Math.Abs(delta)) * Math.Abs(ZValue)
                    ConLim.Lower = Orig * Math.Exp(-delta)
                    ConLim.Upper = -1.7E+308
                ElseIf (Failure1 > 0.0# Or Failure2 > 0.0#) Then
                    Orig = i / j
                    ConLim.Value = Orig
                    delta = 1.0# / Success1 - 1.0# / n1 + 1.0# / Success2 - 1.0# / n2
                    delta = Math.Sqrt(Math.Abs(delta)) * Math.Abs(ZValue)
                    ConLim.Lower = Orig * Math.Exp(-delta)
                    If (delta < 50.0#) Then
                        ConLim.Upper = Orig * Math.Exp(delta)
                    Else
                        ConLim.Upper = -1.7E+308
                    End If
                Else
                    a = (n1 - 0.5) / n1
                    b = (n2 - 0.5) / n2
                    Orig = a / b
                    ConLim.Value = Orig
                    delta = 1.0# / (Success1 - 0.5) - 1.0# / n1 + 1.0# / (Success2 - 0.5) - 1.0# / n2
                    delta = Math.Sqrt(Math.Abs(delta)) * Math.Abs(ZValue)
                    ConLim.Lower = Orig * Math.Exp(-delta)
                    If (delta < 50.0#) Then
                        ConLim.Upper = Orig * Math.Exp(delta)
                    Else
                        ConLim.Upper = -1.7E+308
                    End If
                End If
            ' Counts are truncated to integers and the empty check is repeated. Then 0.5 is added
            ' to each success count and to each n: 3/10 and 2/5 become 3.5/10.5 = 0.333 and
            ' 2.5/5.5 = 0.455, a ratio of 0.733. Note that k is first the failure count and then
            ' the adjusted second proportion.
            Case 6
                a = Int(Success1)
                b = Int(Failure1)
                c = Int(Success2)
                k = Int(Failure2)
                n1 = a + b
                n2 = c + k
                If (n1 <= 0.0# Or n2 <= 0.0#) Then
                    Return
                End If
                SumRows = n1 + n2
                i = a / n1
                j = c / n2
                n1 = n1 + 0.5
                n2 = n2 + 0.5
                b = (a + 0.5) / n1
                k = (c + 0.5) / n2
                Orig = b / k
                ConLim.Value = Orig
                delta = 1.0# / (a + 0.5) - 1.0# / n1 + 1.0# / (c + 0.5) - 1.0# / n2
                delta = Math.Sqrt(Math.Abs(delta)) * Math.Abs(ZValue)
                ConLim.Lower = Orig * Math.Exp(-delta)
                If (delta < 50.0#) Then
                    ConLim.Upper = Orig * Math.Exp(delta)
                Else
                    ConLim.Upper = -1.7E+308
                End If
            ' Ratio i/j. Limits are searched only when all four cells are positive, with solver
            ' codes 6 and 8, d(5) = z², and brackets [1e-9, ratio] and [ratio, 1e9]. If j is 0,
            ' Value stays at the sentinel.
            Case 8
                If (j > 0.0#) Then
                    ConLim.Value = i / j
                End If
                If (Success1 > 0.0# And Failure1 > 0.0# And Success2 > 0.0# And Failure2 > 0.0#) Then
                    ReDim d(6)
                    d(1) = Success1
                    d(2) = Failure1
                    d(3) = Success2
                    d(4) = Failure2
                    d(5) = ZValue * ZValue
                    k = 500
                    delta = 0.0000000001
                    Alimit = 0.000000001
                    Blimit = i / j
                    ConLim.Lower = Evaluator.SolveRootBracketed(6, 0, Alimit, Blimit, delta, d, k)
                    Alimit = i / j
                    Blimit = 1000000000.0#
                    ConLim.Upper = Evaluator.SolveRootBracketed(8, 0, Alimit, Blimit, delta, d, k)
                End If
            ' Continuity-corrected form of case 2. Each proportion's lower and upper roots come
            ' from separate quadratics with ±1 in b and 1/(4n) ∓ x/n in c. The half-widths are
            ' Euclidean distances from each proportion to its opposite limits.
            Case 9
                ConLim.Value = i - j
                k = ZValue * ZValue
                a = n1 + k
                b = -Success1 - Success1 - k + 1.0#
                c = Success1 * Success1 / n1 + 1.0# / (4.0# * n1) - Success1 / n1
                delta = Math.Sqrt(Math.Abs(b * b - 4.0# * a * c))
                LowerLimit = (-b - delta) / (a + a)
                b = -Success1 - Success1 - k - 1.0#
                c = Success1 * Success1 / n1 + 1.0# / (4.0# * n1) + Success1 / n1
                delta = Math.Sqrt(Math.Abs(b * b - 4.0# * a * c))
                UpperLimit = (-b + delta) / (a + a)
                a = n2 + k
                b = -Success2 - Success2 - k + 1.0#
                c = Success2 * Success2 / n2 + 1.0# / (4.0# * n2) - Success2 / n2
                delta = Math.Sqrt(Math.Abs(b * b - 4.0# * a * c))
                LowerLimit2 = (-b - delta) / (a + a)
                b = -Success2 - Success2 - k - 1.0#
                c = Success2 * Success2 / n2 + 1.0# / (4.0# * n2) + Success2 / n2
                delta = Math.Sqrt(Math.Abs(b * b - 4.0# * a * c))
                Alimit = (-b + delta) / (a + a)
                Blimit = Math.Sqrt(Math.Abs(Math.Pow(Success1 / n1 - LowerLimit, 2.0#) + Math.Pow(Alimit - Success2 / n2, 2.0#)))
                LowerLimit = Math.Sqrt(Math.Abs(Math.Pow(Success1 / n1 - UpperLimit, 2.0#) + Math.Pow(LowerLimit2 - Success2 / n2, 2.0#)))
                ConLim.Lower = ConLim.Value - Blimit
                ConLim.Upper = ConLim.Value + LowerLimit
            ' Ratio i/j with both limits found by the solver under CIMethod. 9.876E+300 is the
            ' finite "unbounded" marker here, not the sentinel. With x1 = 0 the lower limit is 0
            ' and the upper search starts at 0. With x2 = 0 only the lower limit is searched, in
            ' [1e-9, 1000].
            Case 19, 119, 219
                If (j > 0.0#) Then
                    ConLim.Value = i / j
                End If
                ReDim d(6)
                d(1) = Success1
                d(2) = Failure1
                d(3) = Success2
                d(4) = Failure2
                d(5) = Math.Abs(ZValue)
                k = 500
                delta = 0.0000000001
                If (Success1 = 0.0#) Then
                    If (Success2 = 0.0#) Then
                        ConLim.Value = 0.0#
                        ConLim.Lower = 0.0#
                        ConLim.Upper = 9.876E+300
                        Exit Select
                    End If
                    ConLim.Value = 0.0#
                    ConLim.Lower = 0.0#
                    d(5) = -Math.Abs(ZValue)
                    Alimit = i / j
                    Blimit = 1000000000.0#
                    ConLim.Upper = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Blimit, delta, d, k)
                    Exit Select
                End If
                If (Success2 = 0.0#) Then
                    Alimit = 0.000000001
                    Blimit = 1000.0#
                    ConLim.Lower = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Blimit, delta, d, k)
                    ConLim.Upper = 9.876E+300
                    ConLim.Value = 9.876E+300
                    Exit Select
                End If
                Alimit = 0.000000001
                Blimit = i / j
                ConLim.Lower = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Blimit, delta, d, k)
                d(5) = -Math.Abs(ZValue)
                Alimit = i / j
                Blimit = 1000000000.0#
                ConLim.Upper = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Blimit, delta, d, k)
            ' Odds ratio i(1−j)/(j(1−i)); for 0.3 versus 0.4 it is 0.18/0.28 = 0.643. Zero
            ' successes in sample 1 against an interior sample 2 gives 0 with no upper limit. Any
            ' other boundary count leaves everything at the sentinel.
            Case 20, 120
                a = 1.0# - i
                b = 1.0# - j
                If (j > 0.0# And a > 0.0#) Then
                    ConLim.Value = i * b / j / a
                End If
                ReDim d(6)
                d(1) = Success1
                d(2) = Failure1
                d(3) = Success2
                d(4) = Failure2
                d(5) = Math.Abs(ZValue)
                k = 500
                delta = 0.0000000001
                If (Success1 = 0.0# And Success2 > 0.0# And Success2 < n2) Then
                    ConLim.Lower = 0.0#
                    ConLim.Upper = -1.7E+308
                    ConLim.Value = 0.0#
                ElseIf (Success1 = 0.0# Or Success1 = n1 Or Success2 = 0.0# Or Success2 = n2) Then
                    ConLim.Lower = -1.7E+308
                    ConLim.Upper = -1.7E+308
                    ConLim.Value = -1.7E+308
                Else
                    Alimit = 0.000000001
                    If (j > 0.0# And a > 0.0#) Then
                        Blimit = i * b / j / a
                    End If
                    ConLim.Lower = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Blimit, delta, d, k)
                    d(5) = -Math.Abs(ZValue)
                    Alimit = i * b / j / a
                    Blimit = 1000000000.0#
                    ConLim.Upper = Evaluator.SolveRootBracketed(CIMethod, 0, Alimit, Blimit, delta, d, k)
                End If
        End Select
        ' Reversed limits are swapped only when both are defined, so a sentinel never moves into
        ' Lower.
        If (ConLim.Lower <> -1.7E+308 And ConLim.Upper <> -1.7E+308) Then
            If (ConLim.Lower > ConLim.Upper) Then
                Call SpecialFunctions.Swap(ConLim.Lower, ConLim.Upper)
            End If
        End If
        ' For these difference codes, equal limits push Upper to just below 1, and defined limits
        ' are clamped to [-1, 1].
        Select Case CIMethod
            Case 1, 2, 3, 4, 9
                If (ConLim.Lower <> -1.7E+308 And ConLim.Lower = ConLim.Upper) Then
                    ConLim.Upper = 0.9999999999
                End If
                If (ConLim.Lower <> -1.7E+308 And ConLim.Lower < -1.0#) Then
                    ConLim.Lower = -1.0#
                End If
                If (ConLim.Upper <> -1.7E+308 And ConLim.Upper > 1.0#) Then
                    ConLim.Upper = 1.0#
                End If
        End Select
    End Sub
End Module

End Namespace
