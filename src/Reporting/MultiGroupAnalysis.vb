' Bootstraps the mean of a first group and the difference of two group means, builds a two-sample
' T² structure, forms a t-based confidence interval for a mean, and runs three tests of equal
' group variances. The bootstrap drivers and the per-resample helpers share state through
' alphaData.Boot. The drivers size Diff.X and step Boot.j from 1 to Nb, and the helpers write
' their result into slot Boot.j, so Boot.j must be set before a helper is called. Data arrays are
' 1-based, with index 0 either unused or holding a pooled total. The variance tests report through
' Faccept (1 not tested, 2 equal, 3 not equal).
Namespace Reporting
Partial Module MultiGroupAnalysis
    ''' <summary>
    ''' Averages the Data values picked by indices(1..count) and stores the mean in Diff.X at the
    ''' current Boot.j. For example, count 3 with picked values 2, 4 and 9 stores 15/3 = 5.
    ''' RunBootstrap calls it only after checking that count is positive.
    ''' </summary>
    Public Sub ComputeGroupMean(ByRef count As Integer, ByRef indices() As Integer, ByRef alphaData As PlotStructures.AlphaResult)

        Dim K As Integer
        Dim X2 As Double

        X2 = 0

        K = 1

        ' Walks indices from 1, so indices(0) is ignored; repeated indices add the same value more
        ' than once, as a resample with replacement needs.
        Do Until K > count

            X2 = X2 + alphaData.Data(indices(K))

            K = K + 1

        Loop

        alphaData.Boot.T2B.Diff.X(alphaData.Boot.j) = X2 / count

    End Sub

    ''' <summary>
    ''' Draws Nb bootstrap resamples of the first group, records each resample mean in Diff.X, then
    ''' derives the confidence limits through ComputeBootLimits.
    ''' </summary>
    Public Sub RunBootstrap(ByRef alphaData As PlotStructures.AlphaResult, ByRef panel As ZENDEZO.PanelFrm)


        Dim P() As Integer
        Dim j, K, N As Integer

        j = alphaData.Boot.Nb

        N = alphaData.FirstGroupStats.N

        ' With no observations there is nothing to resample, and Diff.X is left unsized.
        If N <= 0 Then Exit Sub

        ' Sizes Diff.X for slots 0..Nb; slot 0 stays unused because Boot.j starts at 1.
        ReDim alphaData.Boot.T2B.Diff.X(j)

        alphaData.Boot.j = 1
        Do Until alphaData.Boot.j > j
            ' Fills P with N indices drawn for this resample; ComputeGroupMean reads them as
            ' indices 1..N.
            ChartHelpers.GenerateRandomIndices(N, P)

            K = 1
            Do Until K > alphaData.Boot.Redos

                ComputeGroupMean(N, P, alphaData)

                K = K + 1
            Loop

            ' On every 100th resample, writes a progress line and gives the user a chance to
            ' cancel.
            If alphaData.Boot.j Mod 100 = 0 Then
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(963946) & CStr(alphaData.Boot.j))
                End With
                ChartHelpers.PollForCancel()
            End If
            alphaData.Boot.j = alphaData.Boot.j + 1
        Loop

        ' Sets Min and Max to ±1.7E+308 as open bounds. ClassifyBound treats a bound of -1.7E+308
        ' as status 1.
        alphaData.Boot.T2B.Diff.Min = -1.7E+308
        alphaData.Boot.T2B.Diff.Max = System.Math.Abs(-1.7E+308)
        ' The point estimate is the mean of the original first group, not a bootstrap average.
        alphaData.Boot.T2B.Diff.Value = alphaData.FirstGroupStats.Mean
        RegressionReport3.ComputeBootLimits(j, alphaData.Boot.NAlphas, alphaData.Boot.Percentiles, alphaData.Boot.CL_Type, alphaData.Boot.Alpha, alphaData.Boot.T2B.Diff)

    End Sub

    ''' <summary>
    ''' Does the same as RunBootstrap, but passes the resample means to ComputeBootstrapIntervals
    ''' instead of ComputeBootLimits.
    ''' </summary>
    Public Sub RunBootstrapAlternate(ByRef alphaData As PlotStructures.AlphaResult, ByRef panel As ZENDEZO.PanelFrm)


        Dim P() As Integer
        Dim j, K, N As Integer

        j = alphaData.Boot.Nb

        N = alphaData.FirstGroupStats.N

        If N <= 0 Then Exit Sub

        ReDim alphaData.Boot.T2B.Diff.X(j)

        alphaData.Boot.j = 1
        Do Until alphaData.Boot.j > j
            ChartHelpers.GenerateRandomIndices(N, P)

            K = 1
            Do Until K > alphaData.Boot.Redos

                ComputeGroupMean(N, P, alphaData)

                K = K + 1
            Loop

            If alphaData.Boot.j Mod 100 = 0 Then
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(963946) & CStr(alphaData.Boot.j))
                End With
                ChartHelpers.PollForCancel()
            End If
            alphaData.Boot.j = alphaData.Boot.j + 1
        Loop

        alphaData.Boot.T2B.Diff.Min = -1.7E+308
        alphaData.Boot.T2B.Diff.Max = System.Math.Abs(-1.7E+308)
        alphaData.Boot.T2B.Diff.Value = alphaData.FirstGroupStats.Mean
        ComputeBootstrapIntervals(j, alphaData.Boot.NAlphas, alphaData.Boot.Percentiles, alphaData.Boot.CL_Type, alphaData.Boot.Alpha, alphaData.Boot.T2B.Diff)

    End Sub

    ''' <summary>
    ''' For one bootstrap iteration, averages Data over indices1 and Data2 over indices2, then
    ''' stores both means and their difference at slot Boot.j. For example, means 5 and 3 store Diff
    ''' 2. The caller must size M1.X, M2.X and Diff.X to hold index Boot.j.
    ''' </summary>
    Public Sub ComputeGroupDifferences(ByRef count1 As Integer, ByRef count2 As Integer, ByRef indices1() As Integer, ByRef indices2() As Integer, ByRef alphaData As PlotStructures.AlphaResult)

        Dim Iteration, K As Integer
        Dim Mean1, Mean2, x2, y2 As Double

        Iteration = alphaData.Boot.j

        x2 = 0

        K = 1
        Do Until K > count1

            x2 = x2 + alphaData.Data(indices1(K))

            K = K + 1
        Loop

        Mean1 = x2 / count1

        y2 = 0

        K = 1
        Do Until K > count2

            y2 = y2 + alphaData.Data2(indices2(K))

            K = K + 1
        Loop

        Mean2 = y2 / count2

        alphaData.Boot.T2B.M1.X(Iteration) = Mean1
        alphaData.Boot.T2B.M2.X(Iteration) = Mean2
        alphaData.Boot.T2B.Diff.X(Iteration) = Mean1 - Mean2

    End Sub

    ''' <summary>
    ''' Packs two one-variable samples into a two-group T² structure, with group 0 as the pooled
    ''' group. It computes group means and sums of squares, turns them into covariance matrices,
    ''' then hands off to the T² statistic, degrees of freedom, probabilities and report in that
    ''' order.
    ''' </summary>
    Public Sub ComputeGroupStatistics(ByRef t2Data As TslsDefinitions.T2Type, ByRef n1 As Double, ByRef n2 As Double, ByRef shift As Double, ByRef sample1() As Double, ByRef sample2() As Double, ByRef panel As ZENDEZO.PanelFrm)


        Dim R1() As TslsDefinitions.Observation
        Dim D, E, G As Double
        Dim J1, J2, K, P, S, J, K1 As Integer
        Dim Wt() As Double

        t2Data.ErrFlag = 0
        t2Data.NumXs = 1
        t2Data.NG = 2

        ' The Double counts are converted to Integer here, and these integers fix how many
        ' elements are read from each sample.
        P = n1
        S = n2

        ' ReDim leaves every Mean and Ss element at zero, which the accumulation loops below rely
        ' on.
        ReDim t2Data.G(2), t2Data.V(t2Data.NumXs)

        For J = 0 To t2Data.NG
            ReDim t2Data.G(J).Mean(t2Data.NumXs), t2Data.G(J).Vc(t2Data.NumXs, t2Data.NumXs), t2Data.G(J).Ss(t2Data.NumXs, t2Data.NumXs)
        Next J

        t2Data.G(1).N = P
        t2Data.G(2).N = S
        t2Data.G(0).N = P + S

        t2Data.Nobs = P + S

        ReDim R1(t2Data.Nobs)

        K = 0
        K1 = 1
        ' Sample 1 fills observations 1..P with Position 1; sample arrays are read from index 1.
        Do Until K1 > P

            K = K + 1
            ReDim R1(K).Values(1)
            R1(K).Values(1) = sample1(K1)
            R1(K).Position = 1
            t2Data.G(1).Mean(1) = t2Data.G(1).Mean(1) + sample1(K1)
            t2Data.G(0).Mean(1) = t2Data.G(0).Mean(1) + sample1(K1)

            K1 += 1
        Loop
        ' Sample 2 fills observations P+1..P+S, each value raised by shift and tagged Position 2,
        ' so the shift is applied before group 2 and the pooled group see it.
        Do Until K1 > S + P

            K = K + 1
            ReDim R1(K).Values(1)
            R1(K).Values(1) = sample2(K1 - P) + shift
            R1(K).Position = 2
            t2Data.G(2).Mean(1) = t2Data.G(2).Mean(1) + R1(K).Values(1)
            t2Data.G(0).Mean(1) = t2Data.G(0).Mean(1) + R1(K).Values(1)

            K1 += 1
        Loop
        ' Turns the sums into means; a group with N = 0 keeps a zero mean.
        For J = 0 To t2Data.NG
            If t2Data.G(J).N > 0 Then
                For J1 = 1 To t2Data.NumXs
                    t2Data.G(J).Mean(J1) = t2Data.G(J).Mean(J1) / t2Data.G(J).N
                Next J1
            End If
        Next J


        ReDim Wt(t2Data.NumXs)

        ' Each observation is centred on its own group mean, not the pooled mean, so the pooled Ss
        ' is the within-groups sum of squares. For example, samples {1,3} and {2,4} with shift 1
        ' give group means 2 and 4, each group Ss is 2, and the pooled Ss is 4.
        For K = 1 To t2Data.Nobs

            If K Mod 200 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            With R1(K)
                For J = 1 To t2Data.NumXs
                    Wt(J) = SpecialFunctions.SafeAdd(.Values(J), -t2Data.G(.Position).Mean(J))
                Next J
                For J1 = 1 To t2Data.NumXs
                    D = Wt(J1)
                    ' Only the upper triangle J2 >= J1 is accumulated; the loop below mirrors it.
                    For J2 = J1 To t2Data.NumXs
                        E = D * Wt(J2)
                        t2Data.G(.Position).Ss(J1, J2) = t2Data.G(.Position).Ss(J1, J2) + E
                        t2Data.G(0).Ss(J1, J2) = t2Data.G(0).Ss(J1, J2) + E
                    Next J2
                Next J1
            End With
        Next K

        ' The pooled group divides by N0 - NG (total minus two groups) and each group divides by N
        ' - 1. For the example above, the pooled Vc is 4/2 = 2 and each group's Vc is 2/1 = 2.
        For J = 0 To t2Data.NG
            If J = 0 Then
                G = t2Data.G(0).N - t2Data.NG
            Else
                G = t2Data.G(J).N - 1
            End If

            For J1 = 1 To t2Data.NumXs
                For J2 = J1 To t2Data.NumXs
                    t2Data.G(J).Vc(J1, J2) = t2Data.G(J).Ss(J1, J2) / G
                    t2Data.G(J).Vc(J2, J1) = t2Data.G(J).Vc(J1, J2)
                    t2Data.G(J).Ss(J2, J1) = t2Data.G(J).Ss(J1, J2)
                Next J2
            Next J1

        Next J

        ChartHelpers.PollForCancel()


        '  Calculate the T2 statistic and the Degrees of Freedom.
        Plots.ComputeT2Statistic(t2Data.NumXs, t2Data.G, t2Data.t2)
        Plots.ComputeT2DegreesOfFreedom(t2Data.NumXs, t2Data.G, t2Data.t2)

        '  Calculate Critical Values and Probabilities of T2 Statistics
        Plots.ComputeT2Probabilities(t2Data.NumXs, t2Data.G, t2Data.t2, t2Data.T2O)

        Plots.ReportT2Results(t2Data, R1, panel)


    End Sub

    ''' <summary>
    ''' Formats a lower value and a bound for display and classifies the bound against threshold.
    ''' Status is 1 when the bound is missing or equals the -1.7E+308 open-bound value, 2 when it is
    ''' below threshold, and 3 otherwise. For example, with threshold 0.05 a bound of 0.01 gives 2
    ''' and a bound of 0.2 gives 3. The lower value never affects status. This overload takes its
    ''' format strings from the string table.
    ''' </summary>
    Public Sub ClassifyBound(ByRef lowerValue As Object, _
                  ByRef boundValue As Object, _
                  ByRef lowerText As Object, _
                  ByRef boundText As Object, _
                  ByRef threshold As Double, _
                  ByRef status As Integer)

        ' Both texts default to DBNull, so a value that is not given stays null in the output.
        lowerText = System.DBNull.Value
        boundText = System.DBNull.Value
        ' A VarType above 1 excludes Empty and Null, so only values that are actually present are
        ' formatted.
        If VarType(lowerValue) > 1 Then
            lowerText = ListSamples.FormatNumberValue(lowerValue, StringTable.ReadString(935199))
        End If
        If VarType(boundValue) > 1 Then
            boundText = ListSamples.FormatNumberValue(boundValue, StringTable.ReadString(917563))
            If boundValue = -1.7E+308 Then
                status = 1
            ElseIf boundValue < threshold Then
                status = 2
            Else
                status = 3
            End If
        Else
            status = 1
        End If

    End Sub

    ''' <summary>
    ''' Works the same as the first overload, but the caller supplies the two format strings.
    ''' </summary>
    Public Sub ClassifyBound(ByRef lowerValue As Object, _
                  ByRef boundValue As Object, _
                  ByRef lowerText As Object, _
                  ByRef boundText As Object, _
                  ByRef threshold As Double, _
                  ByRef status As Integer, _
                  ByVal lowerFormat As String, _
                  ByVal boundFormat As String)

        lowerText = System.DBNull.Value
        boundText = System.DBNull.Value
        If VarType(lowerValue) > 1 Then
            lowerText = ListSamples.FormatNumberValue(lowerValue, lowerFormat)
        End If
        If VarType(boundValue) > 1 Then
            boundText = ListSamples.FormatNumberValue(boundValue, boundFormat)
            If boundValue = -1.7E+308 Then
                status = 1
            ElseIf boundValue < threshold Then
                status = 2
            Else
                status = 3
            End If
        Else
            status = 1
        End If

    End Sub

    ''' <summary>
    ''' Builds a two-sided t interval Mean ± t·SE in place. For example, N = 10 and SumSquares = 90
    ''' give variance 10, SE = sqrt(10/10) = 1 and 9 degrees of freedom.
    ''' </summary>
    Public Sub ComputeMeanInterval(ByRef meanData As GroupSequentialModule.MeanType)


        Dim Df As Double
        Dim V As Double

        ' LCL and UCL first collapse to the mean, and that is what remains when there are fewer
        ' than two observations or no spread. In that case StdDev and SE are left unchanged.
        meanData.LCL = meanData.Mean
        meanData.UCL = meanData.Mean

        If meanData.N < 2 Then Exit Sub

        '  Calculate Variance
        If meanData.SumSquares <= 0 Then Exit Sub
        V = meanData.SumSquares / (meanData.N - 1)


        meanData.StdDev = Math.Sqrt(V)


        meanData.SE = Math.Sqrt(V / meanData.N)

        Df = meanData.N - 1

        ' Degrees of freedom are capped at 500 before the quantile lookup.
        If Df > 500 Then Df = 500

        ' Takes the quantile at Alpha/2, which is the lower tail, and uses its absolute value so
        ' that TAlpha is positive.
        meanData.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(meanData.Alpha / 2, Df))

        meanData.LCL = meanData.Mean - meanData.TAlpha * meanData.SE
        meanData.UCL = meanData.Mean + meanData.TAlpha * meanData.SE

    End Sub

    ''' <summary>
    ''' Bartlett's test across groups 1..groupCount. It compares the pooled log variance with the
    ''' count-weighted sum of the group log variances, scales the difference by a correction factor
    ''' and refers the result to chi-square with groupCount - 1 degrees of freedom.
    ''' </summary>
    Public Sub RunBartlettTest(ByRef groupCount As Integer, _
                 ByRef values(,) As Double, _
                 ByRef counts() As Integer, _
                 ByRef result As GroupSequentialModule.EqualVarianceType)

        Dim A, Bf, D, G, J, Ratio, LogRatio, S, V, Xn(), Xm() As Double

        Dim I1, M, N As Integer
        Dim Nt As Double
        Dim Ni(), Mi(), Si2() As Double

        Nt = groupCount
        Ni = New Double(groupCount) {}
        Xn = New Double(groupCount) {}
        Xm = New Double(groupCount) {}
        Mi = New Double(groupCount) {}
        Si2 = New Double(groupCount) {}

        For I1 = 0 To groupCount
            Ni(I1) = 0
            Si2(I1) = 0
            Xm(I1) = 0
        Next I1

        D = 0

        ' Ni collects the group sums and Xm the group sizes counted by the loop; D accumulates
        ' 1/(n-1) over groups with more than one value, for the correction factor.
        For M = 1 To groupCount
            Mi(M) = counts(M)
            Mi(0) = Mi(0) + Mi(M)
            For N = 1 To Mi(M)
                Ni(M) = Ni(M) + values(M, N)
                Xm(M) = Xm(M) + 1
            Next N
            Xm(0) = Xm(0) + Xm(M)
            If Xm(M) > 1 Then
                D = D + 1 / (Xm(M) - 1)
            End If
        Next M

        For I1 = 1 To groupCount
            If Xm(I1) > 0 Then
                Xn(I1) = Ni(I1) / Xm(I1)
            Else
                Xn(I1) = 0
            End If
        Next I1
        ' Si2 holds the within-group sum of squares about each group mean, and Si2(0) holds their
        ' total.
        For M = 1 To groupCount
            For N = 1 To Mi(M)
                Bf = values(M, N) - Xn(M)
                Si2(M) = Si2(M) + Bf * Bf

            Next N
            Si2(0) = Si2(0) + Si2(M)
        Next M

        Bf = 0.0

        ' Adds (n-1)·ln(s²) for each group; groups with one value or zero variance add nothing.
        For M = 1 To groupCount
            If Xm(M) - 1 > 0 Then
                Ratio = Si2(M) / (Xm(M) - 1)
                If Ratio > 0 Then
                    LogRatio = Math.Log(Ratio)
                    Bf = Bf + (Xm(M) - 1) * LogRatio
                End If
            End If
        Next M

        G = 0.0
        A = 0.0
        J = Xm(0) - Nt

        ' With fewer than one pooled degree of freedom, the pooled log variance is taken as 0.
        If J < 1 Then
            G = 0.0
            A = 0.0
        Else
            G = Si2(0) / J
            A = Math.Log(G)
        End If

        V = (Xm(0) - Nt) * A - Bf
        ' The correction factor is 1 + (D - 1/(N-k)) / (3(k-1)), where N is the total count and k
        ' the number of groups.
        S = 1 + 1 / (3 * (Nt - 1)) * (D - 1 / (Xm(0) - Nt))
        If S <> 0 Then
            result.FRatio = V / S

            result.FProb = 1 - DistributionFunctions.ChiSquareCdf(result.FRatio, Nt - 1)

            ' A tail probability below Alpha marks the variances as unequal (3); otherwise they
            ' are marked equal (2).
            If result.FProb < result.Alpha Then
                result.Faccept = 3
            Else
                result.Faccept = 2
            End If
        Else
            result.FRatio = 0.0
            result.FProb = 1.0
            result.Faccept = 2
        End If

    End Sub

    ''' <summary>
    ''' Replaces value with a newly constructed EqualVarianceType, discarding any earlier ratio,
    ''' probability and flag.
    ''' </summary>
    Public Sub ResetEqualVariance(ByRef value As GroupSequentialModule.EqualVarianceType)


        Dim W As New GroupSequentialModule.EqualVarianceType

        value = W

    End Sub

    ''' <summary>
    ''' Computes an F ratio on the absolute deviations of each value from its group mean. The
    ''' between-group mean square is compared with the within-group mean square. Faccept stays 1
    ''' when the inputs are rejected or the statistic cannot be formed.
    ''' </summary>
    Public Sub RunBrownForsytheTest(ByRef groupCount As Integer, _
               ByRef values(,) As Double, _
               ByRef counts() As Integer, _
               ByRef result As GroupSequentialModule.EqualVarianceType)


        ' TESTS WHETHER THE GROUP VARIANCES ARE EQUAL.
        '  INPUT:
        '        groupCount  THE NUMBER OF GROUPS
        '        values      values(i,j) IS THE jth VALUE IN THE ith GROUP
        '        counts(i)   THE NUMBER OF OBSERVATIONS IN THE ith GROUP
        '  OUTPUT:
        '        FRATIO  THE COMPUTED F RATIO UNDER THE NULL HYPOTHESIS
        '        FPROB   PROBABILITY OF OBTAINING A VALUE LARGER
        '                THAN THE F RATIO
        '        FACCEPT FLAG USED TO DETERMINE IF Variances ARE Equal.
        '                =1   Not tested
        '                =2   Variances are Equal
        '                =3   Variances are Not Equal
        Dim D, J, M, N, Nmax, Nt As Integer
        Dim Df, S1, S2, Sk As Double
        Dim X(), Xbar() As Double
        Dim DIFF(,) As Double

        Dim B As Integer

        ReDim X(groupCount)
        result.Faccept = 1
        ' counts(0) is overwritten with the total count, and this change is visible to the caller.
        counts(0) = 0
        X(0) = 0
        For B = 1 To groupCount
            ' Stops before any work if a group has more values than
            ' GlobalSettings.MaximumRowHeight.
            If counts(B) > GlobalSettings.MaximumRowHeight Then
                Exit Sub
            End If
            If counts(B) > 0 Then
                counts(0) += counts(B)
                X(B) = 0
                For D = 1 To counts(B)
                    X(B) = X(B) + values(B, D)
                Next D
                X(0) = X(0) + X(B)
                X(B) = X(B) / counts(B)
            End If
        Next B
        If groupCount >= 1 And counts(0) > 0 Then
            ReDim Xbar(groupCount)
            ' COMPUTE THE CONDITIONAL AND OVERALL MEANS
            Df = counts(0)
            X(0) = X(0) / counts(0)
            Nmax = counts(1)
            For J = 2 To groupCount
                If counts(J) > Nmax Then
                    Nmax = counts(J)
                End If
            Next J
            ' The test needs more observations than groups.
            If groupCount < Df Then
                ReDim DIFF(groupCount, Nmax)
                ' CONSTRUCT DIFFERENCES FROM THE MEANS
                For M = 1 To groupCount
                    For N = 1 To counts(M)
                        DIFF(M, N) = Math.Abs(values(M, N) - X(M))
                        Xbar(M) = Xbar(M) + DIFF(M, N)
                    Next N
                Next M
                ' COMPUTE THE F RATIO
                Sk = 0.0
                ' Sk becomes the grand mean of all absolute deviations, and Xbar(M) becomes each
                ' group's mean deviation.
                For M = 1 To groupCount
                    Sk = Sk + Xbar(M)
                    Xbar(M) = Xbar(M) / counts(M)
                Next M
                Sk = Sk / Df
                S1 = 0.0
                Nt = 0
                Df = 0.0
                ' Only groups with more than two values count toward Nt and the within-group
                ' degrees of freedom Df - Nt. Every group still adds to the between-group sum S1.
                For M = 1 To groupCount
                    If counts(M) > 2 Then
                        Nt = Nt + 1
                        Df = Df + counts(M)
                    End If
                    S1 = S1 + counts(M) * (Xbar(M) - Sk) * (Xbar(M) - Sk)
                Next M
                S1 = S1 / (groupCount - 1)
                S2 = 0.0
                For M = 1 To groupCount
                    For N = 1 To counts(M)
                        S2 = S2 + (DIFF(M, N) - Xbar(M)) * (DIFF(M, N) - Xbar(M))
                    Next N
                Next M
                If Df > Nt Then
                    S2 /= Df - Nt
                End If
                ' The ratio is formed only when there is within-group spread and at least two
                ' qualifying groups. The F reference uses Nt - 1 and Df - Nt degrees of freedom.
                If S2 > 0.0 And Nt > 1 Then
                    result.FRatio = S1 / S2
                    result.FProb = 1 - DistributionFunctions.FDistributionCdf(result.FRatio, Nt - 1, Df - Nt)
                    If result.FProb < result.Alpha Then
                        result.Faccept = 3
                    Else
                        result.Faccept = 2
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same F-ratio steps as RunBrownForsytheTest, except that each group's deviations
    ''' are taken about the centre returned by MatrixRoutines.InterpolateQuantiles, and counts(0) is
    ''' not modified.
    ''' </summary>
    Public Sub RunLeveneTest(ByRef groupCount As Integer, _
               ByRef values(,) As Double, _
               ByRef counts() As Integer, _
               ByRef result As GroupSequentialModule.EqualVarianceType)


        ' TESTS WHETHER THE GROUP VARIANCES ARE EQUAL.
        '  INPUT:
        '        groupCount  THE NUMBER OF GROUPS
        '        values      values(i,j) IS THE jth VALUE IN THE ith GROUP
        '        counts(i)   THE NUMBER OF OBSERVATIONS IN THE ith GROUP
        '  OUTPUT:
        '        FRATIO  THE COMPUTED F RATIO UNDER THE NULL HYPOTHESIS
        '        FPROB   PROBABILITY OF OBTAINING A VALUE LARGER
        '                THAN THE F RATIO
        '        FACCEPT FLAG USED TO DETERMINE IF Variances ARE Equal.
        '                =1   Not tested
        '                =2   Variances are Equal
        '                =3   Variances are Not Equal
        Dim J, N, Nmax, BB As Integer
        Dim Df, M, S1, S2 As Double
        Dim X() As Double
        Dim DIFF(,) As Double
        Dim I1, J1 As Integer
        Dim M1() As Double

        result.Faccept = 1

        For J = 1 To groupCount
            If counts(J) > GlobalSettings.MaximumRowHeight Then
                Exit Sub
            End If
        Next J
        If groupCount < 1 Then
            Exit Sub
        End If
        ' Df starts as the total observation count and is later reset to the count over qualifying
        ' groups.
        Df = counts(1)
        Nmax = counts(1)
        For BB = 2 To groupCount
            Df = Df + counts(BB)
            If counts(BB) > Nmax Then
                Nmax = counts(BB)
            End If
        Next BB

        ' The test needs more observations than groups; otherwise Faccept stays 1.
        If groupCount >= Df Then
            Exit Sub
        End If

        '  COMPUTE THE GROUP CENTERS
        MatrixRoutines.InterpolateQuantiles(groupCount, counts, values, M1)

        ReDim DIFF(groupCount, Nmax)
        ReDim X(groupCount)
        '  CONSTRUCT DIFFERENCES FROM THE CENTERS
        M = 0.0
        ' DIFF holds the absolute deviations from each group's centre, X(I1) holds each group's
        ' mean deviation, and M holds their overall sum, which is averaged on the next step.
        For I1 = 1 To groupCount
            X(I1) = 0.0
            For J1 = 1 To counts(I1)
                DIFF(I1, J1) = Math.Abs(values(I1, J1) - M1(I1))
                X(I1) = X(I1) + DIFF(I1, J1)
            Next J1
            M = M + X(I1)
            X(I1) = X(I1) / counts(I1)
        Next I1
        '  COMPUTE THE F RATIO
        M = M / Df
        S1 = 0.0
        N = 0
        Df = 0.0
        For I1 = 1 To groupCount
            If counts(I1) > 2 Then
                N = N + 1
                Df = Df + counts(I1)
            End If
            S1 = S1 + counts(I1) * (X(I1) - M) * (X(I1) - M)
        Next I1

        S1 = S1 / (groupCount - 1)
        S2 = 0.0
        For I1 = 1 To groupCount
            For J1 = 1 To counts(I1)
                S2 = S2 + (DIFF(I1, J1) - X(I1)) * (DIFF(I1, J1) - X(I1))
            Next J1
        Next I1
        If Df > N Then
            S2 = S2 / (Df - N)
        End If
        ' As in RunBrownForsytheTest, at least two groups with more than two values and a positive
        ' within-group spread are needed before the probability is computed.
        If S2 > 0.0 And N > 1 Then
            result.FRatio = S1 / S2
            result.FProb = 1 - DistributionFunctions.FDistributionCdf(result.FRatio, N - 1, Df - N)
            If result.FProb < result.Alpha Then
                result.Faccept = 3
            Else
                result.Faccept = 2
            End If
        End If
    End Sub


End Module
End Namespace
