' Computes confidence limits for one binomial proportion, and score statistics that compare two
' independent proportions (difference, ratio or odds ratio) from a 2x2 table held in a P2ScoreType
' record. ComputeBinomialLimits picks the exact or the score method and hands the counts to
' ComputeSingleProportionLimits. ComputeTestStatistic dispatches on a flag, either to Wald forms
' or to the three score routines, which write restricted estimates P1T/P2T and the statistic DY
' back into the shared record. ComputeExactSums scores every table with the same row totals and
' sums, through ComputeFY and ComputeLogPart, the probabilities of those at least as extreme as
' the observed table; GridSearchScore and BrentMinimizeScore maximize that sum over the nuisance
' value. FillHypothesisTable drives an external routine code by code, temporarily swapping
' parameter slots, and -1.7E+308 marks a missing value throughout.
Option Strict Off
Option Explicit On

Namespace Reporting
''' <summary>
''' The module holds no fields; results come back by overwriting ByRef arguments or, for
''' ComputeLogPart, through the return value.
''' </summary>
Module IntervalCalculator
    '===============================================================================================
    'Confidence limits and score statistics for single, paired and two-group proportions.
    '===============================================================================================

    Public Sub UpdateQuadraticRoots(ByRef X As PlotStructures.IterationState)
        '===============================================================================================
        'Compute the necessary values for the score statistic.
        '===============================================================================================
        ChartHelpers.PollForCancel()
        ' When Theta is 1 the quadratic below degenerates (its denominator 2*Theta-2 is zero), so
        ' the expected cells keep whatever values the record already holds.
        If X.Theta <> 1 Then
            ' ExpectedA is the minus-sign root of (Theta-1)*x^2 - P1*x + Theta*MarginAB*MarginAC =
            ' 0; P1 is that equation's linear coefficient with its sign reversed and Gamma is the
            ' square root of its discriminant. Example: Theta=2, MarginAB=MarginAC=10, MarginCD=30
            ' give P1=60, Gamma=sqrt(2800)=52.92 and ExpectedA=(60-52.92)/2=3.54.
            X.P1 = X.Theta * (X.MarginAB + X.MarginAC) + (X.MarginCD - X.MarginAC)
            ' A negative discriminant makes Math.Sqrt return NaN, which then spreads into all four
            ' expected cells.
            X.Gamma = Math.Sqrt(X.P1 * X.P1 - 4 * X.MarginAB * X.MarginAC * X.Theta * (X.Theta - 1))
            X.ExpectedA = (X.P1 - X.Gamma) / (X.Theta + X.Theta - 2)
            ' The other cells follow from ExpectedA so the expected table keeps the margins; with
            ' the numbers above, ExpectedB and ExpectedC are both 10-3.54=6.46.
            X.ExpectedB = X.MarginAB - X.ExpectedA
            X.ExpectedC = X.MarginAC - X.ExpectedA
            X.ExpectedD = X.MarginBD - X.MarginAB + X.ExpectedA
        End If
    End Sub
    Public Sub SolveQuadratic(ByRef A As Double, ByRef B As Double, ByRef C As Double, ByRef R1 As Double, ByRef R2 As Double)
        Dim E As Double
        Dim Sqrt1 As Double
        '=============================================================================================
        'Subroutine to calculate roots of a Quadratic Equation.
        '
        '      A * x^2 + B * x + C = 0
        '
        'Input arguments:
        '      A,B,C = coefficients of the quadratic equation
        '
        'Output arguments:
        '      R1, R2 = roots of the equation.  If R2 = -1.7e+308, then R1 is a single root;
        '      otherwise, there are two real roots, where R1 <= R2 when A > 0.
        '=============================================================================================
        R1 = -1.7E+308       'Initialization
        ' Both roots start at -1.7E+308, the missing-value marker that ComputeRatioScore and
        ' ComputeOddsRatioScore test for; a root left at the marker means that root does not
        ' exist.
        R2 = -1.7E+308       'Initialization
        ' With A of zero the equation is linear: only R1 receives the single root -C/B and R2
        ' stays at the marker. If B is zero as well, both outputs stay at the marker.
        If A = 0 Then
            If B <> 0 Then
                R1 = -C / B
            End If
        Else
            E = A + A
            Sqrt1 = B * B - 4 * A * C
            ' A negative discriminant leaves both roots at the marker, so complex roots are never
            ' reported.
            If Sqrt1 >= 0 And A <> 0 Then
                Sqrt1 = Math.Sqrt(Sqrt1)
                ' The minus-sign root goes to R1, so R1 <= R2 when A > 0 and R1 >= R2 when A < 0.
                ' Example: A=1, B=-3, C=2 give discriminant 1, R1=(3-1)/2=1 and R2=(3+1)/2=2.
                R1 = (-B - Sqrt1) / E
                R2 = (-B + Sqrt1) / E
            End If
        End If
    End Sub
    ''' <summary>
    ''' This overload marks a missing root with Single.NegativeInfinity instead of -1.7E+308, which
    ''' lies outside the Single range, so its callers must test for negative infinity.
    ''' </summary>
    Public Sub SolveQuadratic(ByRef A As Single, ByRef B As Single, ByRef C As Single, ByRef R1 As Single, ByRef R2 As Single)
        Dim E As Single
        Dim Sqrt1 As Single
        '=============================================================================================
        'Single precision version of the quadratic equation solver.
        '=============================================================================================
        R1 = Single.NegativeInfinity       'Initialization
        R2 = Single.NegativeInfinity       'Initialization
        If A = 0 Then
            If B <> 0 Then
                R1 = -C / B
            End If
        Else
            E = A + A
            Sqrt1 = B * B - 4.0 * A * C
            If Sqrt1 >= 0 And A <> 0 Then
                ' Math.Sqrt works in Double; with Option Strict Off the result narrows back to
                ' Single implicitly.
                Sqrt1 = Math.Sqrt(Sqrt1)
                R1 = (-B - Sqrt1) / E
                R2 = (-B + Sqrt1) / E
            End If
        End If
    End Sub
    Public Sub ComputeSingleProportionLimits(ByRef I As Integer, ByRef A As Double, ByRef B As Double, ByRef C As Double, ByRef D As Double, ByRef E As EstimateTypes.ConLimType)
        '=============================================================================================
        'Subroutine to compute lower and upper confidence limits for a simple binomial proportion.
        '      I = 0   Clopper-Pearson exact limits.
        '          1   Large-sample score limits (Camilli and Hopkins, 1979).
        '          2   Large-sample Wald limits without continuity correction.
        '          3   Large-sample Wald limits with continuity correction.
        'Arguments:
        '      A = number of successes  (0 <= A <= B)
        '      B = sample size (trials >= 1)
        '      C = alpha
        '      D = normal deviate for the desired confidence level (used when I = 1 to 3)
        '      E = estimate and confidence limits (Output)
        '=============================================================================================
        E.Value = -1.7E+308      'Indicates missing value
        ' All three outputs start at the marker, so invalid counts and an unknown method both
        ' return them unchanged; E.SE is written only by methods 2 and 3.
        E.Lower = -1.7E+308      'Indicates missing E.Lower
        E.Upper = -1.7E+308      'Indicates missing E.Upper
        '===============================================================================================
        'Check whether a degenerate case occured.
        '===============================================================================================
        If B <= 0 Or A < 0 Or A > B Then Return
        Dim P, Newton, r, RR, L, U As Double
        Select Case I
            Case 0
                '===========================================================================================
                'Clopper-Pearson exact confidence limits.
                '===========================================================================================
                r = B - A
                ' The F-quantile form needs at least one success and one failure, because the
                ' degrees of freedom 2A and 2r would otherwise be zero; all-failure and
                ' all-success samples take the closed forms below.
                If A > 0 And r > 0 Then
                    P = 1 - C / 2
                    ' The lower limit uses the 1-alpha/2 quantile of F with 2(r+1) and 2A degrees
                    ' of freedom.
                    Dim Df1 As Double = r + r + 2
                    Dim Df2 As Double = A + A
                    L = DistributionFunctions.FQuantile(P, Df1, Df2)
                    ' Df1 and Df2 are reused for the upper limit, with 2(A+1) and 2r degrees of
                    ' freedom passed in that order.
                    Df2 = A + A + 2
                    Df1 = r + r
                    U = DistributionFunctions.FQuantile(P, Df2, Df1)
                    E.Value = A / B     'Proportion calculated
                    ' The limits are A/(A+(r+1)L) and (A+1)U/(r+(A+1)U); with A and r positive and
                    ' positive quantiles, both stay strictly inside (0,1).
                    E.Lower = A / (A + (r + 1) * L)
                    'Lower limit
                    E.Upper = (A + 1) * U / (r + (A + 1) * U)
                    'Upper limit
                ElseIf B > 0 Then
                    'Edge cases
                    If A = 0 Then
                        ' With no successes, the upper limit solves (1-p)^B = alpha/2, that is
                        ' 1-(alpha/2)^(1/B). Example: B=10, alpha=0.05 give ln(0.025)/10=-0.3689
                        ' and an upper limit of 1-0.6915=0.3085.
                        Newton = Math.Log(C / 2) / B
                        E.Value = 0
                        E.Lower = 0
                        E.Upper = 1 - Math.Exp(Newton)
                    Else
                        ' With all successes the mirror case applies: the lower limit is
                        ' (alpha/2)^(1/B), which is 0.6915 for B=10 and alpha=0.05.
                        Newton = Math.Log(C / 2) / B
                        E.Value = 1
                        E.Lower = Math.Exp(Newton)
                        E.Upper = 1
                    End If
                End If
            Case 1
                '===========================================================================================
                'Score limits.
                '===========================================================================================
                Dim AbsZ, Twon, ZSq As Double
                ' The sign of D is dropped, so a lower-tail or an upper-tail deviate gives the
                ' same interval.
                AbsZ = Math.Abs(D)
                ZSq = AbsZ * AbsZ
                P = A / B
                E.Value = P

                ' The limits are (2BP+z^2 -/+ z*sqrt(z^2+4BP(1-P)))/(2(B+z^2)). Example: A=5,
                ' B=10, z=1.96 give Twon=13.84, RR=7.29, r=27.68 and limits 0.237 and 0.763.
                Twon = 2 * B * P + ZSq
                RR = AbsZ * Math.Sqrt(ZSq + 4 * B * P * (1 - P))
                r = 2 * (B + ZSq)
                E.Lower = (Twon - RR) / r
                E.Upper = (Twon + RR) / r
                ' The clamps keep both limits inside [0,1].
                If E.Lower < 0 Then E.Lower = 0
                If E.Upper > 1 Then E.Upper = 1
            Case 2
                '===========================================================================================
                'Normal approximation without continuity correction.
                '===========================================================================================
                E.Value = A / B
                ' SE is zero when A is 0 or equals B, so the interval shrinks to a single point. D
                ' keeps its sign here, unlike in method 1.
                E.SE = Math.Sqrt(E.Value * (1 - E.Value) / B)
                E.Lower = E.Value - D * E.SE
                If E.Lower < 0 Then E.Lower = 0
                E.Upper = E.Value + D * E.SE
                If E.Upper > 1 Then E.Upper = 1
            Case 3
                '===========================================================================================
                'Normal approximation with continuity correction.
                '===========================================================================================
                Dim Adj As Double
                ' The continuity adjustment is half a count on the proportion scale, 1/(2B); for
                ' B=10, each limit moves outward by 0.05 before clamping.
                Adj = 1 / (B + B)
                E.Value = A / B
                E.SE = Math.Sqrt(E.Value * (1 - E.Value) / B)
                E.Lower = E.Value - D * E.SE - Adj
                If E.Lower < 0 Then E.Lower = 0
                E.Upper = E.Value + D * E.SE + Adj
                If E.Upper > 1 Then E.Upper = 1
        End Select
    End Sub

    Public Sub ComputeBinomialLimits(ByRef Alpha As Double, ByRef Trt As Integer, ByRef N As Integer, ByRef x As EstimateTypes.ConLimType)
        '===============================================================================================
        'Confidence limit wrapper: exact limits for fewer than 10000 trials, score limits otherwise.
        '===============================================================================================
        Dim Den, Num, Z, P As Double
        Dim Method As Integer
        ' N is the number of successes and Trt the number of trials; they reach
        ' ComputeSingleProportionLimits as A and B, in that order.
        Num = N
        Den = Trt
        ' Below 10000 trials the exact limits are used; they do not read the deviate, so Z stays
        ' at 0.
        If Trt < 10000 Then
            Method = 0
            ComputeSingleProportionLimits(Method, Num, Den, Alpha, Z, x)
        Else
            ' The score method needs the two-sided deviate: alpha=0.05 asks for the 0.975 normal
            ' quantile, about 1.96.
            P = 1 - Alpha / 2
            Z = DistributionFunctions.NormalQuantile(P)
            Method = 1
            ComputeSingleProportionLimits(Method, Num, Den, Alpha, Z, x)
        End If
    End Sub
    ''' <summary>
    ''' Maximizes the exact tail sum RSum over a nuisance value between Pi1 and Pi2 by minimizing
    ''' its negative, so Fx, Fu, Fv and Fw all hold -RSum. A grid search seeds the best point, and
    ''' then at most MaxIts iterations each call ComputeExactSums once in difference mode. MaxP
    ''' never ends below the grid result, because X only moves to points that are at least as good.
    ''' </summary>
    Public Sub BrentMinimizeScore(ByRef Delta As Double, ByRef Scores As TslsDefinitions.P2ScoreType, ByRef Pi1 As Double, ByRef Pi2 As Double, ByRef PiHat As Double, ByRef MaxP As Double)
        'Finds the nuisance parameter value that maximizes the exact probability using Brent's
        'method (golden section search with parabolic interpolation).
        Dim GRatio, STol, Eps, A, B, D, E, ETemp, U, V, W, X, Xm, XStart As Double
        Dim Fx, Fu, Fv, Fw, Tol1, Tol2, P, Q, R As Double
        Dim I As Integer
        Dim UseSfg As Integer

        Const MaxIts As Integer = 100
        ' This is the fraction of the larger bracket segment that a golden-section step covers.
        GRatio = 0.381966       'Golden ratio is 0.5*(3-sqrt(5.0))
        ' Tol1 below combines these two: an absolute part STol plus a part Eps relative to |X|.
        STol = 0.0000000001     'Stopping tolerance
        Eps = 0.00000000001
        'Initialize variables before iteration
        XStart = (Pi1 + Pi2) / 2      'Middle point of pi1 and pi2
        ' A and B bracket the search, and every evaluated point shrinks this interval from one
        ' side.
        A = SpecialFunctions.Min(Pi1, Pi2)
        B = SpecialFunctions.Max(Pi1, Pi2)
        V = XStart
        W = V
        X = V
        E = 0
        'Start from the best point of a grid search
        Call GridSearchScore(Delta, Scores, Pi1, Pi2, PiHat, MaxP)
        ' Delta is put back on the record before evaluations, so ComputeExactSums tests the
        ' requested difference.
        Scores.Delta = Delta
        ' X starts at the grid optimum that GridSearchScore left in PiHat, while V and W keep the
        ' midpoint set above; all three are seeded with the same function value.
        X = PiHat
        Fx = -MaxP
        Fv = Fx
        Fw = Fx
        For I = 1 To MaxIts
            ' Xm is the bracket midpoint; Tol1 and Tol2 grow with |X|, so the stopping test is
            ' relative for large X and absolute near zero.
            Xm = 0.5 * (A + B)
            Tol1 = Eps * Math.Abs(X) + STol
            Tol2 = 2 * Tol1
            ' Because |X-Xm| is never negative, this holds only once B-A is at most 2*Tol2.
            ' Example: at X=0.4, Tol1 is about 1.04e-10, so the search stops once the bracket is
            ' narrower than about 4.2e-10.
            If Math.Abs(X - Xm) <= (Tol2 - 0.5 * (B - A)) Then Exit For
            ' A parabolic step is tried only when the step before last was larger than Tol1;
            ' otherwise a golden-section step is taken.
            If Not (Math.Abs(E) > Tol1) Then GoTo Newton
            ' Fits a parabola through the points X, W and V; P/Q becomes the step from X to the
            ' parabola's vertex.
            R = (X - W) * (Fx - Fv) 'try a parabolic fit
            Q = (X - V) * (Fx - Fw)
            P = (X - V) * Q - (X - W) * R
            Q = 2 * (Q - R)
            ' Q is made positive and its sign moved into P, so the bounds tests below can compare
            ' P with Q times a distance.
            If Q > 0 Then P = -P
            Q = Math.Abs(Q)
            ' E is shifted to hold the step from two iterations back, which caps how large the
            ' parabolic step may be.
            ETemp = E
            E = D
            ' The parabolic step is rejected when it is not smaller than half of that older step,
            ' or when it would land outside the bracket (A,B); the golden-section step runs
            ' instead.
            If Math.Abs(P) >= Math.Abs(0.5 * Q * ETemp) Or P <= Q * (A - X) Or P >= Q * (B - X) Then GoTo Newton
            D = P / Q
            U = X + D
            ' A trial point closer than Tol2 to either bracket end is replaced by a step of Tol1
            ' toward the midpoint.
            If U - A < Tol2 Or B - U < Tol2 Then
                If Xm - X < 0 Then D = -Math.Abs(Tol1) Else D = Math.Abs(Tol1)
            End If
            GoTo LineDone
