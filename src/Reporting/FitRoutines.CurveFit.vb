' Prepares data, parses a model formula and computes fit statistics for curve fitting, plus the
' plot values drawn from a fitted curve. The row loaders read each shown row, apply a numbered
' forward transform to X and Y, and track raw and transformed ranges; the grouped loader also
' splits rows by a group variable and builds a pooled group 0. The formula parser turns the model
' text into a postfix list of coded items, and the stack evaluator applies one coded operator or
' function at a time to a numeric stack. The statistics routines copy a packed symmetric matrix,
' factor it in place with the Cholesky routine and then call the solver once per parameter, so
' factoring must come before solving. The value -1.7E+308 marks a missing or invalid number
' throughout and is passed through transforms and operators instead of raising errors, and
' BackTransformY undoes ForwardTransformX code by code.
Namespace Reporting
''' <summary>
''' Holds shared routines only and declares no fields, so every piece of state lives in the records
''' and arrays the callers pass in by reference.
''' </summary>
Module FitRoutines

    ''' <summary>
    ''' Solves (L·Lᵀ)x = t in place in Tupper, where SSCP holds the row-packed lower factor L left
    ''' by CholeskyDecompose: element (row M, column N ≤ M) sits at M(M-1)/2+N and the diagonal of
    ''' row N at N(N+1)/2. A forward pass divides L out row by row, then a backward pass applies Lᵀ
    ''' from the last row up. Components whose FBnd is not positive are multiplied by zero instead
    ''' of divided, so fixed parameters come out as 0. FpSd is only scratch and leaves holding the
    ''' last reciprocal used.
    ''' </summary>
    Public Sub SolveCholesky(ByRef b As Integer, ByRef bm1 As Integer, ByRef FpSd As Double, ByRef FBnd() As Double, ByRef SSCP() As Double, ByRef Tupper() As Double)
        Dim vp As Integer
        Dim II As Integer
        Dim MA As Integer
        Dim JJ As Integer
        Dim Lp As Integer
        Dim I As Integer

        'SOLVES THE SET OF SIMULTANEOUS EQUATIONS "SSCP * A = X'Y" FOR THE SOLUTION
        'VECTOR "A" (SAVED IN THE "TUPPER" ARRAY) BY FORWARD AND BACK SUBSTITUTION
        'ON THE PACKED TRIANGULAR FACTOR HELD IN SSCP

        If FBnd(1) > 0.0# Then
            ' SSCP(1) is L(1,1), so the first forward step is just t(1)/L(1,1).
            FpSd = 1.0# / SSCP(1)
        Else
            FpSd = 0.0#
        End If

        Tupper(1) = (Tupper(1) * FpSd)
        '
        If (b <> 1) Then

            ' II walks the packed array in storage order: it starts on (1,1), and each row MA
            ' first steps across (MA,1)..(MA,MA-1), then lands on the diagonal (MA,MA).
            II = 1

            For MA = 2 To b

                vp = (MA - 1)

                ' Checks for a cancel request every 50 rows so a large solve can be interrupted.
                If MA Mod 50 = 0 Then ChartHelpers.PollForCancel()

                For JJ = 1 To vp

                    II = (II + 1)
                    ' Forward substitution: subtracts L(MA,JJ)·y(JJ) for each earlier component,
                    ' all of which are already solved.
                    Tupper(MA) = (Tupper(MA) - (SSCP(II) * Tupper(JJ)))
                Next
                ' II now equals MA(MA+1)/2, the diagonal of row MA; for MA = 2 the inner steps
                ' visit position 2 and this step reaches 3.
                II = (II + 1)
                If (FBnd(MA) <= 0.0#) Then
                    FpSd = 0.0#
                Else
                    FpSd = 1.0# / SSCP(II)
                End If
                '
                Tupper(MA) = Tupper(MA) * FpSd
                '
            Next MA

            ' One more cancel check after the forward pass, since rows below 50 never trigger the
            ' periodic one.
            ChartHelpers.PollForCancel()
            '
        End If
        '
        If (FBnd(b) <= 0.0#) Then
            FpSd = 0.0#
        Else
            ' bm1 is read as the packed position of the last diagonal, b(b+1)/2 for b parameters
            ' (6 when b = 3); the forward pass already divided y(b) by L(b,b), and this second
            ' division is the first back-substitution step.
            FpSd = 1.0# / SSCP(bm1)
        End If

        ' When b = 1 both loops are skipped and Tupper(1) is divided by SSCP(1) twice, giving
        ' t/L11², which is t/a11 for a 1×1 matrix.
        Tupper(b) = (Tupper(b) * FpSd)

        ' Example with A = [[4,2],[2,5]] factored to SSCP = (2,1,2) and t = (1,0): the forward
        ' pass gives y1 = 0.5 and y2 = (0 - 1·0.5)/2 = -0.25; then x2 = -0.25/2 = -0.125 and x1 =
        ' (0.5 + 0.125)/2 = 0.3125, the first column of A⁻¹ = (5,-2)/16.
        If (b <> 1) Then
            '
            For MA = b To 2 Step -1
                vp = (MA - 1)
                If MA Mod 50 = 0 Then ChartHelpers.PollForCancel()
                ' MA·(MA-1) is always even, so dividing by 2 gives an exact integer: the position
                ' just before row MA, so II+Lp addresses (MA,Lp); the same value is also the
                ' diagonal of row MA-1.
                II = ((MA * vp) / 2)
                For Lp = 1 To vp
                    I = (II + Lp)
                    ' Once x(MA) is final, its contribution L(MA,Lp)·x(MA) is removed from every
                    ' earlier component.
                    Tupper(Lp) = (Tupper(Lp) - (Tupper(MA) * SSCP(I)))
                Next Lp
                ' x(MA-1) is divided by L(MA-1,MA-1) only after all later components have been
                ' subtracted from it, which the descending loop guarantees.
                If (FBnd(vp) <= 0.0#) Then
                    FpSd = 0.0#
                Else
                    FpSd = 1.0# / SSCP(II)
                End If
                '
                Tupper(vp) = (Tupper(vp) * FpSd)
                '
            Next MA
            '
        End If

    End Sub

    ''' <summary>
    ''' Evaluates the fitted model at XValue into row Row of Pa, converts it to plot units and
    ''' widens TupB's Y plot range to include it; when ShowLimits is 1 it also stores lower and
    ''' upper confidence limits for that row. Limits are built on the fitted scale as yhat ±
    ''' TV·standard error and only then back-transformed, so they depend on Grp.TV from the
    ''' statistics step and on the standard error returned by CurveModels.ComputeStdError.
    ''' </summary>
    Public Sub UpdatePlotPoint(ByRef Row As Integer, ByVal ShowLimits As Integer, ByRef XValue As Double, ByRef Pa As RegressionModule.FuncDataType, ByRef TupB As RegressionModule.CFitType, ByRef Grp As RegressionModule.CFGroupType)
        Dim PredVal As RegressionModule.PredValueType
        Dim Temp3e As Double
        Dim Temp3g As Double

        ' PredVal.Yhat keeps the value on the fitted scale; the limit calculations later start
        ' from it rather than from the back-transformed row value.
        CurveModels.EvaluateModel(XValue, TupB.FPT.ModelType, Grp, PredVal.Yhat)

        '
        '   Transform the yhat back to natural units for a response plot (FuncType=1).
        '   A derivative plot (FuncType=2) keeps the value as computed.
        Select Case (TupB.FPT.FuncType)
            ' Response plot: back-transform first, then apply the bias adjustment only when
            ' TupB.Bias is non-zero.
            Case 1
                With Pa.P_V(Row)
                    .Yhat = BackTransformY(TupB.FPT.YTransNo, PredVal.Yhat)
                    If TupB.Bias <> 0 Then
                        .Yhat = ApplyBiasTransform(TupB.FPT.YTransNo, .Yhat, Grp.Sgm2, Grp.LogSgm2)
                    End If
                End With
            ' Derivative values are stored as computed; for any FuncType other than 1 or 2 neither
            ' branch runs and the row keeps its previous Yhat.
            Case 2
                Pa.P_V(Row).Yhat = PredVal.Yhat
        End Select
        '
        '   Widen the plot range if the value is not missing
        '
        If Pa.P_V(Row).Yhat <> -1.7E+308 Then
            ' The range is only ever extended, never shrunk, so after a series of calls it spans
            ' every non-missing point seen since the caller last set it.
            If (Pa.P_V(Row).Yhat < TupB.FPT.Yplotmin) Then TupB.FPT.Yplotmin = Pa.P_V(Row).Yhat
            If (Pa.P_V(Row).Yhat > TupB.FPT.YPlotMax) Then TupB.FPT.YPlotMax = Pa.P_V(Row).Yhat
        End If

        If ShowLimits = 1 Then

            ' A missing point gives missing limits in Pa.LPL and Pa.UPL, which are then copied
            ' into the row like any other limits.
            If Pa.P_V(Row).Yhat = -1.7E+308 Then
                Pa.LPL = -1.7E+308
                Pa.UPL = -1.7E+308
            Else

                ' Temp3g receives the standard error at XValue that sets the half-width of the
                ' band.
                CurveModels.ComputeStdError(TupB, Grp, XValue, Temp3e, Temp3g)

                ' The fitted-scale value is checked separately from the back-transformed row
                ' value; either one being missing gives missing limits.
                If PredVal.Yhat = -1.7E+308 Then
                    Pa.LPL = -1.7E+308
                    Pa.UPL = -1.7E+308
                Else

                    ' Example: yhat 10, TV 2.2 and standard error 0.5 give limits 8.9 and 11.1 on
                    ' the fitted scale.
                    PredVal.UCL = PredVal.Yhat + Grp.TV * Temp3g
                    PredVal.LCL = PredVal.Yhat - Grp.TV * Temp3g

                    If TupB.FPT.FuncType = 1 Then
                        PredVal.LCL = BackTransformY(TupB.FPT.YTransNo, PredVal.LCL)
                        If TupB.Bias <> 0 Then PredVal.LCL = ApplyBiasTransform(TupB.FPT.YTransNo, PredVal.LCL, Grp.Sgm2, Grp.LogSgm2)

                        PredVal.UCL = BackTransformY(TupB.FPT.YTransNo, PredVal.UCL)
                        If TupB.Bias <> 0 Then PredVal.UCL = ApplyBiasTransform(TupB.FPT.YTransNo, PredVal.UCL, Grp.Sgm2, Grp.LogSgm2)
                        ' A decreasing back-transform reverses the order: with code 2
                        ' (reciprocal), fitted limits 0.25 and 0.5 become 4 and 2, so they are
                        ' swapped to keep LCL below UCL.
                        If PredVal.UCL < PredVal.LCL Then SpecialFunctions.Swap(PredVal.UCL, PredVal.LCL)
                    End If
                    ' For FuncType 2 the limits stay on the fitted scale, matching the stored
                    ' Yhat.
                    Pa.LPL = PredVal.LCL
                    Pa.UPL = PredVal.UCL
                    ' Each non-missing limit also widens the Y plot range so the whole band fits
                    ' on the chart.
                    If Pa.LPL <> -1.7E+308 Then
                        If Pa.LPL < TupB.FPT.Yplotmin Then TupB.FPT.Yplotmin = Pa.LPL
                        If Pa.LPL > TupB.FPT.YPlotMax Then TupB.FPT.YPlotMax = Pa.LPL
                    End If
                    If Pa.UPL <> -1.7E+308 Then
                        If Pa.UPL < TupB.FPT.Yplotmin Then TupB.FPT.Yplotmin = Pa.UPL
                        If Pa.UPL > TupB.FPT.YPlotMax Then TupB.FPT.YPlotMax = Pa.UPL
                    End If
                End If
            End If
            ' Pa.LPL and Pa.UPL are shared by all rows and hold only the latest row's limits;
            ' copying them into the row keeps each row's own pair.
            Pa.P_V(Row).LCL = Pa.LPL
            Pa.P_V(Row).UCL = Pa.UPL

        End If

        '
    End Sub

    ''' <summary>
    ''' NumStep is zero-based with ii giving the count of values, so the top sits at ii-1. Binary
    ''' codes take the value below the top as the left operand W and the top as the right operand V,
    ''' write the result over W and drop the top by setting ii to K; unary codes replace the top in
    ''' place and leave ii unchanged. A missing input gives a missing result, and results whose
    ''' logarithm would exceed 87 also become missing rather than raising errors.
    ''' </summary>
    Public Sub ApplyOperation(ByRef FunType As Integer, ByRef ii As Integer, ByRef NumStep() As Double, ByRef RetCode As Integer)
        '   Apply operator or function FunType to the top of the evaluation stack NumStep( ).
        '   Binary operators combine the two top values into the next to the top position
        '   and pop the stack.  RetCode = 1 if the stack holds too few values.
        Dim V As Double
        Dim W As Double
        Dim U As Double
        Dim K As Integer
        Dim I As Integer

        '   Initialize return code
        RetCode = 0
        ' K is the index of the top value; V holds it for the binary cases, while the unary cases
        ' read it again.
        K = ii - 1
        V = NumStep(K)
        ' Codes outside 1 to 44 match no case and leave the stack unchanged with RetCode 0.
        Select Case (FunType)
            ' Codes 1 and 2 change nothing and leave ii as it was.
            Case 1, 2
                Exit Select
            Case 3
                '       v1 = v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                ' VB converts True to -1, so Math.Abs(CInt(...)) yields 1 for true and 0 for
                ' false; comparisons do not test for the missing marker, so it is compared like
                ' any other number.
                NumStep(I) = Math.Abs(CInt(W = V))
                ii = K
            Case 4
                '       v1 < v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                NumStep(I) = Math.Abs(CInt(W < V))
                ii = K
            Case 5
                '       v1 > v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                NumStep(I) = Math.Abs(CInt(W > V))
                ii = K
            Case 6
                '       v1 raised to the power v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                ' Branches are tried in order: a zero base gives 0 even for a negative exponent,
                ' and a zero exponent gives 1.
                If (W <> -1.7E+308 And V <> -1.7E+308) Then
                    If (W = 0.0#) Then
                        NumStep(I) = 0.0#
                    ElseIf (V = 0.0#) Then
                        NumStep(I) = 1.0#
                    ElseIf (W > 0.0#) Then
                        ' For a positive base the result is kept only when V·ln(W) ≤ 87; e.g. 2^10
                        ' has 10·ln 2 ≈ 6.93 and returns 1024, while 10^40 has 40·ln 10 ≈ 92.1 and
                        ' becomes missing.
                        If ((V * Math.Log(W)) <= 87.0#) Then
                            NumStep(I) = (W ^ V)
                        Else
                            NumStep(I) = -1.7E+308
                        End If
                    ElseIf (V = 1.0#) Then
                        ' From here the base is negative, and only whole-number exponents give a
                        ' result; e.g. (-8)^3 goes through the V = 3 branch and returns -512.
                        NumStep(I) = W
                    ElseIf (V = (-1.0#)) Then
                        NumStep(I) = (1.0# / W)
                    ElseIf (V = 2.0#) Then
                        If (2.0# * Math.Log(Math.Abs(W)) <= 87.0#) Then
                            NumStep(I) = (W * W)
                        Else
                            NumStep(I) = -1.7E+308
                        End If
                    ElseIf (V = (-2.0#)) Then
                        U = (W * W)
                        If (U <> 0.0#) Then
                            NumStep(I) = (1.0# / U)
                        Else
                            NumStep(I) = -1.7E+308
                        End If
                    ElseIf (V = 3.0#) Then
                        If (3.0# * Math.Log(Math.Abs(W)) <= 87.0#) Then
                            NumStep(I) = ((W * W) * W)
                        Else
                            NumStep(I) = -1.7E+308
                        End If
                    ElseIf (V = (-3.0#)) Then
                        U = ((W * W) * W)
                        If (U <> 0.0#) Then
                            NumStep(I) = (1.0# / U)
                        Else
                            NumStep(I) = -1.7E+308
                        End If
                    ElseIf (V = Math.Floor(V)) Then
                        ' Any other whole exponent uses the general power with the guard on |W|; a
                        ' fractional exponent of a negative base, such as (-8)^0.5, falls to the
                        ' final branch and is missing.
                        If ((V * Math.Log(Math.Abs(W))) <= 87.0#) Then
                            NumStep(I) = (W ^ V)
                        Else
                            NumStep(I) = -1.7E+308
                        End If
                    Else
                        NumStep(I) = -1.7E+308
                    End If
                Else
                    NumStep(I) = -1.7E+308
                End If
                ii = K
            Case 7
                '       v1 * v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                If (V <> -1.7E+308 And W <> -1.7E+308) Then
                    ' A zero factor gives 0 before the logarithms are taken, since they are
                    ' undefined at zero.
                    If (V = 0.0# Or W = 0.0#) Then
                        NumStep(I) = 0.0#
                    ElseIf ((Math.Log(Math.Abs(V)) + Math.Log(Math.Abs(W))) <= 87.0#) Then
                        ' ln|V| + ln|W| ≤ 87 bounds |V·W| by e^87; e.g. 1E20 · 1E20 has a log sum
                        ' near 92.1 and becomes missing.
                        NumStep(I) = (V * W)
                    Else
                        NumStep(I) = -1.7E+308
                    End If
                Else
                    NumStep(I) = -1.7E+308
                End If
                ii = K
            Case 8
                '       v1 / v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                ' A zero divisor gives missing; the result is W/V, the lower value divided by the
                ' top, with the same e^87 bound on the quotient.
                If (V <> -1.7E+308 And W <> -1.7E+308 And V <> 0.0#) Then
                    If (W = 0.0#) Then
                        NumStep(I) = 0.0#
                    ElseIf ((Math.Log(Math.Abs(W)) - Math.Log(Math.Abs(V))) <= 87.0#) Then
                        NumStep(I) = (W / V)
                    Else
                        NumStep(I) = -1.7E+308
                    End If
                Else
                    NumStep(I) = -1.7E+308
                End If
                ii = K
            Case 9
                '       v1 + v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                If (V <> -1.7E+308 And W <> -1.7E+308) Then
                    NumStep(I) = (V + W)
                Else
                    NumStep(I) = -1.7E+308
                End If
                ii = K
            Case 10
                '       v1 - v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                If (V <> -1.7E+308 And W <> -1.7E+308) Then
                    ' Order matters: the lower value minus the top, so pushing 5 then 3 leaves 2.
                    NumStep(I) = (W - V)
                Else
                    NumStep(I) = -1.7E+308
                End If
                ii = K
            Case 11
                '       whole-number quotient of v1 and v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                If (V <> -1.7E+308 And W <> -1.7E+308 And V <> 0.0#) Then
                    If (W = 0.0#) Then
                        NumStep(I) = 0.0#
                    ElseIf ((Math.Log(Math.Abs(W)) - Math.Log(Math.Abs(V))) <= 87.0#) AndAlso CLng(V) <> 0 Then
                        ' Both operands are rounded to Long before the integer division, with VB's
                        ' round-half-to-even; e.g. 7.6 and 2 give 8 \ 2 = 4, and a divisor such as
                        ' 0.4 rounds to 0 and gives missing.
                        NumStep(I) = CLng(W) \ CLng(V)
                    Else
                        NumStep(I) = -1.7E+308
                    End If
                Else
                    NumStep(I) = -1.7E+308
                End If
                ii = K
            Case 12
                '       log base 10
                V = NumStep(K)
                If (V > 0.0#) Then
                    ' Divides the natural log by ln 10; a non-positive argument, including the
                    ' missing marker, gives missing.
                    NumStep(K) = (Math.Log(V) / 2.30258509299405)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 13
                '       absolute value
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = Math.Abs(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 14
                '       exponential
                V = NumStep(K)
                ' Exponents above 87 give missing rather than a huge value.
                If (V <> -1.7E+308 And V <= 87.0#) Then
                    NumStep(K) = Math.Exp(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 15
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = Math.Sin(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 16
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = Math.Cos(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 17
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = Math.Tan(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 18
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = Math.Atan(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 19
                '       square root
                V = NumStep(K)
                ' The test V >= 0 also rejects the missing marker, since it is negative.
                If (V >= 0.0#) Then
                    NumStep(K) = Math.Sqrt(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 20
                '       sign function
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = Math.Sign(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 21
                '       integer part
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    ' Int rounds toward negative infinity, so -2.5 gives -3.
                    NumStep(K) = Int(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            ' Codes 22 and 29 behave the same, as do 23/30, 24/31, 26/32 and 27/41.
            Case 22, 29
                '       v1 <= v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                NumStep(I) = Math.Abs(CInt(W <= V))
                ii = K
            Case 23, 30
                '       v1 >= v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                NumStep(I) = Math.Abs(CInt(W >= V))
                ii = K
            Case 24, 31
                '       v1 <> v2
                I = (K - 1)
                If I < 0 Then
                    RetCode = 1
                    Exit Sub
                End If
                W = NumStep(I)
                NumStep(I) = Math.Abs(CInt(W <> V))
                ii = K
            Case 25
                '       arctangent in arcsin format
                V = NumStep(K)
                ' For 0 < V < 1, atan(V/√(1-V²)) equals arcsin(V); e.g. V = 0.5 gives about
                ' 0.5236. 0, 1 and everything outside that interval give missing.
                If (0.0# < V And V < 1.0#) Then
                    NumStep(K) = Math.Atan(V / Math.Sqrt(1.0# - V * V))
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 26, 32
                '       natural log
                V = NumStep(K)
                If (V > 0.0#) Then
                    NumStep(K) = Math.Log(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            ' The first argument selects the IncompleteGamma variant: codes 39 to 44 pass 1 to 6
            ' in turn, and 27 and 41 both pass 3.
            Case 27, 41
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = SpecialFunctions.IncompleteGamma(3, V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 33
                V = NumStep(K)
                ' LogGamma receives zero as well as positive values; only negatives, including the
                ' missing marker, are rejected.
                If (V >= 0.0#) Then
                    NumStep(K) = SpecialFunctions.LogGamma(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 34
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = DistributionFunctions.NormalDensity(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 35
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = DistributionFunctions.NormalCdf(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 36
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = DistributionFunctions.NormalQuantile(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 37
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = DistributionFunctions.ErrorFunction(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 38
                V = NumStep(K)
                ' Trigamma is only called for strictly positive arguments.
                If (V > 0.0#) Then
                    NumStep(K) = DistributionFunctions.Trigamma(V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 39
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = SpecialFunctions.IncompleteGamma(1, V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 40
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = SpecialFunctions.IncompleteGamma(2, V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 42
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = SpecialFunctions.IncompleteGamma(4, V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 43
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = SpecialFunctions.IncompleteGamma(5, V)
                Else
                    NumStep(K) = -1.7E+308
                End If
            Case 44
                V = NumStep(K)
                If (V <> -1.7E+308) Then
                    NumStep(K) = SpecialFunctions.IncompleteGamma(6, V)
                Else
                    NumStep(K) = -1.7E+308
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Loads X and Y for every shown row into raw and transformed arrays indexed by row number,
    ''' stores higher powers of transformed X, and records raw and transformed ranges over rows that
    ''' have both values. Hidden rows and missing values are stored as the missing marker so later
    ''' loops can skip them by value. RetCode reports 49 when the transformed X range is constant,
    ''' 50 when the transformed Y range is constant and 51 when no row has both values.
    ''' </summary>
    Public Sub PrepareFitData(ByRef PP As RegressionModule.FnPlotParmsType, ByRef Vt() As Values.ValueType, ByRef vExpVal() As Object, ByRef YOnly() As Double, ByRef Yhat() As Double, ByRef XPower As Double(,), ByRef Work() As Double, ByRef XTran() As Double, ByRef YTran() As Double, ByRef XRaw() As Double, ByRef YRaw() As Double, ByRef RetCode As Integer)

        '   Size the work arrays, then load the raw and transformed X and Y values
        '   and their ranges for every row that is shown.
        RetCode = 0
        ' XPower holds powers only when MaxPower exceeds 1; otherwise a minimal array is allocated
        ' so the caller still receives a valid array.
        If PP.MaxPower > 1 Then
            ReDim XPower(PP.MaxPower, PP.NumObs)
        Else
            ReDim XPower(1, 0)
        End If
        ' All arrays use indices 1..NumObs; element 0 is never written.
        ReDim YOnly(PP.NumObs)
        ReDim Yhat(PP.NumObs)
        ReDim Work(PP.NumObs)
        ReDim XTran(PP.NumObs)
        ReDim YTran(PP.NumObs)
        ReDim XRaw(PP.NumObs)
        ReDim YRaw(PP.NumObs)

        With PP
            ' Ranges start inverted at ±1.7E+308 so the first usable row sets both ends.
            .YRawMin = 1.7E+308
            .YRawMax = -1.7E+308
            .XRawMin = 1.7E+308
            .XRawMax = -1.7E+308
            .YTranMin = 1.7E+308
            .YTranMax = -1.7E+308
            .XTranMin = 1.7E+308
            .XTranMax = -1.7E+308
        End With
        Dim NY As Integer = 0
        Dim II As Integer
        Dim JJ As Integer
        Dim est As Integer
        Dim Temp3h As Double
        For JJ = 1 To PP.NumObs
            ' Checks for a cancel request every 100 rows.
            If JJ Mod 100 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(JJ, True) Then
                ' Loads two variables for row JJ into Vt and vExpVal; Vt(1) supplies X and Vt(2)
                ' supplies Y.
                ProcDataHelpers.LoadRowValuesOrBlank(JJ, 2, Vt, vExpVal, est)
                If (Vt(1).IsMissing = False) Then
                    XRaw(JJ) = CDbl(vExpVal(Vt(1).VarNo))
                    XTran(JJ) = ForwardTransformX(PP.XTransNo, XRaw(JJ))
                    '   Powers of the transformed X
                    If PP.MaxPower > 1 Then
                        ' Example: transformed X = 2 with MaxPower 3 stores XPower(2,JJ) = 4 and
                        ' XPower(3,JJ) = 8; the first power is XTran itself.
                        Temp3h = XTran(JJ)
                        For II = 2 To PP.MaxPower
                            Temp3h = (Temp3h * XTran(JJ))
                            XPower(II, JJ) = Temp3h
                        Next II
                    End If
                Else
                    XRaw(JJ) = -1.7E+308
                    XTran(JJ) = -1.7E+308
                End If


                If (Vt(2).IsMissing = False) Then
                    YRaw(JJ) = CDbl(vExpVal(Vt(2).VarNo))
                    ' Y is transformed with ForwardTransformX using the Y code, so a value outside
                    ' the transform's domain, such as log of 0, becomes missing.
                    YTran(JJ) = ForwardTransformX(PP.YTransNo, YRaw(JJ))
                Else
                    YRaw(JJ) = -1.7E+308
                    YTran(JJ) = -1.7E+308
                End If

                ' Only rows with both transformed values count toward NY and the ranges, so rows
                ' whose transform failed are excluded as well.
                If (YTran(JJ) <> -1.7E+308) Then
                    If (XTran(JJ) <> -1.7E+308) Then
                        With PP
                            NY = (NY + 1)
                            If (YRaw(JJ) < .YRawMin) Then .YRawMin = YRaw(JJ)
                            If (YRaw(JJ) > .YRawMax) Then .YRawMax = YRaw(JJ)
                            If (XRaw(JJ) < .XRawMin) Then .XRawMin = XRaw(JJ)
                            If (XRaw(JJ) > .XRawMax) Then .XRawMax = XRaw(JJ)
                            If (YTran(JJ) < .YTranMin) Then .YTranMin = YTran(JJ)
                            If (YTran(JJ) > .YTranMax) Then .YTranMax = YTran(JJ)
                            If (XTran(JJ) < .XTranMin) Then .XTranMin = XTran(JJ)
                            If (XTran(JJ) > .XTranMax) Then .XTranMax = XTran(JJ)
                        End With
                    End If
                End If

            Else
                YRaw(JJ) = -1.7E+308
                YTran(JJ) = -1.7E+308
                XRaw(JJ) = -1.7E+308
                XTran(JJ) = -1.7E+308
            End If
        Next JJ

        ChartHelpers.PollForCancel()

        '   Test to see if "X" is a constant.
        If PP.XTranMax = PP.XTranMin Then
            ' The checks run in this order; with no usable row the X range stays at +1.7E+308 and
            ' -1.7E+308, which differ, so that case reaches code 51 rather than 49.
            RetCode = 49
            Exit Sub
        End If

        '   Test to see if "Y" is a constant.
        If PP.YTranMax = PP.YTranMin Then
            RetCode = 50
            Exit Sub
        End If

        If NY = 0 Then
            RetCode = 51
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Collects usable rows for a fit, assigns each to a group, and fills Groups(1..NGrps) with
    ''' per-group copies of the rows plus the fit settings; Groups(0) gets all usable rows pooled
    ''' when an F test is requested or there is more than one group. A row is kept when it is shown,
    ''' has an X whose transform is valid and, with a group variable, a non-blank group. RetCode 49
    ''' reports a constant X or no kept rows, 50 a constant Y and 51 a zero total count.
    ''' </summary>
    Public Sub BuildGroupData(ByRef Index As Integer, ByRef Fit As RegressionModule.CFitType, ByRef Groups() As RegressionModule.CFGroupType, ByRef vExpVal() As Object, ByRef RetCode As Integer)
        ' Rows buffers kept rows in order; Row is one reused record, so each kept row is stored as
        ' a clone and later rows cannot alter earlier entries.
        Dim Rows(Fit.NumObs) As RegressionModule.CFDataType
        Dim Row As RegressionModule.CFDataType
        Dim Found As Integer
        Dim GroupName As String
        Dim Level As Integer
        Dim NumRows As Integer = 0
        Dim Keep As Integer
        Dim Total As Integer
        Dim Est As Integer
        Dim Pw As Integer
        Dim Obs As Integer
        Dim GrpNo As Integer
        Dim GrpIdx As Integer
        Dim TotalCnt As Double = 0.0#
        Dim PwrVal As Double
        Dim GroupUpper As String
        Dim LateArgs As Object()
        Dim CopyBack As Boolean()
        Dim LateResult As Object

        ' With a group variable, Grps is sized for the worst case of one group per row and trimmed
        ' after the loop; without one, a single group named from the string table is set up.
        If Fit.GVar > 0 Then
            ReDim Fit.Grps(Fit.NumObs)
        Else
            Fit.NGrps = 1
            GroupName = StringTable.ReadString(28406)
            ReDim Fit.Grps(1)
            ReDim Fit.GrpCnt(1)
            ReDim Fit.GrpRows(1)
            Fit.Grps(1) = GroupName
        End If
        RetCode = 0
        Fit.FPT.YRawMin = 1.7E+308
        Fit.FPT.YRawMax = -1.7E+308
        Fit.FPT.XRawMin = 1.7E+308
        Fit.FPT.XRawMax = -1.7E+308
        Fit.FPT.YTranMin = 1.7E+308
        Fit.FPT.YTranMax = -1.7E+308
        Fit.FPT.XTranMin = 1.7E+308
        Fit.FPT.XTranMax = -1.7E+308

        For Obs = 1 To Fit.NumObs
            Row.Row = Obs
            Keep = 1
            If Obs Mod 100 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(Obs, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(Obs, Fit.NumVars, Fit.Vt, vExpVal, Est)
                '   X value and its powers
                If Fit.Vt(1).IsMissing = False Then
                    Row.xraw = CDbl(vExpVal(Fit.XVar))
                    If Row.xraw = -1.7E+308 Then
                        Keep = 0
                    Else
                        Row.XTran = ForwardTransformX(Fit.FPT.XTransNo, Row.xraw)
                        If Row.XTran = -1.7E+308 Then
                            Keep = 0
                        ElseIf Fit.FPT.MaxPower > 1 Then
                            ReDim Row.XPwr(Fit.FPT.MaxPower)
                            PwrVal = Row.XTran
                            For Pw = 2 To Fit.FPT.MaxPower
                                PwrVal = PwrVal * Row.XTran
                                Row.XPwr(Pw) = PwrVal
                            Next
                        End If
                    End If
                Else
                    Keep = 0
                End If
                '   Frequency and Y value
                If Keep = 1 Then
                    If Fit.FVarP > 0 Then
                        Row.Cnt = CDbl(vExpVal(Fit.FVar))
                        ' Frequencies below 1, including 0 and negatives, become count 0; e.g. 0.5
                        ' gives 0 while 2.7 stays 2.7.
                        If Row.Cnt < 1.0# Then
                            Row.Cnt = 0.0#
                        End If
                    Else
                        Row.Cnt = 1.0#
                    End If
                    If Fit.Vt(2).IsMissing = False Then
                        Row.yraw = CDbl(vExpVal(Fit.YVar))
                        Row.YTran = ForwardTransformX(Fit.FPT.YTransNo, Row.yraw)
                    Else
                        Row.yraw = -1.7E+308
                        Row.YTran = -1.7E+308
                    End If
                End If
                '   Group
                If Keep = 1 Then
                    If Fit.GVar > 0 Then
                        ' Blank group values drop the row; names are matched ignoring case and
                        ' surrounding spaces, so " a " and "A" join the same group, whose name is
                        ' the first spelling seen.
                        GroupName = Trim(CStr(vExpVal(Fit.GVar)))
                        If Len(GroupName) = 0 Then
                            Keep = 0
                        Else
                            Found = 0
                            For Level = 1 To Fit.NGrps
                                If UCase(GroupName) = UCase(Fit.Grps(Level)) Then
                                    Found = Level
                                    Exit For
                                End If
                            Next
                            If Found = 0 Then
                                ' A name not yet seen is appended as a new group; Grps has room
                                ' for one per row.
                                Fit.NGrps = Fit.NGrps + 1
                                Fit.Grps(Fit.NGrps) = GroupName
                            End If
                        End If
                        ' Only the name is stored here; the group number is assigned after the
                        ' names are reordered.
                        Row.Group = GroupName
                    Else
                        GroupName = StringTable.ReadString(28406)
                        Fit.Grps(1) = GroupName
                        Row.GroupId = 1
                    End If
                End If
                If Keep = 1 Then
                    NumRows = NumRows + 1
                    ' A kept row with missing Y or zero count still counts in NumRows and is
                    ' stored, but with count 0, and it is left out of the ranges and of TotalCnt.
                    If Row.YTran = -1.7E+308 Or Row.Cnt = 0.0# Then
                        Row.Cnt = 0.0#
                    Else
                        TotalCnt = TotalCnt + Row.Cnt
                        If Row.yraw < Fit.FPT.YRawMin Then Fit.FPT.YRawMin = Row.yraw
                        If Row.yraw > Fit.FPT.YRawMax Then Fit.FPT.YRawMax = Row.yraw
                        If Row.xraw < Fit.FPT.XRawMin Then Fit.FPT.XRawMin = Row.xraw
                        If Row.xraw > Fit.FPT.XRawMax Then Fit.FPT.XRawMax = Row.xraw
                        If Row.YTran < Fit.FPT.YTranMin Then Fit.FPT.YTranMin = Row.YTran
                        If Row.YTran > Fit.FPT.YTranMax Then Fit.FPT.YTranMax = Row.YTran
                        If Row.XTran < Fit.FPT.XTranMin Then Fit.FPT.XTranMin = Row.XTran
                        If Row.XTran > Fit.FPT.XTranMax Then Fit.FPT.XTranMax = Row.XTran
                    End If
                    Rows(NumRows) = CType(Row.Clone(), RegressionModule.CFDataType)
                End If
            End If
        Next
        Fit.FPT.NumRows = NumRows
        ChartHelpers.PollForCancel()

        ' Kept rows that all have zero count pass these checks, because the ranges stay at
        ' ±1.7E+308, and end with code 51.
        If Fit.FPT.XTranMax = Fit.FPT.XTranMin Or Fit.FPT.NumRows = 0 Then
            RetCode = 49
            Exit Sub
        End If
        If Fit.FPT.YTranMax = Fit.FPT.YTranMin Then
            RetCode = 50
            Exit Sub
        End If
        If TotalCnt = 0.0# Then
            RetCode = 51
            Exit Sub
        End If

        If Fit.GVar > 0 Then
            ' Trims Grps to the groups found before reordering; the count arrays are reallocated,
            ' which zeroes them.
            ReDim Preserve Fit.Grps(Fit.NGrps)
            ReDim Fit.GrpRows(Fit.NGrps)
            ReDim Fit.GrpCnt(Fit.NGrps)
            CellClassifier.ReorderStrings(Fit.GVar, Fit.NGrps, Fit.Grps)
            For NumRows = 1 To Fit.FPT.NumRows
                For GrpNo = 1 To Fit.NGrps
                    GroupUpper = UCase(Fit.Grps(GrpNo))
                    LateArgs = New Object() {Rows(NumRows).Group}
                    CopyBack = New Boolean() {True}
                    ' For each row, a Strings function named by a table string is called
                    ' late-bound on the row's group name and its result compared with each
                    ' upper-cased group name; the first match sets GroupId and adds to that
                    ' group's row and count totals. CopyBack lets the call write its argument back
                    ' into the row's Group.
                    LateResult = Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, CopyBack)
                    If CopyBack(0) Then
                        Rows(NumRows).Group = LateArgs(0)
                    End If
                    If GroupUpper = LateResult Then
                        Rows(NumRows).GroupId = GrpNo
                        Fit.GrpRows(Rows(NumRows).GroupId) = Fit.GrpRows(Rows(NumRows).GroupId) + 1
                        Fit.GrpCnt(Rows(NumRows).GroupId) = Fit.GrpCnt(Rows(NumRows).GroupId) + Rows(NumRows).Cnt
                        Exit For
                    End If
                Next
            Next
            ProcDataHelpers.BuildLabelArray(Fit.GVar, Fit.ValueLabels, Fit.NGrps, Fit.Grps, Fit.GrpLabel)
        Else
            ReDim Fit.GrpRows(Fit.NGrps)
            ' Without a group variable every kept row is in group 1, and group 1 carries TotalCnt,
            ' which excludes zero-count rows.
            Fit.GrpRows(1) = Fit.FPT.NumRows
            ReDim Fit.GrpCnt(Fit.NGrps)
            Fit.GrpCnt(1) = TotalCnt
            ReDim Fit.GrpLabel(1)
            Fit.GrpLabel(1) = StringTable.ReadString(28406)
            Fit.GVarName = ""
        End If

        ' ReDim Preserve keeps any Groups entries already present, including index 0, while
        ' resizing to NGrps.
        ReDim Preserve Groups(Fit.NGrps)
        Total = 0
        For GrpIdx = 1 To Fit.NGrps
            Groups(GrpIdx).Group = Fit.Grps(GrpIdx)
            Groups(GrpIdx).GroupLabel = Fit.GrpLabel(GrpIdx)
            Groups(GrpIdx).NumObs = Fit.GrpRows(GrpIdx)
            Groups(GrpIdx).SumCnt = Fit.GrpCnt(GrpIdx)
            Groups(GrpIdx).Alpha = Fit.Alpha
            Groups(GrpIdx).NashPhi = Fit.NashPhi
            Groups(GrpIdx).Lambda = Fit.Lambda
            Groups(GrpIdx).LambdaDecrease = Fit.LambdaDecrease
            Groups(GrpIdx).LambdaIncrease = Fit.LambdaIncrease
            ' D is sized from the group's row count and filled in row order; only GroupId decides
            ' membership.
            ReDim Groups(GrpIdx).D(Groups(GrpIdx).NumObs)
            Obs = 0
            For NumRows = 1 To Fit.NumObs
                If Rows(NumRows).GroupId = GrpIdx Then
                    Obs = Obs + 1
                    Total = Total + 1
                    Groups(GrpIdx).D(Obs) = CType(Rows(NumRows).Clone(), RegressionModule.CFDataType)
                End If
            Next
        Next

        '   Group 0 holds all usable rows combined
        If Fit.ShowFTest <> 0 Or Fit.NGrps > 1 Then
            ' Group 0 starts as a clone of group 1 so it carries the same fit settings, then its
            ' rows and SumCnt are rebuilt.
            Groups(0) = CType(Groups(1).Clone(), RegressionModule.CFGroupType)
            Groups(0).SumCnt = 0.0#
            ReDim Groups(0).D(Total)
            Obs = 0
            For NumRows = 1 To Total
                ' Only rows with positive count and both transformed values are pooled, so group 0
                ' can hold fewer rows than the group totals, and D is trimmed to Obs.
                If Rows(NumRows).Cnt > 0.0# And Rows(NumRows).XTran <> -1.7E+308 And Rows(NumRows).YTran <> -1.7E+308 Then
                    Obs = Obs + 1
                    Groups(0).D(Obs) = CType(Rows(NumRows).Clone(), RegressionModule.CFDataType)
                    Groups(0).D(Obs).GroupId = 0
                    Groups(0).SumCnt = Groups(0).SumCnt + Rows(NumRows).Cnt
                End If
            Next
            Groups(0).NumObs = Obs
            ReDim Preserve Groups(0).D(Obs)
        End If
        Erase Rows
    End Sub

    ''' <summary>
    ''' Turns the model text in Fit.FPT.Model into a postfix list in Grp.U.Post, and registers each
    ''' bound parameter that appears in it as a numbered fit parameter in Grp. It normalizes and
    ''' checks the text, replaces function and parameter names with numbered codes, splits the text
    ''' into typed items (type 2 numbers or variables, 3 operators and functions, 4 parameters),
    ''' then reorders them by priority with an operator stack. Any problem sets Grp.U.FormError and
    ''' returns early, so callers check that field instead of a return code.
    ''' </summary>
    Public Sub ParseModelFormula(ByRef Fit As RegressionModule.CFitType, ByRef Grp As RegressionModule.CFGroupType)
        Dim BracketCount As Integer
        Dim RightCount As Integer
        Dim NewName As String
        Dim FnName As String
        Dim OpndStack() As RegressionModule.CFParmType
        Dim Token As String
        Dim NextCh As String
        Dim Found As Integer
        Dim FormLen As Integer
        Dim J As Integer
        Dim LL As Integer
        Dim ParmCount As Integer
        Dim NumItems As Integer
        Dim SP As Integer
        Dim Pos As Integer
        Dim PostIdx As Integer
        Dim Priority As Integer
        Dim L As Integer
        Dim Item As Integer
        Dim SPm1 As Integer
        Dim FirstChars As String
        Dim NameChars As String
        Dim SearchStr As String
        Dim ReplaceStr As String
        Dim StkVar As RegressionModule.CFParmType
        ' NumFn is the number of entries in FnTable; an operator's code in the postfix list is its
        ' FnTable index.
        Dim NumFn As Integer = 44

        Grp.U.FormStr = Fit.FPT.Model
        ' M caps the number of items, operator stack slots and postfix entries at 500.
        Grp.U.M = 500
        ReDim Grp.U.Post(Grp.U.M)
        ReDim Grp.U.Value(Grp.U.M)
        ReDim OpndStack(Grp.U.M)
        Dim OpStack(Grp.U.M) As RegressionModule.CFParmType
        Dim FnTable(NumFn) As RegressionModule.FormPostEntry

        '---> Names and priorities of the operators and functions
        For J = 1 To NumFn
            ' Size is the priority used when converting to postfix: 1 for entry 2, 2 for
            ' comparisons, 3, 5, 6 and 8 for the arithmetic entries and 9 for functions, while
            ' entries 1 and 28 (99 and 98) act as openers where popping stops.
            With FnTable(J)
                Select Case J
                    Case 1
                        .Size = 99
                        .Text = StringTable.ReadString(37525)
                    Case 2
                        .Size = 1
                        .Text = StringTable.ReadString(37224)
                    Case 3
                        .Size = 2
                        .Text = StringTable.ReadString(241810)
                    Case 4
                        .Size = 2
                        .Text = StringTable.ReadString(244246)
                    Case 5
                        .Size = 2
                        .Text = StringTable.ReadString(244249)
                    Case 6
                        .Size = 8
                        .Text = StringTable.ReadString(392393)
                    Case 7
                        .Size = 6
                        .Text = StringTable.ReadString(195739)
                    Case 8
                        .Size = 6
                        .Text = StringTable.ReadString(244237)
                    Case 9
                        .Size = 3
                        .Text = StringTable.ReadString(393449)
                    Case 10
                        .Size = 3
                        .Text = StringTable.ReadString(295317)
                    Case 11
                        .Size = 5
                        .Text = StringTable.ReadString(163827)
                    Case 12
                        .Size = 9
                        .Text = StringTable.ReadString(956681)
                    Case 13
                        .Size = 9
                        .Text = StringTable.ReadString(956688)
                    Case 14
                        .Size = 9
                        .Text = StringTable.ReadString(956705)
                    Case 15
                        .Size = 9
                        .Text = StringTable.ReadString(956712)
                    Case 16
                        .Size = 9
                        .Text = StringTable.ReadString(956719)
                    Case 17
                        .Size = 9
                        .Text = StringTable.ReadString(956726)
                    Case 18
                        .Size = 9
                        .Text = StringTable.ReadString(956733)
                    Case 19
                        .Size = 9
                        .Text = StringTable.ReadString(956740)
                    Case 20
                        .Size = 9
                        .Text = StringTable.ReadString(956747)
                    Case 21
                        .Size = 9
                        .Text = StringTable.ReadString(956754)
                    Case 22
                        .Size = 2
                        .Text = StringTable.ReadString(397904)
                    Case 23
                        .Size = 2
                        .Text = StringTable.ReadString(397909)
                    Case 24
                        .Size = 2
                        .Text = StringTable.ReadString(397914)
                    Case 25
                        .Size = 9
                        .Text = StringTable.ReadString(956761)
                    Case 26
                        .Size = 9
                        .Text = StringTable.ReadString(956768)
                    Case 27
                        .Size = 9
                        .Text = StringTable.ReadString(956775)
                    Case 28
                        .Size = 98
                        .Text = StringTable.ReadString(37484)
                    Case 29
                        .Size = 2
                        .Text = StringTable.ReadString(956782)
                    Case 30
                        .Size = 2
                        .Text = StringTable.ReadString(956787)
                    Case 31
                        .Size = 2
                        .Text = StringTable.ReadString(956792)
                    Case 32
                        .Size = 9
                        .Text = StringTable.ReadString(956797)
                    Case 33
                        .Size = 9
                        .Text = StringTable.ReadString(956802)
                    Case 34
                        .Size = 9
                        .Text = StringTable.ReadString(956819)
                    Case 35
                        .Size = 9
                        .Text = StringTable.ReadString(956836)
                    Case 36
                        .Size = 9
                        .Text = StringTable.ReadString(956853)
                    Case 37
                        .Size = 9
                        .Text = StringTable.ReadString(956868)
                    Case 38
                        .Size = 9
                        .Text = StringTable.ReadString(956875)
                    Case 39
                        .Size = 9
                        .Text = StringTable.ReadString(956892)
                    Case 40
                        .Size = 9
                        .Text = StringTable.ReadString(956901)
                    Case 41
                        .Size = 9
                        .Text = StringTable.ReadString(956910)
                    Case 42
                        .Size = 9
                        .Text = StringTable.ReadString(956919)
                    Case 43
                        .Size = 9
                        .Text = StringTable.ReadString(956932)
                    Case 44
                        .Size = 9
                        .Text = StringTable.ReadString(956945)
                End Select
                ' Ordinal records each text's length, which drives the longest-first replacement
                ' of function names.
                .Ordinal = Len(.Text)
            End With
        Next J

        ' A formula comparing at or below this table string ends the parse before FormError and
        ' NumFormVars are reset.
        If Grp.U.FormStr <= StringTable.ReadString(50523) Then Exit Sub
        Grp.U.FormError = ""
        Grp.U.NumFormVars = 0
        ' A formula that starts with entry 10's text gets another table string put in front of it.
        If Left(Grp.U.FormStr, 1) = StringTable.ReadString(295317) Then Grp.U.FormStr = StringTable.ReadString(5922) & Grp.U.FormStr
        If InStr(Grp.U.FormStr, StringTable.ReadString(956958)) > 0 Then
            Grp.U.FormError = GlobalSettings.UpdateMessages(591)
            Exit Sub
        End If

        '---> Normalize the formula string
        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, StringTable.ReadString(50523), "")
        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, StringTable.ReadString(956963), StringTable.ReadString(956968))
        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, StringTable.ReadString(295317), StringTable.ReadString(956975))
        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, StringTable.ReadString(956975), StringTable.ReadString(956980))

        '---> Check for balanced parentheses
        ListSamples.RemoveAndCount(Grp.U.FormStr, StringTable.ReadString(37525), J)
        ' The two counts come from entry 1's and entry 2's texts, the opener and closer that the
        ' postfix step pairs; unequal counts reject the formula.
        ListSamples.RemoveAndCount(Grp.U.FormStr, StringTable.ReadString(37224), RightCount)
        If J <> RightCount Then
            Grp.U.FormError = GlobalSettings.UpdateMessages(586)
            Exit Sub
        End If
        If InStr(Grp.U.FormStr, StringTable.ReadString(559482)) > 0 Then
            Grp.U.FormError = GlobalSettings.UpdateMessages(587)
            Exit Sub
        End If

        '---> Replace function names by their numbered abbreviations, longest names first
        For L = 8 To 2 Step -1
            ' Name lengths run from 8 down to 2 so a longer name is coded before a shorter name it
            ' contains could match inside it; operator entries are skipped. A name is replaced
            ' only where the opener text follows it, and becomes a marker, a code the tokenizer
            ' reads as three characters, and the opener again.
            For J = 1 To NumFn
                Select Case J
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 22, 23, 24, 29, 30, 31
                    Case Else
                        With FnTable(J)
                            If .Ordinal = L Then
                                FnName = .Text & StringTable.ReadString(37525)
                                If InStr(Grp.U.FormStr, FnName) > 0 Then
                                    NewName = StringTable.ReadString(956993) & Format(J, StringTable.ReadString(525706)) & StringTable.ReadString(37525)
                                    Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, FnName, NewName)
                                End If
                            End If
                        End With
                End Select
            Next J
        Next L
        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, StringTable.ReadString(956996), StringTable.ReadString(956993))
        SearchStr = StringTable.ReadString(306732)
        If InStr(Grp.U.FormStr, SearchStr) > 0 Then
            ReplaceStr = StringTable.ReadString(957001)
            Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, SearchStr, ReplaceStr)
        End If

        '---> Replace the parameter names by numbered parameters
        ParmCount = 0
        ' Only the first 10 bounds are examined; each named one found in the text gets the next
        ' number, so found bounds 1 and 3 become parameters 1 and 2, with the start value copied
        ' into both SV and Beta and FBnd set to 1.
        For J = 1 To 10
            With Fit.Bound(J)
                If Len(.Parm) > 0 Then
                    If InStr(Grp.U.FormStr, .Parm) > 0 Then
                        ParmCount = ParmCount + 1
                        Grp.FBnd(ParmCount) = 1.0#
                        Grp.BName(ParmCount) = .Parm
                        Grp.LBnd(ParmCount) = .Lower
                        Grp.UBnd(ParmCount) = .Upper
                        Grp.SVFlag(ParmCount) = .StartFlag
                        Grp.SV(ParmCount) = .Start
                        Grp.Beta(ParmCount) = .Start
                        ReplaceStr = StringTable.ReadString(559482) & Trim(CStr(ParmCount))
                        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, .Parm, ReplaceStr)
                    End If
                End If
            End With
        Next J
        Grp.NumParms = ParmCount
        Grp.U.FormStr = ListSamples.ReplaceWithMode(0, Grp.U.FormStr, StringTable.ReadString(957006), StringTable.ReadString(957021))

        '---> Any remaining letter other than E is an unknown parameter
        For J = 65 To 90
            ' Any uppercase letter other than E (code 69) left after the replacements ends the
            ' parse with a message naming that letter.
            If J <> 69 Then
                If InStr(Grp.U.FormStr, Chr(J)) > 0 Then
                    Grp.U.FormError = StringTable.ReadString(957026) & Chr(J) & StringTable.ReadString(957075) & Fit.FPT.Model & StringTable.ReadString(957104)
                    Exit Sub
                End If
            End If
        Next J

        '
        '   Split the formula into items
        '
        Grp.U.FormStr = UCase(Grp.U.FormStr)
        LL = Len(Grp.U.FormStr)
        Item = 0
        Pos = 1
        ' FirstChars lists the characters that may start a number or variable item and NameChars
        ' those that may continue one; both include GlobalSettings.PrinterName.
        FirstChars = GlobalSettings.PrinterName & StringTable.ReadString(957157)
        NameChars = StringTable.ReadString(295317) & GlobalSettings.PrinterName & StringTable.ReadString(957182)
        ' Each pass reads one item starting at Pos and leaves Pos on the first character after it.
        Do While Pos <= LL And Grp.U.FormError = ""
            Token = Mid(Grp.U.FormStr, Pos, 1)
            If Token = StringTable.ReadString(956993) Then
                '   Numbered function
                Token = Mid(Grp.U.FormStr, Pos + 1, 3)
                ' The three characters after the marker are the FnTable index, and Pos skips the
                ' marker and those three; the opener that follows is read as a separate item.
                Item = Item + 1
                OpndStack(Item).Type = 3
                OpndStack(Item).Value = SpecialFunctions.ParseDouble(Token)
                Pos = Pos + 4
            ElseIf Token = StringTable.ReadString(517849) Then
                ' This marker starts a type 1 item that absorbs following characters from a table
                ' set; its value is always 1.
                NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                Do While InStr(StringTable.ReadString(957207), NextCh) > 0 And Pos <= LL
                    Pos = Pos + 1
                    Token = Token & NextCh
                    NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                Loop
                Pos = Pos + 1
                Item = Item + 1
                OpndStack(Item).Type = 1
                OpndStack(Item).Value = 1.0#
            ElseIf Token = StringTable.ReadString(559482) Then
                '   Numbered parameter
                FormLen = Len(Grp.U.FormStr)
                NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                Do While InStr(StringTable.ReadString(957230), NextCh) > 0 And FormLen >= Pos
                    Token = Token & NextCh
                    Pos = Pos + 1
                    NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                Loop
                Pos = Pos + 1
                ' A token holding the parameter marker more than once is rejected; otherwise the
                ' markers are stripped and the rest gives the parameter number.
                ListSamples.RemoveAndCount(Token, StringTable.ReadString(559482), BracketCount)
                If BracketCount > 1 Then
                    Grp.U.FormError = StringTable.ReadString(957253)
                    Exit Sub
                End If
                Item = Item + 1
                OpndStack(Item).Type = 4
                ListSamples.RemoveAllOccurrences(Token, StringTable.ReadString(559482))
                OpndStack(Item).Value = SpecialFunctions.ParseDouble(Token)
            ElseIf InStr(FirstChars, Token) > 0 Then
                '   Number or variable
                FormLen = Len(Grp.U.FormStr)
                NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                Do While InStr(NameChars, NextCh) > 0 And FormLen >= Pos
                    Token = Token & NextCh
                    Pos = Pos + 1
                    ' When the next character matches this table string, the character after it is
                    ' taken as well, even if it is not in NameChars.
                    If NextCh = StringTable.ReadString(435369) Then
                        Token = Token & Mid(Grp.U.FormStr, Pos + 1, 1)
                        Pos = Pos + 1
                    End If
                    NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                Loop
                Pos = Pos + 1
                Item = Item + 1
                OpndStack(Item).Type = 2
                ' A token equal to GlobalSettings.PrinterName gets the missing marker as its value
                ' instead of a parsed number.
                If Token = GlobalSettings.PrinterName Then
                    OpndStack(Item).Value = -1.7E+308
                Else
                    OpndStack(Item).Value = SpecialFunctions.ParseDouble(Token)
                End If
            ElseIf InStr(StringTable.ReadString(957435), Token) > 0 Then
                '   Operator
                If Token <> StringTable.ReadString(37224) Then
                    ' Characters of entries 3, 4 and 5 directly after an operator are joined to it
                    ' to form a longer operator, and a character repeating the current token is an
                    ' error; entry 2's text never combines.
                    NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                    Do While NextCh = StringTable.ReadString(241810) Or NextCh = StringTable.ReadString(244249) Or NextCh = StringTable.ReadString(244246)
                        If Token = NextCh Then
                            Grp.U.FormError = StringTable.ReadString(957456) & NextCh & StringTable.ReadString(957475)
                            Exit Sub
                        End If
                        Token = Token & NextCh
                        Pos = Pos + 1
                        NextCh = Mid(Grp.U.FormStr, Pos + 1, 1)
                    Loop
                End If
                Pos = Pos + 1
                Item = Item + 1
                OpndStack(Item).Type = 3
                Found = 0
                ' The finished operator text must exactly match one FnTable entry; its index
                ' becomes the item value.
                For J = 1 To NumFn
                    If FnTable(J).Text = Token Then
                        OpndStack(Item).Value = J
                        Found = 1
                        Exit For
                    End If
                Next
                If Found = 0 Then
                    Grp.U.FormError = StringTable.ReadString(957480) & Token & StringTable.ReadString(957511)
                    Exit Sub
                End If
            Else
                Grp.U.FormError = StringTable.ReadString(837166) & Token
                Exit Sub
            End If
        Loop
        NumItems = Item
        If Grp.U.FormError <> "" Then Exit Sub

        '
        '   Convert the items to postfix order
        '
        PostIdx = 1
        ' SP is the next free OpStack slot and starts at 1; slot 0 is never pushed to and keeps
        ' its default value.
        SP = 1
        ' Operands of types 1, 2 and 4 go straight to the output in their original order; only
        ' operators wait on the stack.
        For Item = 1 To NumItems
            Select Case OpndStack(Item).Type
                Case 1
                    Grp.U.Post(PostIdx).Type = OpndStack(Item).Type
                    Grp.U.Post(PostIdx).Value = OpndStack(Item).Value
                    PostIdx = PostIdx + 1
                Case 2
                    Grp.U.Post(PostIdx).Type = OpndStack(Item).Type
                    Grp.U.Post(PostIdx).Value = OpndStack(Item).Value
                    PostIdx = PostIdx + 1
                Case 4
                    Grp.U.Post(PostIdx).Type = OpndStack(Item).Type
                    Grp.U.Post(PostIdx).Value = OpndStack(Item).Value
                    PostIdx = PostIdx + 1
                Case 3
                    If OpndStack(Item).Value = 1.0# Then
                        '   Left parenthesis
                        OpStack(SP) = CType(OpndStack(Item).Clone(), RegressionModule.CFParmType)
                        SP = SP + 1
                    ElseIf OpndStack(Item).Value = 2.0# Then
                        '   Right parenthesis - pop everything back to the matching one
                        SP = SP - 1
                        If SP < 0 Then Error 244
                        ' Pops operators to the output until an opener (value 1 or 28) is on top;
                        ' SP is left on the opener's slot, so the next push overwrites and thereby
                        ' discards it. Error 244 stops the parse if the stack runs out.
                        Do While OpStack(SP).Value <> 1.0# And OpStack(SP).Value <> 28.0#
                            Grp.U.Post(PostIdx).Type = 3
                            Grp.U.Post(PostIdx).Value = OpStack(SP).Value
                            PostIdx = PostIdx + 1
                            SP = SP - 1
                            If SP < 0 Then Error 244
                        Loop
                    Else
                        '   Pop everything with a higher or equal priority, then push the operator
                        SPm1 = SP - 1
                        ' SPm1 is the top of the stack, clamped to slot 1 when the stack is empty.
                        If SPm1 < 1 Then SPm1 = 1
                        StkVar = CType(OpStack(SPm1).Clone(), RegressionModule.CFParmType)
                        Priority = FnTable(CInt(OpndStack(Item).Value)).Size
                        ' Pops while the top has priority at least as high, so equal priorities
                        ' group left to right; e.g. items x, code 9 (priority 3), y, code 7
                        ' (priority 6), z give x y z 7 9, while x, 7, y, 9, z give x y 7 z 9.
                        Do While FnTable(CInt(StkVar.Value)).Size >= Priority And SP > 1 And StkVar.Value <> 2.0# And StkVar.Value <> 1.0# And StkVar.Value <> 28.0#
                            Grp.U.Post(PostIdx).Type = 3
                            Grp.U.Post(PostIdx).Value = StkVar.Value
                            PostIdx = PostIdx + 1
                            SP = SP - 1
                            If SP < 0 Then Error 244
                            StkVar = CType(OpStack(SP).Clone(), RegressionModule.CFParmType)
                            SPm1 = SP - 1
                            If SPm1 < 1 Then SPm1 = 1
                            StkVar = CType(OpStack(SPm1).Clone(), RegressionModule.CFParmType)
                        Loop
                        OpStack(SP) = CType(OpndStack(Item).Clone(), RegressionModule.CFParmType)
                        SP = SP + 1
                    End If
            End Select
        Next Item

        ' Flushes the stack from the top down to slot 0; the slot-0 entry comes out last, so
        ' NumPost is PostIdx minus 2, one for PostIdx being past the end and one to drop that
        ' entry.
        Do While SP > 0
            SP = SP - 1
            Grp.U.Post(PostIdx).Type = 3
            Grp.U.Post(PostIdx).Value = OpStack(SP).Value
            PostIdx = PostIdx + 1
        Loop
        Grp.U.NumPost = PostIdx - 2
        ReDim Preserve Grp.U.Post(Grp.U.NumPost)
        If Grp.U.FormError <> "" Then Exit Sub
    End Sub

    ''' <summary>
    ''' Works column by column in the same row-packed layout as SolveCholesky, leaving the lower
    ''' Cholesky factor L. For column N, each entry (M,N) with M ≥ N first has its products with
    ''' earlier columns subtracted, then the whole column is scaled by 1/√ of its new diagonal,
    ''' which turns the diagonal into its square root. Columns whose FBnd is not positive are
    ''' zeroed. Pivot is scratch and leaves holding the last scale used.
    ''' </summary>
    Public Sub CholeskyDecompose(ByRef NumParms As Integer, ByRef CantCompute As Integer, ByRef Pivot As Double, ByRef FBnd() As Double, ByRef SSCP() As Double)
        '   Factor the packed upper triangle of SSCP in place.
        '   CantCompute = 1 if a bounded parameter has a non-positive pivot.
        Dim N As Integer
        Dim M As Integer
        Dim R As Integer
        Dim Nm1 As Integer
        Dim Idx As Integer
        Dim Diag As Integer

        For N = 1 To NumParms
            ' Diag = N(N+1)/2 is the packed position of (N,N): 1, 3, 6 for N = 1, 2, 3.
            Diag = (N * (N + 1)) / 2
            If N > 1 Then
                For M = N To NumParms
                    ' Idx addresses (M,N); stepping back R places reaches (M,N-R) and Diag-R
                    ' reaches (N,N-R), the earlier-column entries of rows M and N.
                    Idx = (M * (M - 1)) / 2 + N
                    Pivot = SSCP(Idx)
                    Nm1 = N - 1
                    For R = 1 To Nm1
                        Pivot = Pivot - SSCP(Idx - R) * SSCP(Diag - R)
                    Next
                    SSCP(Idx) = Pivot
                Next
            End If
            ' A zero scale multiplies the whole column by 0, so later columns get no contribution
            ' from a fixed parameter.
            If FBnd(N) <= 0.0# Then
                Pivot = 0.0#
                SSCP(Diag) = 0.0#
            ElseIf SSCP(Diag) > 0.0# Then
                Pivot = 1.0# / Math.Sqrt(SSCP(Diag))
            Else
                ' A non-positive diagonal on a free parameter stops the factoring with SSCP only
                ' partly factored; CantCompute is only ever set here, so callers clear it first.
                CantCompute = 1
                Exit For
            End If
            For M = N To NumParms
                Idx = (M * (M - 1)) / 2 + N
                ' Example: SSCP = (4, 2, 5) for [[4,2],[2,5]]; column 1 scales by 1/2 to (2, 1);
                ' column 2 gets 5 - 1·1 = 4 and scales by 1/2 to 2, leaving (2, 1, 2).
                SSCP(Idx) = SSCP(Idx) * Pivot
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adjusts a back-transformed prediction for fitting on a transformed Y scale, choosing the
    ''' formula by the Y transform code; code 6 and codes without a case, such as 1 and 7, return
    ''' the value unchanged. FPredVal is passed ByRef and is overwritten as well as returned. Sgm2
    ''' is the error variance estimate, and LogSgm2 the factor exp(Sgm2/2) that the statistics
    ''' routines set for code 4.
    ''' </summary>
    Public Function ApplyBiasTransform(ByRef YTransNo As Integer, ByRef FPredVal As Double, ByRef Sgm2 As Double, ByRef LogSgm2 As Double) As Double

        Select Case YTransNo
            Case 6
            ' Example: a prediction of 0.5 with Sgm2 = 0.1 becomes 0.5·(1 + 0.05) = 0.525.
            Case 2
                '
                FPredVal = (FPredVal * (1.0# + FPredVal * Sgm2))
            Case 3
                '
                '---> add 1/2 of the estimated variance of the reciprocal transformation
                '     to the predicted value
                '
                If (FPredVal <> 0.0#) Then
                    ' The prediction is inverted back first, then the adjustment is applied; a
                    ' zero prediction gives missing.
                    FPredVal = (1.0# / FPredVal)
                    FPredVal = ((1.0# / (FPredVal + Sgm2)) * (1.0# + ((2.0# * Sgm2 * (Sgm2 + (2.0# * FPredVal))) / Math.Pow((FPredVal + Sgm2), 2.0#))))
                Else
                    FPredVal = -1.7E+308
                End If
            ' Example: with Sgm2 = 0.2, LogSgm2 = exp(0.1) ≈ 1.105, so a prediction of 10 becomes
            ' about 11.05.
            Case 4
                '---> multiply by the estimated variance of the logarithmic
                'transformation
                '---> the reference is
                'Bradu, D. & Mundlak, Y. (1970), "Estimation in Lognormal Linear
                'Models", Journal of the American Statistical Association, 65,
                'pp, 198-211.
                FPredVal = (FPredVal * LogSgm2)
            ' Adds the error variance directly; e.g. 9 with Sgm2 0.25 gives 9.25.
            Case 5
                '
                FPredVal = (FPredVal + Sgm2)
        End Select
        '
        Return FPredVal
    End Function

    ''' <summary>
    ''' Reads the user's minimum and maximum text for one axis into PP, X when DiffForm is 0 and Y
    ''' otherwise. A non-empty entry sets the plot limit and its flag to 1; an empty one sets the
    ''' flag to 0 and leaves the limit as it was. For derivative plots (FuncType 2) with a transform
    ''' other than 6, entries are moved onto the transformed scale, and a value outside the
    ''' transform's domain sets FormError and stops.
    ''' </summary>
    Public Sub SetPlotLimits(ByRef DiffForm As Integer, ByRef PP As RegressionModule.FnPlotParmsType)

        PP.FormError = ""
        '   The X condition is checked first

        If DiffForm = 0 Then
            If Len(PP.XminIn) > 0 Then

                PP.Xplotmin = SpecialFunctions.ParseDouble(PP.XminIn)
                If PP.FuncType = 2 AndAlso PP.XTransNo <> 6 Then
                    ' Example: with X code 4 (natural log) an entry of 100 becomes about 4.605,
                    ' while 0 or a negative entry yields missing and the message.
                    PP.Xplotmin = ForwardTransformX(PP.XTransNo, PP.Xplotmin)
                    If (PP.Xplotmin = -1.7E+308) Then
                        PP.FormError = StringTable.ReadString(957552)
                        Exit Sub
                    End If

                End If
                PP.Xminflag = 1
            Else
                PP.Xminflag = 0
            End If
            '  Repeat the above for the X maximum.
            If Len(PP.XMaxIn) > 0 Then

                PP.Xplotmax = SpecialFunctions.ParseDouble(PP.XMaxIn)
                If PP.FuncType = 2 AndAlso PP.XTransNo <> 6 Then
                    PP.Xplotmax = ForwardTransformX(PP.XTransNo, PP.Xplotmax)
                    If (PP.Xplotmax = -1.7E+308) Then
                        PP.FormError = StringTable.ReadString(957611)
                        Exit Sub
                    End If

                End If

                PP.Xmaxflag = 1
            Else
                PP.Xmaxflag = 0
            End If

            '   Set the max value to the min and vice versa if the max
            '   is less than the min
            If (PP.Xplotmin > PP.Xplotmax) Then

                ' The comparison uses the current limits even when one was kept from earlier, and
                ' the flags move with their values; e.g. entries 10 and 2 become minimum 2 and
                ' maximum 10.
                SpecialFunctions.Swap(PP.Xplotmin, PP.Xplotmax)
                SpecialFunctions.SwapInteger(PP.Xmaxflag, PP.Xminflag)
            End If

        Else
            'Should be the same as above
            If Len(PP.YminIn) > 0 Then

                PP.Yplotmin = SpecialFunctions.ParseDouble(PP.YminIn)
                ' Same rules as for X, using the Y transform code and the Y messages.
                If PP.YTransNo <> 6 AndAlso PP.FuncType = 2 Then
                    PP.Yplotmin = ForwardTransformX(PP.YTransNo, PP.Yplotmin)
                    If PP.Yplotmin = -1.7E+308 Then
                        PP.FormError = StringTable.ReadString(957670)
                        Exit Sub
                    End If
                End If
                PP.Yminflag = 1
            Else
                PP.Yminflag = 0
            End If
            '
            '   Repeat the above for the Y maximum
            If Len(PP.YMaxIn) > 0 Then

                PP.YPlotMax = SpecialFunctions.ParseDouble(PP.YMaxIn)
                If PP.YTransNo <> 6 AndAlso PP.FuncType = 2 Then
                    PP.YPlotMax = ForwardTransformX(PP.YTransNo, PP.YPlotMax)
                    If PP.YPlotMax = -1.7E+308 Then
                        PP.FormError = StringTable.ReadString(957729)
                        Exit Sub
                    End If
                End If

                PP.Ymaxflag = 1
            Else
                PP.Ymaxflag = 0
            End If
            '
            '   Set the max value to the min and vice versa if the max
            '   is less than the min
            If (PP.Yplotmin > PP.YPlotMax) Then
                SpecialFunctions.Swap(PP.Yplotmin, PP.YPlotMax)
                SpecialFunctions.SwapInteger(PP.Ymaxflag, PP.Yminflag)
            End If
        End If


    End Sub


    ''' <summary>
    ''' Returns the packed position of element (II,JJ) of a symmetric matrix stored row by row as
    ''' its lower triangle, the layout CholeskyDecompose and SolveCholesky use; the larger index
    ''' picks the row, so (3,2) and (2,3) both give (9-3)\2+2 = 5.
    ''' </summary>
    Public Function TriangularIndex(ByRef II As Integer, ByRef JJ As Integer) As Integer

        If (II >= JJ) Then
            TriangularIndex = (((II * II) - II) \ 2 + JJ)
        Else
            TriangularIndex = (((JJ * JJ) - JJ) \ 2 + II)
        End If

    End Function


    ''' <summary>
    ''' Maps a value on the transformed Y scale back to natural units, inverting ForwardTransformX
    ''' code by code: 1 undoes 1/x², 2 undoes 1/x, 3 undoes 1/√x, 4 undoes ln, 5 undoes √x and 7
    ''' undoes x²; 6 and unknown codes leave the value unchanged. Inputs outside the inverse's
    ''' domain, and the missing marker, give missing.
    ''' </summary>
    Public Function BackTransformY(ByRef YTransNo As Integer, ByRef FTranVal As Double) As Double
        Dim Transform As Double

        If (FTranVal = -1.7E+308) Then
            BackTransformY = -1.7E+308
            Exit Function
        End If

        Select Case YTransNo
            Case 1
                If (FTranVal > 0.0#) Then
                    Transform = (1.0# / Math.Sqrt(FTranVal))
                Else
                    Transform = -1.7E+308
                End If
            Case 2
                If (FTranVal <> 0.0#) Then
                    Transform = (1.0# / FTranVal)
                Else
                    Transform = -1.7E+308
                End If
            Case 3
                ' Example: code 3 maps 0.5 to 1/0.25 = 4, undoing 1/√4 = 0.5.
                Transform = (FTranVal * FTranVal)
                If (Transform <> 0.0#) Then
                    Transform = (1.0# / Transform)
                Else
                    Transform = -1.7E+308
                End If
            Case 4
                ' Values of 400 or more give missing instead of a huge exponential.
                If (FTranVal < 400.0#) Then
                    Transform = Math.Exp(FTranVal)
                Else
                    Transform = -1.7E+308
                End If
            Case 5
                Transform = (FTranVal * FTranVal)
            Case 6
                Transform = FTranVal
            Case 7
                If (FTranVal >= 0.0#) Then
                    Transform = Math.Sqrt(FTranVal)
                Else
                    Transform = -1.7E+308
                End If
            Case Else
                Transform = FTranVal
        End Select
        Return Transform
    End Function

    ''' <summary>
    ''' Fills a group's error variance, parameter standard errors, correlation matrix, mean square
    ''' error, R², t value and residual standard deviation. Jcb holds a packed symmetric matrix; it
    ''' is expanded into CorrInv and copied into SSCP, SSCP is factored, and each parameter's column
    ''' of the inverse is solved with a unit vector to give its standard error and correlations.
    ''' With no degrees of freedom left, Sigma2 is -1 and standard errors are -9999; when factoring
    ''' fails they are 0.
    ''' </summary>
    Public Sub ComputeFitStatistics(ByRef Fit As RegressionModule.CFitType, ByRef Grp As RegressionModule.CFGroupType)
        Dim Temp3k As Double
        Dim Temp3t As Double
        Dim Temp3j As Double
        Dim vvv As Double
        Dim Temp3r As Double
        Dim Temp3l As Double
        Dim ii As Integer
        Dim I As Integer
        Dim J As Integer
        Dim k As Integer

        ReDim Grp.Corr(Grp.NumParms, Grp.NumParms)
        ReDim Grp.CorrInv(Grp.NumParms, Grp.NumParms)

        With Grp

            ii = 0
            For k = 1 To .NumParms
                For I = 1 To k
                    ii = (ii + 1)
                    .CorrInv(I, k) = .Jcb(ii)
                    .CorrInv(k, I) = .Jcb(ii)
                Next I
            Next

            For I = 1 To .NM
                ' Factoring overwrites SSCP, so working on a copy keeps Jcb intact.
                .SSCP(I) = .Jcb(I)
            Next I

            ChartHelpers.PollForCancel()
            '
            If (.SumCnt <= (.NumParms - .NumParmsNM)) Then
                ' The test subtracts NumParmsNM from the parameter count, as does the divisor
                ' below; e.g. SumCnt 12, 3 parameters and NumParmsNM 0 give Sigma2 = SumSquares/9.
                .Sigma2 = -1.0#
                .Sgm2 = 0.0#
                .LogSgm2 = 1.0#
                For I = 1 To .NumParms
                    .StdErr(I) = (-9999.0#)
                Next I
            Else
                .Sigma2 = (.SumSquares / (.SumCnt - .NumParms + .NumParmsNM))
                .Sgm2 = .Sigma2
                If (Fit.FPT.YTransNo = 4) Then
                    ' LogSgm2 is the factor ApplyBiasTransform uses for code 4; for other codes it
                    ' keeps its previous value.
                    .LogSgm2 = Math.Exp((.Sgm2 / 2.0#))
                End If

                '---> Get VARIANCE-COVARIANCE
                '
                .CantCompute = 0
                CholeskyDecompose(.NumParms, .CantCompute, vvv, .FBnd, .SSCP)

                If (.CantCompute <> 0) Then
                    For I = 1 To .NumParms
                        .StdErr(I) = 0.0#
                    Next I
                Else
                    For ii = 1 To .NumParms
                        For I = 1 To .NumParms
                            .T(I) = 0.0#
                        Next I
                        ' Solving with the ii-th unit vector gives the ii-th column of the
                        ' inverse, so T(ii) is its diagonal element and T(J) its off-diagonal
                        ' entries.
                        .T(ii) = 1.0#

                        SolveCholesky(.NumParms, .NM, vvv, .FBnd, .SSCP, .T)
                        ' Example: an inverse diagonal of 0.3125 with Sigma2 0.8 gives standard
                        ' error √0.25 = 0.5.
                        .StdErr(ii) = Math.Sqrt((.T(ii) * Math.Abs(.Sigma2)))
                        For J = 1 To ii
                            Temp3r = (.StdErr(ii) * .StdErr(J))
                            ' A zero product of standard errors, as for a fixed parameter, uses 1
                            ' as divisor, so the covariance is kept undivided instead of dividing
                            ' by zero.
                            If Temp3r = 0.0# Then Temp3r = 1.0#
                            ' Correlations are only computed for J ≤ ii, where StdErr(J) is
                            ' already final, and then mirrored.
                            .Corr(ii, J) = ((Math.Abs(.Sigma2) * .T(J)) / Temp3r)
                            .Corr(J, ii) = .Corr(ii, J)
                        Next J

                    Next ii
                    MatrixPrintHelpers.InvertWithDeterminant(.CorrInv, .NumParms, Temp3t, .Azero)

                End If
            End If
            ' MSError uses SumCnt - NumParms without the NumParmsNM term and is clamped at 0.
            If (.SumCnt - .NumParms > 0.0#) Then
                .MSError = (.SSError / (.SumCnt - .NumParms))
                If (.MSError <= 0.0#) Then
                    .MSError = 0.0#
                End If
            Else
                .MSError = 0.0#
            End If
            '   Compute the regression sum of squares and the R squared
            .SSReg = (.SSCTotal - .SSError)
            If (.SSReg < 0.0#) Then
                .SSReg = 0.0#
            End If

            ' R2 is only recomputed when the corrected total is positive; otherwise it keeps its
            ' previous value.
            If (.SSCTotal > 0.0#) Then
                .R2 = (.SSReg / .SSCTotal)
            End If
            .Warning1 = ""
            Temp3j = (.SumCnt - .NumParms)
            '   If df is less than zero, set the T-table value and standard deviation of the
            '   error to zero.

            If (Temp3j < 0.0#) Then

                Temp3j = 0.0#
                .R2 = 0.0#
                .SSReg = 0.0#
            End If


            If (Temp3j > 0.0#) Then

                '   Compute the T-value
                Temp3k = (1.0# - (.Alpha / 2.0#))
                ' Two-sided critical value: Alpha 0.05 gives the 0.975 quantile, with df = SumCnt
                ' - NumParms, e.g. 9.
                Temp3l = DistributionFunctions.ComputeQuantile(Temp3k, Temp3j)
                .TV = Temp3l
                '   Compute the standard deviation of the data about the regression line
                .SdErr = Math.Sqrt(.MSError)
            Else
                .TV = 0.0#
                .SdErr = 0.0#
            End If
            '
        End With

    End Sub

    ''' <summary>
    ''' Same steps as ComputeFitStatistics for a single plotted fit whose inputs and results live in
    ''' PP and separate arrays instead of a group record. The zero-degrees-of-freedom test uses
    ''' NumObs, while the variance, mean square and t value use NumNmObs.
    ''' </summary>
    Public Sub ComputePlotStatistics(ByRef PP As RegressionModule.FnPlotParmsType, ByRef Corr As Double(,), ByRef CorrInv(,) As Double, ByRef Jcb() As Double, ByRef StdErr() As Double, ByRef FBnd() As Double, ByRef SSCP() As Double, ByRef T() As Double)
        Dim VarNo As Integer
        Dim I As Integer
        Dim K As Integer
        Dim Ajj As Double
        Dim Cs As Double
        Dim Temp3k As Double
        Dim Temp3t As Double
        Dim Temp3j As Double
        Dim Temp3l As Double

        ReDim Corr(PP.NumParms, PP.NumParms)
        ReDim CorrInv(PP.NumParms, PP.NumParms)
        VarNo = 0
        For K = 1 To PP.NumParms
            For I = 1 To K
                VarNo = (VarNo + 1)
                CorrInv(I, K) = Jcb(VarNo)
                CorrInv(K, I) = Jcb(VarNo)
            Next
        Next

        '--> SUM OF SQUARES MATRIX
        For K = 1 To PP.NM
            ' CholeskyDecompose overwrites SSCP, so Jcb is copied first and stays intact.
            SSCP(K) = Jcb(K)
        Next K

        ChartHelpers.PollForCancel()
        '
        If PP.NumObs <= PP.NumParms - PP.NumParmsNotMasked Then
            ' Sigma2 = -1 and standard errors of -9999 mark a fit with no degrees of freedom.
            PP.Sigma2 = -1.0#
            PP.Sgm2 = 0.0#
            PP.LogSgm2 = 1.0#

            For K = 1 To PP.NumParms
                StdErr(K) = -9999.0#
            Next K

        Else
            PP.Sigma2 = (PP.SumSquares / (PP.NumNmObs - PP.NumParms + PP.NumParmsNotMasked))
            PP.Sgm2 = PP.Sigma2
            If PP.YTransNo = 4 Then PP.LogSgm2 = Math.Exp((PP.Sgm2 / 2.0#))

            '---> Get VARIANCE-COVARIANCE
            '
            PP.CantCompute = 0

            CholeskyDecompose(PP.NumParms, PP.CantCompute, Ajj, FBnd, SSCP)
            '
            If PP.CantCompute <> 0 Then
                For K = 1 To PP.NumParms
                    StdErr(K) = 0.0#
                Next K
            Else

                For VarNo = 1 To PP.NumParms
                    For K = 1 To PP.NumParms
                        T(K) = 0.0#
                    Next K
                    ' Solving with this unit vector yields column VarNo of the inverse in T.
                    T(VarNo) = 1.0#
                    SolveCholesky(PP.NumParms, PP.NM, Ajj, FBnd, SSCP, T)
                    StdErr(VarNo) = (Math.Sqrt((T(VarNo) * Math.Abs(PP.Sigma2))))
                    For K = 1 To VarNo
                        Cs = (StdErr(VarNo) * StdErr(K))
                        ' A zero product, as for a fixed parameter, uses 1 as divisor so the
                        ' covariance is kept undivided.
                        If Cs = 0.0# Then Cs = 1.0#
                        Corr(VarNo, K) = ((Math.Abs(PP.Sigma2) * T(K)) / Cs)
                        Corr(K, VarNo) = Corr(VarNo, K)
                    Next K
                Next VarNo
                MatrixPrintHelpers.InvertWithDeterminant(CorrInv, PP.NumParms, Temp3t, PP.Azero)
            End If
        End If
        If PP.NumNmObs - PP.NumParms > 0 Then
            ' Negative or zero mean squares are clamped to 0 so the square root below stays
            ' defined.
            PP.MSError = PP.SSError / (PP.NumNmObs - PP.NumParms)
            If PP.MSError <= 0 Then PP.MSError = 0
        Else
            PP.MSError = 0
        End If
        PP.SSReg = (PP.CtotalSS - PP.SSError)
        If PP.SSReg < 0 Then
            PP.SSReg = 0
        End If
        PP.R2 = (PP.SSReg / PP.CtotalSS)
        PP.Warning1 = ""
        Temp3j = (PP.NumNmObs - PP.NumParms)
        '   If df is less than zero, set the T-table value and standard deviation of the
        '   error to zero.
        '
        If Temp3j < 0.0# Then

            Temp3j = 0.0#
            PP.R2 = 0.0#
            PP.SSReg = 0.0#

        End If


        If Temp3j > 0.0# Then

            '   Compute the T-value
            Temp3k = (1.0# - (PP.Alpha / 2.0#))
            ' Alpha 0.05 asks for the 0.975 quantile with df = NumNmObs - NumParms.
            Temp3l = DistributionFunctions.ComputeQuantile(Temp3k, Temp3j)
            PP.TV = Temp3l
            '   Compute the standard deviation of the data about the regression line
            PP.SdErr = Math.Sqrt(PP.MSError)
        Else
            PP.TV = 0.0#
            PP.SdErr = 0.0#
        End If

    End Sub

    ''' <summary>
    ''' Applies transform code TransNo to a raw value: 1 gives 1/x², 2 gives 1/x, 3 gives 1/√x, 4
    ''' gives ln x, 5 gives √x and 7 gives x²; 6 and any other code return x unchanged. It serves
    ''' both X and Y codes. Values outside a transform's domain (zero for the reciprocals,
    ''' non-positive for 1/√x and log, negative for √x) and the missing marker come back as missing.
    ''' </summary>
    Public Function ForwardTransformX(ByRef TransNo As Integer, ByRef FRawVal As Double) As Double
        Dim Transform As Double

        If (FRawVal = -1.7E+308) Then
            ForwardTransformX = -1.7E+308
            Exit Function
        End If

        Select Case TransNo
            Case 1
                ' Example: 0.5 becomes 1/0.25 = 4, while 0 gives missing.
                Transform = (FRawVal * FRawVal)
                If (Transform <> 0.0#) Then
                    Transform = (1.0# / Transform)
                Else
                    Transform = -1.7E+308
                End If
            Case 2
                Transform = FRawVal
                If (Transform <> 0.0#) Then
                    Transform = (1.0# / Transform)
                Else
                    Transform = -1.7E+308
                End If
            Case 3
                If (FRawVal > 0.0#) Then
                    Transform = (1.0# / Math.Sqrt(FRawVal))
                Else
                    Transform = -1.7E+308
                End If
            Case 4
                If (FRawVal > 0.0#) Then
                    Transform = Math.Log(FRawVal)
                Else
                    Transform = -1.7E+308
                End If
            Case 5
                If (FRawVal >= 0.0#) Then
                    Transform = Math.Sqrt(FRawVal)
                Else
                    Transform = -1.7E+308
                End If
            Case 7
                ' Squaring drops the sign, so -3 and 3 both give 9, and BackTransformY's code 7
                ' returns the positive root.
                Transform = (FRawVal * FRawVal)
            Case Else
                Transform = FRawVal
        End Select
        Return Transform
    End Function

End Module

End Namespace
