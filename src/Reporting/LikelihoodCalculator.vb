' Computes the log-determinant terms that a test for equal covariance matrices across groups
' needs, and then the test itself. ComputeLikelihoodTerms eigen-decomposes each group's matrix and
' its correlation-scaled form, stores the eigenvalues, and accumulates across groups 1..NumGen the
' weighted log determinants and the 1/(n-1) and 1/(n-1)² sums. Those sums match the SumLogDet,
' SumInv and SumInvSq inputs of ComputeConfidenceBounds. ComputeConfidenceBounds turns them, with
' a pooled log determinant, into Box's M and its chi-square and F approximations. Both routines
' use -999999999 to stand for log(0).
Namespace Reporting
Module LikelihoodCalculator
    ''' <summary>
    ''' Every output array is ReDim'd here, so anything the caller held is discarded. Rows run
    ''' 0..NumGen and covariate columns run 1..NumCovariates, leaving column 0 unused. ErrorCode 3
    ''' does not stop the loop; ErrorCode 1 and 2 return at once.
    ''' </summary>
    Public Sub ComputeLikelihoodTerms(ByRef NumCovariates As Integer, _
                   ByRef NumGen As Integer, _
                   ByRef NCases() As Integer, _
                   ByRef DF(,,) As Double, _
                   ByRef NumPop As Integer, _
                   ByRef CovariateCnt(,) As Double, _
                   ByRef Covariates(,) As Double, _
                   ByRef snLL0() As Double, _
                   ByRef snLLGen() As Double, _
                   ByRef snLL0L As Double, _
                   ByRef snLLGenL As Double, _
                   ByRef aTotN As Double, _
                   ByRef ErrorCode As Integer)
        '+
        'Log determinants of each group's matrix and of its correlation form
        'error code 1..NumGen <= 0
        '2..zero determinant or too few cases
        '3..eigenvalue below tolerance
        '-
        Dim aDetSaturated As Double
        Dim Vector0() As Double
        Dim Square0(,) As Double
        Dim N, M, L As Integer
        Dim LogDetSaturated, NMinus1 As Double
        Dim NDim As Integer
        Dim Corr As Double
        Dim det0(0, 0) As Double
        ErrorCode = 0
        snLLGenL = 0
        aTotN = 0
        snLL0L = 0
        If NumGen <= 0 Then
            ErrorCode = 1
            Return
        End If
        ' matrix decomposition
        ReDim Square0(NumCovariates, NumCovariates)
        ReDim Vector0(NumCovariates)
        ReDim snLLGen(NumGen)
        ReDim snLL0(NumGen)
        NDim = NumCovariates
        ReDim CovariateCnt(NumGen, NDim)
        ReDim Covariates(NumGen, NDim)
        Dim j, k, NegCnt, NegCnt2 As Integer
        ' Group 0 gets its eigenvalues and log determinants stored like the others, but the guard
        ' on N > 0 below leaves it out of the three running sums.
        For N = 0 To NumGen
            Call ChartHelpers.PollForCancel()
            NMinus1 = NCases(N) - 1.0
            ReDim det0(NumCovariates, NumCovariates)

            ' When NumPop is 0, DF holds a packed triangular layout that MapTriangularIndex
            ' translates, and each entry is mirrored so det0 is symmetric. Otherwise DF is read as
            ' a full matrix.
            If NumPop = 0 Then
                For j = 1 To NumCovariates
                    For k = j To NumCovariates
                        Call MatrixPrintHelpers.MapTriangularIndex(j, k, M, L)
                        det0(j, k) = DF(N, M, L)
                        det0(k, j) = det0(j, k)
                    Next k
                Next j
            Else
                For j = 1 To NumCovariates
                    For k = 1 To NumCovariates
                        det0(j, k) = DF(N, j, k)
                    Next k
                Next j
            End If
            ' The log determinant is taken as the sum of the logs of the eigenvalues in Vector0,
            ' which avoids forming the product directly.
            Call MatrixPrintHelpers.EigenDecomposition(NumCovariates, 1, det0, Vector0, Square0)

            LogDetSaturated = 0
            NegCnt = 0
            For j = 1 To NumCovariates
                ' An eigenvalue below the ChartScale threshold is stored as 0 and flags the group.
                ' The log sum is still built from the remaining eigenvalues, but it is replaced by
                ' the sentinel below.
                If Vector0(j) >= GlobalSettings.ChartScale Then
                    LogDetSaturated = LogDetSaturated + Math.Log(Vector0(j))
                Else
                    NegCnt = -1
                    Vector0(j) = 0
                    ErrorCode = 3
                End If
                CovariateCnt(N, j) = Vector0(j)
            Next j

            If (NegCnt <> 0) Then
                snLL0(N) = -999999999   'log(0)
                aDetSaturated = 0
            Else
                snLL0(N) = LogDetSaturated
                aDetSaturated = Math.Exp(LogDetSaturated)
            End If

            If N > 0 Then
                ' A flagged group has a determinant of 0, so for any N > 0 this path ends with
                ' ErrorCode 2 and replaces the 3. The same happens when Exp of a very negative log
                ' determinant underflows to 0, or when the group has one case or fewer.
                If aDetSaturated = 0.0 Or NMinus1 <= 0 Then
                    ErrorCode = 2
                    Return
                Else
                    ' Example: 11 cases give NMinus1 = 10, which adds 10·log|S| to snLL0L, 0.1 to
                    ' aTotN and 0.01 to snLLGenL.
                    snLL0L = snLL0L + NMinus1 * Math.Log(aDetSaturated)
                    aTotN = aTotN + 1 / NMinus1
                    snLLGenL = snLLGenL + 1 / (NMinus1 * NMinus1)
                End If
            End If

            ' correlation form
            For j = 1 To NumCovariates
                For k = j + 1 To NumCovariates
                    ' Scales each covariance to a correlation: variances 4 and 9 with covariance 3
                    ' give 3 / (2·3) = 0.5. If the diagonal product is at or below ChartScale, the
                    ' pair's correlation is set to 0.
                    Corr = Math.Sqrt(Math.Abs(det0(j, j))) * Math.Sqrt(Math.Abs(det0(k, k)))
                    If Corr > GlobalSettings.ChartScale Then Corr = det0(j, k) / Corr Else Corr = 0
                    det0(j, k) = Corr
                    det0(k, j) = Corr
                Next k
                ' The diagonal is reset to 1 only after row j is scaled. Later rows read only
                ' diagonals k ≥ j, which have not been reset yet, so this ordering keeps the
                ' original variances available.
                det0(j, j) = 1
            Next j
            Call MatrixPrintHelpers.EigenDecomposition(NumCovariates, 1, det0, Vector0, Square0)

            NegCnt2 = 0
            For j = 1 To NumCovariates
                If Vector0(j) < GlobalSettings.ChartScale Then
                    Vector0(j) = 0
                    NegCnt2 = -1
                Else
                    snLLGen(N) = snLLGen(N) + Math.Log(Vector0(j))
                End If
                Covariates(N, j) = Vector0(j)
            Next j
            ' Any correlation eigenvalue below the threshold replaces the whole group's sum with
            ' the log(0) sentinel. Unlike the covariance pass, it does not change ErrorCode.
            If (NegCnt2 <> 0) Then
                snLLGen(N) = -999999999 'log(0)
            End If

        Next N
        ' Shrinks det0 once all groups are processed; the array was rebuilt fresh and zeroed for
        ' each group.
        ReDim det0(0, 0)
    End Sub

    ''' <summary>
    ''' Computes Box's M and converts it to chi-square and F statistics with upper-tail
    ''' probabilities. Integer copies of the degrees of freedom are also returned, capped at 32000.
    ''' </summary>
    Public Sub ComputeConfidenceBounds(ByRef LogDetPooled As Double, _
                           ByRef TotalN As Integer, _
                           ByRef NumGroups As Integer, _
                           ByRef NumVars As Integer, _
                           ByRef SumLogDet As Double, _
                           ByRef SumInvSq As Double, _
                           ByRef SumInv As Double, _
                           ByRef FValue As Double, _
                           ByRef ChiSqValue As Double, _
                           ByRef DF1 As Double, _
                           ByRef DF2 As Double, _
                           ByRef IntDF1 As Integer, _
                           ByRef IntDF2 As Integer, _
                           ByRef FProb As Double, _
                           ByRef ChiSqProb As Double, _
                           ByRef BoxM As Double)
        'Test of equal covariance matrices across groups
        'with chi-square and F approximations
        BoxM = 0
        Call ChartHelpers.PollForCancel()
        ' The test is skipped when the pooled log determinant is the log(0) sentinel or there is
        ' only one group. In that case the outputs are zeroed, both probabilities are 1, and
        ' ChiSqValue is left as passed in.
        If Not (LogDetPooled = -999999999) And NumGroups > 1 Then
            Dim C1, Term1, InvSq, C2, Denom, FNum, FDen, Diff, FStat As Double
            ' M = (N − g)·ln|S_pooled| − Σ(n_i − 1)·ln|S_i|, where SumLogDet supplies the
            ' subtracted sum.
            Dim ScaledLogDet As Double = (TotalN - NumGroups) * LogDetPooled
            BoxM = ScaledLogDet - SumLogDet
            ' Example: p = 2 variables and g = 3 groups give dfNum = 0.5·2·2·3 = 6.
            Dim dfNum As Double = 0.5 * (NumGroups - 1.0) * NumVars * (NumVars + 1.0)
            Term1 = (SumInv - 1.0 / (TotalN - NumGroups)) * (2.0 * (NumVars ^ 2) + 3.0 * NumVars - 1.0)
            C1 = Term1 / (6.0 * (NumGroups - 1.0) * (NumVars + 1.0))
            InvSq = 1.0 / ((TotalN - NumGroups) ^ 2)
            C2 = (SumInvSq - InvSq) * ((NumVars - 1.0) * (NumVars + 2.0)) / (6.0 * (NumGroups - 1.0))
            Diff = C2 - C1 * C1
            ' Diff = C2 − C1² selects the F form. With dfNum 6, C1 = 0.05 and C2 = 0.01, Diff =
            ' 0.0075 and dfDen = 8/0.0075 ≈ 1066.67.
            Dim dfDen As Double = Math.Abs((dfNum + 2.0) / Diff)
            If Diff <= 0.0 Then
                Denom = dfDen / (1.0 - C1 + 2.0 / dfDen)
                FValue = dfDen * BoxM / (dfNum * (Denom - BoxM))
            Else
                ' Continuing the example: Denom = 6 / (0.95 − 6/1066.67) ≈ 6.353, so M = 20 gives
                ' F ≈ 3.148.
                Denom = dfNum / (1.0 - C1 - dfNum / dfDen)
                FValue = BoxM / Denom
            End If
            ' A negative F zeroes M and both degrees of freedom, so the probabilities below report
            ' no evidence against equality.
            If FValue < 0.0 Then
                FValue = 0
                BoxM = 0
                dfNum = 0
                dfDen = 0
            End If
            ' CInt rounds to the nearest integer, so 1066.67 becomes 1067. Values of 32000 or more
            ' are capped at 32000.
            If dfNum < 32000.0 Then
                IntDF1 = CInt(dfNum)
            Else
                IntDF1 = 32000
            End If
            If dfDen < 32000.0 Then
                IntDF2 = CInt(dfDen)
            Else
                IntDF2 = 32000
            End If
            DF1 = dfNum
            DF2 = dfDen
            ' The chi-square form scales M by (1 − C1) and uses the unrounded DF1, while the F
            ' probability uses the rounded integer degrees of freedom.
            ChiSqValue = BoxM * (1.0 - C1)
            If ChiSqValue < 0.0 Then
                ChiSqValue = 0
            End If
            ChiSqProb = 1.0 - DistributionFunctions.ChiSquareCdf(ChiSqValue, DF1)
            FStat = FValue
            FNum = IntDF1
            FDen = IntDF2
            If FDen > 32000.0 Then
                FDen = 32000.0
            End If
            ' A zero F gives a probability of 1 without calling the F distribution.
            If FStat > 0.0 Then
                FProb = 1.0 - DistributionFunctions.FDistributionCdf(FStat, FNum, FDen)
            Else
                FStat = 0
                FProb = 1.0
            End If
        Else
            FValue = 0
            IntDF1 = 0
            IntDF2 = 0
            DF1 = 0
            DF2 = 0
            FProb = 1.0
            ChiSqProb = 1.0
        End If

    End Sub

End Module
End Namespace
