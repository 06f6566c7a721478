Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3
#Region "Breslow-Day tests"

    Private Sub ResolveBoundaryCase(ByVal iLimit As Integer, ByRef dSucc1 As Double, ByRef dN1 As Double, ByRef dSucc2 As Double, ByRef dN2 As Double, ByRef iPrecision As Integer, ByRef x2L As Double, ByRef x2U As Double, ByRef iReserved As Integer, ByRef dLowerPsi As Double, ByRef dUpperPsi As Double)

        ' This value stands for an unbounded upper limit.
        Dim dLarge As Double = 1000000.0

        ' An empty group leaves the odds ratio unrestricted. Exiting here also avoids dividing by
        ' zero.
        If (dN1 = 0.0) Or (dN2 = 0.0) Then
            dLowerPsi = 0.0
            dUpperPsi = dLarge
            Exit Sub
        End If

        Dim dProp1 As Double = dSucc1 / dN1
        Dim dProp2 As Double = dSucc2 / dN2

        ' When both groups are all zero or all full, neither direction bounds the odds ratio.
        If ((dSucc1 = 0.0) And (dSucc2 = 0.0)) Or ((dSucc1 = dN1) And (dSucc2 = dN2)) Then
            dUpperPsi = dLarge
            dLowerPsi = 0.0
        Else
            ' The sample odds ratio is 0 here, so only the upper limit is searched upward from a
            ' small start. For example, dN2 = 20 gives 0.005.
            If ((dSucc1 = 0.0) Or (dSucc2 = dN2)) Then
                dLowerPsi = 0.0
                Dim dStart As Double = 0.1 / dN2
                dUpperPsi = RunIterativeSolve(iLimit, dSucc1, dN1, dSucc2, dN2, iPrecision, x2L, x2U, dStart, iReserved, 1)
            ElseIf ((dSucc1 = dN1) Or (dSucc2 = 0.0)) Then
                dUpperPsi = dLarge
                Dim dStart As Double = 100.0 * dN1
                dLowerPsi = RunIterativeSolve(iLimit, dSucc1, dN1, dSucc2, dN2, iPrecision, x2L, x2U, dStart, iReserved, 0)
            Else
                ' For example, p1 = 0.5 and p2 = 0.2 give 1/0.25 = 4. The searches start at 4/1.1,
                ' about 3.64, and 4 * 1.1 = 4.4, on either side of the estimate.
                Dim dOddsRatio As Double = (dProp1 / (1.0 - dProp1)) / (dProp2 / (1.0 - dProp2))
                Dim dStart As Double = dOddsRatio / 1.1
                dLowerPsi = RunIterativeSolve(iLimit, dSucc1, dN1, dSucc2, dN2, iPrecision, x2L, x2U, dStart, iReserved, 0)
                dStart = dOddsRatio * 1.1
                dUpperPsi = RunIterativeSolve(iLimit, dSucc1, dN1, dSucc2, dN2, iPrecision, x2L, x2U, dStart, iReserved, 1)
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------
    '   Purpose:  Calculates a confidence limit for the odds ratio (see below)
    '---------------------------------------------------------------------------
    Public Function RunIterativeSolve(ByVal iLimit As Integer, ByRef dSucc1 As Double, ByRef dN1 As Double, ByRef dSucc2 As Double, ByRef dN2 As Double, ByRef iPrecision As Integer, ByRef x2L As Double, ByRef x2U As Double, ByRef dPsi As Double, ByRef iReserved As Integer, ByRef iDirection As Integer) As Double

        '------------------------------------------------------------------------
        '   Steps psi from its start value until the chi-square statistic at
        '   the current psi exceeds the selected bound, and returns the last
        '   psi whose statistic did not exceed it
        '------------------------------------------------------------------------
        '
        Dim i As Integer, iNumLoops As Integer
        Dim dInc As Double
        Dim dTot As Double
        Dim dPsiOld As Double
        Dim dValCur As Double

        Select Case iLimit ' Select which of x2L, x2U
        Case 0 : dValCur = x2L ' x2L
        Case 1 : dValCur = x2U ' x2U
        End Select
        Dim pL1 As Double
        Dim pU1 As Double

        ' Calculates proportions
        pL1 = dSucc1 / dN1
        pU1 = dSucc2 / dN2

        ' Initializes variables
        dTot = 0.0
        dPsiOld = 0.0

        ' Finds the step factor and the number of progression steps
        Select Case iPrecision
        ' Each setting spans about a factor of e^2 from the start. For example, 1.001^2000 is
        ' about 7.4. If the bound is never exceeded, the last psi stepped is returned.
        Case 0 : dInc = 1.001 : iNumLoops = 2000
        Case 1 : dInc = 1.0001 : iNumLoops = 20000
        Case 2 : dInc = 1.00001 : iNumLoops = 200000
        Case 3 : dInc = 1.000001 : iNumLoops = 2000000
        End Select
        RunIterativeSolve = 0.0
        ' Steps through psi
        For i = 0 To iNumLoops
            ' Stops once the bound has been exceeded
            If dTot > dValCur Then Exit For

            ' The result lags one step: it takes the psi from the previous pass before the
            ' statistic at the current psi is checked. If the start psi already exceeds the bound,
            ' 0 is returned.
            RunIterativeSolve = dPsiOld

            ' Calculates the quadratic for the current psi level
            Dim bb2m As Double, bb As Double, bb2p As Double, a As Double
            ' These are the coefficients of the quadratic in a, the fitted group 2 proportion
            ' under odds ratio psi with the margins held fixed. At psi = 1 the squared term
            ' vanishes.
            bb2m = dN2 * (dPsi - 1.0)
            bb = dN1 * dPsi + dN2 - (dSucc1 + dSucc2) * (dPsi - 1.0)
            bb2p = -(dSucc1 + dSucc2)
            ' Calculates the positive root of the quadratic equation
            ' a_1*x^2 + b_1*x + c_1 = 0
            If (bb2m <> 0.0) Then
                a = (-bb + Math.Sqrt(Math.Pow(bb, 2) - 4.0 * bb2m * bb2p)) / (2.0 * bb2m)
            ElseIf (bb = 0.0) Then
                a = 0.0
            Else
                ' This is the linear case at psi = 1. Here bb = dN1 + dN2, so a is the pooled
                ' proportion. For example, 3 + 5 successes out of 10 + 10 gives 0.4.
                a = -bb2p / bb
            End If

            ' Calculates the fitted proportion of the first group
            Dim pL As Double
            ' This gives pL/(1 - pL) = psi * a/(1 - a), so the group 1 fitted odds are psi times
            ' the group 2 odds.
            pL = a * dPsi / (1.0 + a * (dPsi - 1.0))

            ' Calculates the statistic at the current psi level
            Dim dNew1 As Double, dNew2 As Double
            ' A fitted proportion of 0 or 1 makes a variance zero. The term is then infinite, or
            ' NaN if its numerator is also zero.
            dNew1 = Math.Pow(dN1 * (pL1 - pL), 2) * (1.0 / (dN1 * pL * (1.0 - pL)))
            dNew2 = Math.Pow(dN2 * (pU1 - a), 2) * (1.0 / (dN2 * a * (1.0 - a)))
            dTot = dNew1 + dNew2

            ' Updates variables
            dPsiOld = dPsi

            ' If the psi progression is to go down (x2L) or up (x2U)
            If iDirection = 0 Then
                dPsi = dPsiOld / dInc
            Else
                dPsi = dPsiOld * dInc
            End If
        Next
    End Function

    '---------------------------------------------------------------------------
    '   Purpose:  Computes the chi-square statistic at the pooled proportion
    '---------------------------------------------------------------------------
    Public Function ComputeDeviation(ByVal iMode As Integer, ByRef dSucc1 As Double, ByRef dN1 As Double, ByRef dSucc2 As Double, ByRef dN2 As Double) As Double
        '------------------------------------------------------------------------
        '   dProp1 and dProp2 are the sample proportions, dPropHat is the
        '   pooled proportion
        '------------------------------------------------------------------------
        '
        Dim dProp1 As Double, dProp2 As Double
        Dim dPropHat As Double
        Dim c As Double, d As Double, dTot As Double

        ' The guard below covers only the case where both groups are empty. One empty group still
        ' divides by zero here.
        dProp1 = dSucc1 / dN1
        dProp2 = dSucc2 / dN2

        ComputeDeviation = 0.0
        d = dN1 + dN2
        c = dSucc1 + dSucc2
        If d = 0.0 Then
            dPropHat = 0.0
        Else
            dPropHat = c / d
        End If
        ' dTot holds the pooled proportion here until it is overwritten by the sum.
        dTot = dPropHat
        Dim dNew1 As Double, dNew2 As Double
        dNew1 = Math.Pow(dN1 * (dProp1 - dTot), 2) * (1.0 / (dN1 * dTot * (1.0 - dTot)))
        dNew2 = Math.Pow(dN2 * (dProp2 - dPropHat), 2) * (1.0 / (dN2 * dPropHat * (1.0 - dPropHat)))
        dTot = dNew1 + dNew2

        ComputeDeviation = dTot
        ' Mode 0 scales the root by GlobalSettings.SqrtTwo and mode 1 returns the root. Any other
        ' mode returns the chi-square itself.
        If iMode = 0 Then
            ComputeDeviation = GlobalSettings.SqrtTwo * Math.Sqrt(ComputeDeviation)
        ElseIf iMode = 1 Then
            ComputeDeviation = Math.Sqrt(ComputeDeviation)
        End If
    End Function

    '---------------------------------------------------------------------------
    '   Purpose:  Scans a grid of differences for the limits whose statistic
    '             stays below the critical value
    '---------------------------------------------------------------------------
    Private Sub ScanBracketLimits(ByRef dSucc1 As Double, ByRef dN1 As Double, ByRef dSucc2 As Double, ByRef dN2 As Double, ByRef iPrecision As Integer, ByRef dAlpha As Double, ByRef iDf As Integer, ByRef dLower As Double, ByRef dUpper As Double)

        ' Sets up grid
        Dim dGridMin As Double           ' Lower grid endpoint
        Dim dGridMax As Double           ' Upper grid endpoint
        Dim dStep As Double              ' Grid increment
        Dim i As Integer, k As Integer   ' Counters
        Dim dGrid() As Double, dAccepted() As Double
        Dim iNumPoints As Integer        ' Length of output vector -1
        Dim dPoint As Double             ' Grid point
        Dim dValue As Double             ' Function value at grid point
        Dim dCurrent As Double
        Dim dFirst As Double, dLast As Double

        ' Finds the critical value
        Dim c1 As Double = 1.0 - dAlpha
        Dim c2 As Double = iDf
        Dim c3 As Double = 10000.0
        Dim c4 As Double = DistributionFunctions.RegressionTableProbability(c1, c2, c3)
        iDf = CInt(c2)
        Dim dCrit As Double
        Dim dBound As Double
        dCrit = c4
        ' For example, a critical value of 2 gives a bound of 2.
        dBound = Math.Pow(dCrit, 2) / 2.0

        Select Case iPrecision
        Case 0
            dGridMax = 0.999
            dGridMin = -dGridMax
            iNumPoints = 2000
        Case 1
            dGridMax = 0.9999
            dGridMin = -dGridMax
            iNumPoints = 20000
        Case 2
            dGridMax = 0.99999
            dGridMin = -dGridMax
            iNumPoints = 2000000
        Case 3
            dGridMax = 0.999999
            dGridMin = -dGridMax
            iNumPoints = 2000000
        End Select
        dCurrent = dGridMin
        ' For example, precision 0 gives a step of 1.998/1999, about 0.0009995, so point 2000
        ' lands on 0.999.
        dStep = (dGridMax - dGridMin) / (iNumPoints - 1)

        ' Creates the grid and the vector of accepted points
        ReDim dGrid(iNumPoints), dAccepted(iNumPoints)
        For i = 1 To iNumPoints
            dGrid(i) = dCurrent
            dCurrent = dCurrent + dStep
            dAccepted(i) = -1.7E+308
        Next i

        ' If no point is accepted, both limits come back as this sentinel.
        dFirst = -1.7E+308
        dLast = -1.7E+308
        For k = 1 To iNumPoints
            ' Steps over the grid
            dPoint = dGrid(k)
            ' Evaluates the statistic at the grid point
            dValue = EvaluateRootResidual(dSucc1, dN1, dSucc2, dN2, dPoint)
            ' A grid point is accepted while the statistic is below the bound
            If dValue < dBound Then
                dAccepted(k) = dPoint
                ' Keeps the smallest accepted point
                If dFirst = -1.7E+308 Then
                    dFirst = dPoint
                End If
                ' Keeps the largest accepted point
                dLast = dPoint
            End If
        Next k
        dLower = dFirst
        dUpper = dLast
    End Sub


    '---------------------------------------------------------------------------
    '   Purpose:  Computes the chi-square statistic for a given difference
    '---------------------------------------------------------------------------
    Public Function EvaluateRootResidual(ByRef dSucc1 As Double, ByRef dN1 As Double, ByRef dSucc2 As Double, ByRef dN2 As Double, ByRef dDelta As Double) As Double
        '------------------------------------------------------------------------
        '   Takes an input difference and solves the cubic for the constrained
        '   proportion of the first group
        '------------------------------------------------------------------------
        '
        Dim dProp1 As Double, dProp2 As Double
        Dim dPropC As Double
        Dim dTot As Double
        Dim a_1 As Double, b_1 As Double, c_1 As Double, dRoot As Double, dDen As Double
        Dim dLoc As Double

        dProp1 = dSucc1 / dN1
        dProp2 = dSucc2 / dN2

        Dim pseudoN1 As Double, pseudoN2 As Double
        pseudoN1 = dN1
        pseudoN2 = dN2
        dTot = dProp1 - dProp2 - dDelta
        EvaluateRootResidual = -1.7E+308
        ' If the difference is 0 the statistic is 0
        If dTot = 0.0 Then
            EvaluateRootResidual = 0.0
        Else
            ' Solve the cubic for this difference
            Dim x As Double
            x = pseudoN2 / pseudoN1
            a_1 = 1.0 + x
            b_1 = -(1.0 + x + dProp1 + x * dProp2 + dDelta * (x + 2.0))
            c_1 = dDelta * dDelta + dDelta * (2.0 * dProp1 + x + 1.0) + dProp1 + x * dProp2
            Dim d As Double
            d = -dProp1 * dDelta * (1.0 + dDelta)
            Dim Q As Double, U As Double
            Q = (Math.Pow(b_1 / a_1 / 3.0, 3.0) - b_1 * c_1 / (6.0 * a_1 * a_1) + d / a_1 / 2.0)
            ' Abs keeps the square root real.
            dDen = Math.Sqrt(Math.Abs(Math.Pow(b_1 / a_1 / 3.0, 2.0) - c_1 / a_1 / 3.0))
            ' U takes the sign of Q, so Q/U^3 is never negative and only the upper end needs
            ' clamping to stay within the ArcCos domain.
            If Q > 0 Then
                U = dDen
            Else
                U = dDen * (-1.0)
            End If
            dRoot = Q / Math.Pow(U, 3.0)
            If dRoot > 1.0 Then
                dRoot = 1.0
            End If
            Dim dTemp5 As Double
            ' Adding pi before dividing by 3 selects the cosine root used as the constrained group
            ' 1 proportion.
            dTemp5 = (3.141592654 + SpecialFunctions.ArcCos(dRoot)) / 3.0
            dPropC = 2.0 * U * Math.Cos(dTemp5) - b_1 / a_1 / 3.0
            ' The constrained group 2 proportion is the group 1 proportion minus the hypothesised
            ' difference.
            dLoc = dPropC - dDelta

            ' Calculates the variances of the constrained proportions
            Dim Var1 As Double, Var2 As Double
            Var1 = dPropC * (1.0 - dPropC) / pseudoN1
            Var2 = dLoc * (1.0 - dLoc) / pseudoN2

            ' Returns the statistic at this difference
            EvaluateRootResidual = Math.Pow(dTot, 2) / (Var1 + Var2)
        End If
    End Function

#End Region

End Class
End Namespace