Newton:
            ' The golden step goes into the larger of the two segments around X, covering a
            ' fraction GRatio of it; E records that segment length for the next parabolic test.
            If X >= Xm Then E = A - X Else E = B - X    'golden section step
            D = GRatio * E
LineDone:
            ' Steps shorter than Tol1 are lengthened to Tol1 in the same direction, so no two
            ' evaluated points are ever closer than Tol1.
            If Math.Abs(D) >= Tol1 Then
                U = X + D
            ElseIf D < 0 Then
                U = X - Math.Abs(Tol1)
            Else
                U = X + Math.Abs(Tol1)
            End If
            Scores.Delta = Delta
            ' UseSfg of 0 selects the difference statistic in ComputeExactSums.
            UseSfg = 0
            Call ComputeExactSums(UseSfg, U, Scores)
            Fu = -Scores.RSum
            ' An equal or better point becomes the new X. The bracket end on the side away from U
            ' moves to the old X, and the two previous best points slide into W and V.
            If Fu <= Fx Then
                If U >= X Then A = X Else B = X
                V = W
                Fv = Fw
                W = X
                Fw = Fx
                X = U
                Fx = Fu
            Else
                ' A worse point still becomes the bracket end on its own side. It also replaces W
                ' or V when it beats them, keeping three useful points for the next parabola.
                If U < X Then A = U Else B = U
                If Fu <= Fw Or W = X Then
                    V = W
                    Fv = Fw
                    W = U
                    Fw = Fu
                ElseIf Fu <= Fv Or V = X Or V = W Then
                    V = U
                    Fv = Fu
                End If
            End If
        Next I

        ' The ByRef inputs PiHat and MaxP are overwritten with the final best point and its tail
        ' sum.
        PiHat = X
        MaxP = -Fx
    End Sub
    ''' <summary>
    ''' Evaluates the exact tail sum at the midpoint of Pi1 and Pi2 and at NSteps evenly spaced
    ''' points from the smaller to the larger. It keeps the largest sum in MaxP and its location in
    ''' PiHat; every evaluation uses the difference statistic.
    ''' </summary>
    Public Sub GridSearchScore(ByRef Delta As Double, ByRef Scores As TslsDefinitions.P2ScoreType, ByRef Pi1 As Double, ByRef Pi2 As Double, ByRef PiHat As Double, ByRef MaxP As Double)
        Dim N As Double
        Dim I As Integer, M As Double, NSteps As Integer, DPi2 As Double, PP As Integer
        '-------------------------------------------------------------------
        'Grid search for the maximum exact probability of paired proportions.
        '-------------------------------------------------------------------
        Dim LowerBound As Double = SpecialFunctions.Min(Pi1, Pi2)
        Dim UpperBound As Double
        UpperBound = SpecialFunctions.Max(Pi1, Pi2)
        N = UpperBound - LowerBound
        ' Wider intervals get more points: a width above 1 gives 15, above 0.5 gives 10, otherwise
        ' 5.
        If N > 1 Then
            NSteps = 15
        ElseIf N > 0.5 Then
            NSteps = 10
        Else
            NSteps = 5
        End If
        ' The step splits the interval into NSteps-1 gaps, and DPi2 starts one step below, so the
        ' first increment lands on the lower bound. Example: Pi1=0.2 and Pi2=0.6 give 5 points,
        ' spaced 0.1, at 0.2, 0.3, 0.4, 0.5 and 0.6. When Pi1 equals Pi2 the step is 0 and every
        ' evaluation repeats the same point.
        M = (UpperBound - LowerBound) / (NSteps - 1)
        DPi2 = LowerBound - M
        Scores.Delta = Delta
        ' The midpoint is the starting best; the comparison below is strict, so a grid point with
        ' an equal sum does not replace it.
        PiHat = (Pi1 + Pi2) / 2
        PP = 0
        Call ComputeExactSums(PP, PiHat, Scores)

        MaxP = Scores.RSum
        For I = 1 To NSteps
            DPi2 = DPi2 + M
            PP = 0
            Call ComputeExactSums(PP, DPi2, Scores)
            If Scores.RSum > MaxP Then
                MaxP = Scores.RSum
                PiHat = DPi2
            End If
        Next I
    End Sub
    Public Sub ComputeRatioScore(ByRef Scores As TslsDefinitions.P2ScoreType)
        '=============================================================================================
        'Score statistic for the ratio of two proportions.
        '=============================================================================================
        Dim A1, B1, C1, D1, ColTotal, UU1, UU2, U As Double
        Dim STDA, STDB, SP1Hat, SP2Hat, SP1Hat2, Root1, Root2 As Double
        Dim Denom, Num, TempVar As Double
        Dim SP1Var, SP2Var, ZCrit, VarTotal, EEE, H1, H2, VarPart2, U_0, S1, S2, PSAv As Double
        ' Cells are read as row 1 (V11 successes, V10 failures) and row 2 (V01, V00); UU1 and UU2
        ' are the row totals and ColTotal the total number of successes.
        A1 = Scores.T.V11
        C1 = Scores.T.V01
        B1 = Scores.T.V10
        D1 = Scores.T.V00
        ColTotal = A1 + C1
        UU1 = A1 + B1
        UU2 = C1 + D1
        'sum the marginals
        U = UU1 + UU2

        ' An empty row leaves its observed proportion at 0 instead of dividing by zero.
        If UU1 > 0 Then STDA = A1 / UU1
        If UU2 > 0 Then STDB = C1 / UU2
        ' DY is reset to 0, and it stays 0 when the ratio is the marker, when no restricted root
        ' exists, when U is at most 1 or when NFlag is outside 0 to 2.
        Scores.DY = 0
        If Scores.Ratio <> -1.7E+308 Then
            ' The restricted second proportion under p1 = Ratio*p2 is the minus-sign root of
            ' U*Ratio*x^2 - ((C1+UU1)*Ratio + A1 + UU2)*x + ColTotal = 0. Example: rows 6/10 and
            ' 3/10 with Ratio=1 give 20x^2 - 29x + 9 = 0, with roots 0.45 and 1; 0.45 is the
            ' pooled 9/20.
            Denom = U * Scores.Ratio
            Num = -((C1 + UU1) * Scores.Ratio + A1 + UU2)
            TempVar = ColTotal
            Call SolveQuadratic(Denom, Num, TempVar, SP1Hat, SP2Hat)
            'Roots of a Quadratic Equation
            If SP1Hat <> -1.7E+308 Then
                If SP1Hat < 0 Then SP1Hat = 0
                If SP1Hat > 1 Then SP1Hat = 1
                SP1Hat2 = Scores.Ratio * SP1Hat
                If SP1Hat2 < 0 Then SP1Hat2 = 0
                If SP1Hat2 > 1 Then SP1Hat2 = 1
                ' P2T and P1T keep the restricted estimates on the record; ComputeExactSums can
                ' take them as the nuisance value.
                Scores.P2T = SP1Hat
                Scores.P1T = SP1Hat2

                ' The variances use the restricted estimates. In the example both are
                ' 0.45*0.55/10=0.02475, VarTotal is sqrt(0.0495)=0.2225 and, for NFlag 0,
                ' DY=(0.6-0.3)/0.2225=1.35.
                SP1Var = Scores.P1T * (1 - Scores.P1T) / UU1
                SP2Var = Scores.P2T * (1 - Scores.P2T) / UU2
                ZCrit = Scores.Ratio
                ' Requiring U above 1 keeps the U/(U-1) factor of NFlag 1 finite; the test applies
                ' to every NFlag.
                If U > 1 Then
                    Select Case Scores.NFlag
                        Case 0
                            VarTotal = Math.Sqrt(Math.Abs(SP1Var + ZCrit * ZCrit * SP2Var))
                            If VarTotal <= 0 Then VarTotal = 1
                            Scores.DY = (STDA - STDB * Scores.Ratio) / VarTotal
                        Case 1 'yates
                            ' NFlag 1 inflates the variance by U/(U-1), which is 20/19 in the
                            ' example.
                            VarTotal = Math.Sqrt(Math.Abs(SP1Var + ZCrit * ZCrit * SP2Var) * (U / (U - 1)))
                            If VarTotal <= 0 Then VarTotal = 1
                            Scores.DY = (STDA - STDB * Scores.Ratio) / VarTotal
                        Case 2
                            VarTotal = Math.Sqrt(Math.Abs(SP1Var + ZCrit * ZCrit * SP2Var))
                            If VarTotal <= 0 Then VarTotal = 1
                            EEE = (STDA - STDB * Scores.Ratio) / VarTotal
                            ' NFlag 2 adds a skewness correction: U_0 is built from the restricted
                            ' proportions and their complements, then scaled by the variance to
                            ' the power -1.5.
                            H1 = 1 - SP1Hat2
                            H2 = 1 - SP1Hat
                            ' The correction needs both restricted proportions strictly inside
                            ' (0,1); otherwise the uncorrected EEE is used.
                            If H1 > 0 And H2 > 0 And SP1Hat2 > 0 And SP1Hat > 0 Then
                                VarPart2 = H1 / SP1Hat2 / UU1 + H2 / SP1Hat / UU2
                                'U_0 is a third order correction
                                U_0 = H1 * (H1 - SP1Hat2) / (UU1 * SP1Hat2) ^ 2
                                U_0 = U_0 - H2 * (H2 - SP1Hat) / (UU2 * SP1Hat) ^ 2
                                U_0 = U_0 / 6 * VarPart2 ^ -1.5
                                S1 = -U_0
                                S2 = -1
                                PSAv = EEE + U_0
                                ' Solves -U_0*x^2 - x + (EEE+U_0) = 0 and takes the root nearer
                                ' EEE. With U_0 of 0 the equation is linear, only Root1 is set (to
                                ' EEE) and it is chosen. When no real root exists, both roots hold
                                ' the marker and DY becomes the marker.
                                Call SolveQuadratic(S1, S2, PSAv, Root1, Root2)
                                ' roots of quadratic equation
                                If Math.Abs(Root1 - EEE) < Math.Abs(Root2 - EEE) Then
                                    Scores.DY = Root1
                                Else
                                    Scores.DY = Root2
                                End If
                            Else
                                Scores.DY = EEE
                            End If
                    End Select
                End If
            End If
        End If
    End Sub
    Public Sub ComputeOddsRatioScore(ByRef Scores As TslsDefinitions.P2ScoreType)
        '=============================================================================================
        'Score statistic for the odds ratio of two proportions.
        '=============================================================================================
        Dim A1, B1, C1, D1, ColTotal, UU1, UU2, U As Double
        Dim STDA, STDB, SP1Hat, SP2Hat, P1Est, H1, H2, V1, V2, A7 As Double
        Dim Num, Denom, TempVar As Double
        A1 = Scores.T.V11
        C1 = Scores.T.V01
        B1 = Scores.T.V10
        D1 = Scores.T.V00
        ColTotal = A1 + C1
        UU1 = A1 + B1
        UU2 = C1 + D1
        'sum the marginals
        U = UU1 + UU2
        If UU1 > 0 Then STDA = A1 / UU1
        If UU2 > 0 Then STDB = C1 / UU2
        Scores.DY = 0
        ' Only a positive odds ratio is tested; otherwise DY stays 0.
        If Scores.OddsRatio > 0 Then
            ' The restricted p2 solves UU2 * (OR - 1) * x^2 + (UU1 * OR + UU2 - ColTotal * (OR -
            ' 1)) * x - ColTotal = 0, and the second root is taken, or the only root when OR = 1.
            Denom = UU2 * (Scores.OddsRatio - 1)
            Num = UU1 * Scores.OddsRatio + UU2 - ColTotal * (Scores.OddsRatio - 1)
            TempVar = -ColTotal
            Call SolveQuadratic(Denom, Num, TempVar, SP1Hat, SP2Hat)
            ' With an odds ratio of 1 the equation is linear and SolveQuadratic fills only R1, so
            ' R1 is copied into SP2Hat. Example: rows 6/10 and 3/10 give 20x - 9 = 0, so SP2Hat is
            ' 0.45.
            If Denom = 0 Then SP2Hat = SP1Hat
            If SP2Hat = -1.7E+308 Then
                P1Est = -1.7E+308   'Missing value code
            Else
                ' Clamping to [1e-10, 1-1e-10] keeps P1Est, V1 and V2 away from 0, so the
                ' divisions below stay finite.
                If SP2Hat < 0.0000000001 Then SP2Hat = 0.0000000001
                If SP2Hat > 0.9999999999 Then SP2Hat = 0.9999999999
                ' P1Est is the first proportion whose odds ratio with SP2Hat equals OddsRatio,
                ' OR*p2/(1+p2*(OR-1)); with OR=1 it equals SP2Hat.
                P1Est = 1 + SP2Hat * (Scores.OddsRatio - 1)
                If P1Est <> 0 Then
                    P1Est = SP2Hat * Scores.OddsRatio / P1Est
                    If P1Est > 0.9999999999 Then P1Est = 0.9999999999
                    If P1Est < 0.0000000001 Then P1Est = 0.0000000001
                Else
                    P1Est = -1.7E+308   'Missing value code
                End If
            End If
            ' A marker in either estimate is negative, so this test skips the statistic when an
            ' estimate is missing.
            If P1Est > 0 And SP2Hat > 0 Then
                Scores.P2T = SP2Hat
                Scores.P1T = P1Est
                H1 = 1 - P1Est
                H2 = 1 - SP2Hat
                ' V1 and V2 are the binomial variances of the restricted estimates, and each row's
                ' residual is weighted by its inverse variance. Example: with both estimates at
                ' 0.45, V1=V2=0.2475, A7=sqrt(0.808)=0.899 and DY=(0.606+0.606)/0.899=1.35.
                V1 = P1Est * H1
                V2 = SP2Hat * H2
                If V1 > 0 And V2 > 0 Then

                    ' Only NFlag 0 and 1 are handled; any other value leaves DY at 0.
                    Select Case Scores.NFlag
                        Case 0
                            A7 = 1 / (V1 * UU1) + 1 / (V2 * UU2)
                            A7 = Math.Sqrt(Math.Abs(A7))
                            If A7 > 0 Then
                                Scores.DY = (STDA - P1Est) / V1 - (STDB - SP2Hat) / V2
                                Scores.DY = Scores.DY / A7
                            End If
                        Case 1
                            A7 = 1 / (V1 * UU1) + 1 / (V2 * UU2)
                            A7 = A7 * U / (U - 1)   'Yates correction.
                            A7 = Math.Sqrt(Math.Abs(A7))
                            If A7 > 0 Then
                                Scores.DY = (STDA - P1Est) / V1 - (STDB - SP2Hat) / V2
                                Scores.DY = Scores.DY / A7
                            End If
                    End Select
                End If
            End If
        End If
    End Sub
    Public Sub ComputeDifferenceScore(ByRef Scores As TslsDefinitions.P2ScoreType)
        '=============================================================================================
        'Score statistic for the difference of two proportions.
        '=============================================================================================
        Dim A1, B1, C1, D1, ColTotal, UU1, UU2, U, STDA, STDB As Double
        Dim A, B, C, D, Num, BB, TT_1, Temps, Angle, PSAv, P1Tilde As Double
        Dim vS1, vS2, VarTotal, Temp4, Bhat, S1, S2, CC, Root1, Root2 As Double
        A1 = Scores.T.V11
        C1 = Scores.T.V01
        B1 = Scores.T.V10
        D1 = Scores.T.V00
        ColTotal = A1 + C1
        UU1 = A1 + B1
        UU2 = C1 + D1
        U = UU1 + UU2         'sum the marginals
        STDA = A1 / UU1
        STDB = C1 / UU2
        ' The aggregate update runs only when the table's own NFlag is 0; that field is separate
        ' from Scores.NFlag, which selects the variant below.
        If Scores.T.NFlag = 0 Then
            Call Evaluator.UpdateAggregateTotals(Scores.T)
        End If
        ' With one observation or none, the statistic is set to 0 in the Else branch.
        If U > 1 Then
            'Coefficients of the cubic likelihood equation
            A = U
            B = A + A + A
            C = (U + UU2) * Scores.Delta - ColTotal - U
            D = (UU2 * Scores.Delta - U - C1 - C1) * Scores.Delta + ColTotal
            Num = Scores.Delta * (1 - Scores.Delta) * C1
            ' BB and TT_1 are the two quantities of the trigonometric cubic formula. BB becomes
            ' the square root of |(C/B)^2 - D/B|, TT_1 becomes (C/B)^3 - D*C/(6U^2) + Num/(2U),
            ' and the root is 2*BB*cos(Angle) - C/B.
            BB = C / B
            TT_1 = BB * BB * BB
            BB = BB * BB - D / B
            BB = Math.Sqrt(Math.Abs(BB))
            TT_1 = TT_1 - D * C / 6 / A / A + Num / (A + A)
            ' BB takes the sign of TT_1, as the trigonometric formula requires.
            If TT_1 < 0 Then BB = -BB
            ' When BB is 0 the ratio TT_1/BB^3 is undefined, so the arccosine argument is fixed at
            ' 0.
            If BB <> 0 Then
                Temps = TT_1 / BB / BB / BB
                Angle = (1 / 3) * (3.14159265358979 + SpecialFunctions.ArcCos(Temps))
            Else
                Temps = 0
                Angle = (1 / 3) * (3.14159265358979 + SpecialFunctions.ArcCos(Temps))
            End If
            PSAv = 2 * BB * Math.Cos(Angle) - C / B
            ' Both restricted proportions are clamped into [0,1] before the variances are formed.
            If PSAv > 1 Then PSAv = 1
            If PSAv < 0 Then PSAv = 0
            P1Tilde = PSAv + Scores.Delta

            If P1Tilde > 1 Then P1Tilde = 1
            If P1Tilde < 0 Then P1Tilde = 0

            'saving restricted estimates of p1 and p2
            Scores.P2T = PSAv
            Scores.P1T = P1Tilde
            vS1 = Scores.P1T * (1 - Scores.P1T) / UU1
            vS2 = Scores.P2T * (1 - Scores.P2T) / UU2
            ' NFlag 0 gives the plain score statistic, 1 inflates the variance by U/(U-1) and 2
            ' adds a skewness correction; any other value leaves DY as it was on entry.
            Select Case Scores.NFlag
                Case 0
                    ' Continuing the Delta=0 example: vS1=vS2=0.02475, VarTotal=0.2225 and
                    ' DY=(0.6-0.3-0)/0.2225=1.35.
                    VarTotal = Math.Sqrt(Math.Abs(vS1 + vS2))
                    If VarTotal <= 0 Then VarTotal = 1
                    Scores.DY = (STDA - STDB - Scores.Delta) / VarTotal

                Case 1  'yates
                    VarTotal = Math.Sqrt(Math.Abs(vS1 + vS2) * (U / (U - 1)))
                    If VarTotal <= 0 Then VarTotal = 1
                    Scores.DY = (STDA - STDB - Scores.Delta) / VarTotal

                Case 2
                    VarTotal = Math.Sqrt(Math.Abs(vS1 + vS2))
                    If VarTotal <= 0 Then VarTotal = 1
                    Temp4 = (STDA - STDB - Scores.Delta) / VarTotal
                    ' With zero variance the correction factor is 0, so Bhat is 0 and the
                    ' quadratic below reduces to DY=Temp4.
                    If Math.Abs(vS1 + vS2) > 0 Then
                        VarTotal = Math.Abs(vS1 + vS2) ^ -1.5
                    Else
                        VarTotal = 0
                    End If
                    'The third order correction term
                    Bhat = vS1 * (1 - 2 * P1Tilde) / UU1 - vS2 * (1 - 2 * PSAv) / UU2
                    Bhat = VarTotal * Bhat / 6
                    S1 = -Bhat
                    S2 = -1
                    CC = Temp4 + Bhat
                    ' As in ComputeRatioScore, the root of -Bhat*x^2 - x + (Temp4+Bhat) = 0 that
                    ' lies nearer the uncorrected Temp4 becomes DY.
                    Call SolveQuadratic(S1, S2, CC, Root1, Root2)
                    ' roots of quadratic equation
                    If Math.Abs(Root1 - Temp4) < Math.Abs(Root2 - Temp4) Then
                        Scores.DY = Root1
                    Else
                        Scores.DY = Root2
                    End If
            End Select
        Else
            Scores.DY = 0
        End If
    End Sub
    ''' <summary>
    ''' Sets RSum to the probability, under nuisance value ParamValue, of all tables with row totals
    ''' Scores.T.N1 and Scores.T.N2 whose statistic is at least as extreme as the observed one.
    ''' Use_Sfg picks the statistic: 0 for the difference, any other value for the ratio.
    ''' </summary>
    Public Sub ComputeExactSums(ByRef Use_Sfg As Integer, ByRef ParamValue As Double, ByRef Scores As TslsDefinitions.P2ScoreType)
        Dim J As Integer
        Dim K As Object
        Dim Trial As TslsDefinitions.P2ScoreType
        ' T.NFlag is cleared so the aggregate update runs before N1 and N2 are read below.
        Scores.T.NFlag = 0
        Call Evaluator.UpdateAggregateTotals(Scores.T)
        If Use_Sfg = 0 Then
            '--------------------------------------------------------------------------------
            'Difference: score statistic of the observed table.
            ComputeDifferenceScore(Scores)
            ' DX keeps the observed statistic; every trial table carries it and is compared
            ' against it.
            Scores.DX = Scores.DY
            ' A ParamValue of -2 means the observed table's restricted estimates serve as Pi1 and
            ' Pi2. Any other value is taken as Pi2, with Pi1 = Pi2 + Delta, and both are clamped
            ' to [0,1]. Example: ParamValue 0.3 with Delta 0.8 gives Pi2=0.3 and Pi1=1.1, clamped
            ' to 1.
            If ParamValue = -2 Then
                Scores.Pi1 = Scores.P1T
                Scores.Pi2 = Scores.P2T
            Else
                Scores.Pi2 = ParamValue
                If Scores.Pi2 > 1 Then Scores.Pi2 = 1
                If Scores.Pi2 < 0 Then Scores.Pi2 = 0
                Scores.Pi1 = ParamValue + Scores.Delta
                If Scores.Pi1 > 1 Then Scores.Pi1 = 1
                If Scores.Pi1 < 0 Then Scores.Pi1 = 0
            End If
        Else
            '------------------------------------------------------------------------------------------------
            'Ratio: score statistic of the observed table.
            ComputeRatioScore(Scores)
            Scores.DX = Scores.DY
            If ParamValue = -2 Then
                Scores.Pi1 = Scores.P1T
                Scores.Pi2 = Scores.P2T
            Else
                ' Here Pi1 = Pi2*Ratio; ParamValue 0.4 with Ratio 3 gives 1.2, which is clamped to
                ' 1.
                Scores.Pi2 = ParamValue
                If Scores.Pi2 > 1 Then Scores.Pi2 = 1
                If Scores.Pi2 < 0 Then Scores.Pi2 = 0
                Scores.Pi1 = ParamValue * Scores.Ratio
                If Scores.Pi1 > 1 Then Scores.Pi1 = 1
                If Scores.Pi1 < 0 Then Scores.Pi1 = 0
            End If
        End If
        ' The logs are computed once for all tables; -999999 stands for the log of zero when a
        ' probability is 0 or 1.
        If Scores.Pi1 > 0 Then Scores.LPi1 = Math.Log(Scores.Pi1) Else Scores.LPi1 = -999999
        If Scores.Pi2 > 0 Then Scores.LPi2 = Math.Log(Scores.Pi2) Else Scores.LPi2 = -999999
        If Scores.Pi1 < 1 Then Scores.LQi1 = Math.Log(1 - Scores.Pi1) Else Scores.LQi1 = -999999
        If Scores.Pi2 < 1 Then Scores.LQi2 = Math.Log(1 - Scores.Pi2) Else Scores.LQi2 = -999999

        ' CInt rounds the row totals to whole counts for the loops.
        Dim N1 As Integer = CInt(Scores.T.N1)
        Dim N2 As Integer = CInt(Scores.T.N2)
        Scores.RSum = 0
        ' Every table with J of N1 and K of N2 successes is scored, (N1+1)*(N2+1) tables in all,
        ' or 121 for N1=N2=10. The grid and Brent searches repeat this whole loop at every point
        ' they evaluate.
        For J = 0 To N1
            For K = 0 To N2
                ' Trial is assigned from Scores before each table, so it carries the observed DX
                ' and the Pi and log values set above, and then takes the new cells.
                Trial = Scores
                Trial.T.V11 = J
                Trial.T.V01 = CDbl(K)
                Trial.T.V10 = N1 - J
                Trial.T.V00 = CDbl(N2 - K)
                '------------------------------------------------------------------------------------
                'Compute the score statistic of this table.
                Trial.T.NFlag = 0
                Call Evaluator.UpdateAggregateTotals(Trial.T)
                If Use_Sfg = 0 Then
                    ComputeDifferenceScore(Trial)
                Else
                    ComputeRatioScore(Trial)
                End If
                ' A table joins the critical region when its absolute statistic is at least the
                ' observed one, with 1e-10 of slack so that equal values still count after
                ' rounding; this makes RSum a two-sided tail.
                If Math.Abs(Trial.DX) <= Math.Abs(Trial.DY) + 0.0000000001 Then
                    'The table belongs to the critical region.
                    Call ComputeFY(Trial)
                    'Sum the probabilities of all tables in the critical region
                    Scores.RSum = Scores.RSum + Trial.FY
                End If
            Next K
        Next J
    End Sub
    Public Sub ComputeFY(ByRef Scores As TslsDefinitions.P2ScoreType)
        Dim CA, CB, CC As Double
        Dim N, X As Double
        'Calculates the probability of the table from the two binomial log-likelihoods.
        N = Int(Scores.T.N1)
        X = Int(Scores.T.V11)
        CA = ComputeLogPart(N, Scores.Pi1, Scores.LPi1, Scores.LQi1, X)

        N = Int(Scores.T.N2)
        X = Int(Scores.T.V01)
        CB = ComputeLogPart(N, Scores.Pi2, Scores.LPi2, Scores.LQi2, X)
        CC = CA + CB
        If CC < 0 Then
            Scores.FY = Math.Exp(CC)
        Else
            Scores.FY = 1
        End If
    End Sub

    Public Sub ComputeTestStatistic(ByRef Flag As Integer, ByRef V11 As Double, ByRef V10 As Double, ByRef V01 As Double, ByRef V00 As Double, ByRef Value As Double, ByRef TS As Double, ByRef Prob As Double)
        '=============================================================================================
        'Test statistic for comparing two proportions; Value is the hypothesized difference,
        'ratio or odds ratio.
        '----------------------------------------------------------------------------------------------
        Dim IErr As Integer
        Dim Scores As TslsDefinitions.P2ScoreType
        Dim ResultTemp As Double
        Dim Coef(4) As Double
        Dim Roots(4) As Double
        Dim Ambig(4) As Double
        Dim I, J, NRoots As Integer
        Dim RowOne, RowTwo, d1, d2, U As Double
        Dim Result5, PigsPost, PCenter, Prior, Q1, Q2, Var1, Temp, SE, Denom As Double
        ' RowOne and RowTwo are the group sizes and d1 and d2 the observed proportions; a Flag
        ' that no case matches leaves TS as it was passed in, and only Flag 8 writes Prob.
        RowOne = V11 + V10         'Rowtot1
        RowTwo = V01 + V00         'Rowtot2
        d1 = V11 / RowOne
        d2 = V01 / RowTwo
        U = RowOne + RowTwo          'n

        '-------------------------------------------------------------------------------------------
        Select Case Flag
            ' Flag 0 gives the unpooled Wald statistic for the difference minus Value; it needs a
            ' success in each group, otherwise TS is the marker. Example: 6/10 against 3/10 with
            ' Value 0 give Denom=sqrt(0.045)=0.212 and TS=1.41.
            Case 0
                Temp = d1 - d2 - Value
                If V11 > 0 And V01 > 0 Then
                    Denom = Math.Sqrt(d1 * (1 - d1) / RowOne + d2 * (1 - d2) / RowTwo)
                    TS = Temp / Denom
                Else
                    TS = -1.7E+308
                End If
            Case 1
                'Continuity correction
                Temp = d1 - d2
                If V11 > 0 And V01 > 0 Then
                    Denom = Math.Sqrt(d1 * (1 - d1) / RowOne + d2 * (1 - d2) / RowTwo)
                    ' The half-count correction 0.5*(1/RowOne+1/RowTwo) is added when Value is
                    ' positive and subtracted otherwise. Example: 6/10 against 3/10 with Value 0
                    ' subtract 0.1, giving TS=0.2/0.212=0.94.
                    If Value > 0 Then
                        TS = (Temp - Value + 0.5 * (1 / RowOne + 1 / RowTwo)) / Denom
                    Else
                        TS = (Temp - Value - 0.5 * (1 / RowOne + 1 / RowTwo)) / Denom
                    End If
                Else
                    TS = -1.7E+308
                End If

            ' The hundreds digit selects the variant: 3, 103 and 203 map to NFlag 0, 1 and 2 of
            ' ComputeDifferenceScore, and 19/119/219 and 20/120 follow the same rule below.
            Case 3, 103, 203
                'Score test of the difference
                Scores.T.V11 = V11
                Scores.T.V10 = V10
                Scores.T.V01 = V01
                Scores.T.V00 = V00
                Scores.Delta = Value
                Select Case Flag
                    Case 3
                        Scores.NFlag = 0
                    Case 103 'yates
                        Scores.NFlag = 1
                    Case 203
                        Scores.NFlag = 2
                End Select
                ComputeDifferenceScore(Scores)
                TS = Scores.DY

            Case 7
                'Ratio test statistic
                Prior = 1 / Value
                NRoots = 2
                Coef(3) = U * Prior
                Coef(2) = -((V11 + RowTwo) * Prior + V01 + RowOne)
                Coef(1) = V11 + V01
                RationalFunctions.SolveEigenSystem(1, NRoots, 0.0000000001, Coef, Roots, Ambig, IErr)
                J = 0
                ' Result5 starts at 100, above any possible distance (at most 2), so the first
                ' acceptable root is always taken. J stays 0 when no root lies in [0,1] with
                ' |Ambig| below 1e-7 and a second proportion inside (0,1).
                Result5 = 100
                For I = 1 To NRoots
                    If 0 <= Roots(I) And Roots(I) <= 1 And Math.Abs(Ambig(I)) < 0.0000001 Then
                        PCenter = Roots(I) * Prior
                        If 0 < PCenter And PCenter < 1 Then
                            ResultTemp = Math.Abs(d1 - Roots(I)) + Math.Abs(d2 - Roots(I) * Prior)
                            'Select the root closest to the sample proportions.
                            If Result5 > ResultTemp Then
                                Result5 = ResultTemp
                                J = I
                            End If
                        End If
                    End If
                Next I
                If J > 0 Then
                    PigsPost = Roots(J)
                    PCenter = PigsPost * Prior
                    Q1 = 1 - PigsPost
                    Q2 = 1 - PCenter
                    ' Var1 sums the two restricted ratios q/(n*p); the statistic is the second
                    ' group's residual V01 - RowTwo*PCenter, scaled by Q2, Prior and the standard
                    ' error.
                    Var1 = Q1 / (RowOne * PigsPost) + Q2 / (RowTwo * PCenter)
                    Temp = 1 / (Prior * Prior * Var1)
                    SE = Math.Sqrt(Math.Abs(Temp))
                    Denom = (V01 - RowTwo * PCenter) / Q2
                    TS = Denom / (Prior * SE)
                Else
                    TS = -1.7E+308
                End If
            ' Flag 8 finds the same restricted root as Flag 7, and also returns in Prob a skewness
            ' term built like U_0 in ComputeRatioScore.
            Case 8
                Prior = 1 / Value
                NRoots = 2
                Coef(3) = U * Prior
                Coef(2) = -((V11 + RowTwo) * Prior + V01 + RowOne)
                Coef(1) = V11 + V01
                RationalFunctions.SolveEigenSystem(1, NRoots, 0.0000000001, Coef, Roots, Ambig, IErr)
                J = 0
                Result5 = 100
                For I = 1 To NRoots
                    If 0 <= Roots(I) And Roots(I) <= 1 And Math.Abs(Ambig(I)) < 0.0000001 Then
                        PCenter = Roots(I) * Prior
                        If 0 < PCenter And PCenter < 1 Then
                            ResultTemp = Math.Abs(d1 - Roots(I)) + Math.Abs(d2 - Roots(I) * Prior)
                            If Result5 > ResultTemp Then
                                Result5 = ResultTemp
                                J = I
                            End If
                        End If
                    End If
                Next I
                If J > 0 Then
                    PigsPost = Roots(J)
                    PCenter = PigsPost * Prior
                    Q1 = 1 - PigsPost
                    Q2 = 1 - PCenter
                    Var1 = Q1 / (RowOne * PigsPost) + Q2 / (RowTwo * PCenter)
                    Temp = 1 / (Prior * Prior * Var1)
                    SE = Math.Sqrt(Math.Abs(Temp))
                    'Second order Correction.
                    Prob = Q2 * (Q2 - PCenter) / (RowTwo * PCenter) ^ 2
                    Prob = Prob - Q1 * (Q1 - PigsPost) / (RowOne * PigsPost) ^ 2
                    Prob = Prob * Var1 ^ -1.5
                    ' The root checks keep both restricted proportions positive and PCenter below
                    ' 1, so for non-empty rows Var1 and Temp are positive and SE equals
                    ' sqrt(Temp); TS then reduces to (V01 - RowTwo*PCenter)/Temp.
                    Denom = (V01 - RowTwo * PCenter) / SE
                    TS = Denom / Math.Sqrt(Temp)
                Else
                    TS = -1.7E+308
                End If

            Case 19, 119, 219
                'Score test of the ratio
                Scores.T.V11 = V11
                Scores.T.V10 = V10
                Scores.T.V01 = V01
                Scores.T.V00 = V00
                Scores.Ratio = Value
                Select Case Flag
                    Case 19
                        Scores.NFlag = 0
                    Case 119 'yates
                        Scores.NFlag = 1
                    Case 219
                        Scores.NFlag = 2
                End Select
                ComputeRatioScore(Scores)
                TS = Scores.DY
            Case 20, 120
                'Score test of the odds ratio
                Scores.T.V11 = V11
                Scores.T.V10 = V10
                Scores.T.V01 = V01
                Scores.T.V00 = V00
                Scores.OddsRatio = Value
                Select Case Flag
                    Case 20
                        Scores.NFlag = 0
                    Case 120 'yates
                        Scores.NFlag = 1
                End Select
                ComputeOddsRatioScore(Scores)
                TS = Scores.DY
        End Select
    End Sub
    Public Function ComputeLogPart(ByRef N As Double, ByRef Pi As Double, ByRef LPi As Double, ByRef LQi As Double, ByRef X As Double) As Double
        'Log of the binomial probability of X successes in N trials.
        Dim LogBinom, LogTerms, Result As Double
        ' An empty row contributes log 1 = 0. With Pi at 0 only zero successes are possible, and
        ' with Pi at 1 only N successes; any other count gets -999999, which ComputeFY turns into
        ' a probability that underflows to 0.
        If N <= 0 Then
            Result = 0
        ElseIf Pi <= 0 Then
            If X <= 0 Then
                Result = 0
            Else
                Result = -999999
            End If
        ElseIf Pi >= 1 Then
            If X >= N Then
                Result = 0
            Else
                Result = -999999
            End If
        Else
            ' LPi and LQi are the caller's precomputed logs of Pi and 1-Pi, so Pi itself only
            ' selects the branch. Example: N=10, X=6 and Pi=0.5 give LogTerms = 10*ln 0.5 = -6.93.
            LogBinom = Evaluator.LogBinomialTerm(N, X)
            LogTerms = X * LPi + (N - X) * LQi
            Result = LogBinom + LogTerms
        End If
        Return Result
    End Function
    Public Sub ComputeCorrection(ByRef Flag As Integer, ByRef Value As Double, ByRef A As Double, ByRef B As Double, ByRef C As Double, ByRef D As Double, ByRef X2 As Double, ByRef E2 As Double)
        '=============================================================================================
        'Chi-square statistic for a hypothesized ratio, with an optional third order term.
        '=============================================================================================
        Dim Expected, ColOne, ColTwo, RowOne, RowTwo, Total, P, Q, Ratio, Q2, Info, Skew As Double
        Dim A0 As Double = A
        Dim C0 As Double = C
        RowOne = A + B
        RowTwo = C + D
        ' ColOne and ColTwo are built as one row's total plus the other row's first cell: A+B+C
        ' and C+D+A.
        ColOne = RowOne + C0
        ColTwo = RowTwo + A0
        Total = RowOne + RowTwo
        ' P is the minus-sign root of Total*x^2 - (Value*ColOne + ColTwo)*x + Value*(A+C) = 0.
        ' Example: A=6, B=4, C=3, D=7 and Value 1 give 20x^2 - 29x + 9 = 0, so P=0.45 and Q=0.55.
        P = Value * ColOne + ColTwo
        P = P - Math.Sqrt(Math.Abs((Value * ColOne + ColTwo) ^ 2 - 4 * Value * Total * (A0 + C0)))
        P = P / (2 * Total)
        Q = 1 - P
        Expected = RowOne * P
        ' X2 is the squared deviation of A from its expected count, divided by Expected*Q when
        ' both are positive; in the example, (6-4.5)^2/(4.5*0.55)=0.909.
        X2 = A0 - Expected
        If Expected > 0 And Q > 0 Then
            X2 = X2 * X2 / (Expected * Q)
        Else
            X2 = X2 * X2
        End If
        ' The factor 1 + RowOne*(Value-P)/(RowTwo*Q) scales X2; in the example it is 2, giving
        ' X2=1.82.
        If Q > 0 Then
            X2 = X2 * (1 + RowOne * (Value - P) / (RowTwo * Q))
        Else
            X2 = X2 * (1 + RowOne * (Value - P))
        End If
        ' E2 is written only for Flag 1 with P strictly inside (0,1); otherwise the caller's E2 is
        ' left unchanged. It combines the information Info and the skewness Skew as
        ' Info^-1.5*Skew.
        If Flag = 1 And P > 0 And P < 1 Then
            Ratio = P / Value
            Q2 = 1 - Ratio
            Info = Q / (RowOne * P) + Q2 / (RowTwo * Ratio)
            Skew = Q * (Q - P) / (RowOne * P) ^ 2
            Skew = Skew - Q2 * (Q2 - Ratio) / (RowTwo * Ratio) ^ 2
            E2 = (1 / Info) ^ 1.5 * Skew
        End If
    End Sub
    ''' <summary>
    ''' Copies the options into ParamValue slots of Dp.Scores, blanks the result rows, and then
    ''' calls ProbabilityBounds.FillHypothesisResults once per requested code. Which codes run
    ''' depends only on option flags, and every call receives the same Scores, table and Owner.
    ''' </summary>
    Public Sub FillHypothesisTable(ByRef Dp As LogLinearModels.AnalysisOptions, ByVal Owner As ZENDEZO.PanelFrm)
        'Computes the test statistics and probabilities of each requested hypothesis test.
        Dim SaveP1, SaveP2, SaveDelta As Double
        Dim I As Integer
        Call Evaluator.UpdateAggregateTotals(Dp.Scores)
        ' The slot numbers do not follow the field order: P1 goes to slot 1, P2 to slot 4 and
        ' Delta to slot 7, and these are the three slots that the lower-tail and correction blocks
        ' swap out.
        Dp.Scores.ParamValue1 = Dp.P1
        Dp.Scores.ParamValue4 = Dp.P2
        Dp.Scores.ParamValue7 = Dp.Delta
        Dp.Scores.ParamValue3 = Dp.TestVar
        Dp.Scores.ParamValue6 = Dp.CIVar
        Dp.Scores.ParamValue9 = Dp.Ratio
        Dp.Scores.ParamValue8 = Dp.OddsRatio
        Dp.Scores.ParamValue2 = Dp.AddFib
        Dp.Scores.ParamValue5 = Dp.AddFra
        ' Rows 1 to NumHyps get the common Alpha and marker values, so any row that no code fills
        ' stays marked missing.
        For I = 1 To Dp.NumHyps
            Dp.HypoTestTable(I).Alpha = Dp.Alpha
            Dp.HypoTestTable(I).Prob = -1.7E+308
            Dp.HypoTestTable(I).Ts = -1.7E+308
            Dp.HypoTestTable(I).Value = -1.7E+308
        Next I

        ' Codes 1, 5, 9, 10, 13 and 16 run on every call, whatever the options.
        Call ProbabilityBounds.FillHypothesisResults(1, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        Call ProbabilityBounds.FillHypothesisResults(5, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        Call ProbabilityBounds.FillHypothesisResults(9, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        Call ProbabilityBounds.FillHypothesisResults(10, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        Call ProbabilityBounds.FillHypothesisResults(13, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        Call ProbabilityBounds.FillHypothesisResults(16, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)

        ' Code 21 needs exact probabilities with listing, point or cumulative output, and at least
        ' one of the four correction or scores options set to 1.
        If (Dp.ExactProbabilities And Dp.List) <> 0 AndAlso (Dp.PointProbs Or Dp.CumProbs) <> 0 AndAlso (Dp.CCorER = 1 Or Dp.CCorKP = 1 Or Dp.CCorRisk = 1 Or Dp.MethodOfScores = 1) Then
            Call ProbabilityBounds.FillHypothesisResults(21, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        End If

        ' Code 24 needs asymptotic probabilities together with at least one of the lower-tail,
        ' correction or YesFm options.
        If Dp.ProbAsy <> 0 AndAlso (Dp.LowerTail Or Dp.CCor Or Dp.YesFm) <> 0 Then
            Call ProbabilityBounds.FillHypothesisResults(24, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
        End If

        ' Everything in this block depends on Yesna. Within the YesFm part, point and cumulative
        ' output each call three codes, asymptotic output calls two, and each chosen exact option
        ' adds one more code.
        If Dp.Yesna <> 0 Then
            If Dp.YesFm <> 0 Then
                If Dp.PointProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(41, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(49, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(55, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.PointKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(43, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(69, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(70, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.CumProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(42, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(52, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(58, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.CumKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(71, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(44, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(72, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.ProbAsy <> 0 Then
                    If Dp.ShowAsymptotic <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(81, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        Call ProbabilityBounds.FillHypothesisResults(82, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.AsyKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(91, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.AsyER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(92, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
            End If
            If Dp.LowerTail <> 0 Then
                ' The base P1, P2 and Delta slots are saved before the lower-tail passes, so they
                ' can be put back after both passes.
                SaveP1 = Dp.Scores.ParamValue1
                SaveP2 = Dp.Scores.ParamValue4
                SaveDelta = Dp.Scores.ParamValue7
                ' The first lower-tail pass runs with the ZP values and codes below 100.
                Dp.Scores.ParamValue1 = Dp.ZP1
                Dp.Scores.ParamValue4 = Dp.ZP2
                Dp.Scores.ParamValue7 = Dp.ZDelta
                If Dp.PointProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(37, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(50, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(56, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.PointKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(39, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(65, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(66, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.CumProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(38, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(53, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(59, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.CumKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(67, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(40, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(68, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.ProbAsy <> 0 Then
                    If Dp.ShowAsymptotic <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(83, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        Call ProbabilityBounds.FillHypothesisResults(84, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.AsyKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(93, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.AsyER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(94, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                ' The second pass uses the alternative ZP values; each of its codes is the
                ' matching first-pass code plus 100.
                Dp.Scores.ParamValue1 = Dp.ZP1Alt
                Dp.Scores.ParamValue4 = Dp.ZP2Alt
                Dp.Scores.ParamValue7 = Dp.ZDeltaAlt
                If Dp.PointProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(137, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(150, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(156, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.PointKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(139, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(165, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(166, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.CumProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(138, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(153, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(159, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.CumKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(167, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(140, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(168, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.ProbAsy <> 0 Then
                    If Dp.ShowAsymptotic <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(183, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        Call ProbabilityBounds.FillHypothesisResults(184, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.AsyKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(193, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.AsyER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(194, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                ' Restoring the saved slots matters because the correction block and the AOCervSD
                ' block read them next.
                Dp.Scores.ParamValue1 = SaveP1
                Dp.Scores.ParamValue4 = SaveP2
                Dp.Scores.ParamValue7 = SaveDelta
            End If
            If Dp.CCor <> 0 Then
                ' The same pattern applies to the continuity-corrected values: first the CC set,
                ' then the alternative set with codes raised by 100, then the base values
                ' restored.
                SaveP1 = Dp.Scores.ParamValue1
                SaveP2 = Dp.Scores.ParamValue4
                SaveDelta = Dp.Scores.ParamValue7
                Dp.Scores.ParamValue1 = Dp.CCP1
                Dp.Scores.ParamValue4 = Dp.CCP2
                Dp.Scores.ParamValue7 = Dp.CCDelta
                If Dp.PointProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(33, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(51, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(57, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.PointKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(35, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(61, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(62, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.CumProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(34, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(54, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(60, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.CumKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(63, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(36, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(64, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.ProbAsy <> 0 Then
                    If Dp.ShowAsymptotic <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(85, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        Call ProbabilityBounds.FillHypothesisResults(86, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.AsyKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(95, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.AsyER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(96, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                ' The alternative corrected values drive codes 133 to 196, each 100 above its
                ' first-pass counterpart.
                Dp.Scores.ParamValue1 = Dp.CCP1Alt
                Dp.Scores.ParamValue4 = Dp.CCP2Alt
                Dp.Scores.ParamValue7 = Dp.CCDeltaAlt
                If Dp.PointProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(133, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(151, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(157, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.PointKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(135, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(161, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.PointRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(162, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.CumProbs <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(134, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(154, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(160, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.CumKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(163, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(136, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.CumRisk <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(164, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                If Dp.ProbAsy <> 0 Then
                    If Dp.ShowAsymptotic <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(185, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        Call ProbabilityBounds.FillHypothesisResults(186, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.ExactProbabilities <> 0 Then
                        If Dp.AsyKP <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(195, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                        If Dp.AsyER <> 0 Then
                            Call ProbabilityBounds.FillHypothesisResults(196, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                        End If
                    End If
                End If
                Dp.Scores.ParamValue1 = SaveP1
                Dp.Scores.ParamValue4 = SaveP2
                Dp.Scores.ParamValue7 = SaveDelta
            End If
        End If
        ' The AOCervSD codes sit outside the Yesna block and run with the restored base slot
        ' values; unlike the blocks above, its point and cumulative base codes also need
        ' ShowAsymptotic.
        If Dp.AOCervSD <> 0 Then
            If Dp.PointProbs <> 0 Then
                If Dp.ShowAsymptotic <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(45, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(73, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(74, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                End If
                If Dp.ExactProbabilities <> 0 Then
                    If Dp.PointKP <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(47, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.PointER <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(75, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.PointRisk <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(76, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                End If
            End If
            If Dp.CumProbs <> 0 Then
                If Dp.ShowAsymptotic <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(77, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(46, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(78, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                End If
                If Dp.ExactProbabilities <> 0 Then
                    If Dp.CumKP <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(79, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.CumER <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(48, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.CumRisk <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(80, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                End If
            End If
            If Dp.ProbAsy <> 0 Then
                If Dp.ShowAsymptotic <> 0 Then
                    Call ProbabilityBounds.FillHypothesisResults(87, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    Call ProbabilityBounds.FillHypothesisResults(88, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                End If
                If Dp.ExactProbabilities <> 0 Then
                    If Dp.AsyKP <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(89, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                    If Dp.AsyER <> 0 Then
                        Call ProbabilityBounds.FillHypothesisResults(90, Dp.LowerTail, Dp.CCor, Dp.YesFm, Dp.YesFa, Dp.Scores, Dp.HypoTestTable, Owner)
                    End If
                End If
            End If
        End If

    End Sub
End Module
End Namespace
