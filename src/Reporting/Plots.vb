Namespace Reporting
    ''' <summary>
    ''' One-sample rank tests and the two-group T² that the paired, one-sample and two-group
    ''' procedures call. -1.7E+308 marks "no result", as in GroupStatisticsModule.
    ''' </summary>
    Module Plots

        ''' <summary>
        ''' Clears a Wilcoxon record before a run: counts to zero and every probability to the
        ''' no-result marker. The caller sets HypoProb afterwards.
        ''' </summary>
        Public Sub ResetTestResult(ByRef result As Distributions.WilcoxonType)
            Dim cleared As Distributions.WilcoxonType
            cleared.SumRanks = 0
            cleared.NumTieSets = 0
            cleared.NumZeros = 0
            cleared.Numlowers = 0
            cleared.Numuppers = 0
            cleared.MeanRanks = 0
            cleared.StddevRanks = 0
            cleared.Multiplicity = 0
            cleared.HypoProb = result.HypoProb
            SetMissing(cleared.Z)
            SetMissing(cleared.zcc)
            SetMissing(cleared.BinomProb)
            SetMissing(cleared.ZProb)
            SetMissing(cleared.ZccProb)
            SetMissing(cleared.ExactProb)
            result = cleared
        End Sub

        Private Sub SetMissing(ByRef value As GroupSequentialModule.Hypo2Type)
            value.Lower = -1.7E+308
            value.Upper = -1.7E+308
            value.Both = -1.7E+308
        End Sub

        ''' <summary>
        ''' Wilcoxon signed-rank test and quantile (sign) test of values(1..count) against
        ''' hypoValue. Zero differences are dropped; tied absolute differences share their mean
        ''' rank. SumRanks is the sum of the ranks of the positive differences, so the Lower
        ''' probabilities are small when the values lie below hypoValue. The quantile test
        ''' counts the values below (Numlowers) and above (Numuppers) hypoValue and takes
        ''' HypoProb as the probability of a value below it.
        ''' </summary>
        Public Sub ComputeSignedRankTest(ByVal count As Integer, ByRef values() As Double, ByVal hypoValue As Double, ByRef result As Distributions.WilcoxonType, ByRef panel As ZENDEZO.PanelFrm)
            Dim diffs() As Double
            Dim absDiffs() As Double
            Dim ranks() As Double
            Dim n As Integer = 0
            Dim zeros As Integer = 0
            Dim lowers As Integer = 0
            Dim uppers As Integer = 0
            Dim i As Integer, j As Integer, k As Integer

            ResetTestResult(result)
            If count < 1 Then Exit Sub

            ReDim diffs(count)
            For i = 1 To count
                If i Mod 10000 = 0 Then ChartHelpers.PollForCancel()
                Dim d As Double = values(i) - hypoValue
                If d = 0 Then
                    zeros += 1
                Else
                    n += 1
                    diffs(n) = d
                    If d < 0 Then lowers += 1 Else uppers += 1
                End If
            Next i
            result.NumZeros = zeros
            result.Numlowers = lowers
            result.Numuppers = uppers

            ComputeQuantileTest(lowers, uppers, result)
            If n < 1 Then Exit Sub

            ' Rank the absolute differences; ties take the mean of the ranks they span.
            ReDim absDiffs(n - 1)
            Dim order(n - 1) As Integer
            For i = 1 To n
                absDiffs(i - 1) = Math.Abs(diffs(i))
                order(i - 1) = i
            Next i
            Array.Sort(absDiffs, order)
            ReDim ranks(n)
            Dim tieSets As Integer = 0
            Dim multiplicity As Double = 0
            i = 0
            Do While i < n
                j = i
                Do While j + 1 < n AndAlso absDiffs(j + 1) = absDiffs(i)
                    j += 1
                Loop
                Dim tied As Double = j - i + 1
                For k = i To j
                    ranks(order(k)) = (i + j + 2) / 2.0#
                Next k
                If tied > 1 Then
                    tieSets += 1
                    multiplicity += tied * tied * tied - tied
                End If
                i = j + 1
            Loop
            ChartHelpers.PollForCancel()

            Dim sumRanks As Double = 0
            For i = 1 To n
                If diffs(i) > 0 Then sumRanks += ranks(i)
            Next i
            Dim meanRanks As Double = n * (n + 1.0#) / 4.0#
            Dim sdRanks As Double = Math.Sqrt(Math.Abs(n * (n + 1.0#) * (2.0# * n + 1.0#) / 24.0# - multiplicity / 48.0#))
            result.SumRanks = sumRanks
            result.NumTieSets = tieSets
            result.Multiplicity = multiplicity
            result.MeanRanks = meanRanks
            result.StddevRanks = sdRanks

            ' Exact probabilities from the signed-rank distribution; above its table size the
            ' function returns the no-result marker itself.
            Dim lowerTail As Integer = 0
            Dim upperTail As Integer = 1
            Dim exactLower As Double = DistributionFunctions.WilcoxonSignedRankProbability(lowerTail, n, sumRanks)
            Dim exactUpper As Double = DistributionFunctions.WilcoxonSignedRankProbability(upperTail, n, sumRanks)
            If exactLower <> -1.7E+308 AndAlso exactUpper <> -1.7E+308 Then
                result.ExactProb.Lower = exactLower
                result.ExactProb.Upper = exactUpper
                result.ExactProb.Both = Math.Min(1.0#, 2.0# * Math.Min(exactLower, exactUpper))
            End If

            ' Normal approximation, without and with the 0.5 continuity correction.
            If sdRanks > 0 Then
                Dim z As Double = (sumRanks - meanRanks) / sdRanks
                result.Z.Lower = z
                result.Z.Upper = z
                result.Z.Both = Math.Abs(z)
                result.ZProb.Lower = DistributionFunctions.NormalCdf(z)
                result.ZProb.Upper = 1.0# - result.ZProb.Lower
                result.ZProb.Both = Math.Min(1.0#, 2.0# * Math.Min(result.ZProb.Lower, result.ZProb.Upper))

                result.zcc.Lower = (sumRanks - meanRanks + 0.5) / sdRanks
                result.zcc.Upper = (sumRanks - meanRanks - 0.5) / sdRanks
                Dim zBoth As Double = (-Math.Abs(sumRanks - meanRanks) + 0.5) / sdRanks
                result.ZccProb.Lower = DistributionFunctions.NormalCdf(result.zcc.Lower)
                result.ZccProb.Upper = 1.0# - DistributionFunctions.NormalCdf(result.zcc.Upper)
                result.ZccProb.Both = Math.Min(1.0#, 2.0# * DistributionFunctions.NormalCdf(zBoth))
                result.zcc.Both = Math.Abs(zBoth)
            End If
        End Sub

        ''' <summary>
        ''' Binomial test of the number of values below the hypothesized value, out of those not
        ''' equal to it, with HypoProb as the chance of a value below. Lower is the chance of at
        ''' least that many values below (the quantile lies below the hypothesized value), Upper
        ''' the chance of at most that many.
        ''' </summary>
        Private Sub ComputeQuantileTest(ByVal lowers As Integer, ByVal uppers As Integer, ByRef result As Distributions.WilcoxonType)
            Dim n As Integer = lowers + uppers
            Dim p As Double
            If n < 1 OrElse Not IsNumeric(result.HypoProb) Then Exit Sub
            p = CDbl(result.HypoProb)
            If p <= 0 OrElse p >= 1 Then Exit Sub
            Dim atMost As Double = 0
            Dim atLeast As Double = 0
            For x As Integer = 0 To n
                Dim term As Double = Math.Exp(SpecialFunctions.LogGamma(n + 1.0#) - SpecialFunctions.LogGamma(x + 1.0#) - SpecialFunctions.LogGamma(n - x + 1.0#) + x * Math.Log(p) + (n - x) * Math.Log(1.0# - p))
                If x <= lowers Then atMost += term
                If x >= lowers Then atLeast += term
            Next x
            result.BinomProb.Lower = Math.Min(1.0#, atLeast)
            result.BinomProb.Upper = Math.Min(1.0#, atMost)
            result.BinomProb.Both = Math.Min(1.0#, 2.0# * Math.Min(atLeast, atMost))
        End Sub

        ''' <summary>
        ''' Two-group Hotelling T²: n1·n2/(n1+n2) · d' S⁻¹ d, with d the difference of the means of
        ''' groups(1) and groups(2) and S the pooled variance-covariance matrix in groups(0).Vc.
        ''' </summary>
        Public Sub ComputeT2Statistic(ByRef numXs As Integer, ByRef groups() As TslsDefinitions.T2GroupType, ByRef results As TslsDefinitions.T2ResultsType)
            Dim row As Integer, col As Integer
            Dim determinant As Double
            Dim inverse(,) As Double
            Dim n1 As Double = groups(1).N
            Dim n2 As Double = groups(2).N

            If n1 < 1 OrElse n2 < 1 OrElse n1 + n2 - 2 < numXs Then
                results.t2 = -1.7E+308
                results.T2Prob = -1.7E+308
                Exit Sub
            End If

            ReDim results.Diff(numXs)
            ReDim inverse(numXs, numXs)
            For row = 1 To numXs
                results.Diff(row) = groups(1).Mean(row) - groups(2).Mean(row)
                For col = 1 To numXs
                    inverse(row, col) = groups(0).Vc(row, col)
                Next col
            Next row

            results.t2 = 0
            Call MatrixPrintHelpers.InvertWithDeterminant(inverse, numXs, determinant, GlobalSettings.ChartScale)
            If determinant > GlobalSettings.ChartScale Then
                For row = 1 To numXs
                    For col = 1 To numXs
                        results.t2 = results.t2 + inverse(row, col) * results.Diff(row) * results.Diff(col)
                    Next col
                Next row
                results.t2 = results.t2 * n1 * n2 / (n1 + n2)
            Else
                results.t2 = -1.7E+308
                results.T2Prob = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Df1 is the number of variables and Df2 the pooled within-group degrees of freedom,
        ''' n1 + n2 - 2.
        ''' </summary>
        Public Sub ComputeT2DegreesOfFreedom(ByRef numXs As Integer, ByRef groups() As TslsDefinitions.T2GroupType, ByRef results As TslsDefinitions.T2ResultsType)
            results.Df1 = numXs
            results.Df2 = groups(1).N + groups(2).N - 2
        End Sub

        ''' <summary>
        ''' The probability of the overall T², then for each variable the omit-one T² (the gain
        ''' from adding that variable last) and the T² of the variable alone, stored in
        ''' omitResults(1..numXs) as GroupStatisticsModule.ComputeOmitResults does for one group.
        ''' </summary>
        Public Sub ComputeT2Probabilities(ByRef numXs As Integer, ByRef groups() As TslsDefinitions.T2GroupType, ByRef overall As TslsDefinitions.T2ResultsType, ByRef omitResults() As TslsDefinitions.T2ResultsType)
            Dim omit As Integer
            Dim degrees As Double = groups(1).N + groups(2).N - 2
            Dim fValue As Double

            If overall.t2 <> -1.7E+308 Then
                overall.T2Prob = 1.0# - DistributionFunctions.BinomialTailProbability(overall.t2, numXs, degrees)
            End If

            ReDim omitResults(numXs)
            Dim numLeft As Integer = numXs - 1
            For omit = 1 To numXs
                If numLeft > 0 Then
                    Dim subset() As TslsDefinitions.T2GroupType = SelectVariables(groups, numXs, omit, False)
                    ComputeT2Statistic(numLeft, subset, omitResults(omit))
                    If overall.t2 <> -1.7E+308 AndAlso overall.t2 >= omitResults(omit).t2 AndAlso omitResults(omit).t2 >= 0 Then
                        omitResults(omit).T2Omit = overall.t2 - omitResults(omit).t2
                        fValue = omitResults(omit).T2Omit / (degrees + omitResults(omit).t2) * (degrees - numXs + 1.0#)
                        omitResults(omit).T2OmitProb = 1.0# - DistributionFunctions.FDistributionCdf(fValue, 1.0#, degrees - numXs + 1.0#)
                    Else
                        omitResults(omit).T2Omit = -1.7E+308
                        omitResults(omit).T2OmitProb = -1.7E+308
                    End If
                End If

                Dim alone As TslsDefinitions.T2ResultsType
                Dim onlyOne() As TslsDefinitions.T2GroupType = SelectVariables(groups, numXs, omit, True)
                Dim one As Integer = 1
                ComputeT2Statistic(one, onlyOne, alone)
                With omitResults(omit)
                    .T2Alone = alone.t2
                    If alone.t2 <> -1.7E+308 Then
                        .T = Math.Sqrt(Math.Abs(alone.t2))
                        .T2AloneProb = 1.0# - DistributionFunctions.BinomialTailProbability(alone.t2, one, degrees)
                    Else
                        .T = -1.7E+308
                        .T2AloneProb = -1.7E+308
                    End If
                End With
            Next omit
        End Sub

        ''' <summary>
        ''' Copies groups 0 to 2 keeping either every variable but the one given or only that one.
        ''' </summary>
        Private Function SelectVariables(ByRef groups() As TslsDefinitions.T2GroupType, ByVal numXs As Integer, ByVal chosen As Integer, ByVal keepOnly As Boolean) As TslsDefinitions.T2GroupType()
            Dim subset(2) As TslsDefinitions.T2GroupType
            Dim size As Integer = If(keepOnly, 1, numXs - 1)
            For g As Integer = 0 To 2
                subset(g).N = groups(g).N
                ReDim subset(g).Mean(size)
                ReDim subset(g).Vc(size, size)
                Dim row As Integer = 0
                For srcRow As Integer = 1 To numXs
                    If (srcRow = chosen) = keepOnly Then
                        row += 1
                        subset(g).Mean(row) = groups(g).Mean(srcRow)
                        Dim col As Integer = 0
                        For srcCol As Integer = 1 To numXs
                            If (srcCol = chosen) = keepOnly Then
                                col += 1
                                subset(g).Vc(row, col) = groups(g).Vc(srcRow, srcCol)
                            End If
                        Next srcCol
                    End If
                Next srcRow
            Next g
            Return subset
        End Function

        ''' <summary>
        ''' Randomization study of the two-group T², run as GroupStatisticsModule.RunMonteCarlo
        ''' runs the one-group one: each of samples 2 to MCSamples deals the group labels of the
        ''' records out again at random (sample 1 is the data as observed), and T2MCProb(0) ends
        ''' as the share of samples whose T² is at least the observed one, T2MCProb(i) the same
        ''' for the |t| of variable i alone (T2O(i).T). With no samples requested nothing is done.
        ''' </summary>
        Public Sub ReportT2Results(ByRef data As TslsDefinitions.T2Type, ByRef records() As TslsDefinitions.Observation, ByRef panel As ZENDEZO.PanelFrm)
            Dim sample As Integer, varIndex As Integer, k As Integer, swap As Integer
            Dim numXs As Integer = data.NumXs
            Dim nobs As Integer = data.Nobs
            If data.MCSamples = 0 OrElse nobs < 2 Then Exit Sub

            ReDim data.t2.T2MCProb(numXs)
            ReDim data.t2.T2MCCnt(numXs)
            For varIndex = 0 To numXs
                data.t2.T2MCProb(varIndex) = 1
                data.t2.T2MCCnt(varIndex) = 1
            Next varIndex
            data.t2.T2MCCProb = -1.7E+308

            Dim labels(nobs) As Integer
            For k = 1 To nobs
                labels(k) = records(k).Position
            Next k

            Dim groups(2) As TslsDefinitions.T2GroupType
            For sample = 2 To data.MCSamples
                If sample Mod 200 = 0 Then Call ChartHelpers.PollForCancel()

                ' Fisher-Yates shuffle of the group labels.
                For k = nobs To 2 Step -1
                    Dim j As Integer = 1 + CInt(Math.Floor(TextBuilder.NextDouble() * k))
                    If j > k Then j = k
                    swap = labels(k) : labels(k) = labels(j) : labels(j) = swap
                Next k

                BuildShuffledGroups(data, records, labels, groups)
                Dim shuffled As TslsDefinitions.T2ResultsType
                ComputeT2Statistic(numXs, groups, shuffled)
                If shuffled.t2 <> -1.7E+308 Then
                    If data.t2.t2 <= shuffled.t2 Then data.t2.T2MCProb(0) = data.t2.T2MCProb(0) + 1
                    data.t2.T2MCCnt(0) = data.t2.T2MCCnt(0) + 1
                End If

                For varIndex = 1 To numXs
                    Dim spread As Double = groups(0).Vc(varIndex, varIndex) * (1.0# / groups(1).N + 1.0# / groups(2).N)
                    If spread > 0 AndAlso data.T2O IsNot Nothing AndAlso varIndex <= UBound(data.T2O) Then
                        Dim control As Double = Math.Abs(groups(1).Mean(varIndex) - groups(2).Mean(varIndex)) / Math.Sqrt(spread)
                        If data.T2O(varIndex).T <= control Then data.t2.T2MCProb(varIndex) = data.t2.T2MCProb(varIndex) + 1
                        data.t2.T2MCCnt(varIndex) = data.t2.T2MCCnt(varIndex) + 1
                    End If
                Next varIndex
            Next sample

            For varIndex = 0 To numXs
                If data.t2.T2MCCnt(varIndex) > 0 Then data.t2.T2MCProb(varIndex) = data.t2.T2MCProb(varIndex) / data.t2.T2MCCnt(varIndex) Else data.t2.T2MCProb(varIndex) = -1.7E+308
            Next varIndex
        End Sub

        ''' <summary>
        ''' Means of groups 1 and 2 under the given labels, and in groups(0).Vc the pooled
        ''' variance-covariance matrix (deviations from each group's own mean over n1 + n2 - 2).
        ''' </summary>
        Private Sub BuildShuffledGroups(ByRef data As TslsDefinitions.T2Type, ByRef records() As TslsDefinitions.Observation, ByRef labels() As Integer, ByRef groups() As TslsDefinitions.T2GroupType)
            Dim numXs As Integer = data.NumXs
            Dim g As Integer, k As Integer, r As Integer, c As Integer
            For g = 0 To 2
                groups(g).N = 0
                ReDim groups(g).Mean(numXs)
                ReDim groups(g).Vc(numXs, numXs)
            Next g
            For k = 1 To data.Nobs
                g = labels(k)
                groups(g).N += 1
                groups(0).N += 1
                For r = 1 To numXs
                    groups(g).Mean(r) += records(k).Values(r)
                Next r
            Next k
            For g = 1 To 2
                If groups(g).N > 0 Then
                    For r = 1 To numXs
                        groups(g).Mean(r) /= groups(g).N
                    Next r
                End If
            Next g
            For k = 1 To data.Nobs
                g = labels(k)
                For r = 1 To numXs
                    For c = r To numXs
                        groups(0).Vc(r, c) += (records(k).Values(r) - groups(g).Mean(r)) * (records(k).Values(c) - groups(g).Mean(c))
                    Next c
                Next r
            Next k
            Dim degrees As Double = groups(0).N - 2
            For r = 1 To numXs
                For c = r To numXs
                    If degrees > 0 Then groups(0).Vc(r, c) /= degrees
                    groups(0).Vc(c, r) = groups(0).Vc(r, c)
                Next c
            Next r
        End Sub

    End Module
End Namespace
