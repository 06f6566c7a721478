' Evaluates a fitted rational regression curve at a transformed x and derives interval bounds
' around it. Each basis term applies a numbered transform to a scaled and shifted x through
' TransformValue. Terms whose model number is at or below a limit add to the numerator; the rest
' add to a denominator that starts at 1. ComputeYValues and ComputeConfidenceBounds make bounds by
' re-evaluating the curve with a second parameter set, weighted and added on. ComputeStandardError
' and ComputeStandardErrorBounds instead use a finite-difference gradient and an inverse
' correlation matrix. The value -1.7E+308 marks a missing or undefined value, and in the
' evaluators any undefined term makes the result missing.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module CurveModels

    Sub ComputeYValues(ByVal x As Double, ByVal w As Double, ByVal Fit As RegressionModule.CFitType, ByRef Rv As Double, ByRef Tv As Double)

        Dim FitSum, s1, TempFitSum, S As Double
        Dim a1, a2, ModelNo As Integer
        Dim Res, FitVal As Double

        ' The outputs start as the missing marker, so an early exit, a failed term or a zero
        ' denominator leaves Rv missing.
        Rv = -1.7E+308
        Tv = -1.7E+308
        Res = -1.7E+308
        If x = -1.7E+308 Then Exit Sub

        ' Beta(1) is the intercept. With Beta(1)=2, a numerator term 3*0.5 and a denominator term
        ' 1*0.25, the sums are 3.5 and 1.25, so Tv = 2.8.
        FitSum = Fit.FPT.Beta(1)
        s1 = 1.0#
        a1 = 0
        For j As Integer = 2 To Fit.FPT.NumParms
            ' Coefficient j pairs with Model1(j - 1) because Beta(1) has no term.
            ModelNo = Fit.FPT.Model1(j - 1)
            FitVal = TransformValue(Fit.FPT.Inn(ModelNo), x, Fit.FPT.Add(ModelNo), Fit.FPT.Mult(ModelNo))
            ' The loop still finishes after a failed term, but a1 then discards the whole result.
            If FitVal = -1.7E+308 Then
                a1 = 1
            Else
                If ModelNo <= Fit.FPT.InnNumerLimit Then
                    FitSum = FitSum + FitVal * Fit.FPT.Beta(j)
                Else
                    s1 = s1 + FitVal * Fit.FPT.Beta(j)
                End If
            End If
        Next j

        If a1 = 0 Then
            If System.Math.Abs(s1) > 0.0# Then
                Tv = FitSum / s1
                If Fit.Id = 0 Then ' Fitted Y Value
                    ' With w zero, Rv is the fitted value back-transformed to the original Y scale
                    ' and Tv keeps the transformed value.
                    If w = 0.0# Then
                        Rv = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Tv)
                    Else ' Prediction Interval
                        Res = -1.7E+308
                        ' The second parameter set FPTs is evaluated the same way. Its ratio times
                        ' w is added to Tv, so Tv 2.8, Res 0.5 and w -1.96 give 1.82 before the
                        ' back-transform with FPT's YTransNo.
                        TempFitSum = Fit.FPTs.Beta(1)
                        S = 1.0#
                        a2 = 0
                        For k As Integer = 2 To Fit.FPTs.NumParms
                            ModelNo = Fit.FPTs.Model1(k - 1)
                            FitVal = TransformValue(Fit.FPTs.Inn(ModelNo), x, Fit.FPTs.Add(ModelNo), Fit.FPTs.Mult(ModelNo))
                            If FitVal = -1.7E+308 Then
                                a2 = 1
                            Else
                                If ModelNo <= Fit.FPTs.InnNumerLimit Then
                                    TempFitSum = TempFitSum + FitVal * Fit.FPTs.Beta(k)
                                Else
                                    S = S + FitVal * Fit.FPTs.Beta(k)
                                End If
                            End If
                        Next k
                        ' If FPTs fails here, Rv stays missing while Tv keeps the plain fitted
                        ' value.
                        If a2 = 0 Then
                            If System.Math.Abs(S) > 0.0# Then
                                Res = TempFitSum / S
                                Tv = Tv + w * Res
                                Rv = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Tv)
                            End If
                        End If
                    End If
                Else ' X Value
                    ' For a nonzero Id, Rv is the transformed ratio as it stands, with no
                    ' back-transform and w ignored.
                    Rv = Tv
                End If
            End If
        End If

    End Sub

    Sub ComputeConfidenceBounds(ByRef FDT As RegressionModule.FuncDataType, ByRef Fit As RegressionModule.CFitType)

        Dim LplIn, UplIn, Rv1, Tv1 As Double

        FDT.FVal = -1.7E+308
        FDT.LPL = -1.7E+308
        FDT.UPL = -1.7E+308
        If FDT.XTran = -1.7E+308 Then Exit Sub

        ' With w zero, YRaw gets the back-transformed fit and YTran the transformed one; FuncType
        ' picks which one becomes FVal.
        ComputeYValues(FDT.XTran, 0.0#, Fit, FDT.YRaw, FDT.YTran)
        Select Case Fit.FPT.FuncType
            Case 1
                FDT.FVal = FDT.YRaw
            Case 2
                FDT.FVal = FDT.YTran
        End Select

        ' A FuncType other than 1 or 2 leaves FVal missing, and so both bounds are missing.
        If FDT.FVal = -1.7E+308 Then
            FDT.LPL = -1.7E+308
            FDT.UPL = -1.7E+308
            Return
        End If

        If FDT.YTran = -1.7E+308 Then
            FDT.LPL = -1.7E+308
            FDT.UPL = -1.7E+308
            Return
        End If

        ' Zlo and Zup serve as the weights on the second parameter set. The first output gets the
        ' back-transformed bound and the second the transformed one, so Rv1 holds the transformed
        ' upper bound.
        ComputeYValues(FDT.XTran, Fit.FPT.Zlo, Fit, LplIn, Tv1)
        ComputeYValues(FDT.XTran, Fit.FPT.Zup, Fit, UplIn, Rv1)
        If Fit.FPT.FuncType = 1 Then
            FDT.LPL = LplIn
            FDT.UPL = UplIn
            ' The back-transform, or the signs of Zlo and Zup, can reverse the order, so the
            ' bounds are swapped to keep LPL at or below UPL.
            If FDT.UPL < FDT.LPL Then SpecialFunctions.Swap(FDT.UPL, FDT.LPL)
        Else
            FDT.LPL = Tv1
            FDT.UPL = Rv1
            If FDT.UPL < FDT.LPL Then SpecialFunctions.Swap(FDT.UPL, FDT.LPL)
        End If

    End Sub

    ''' <summary>
    ''' Evaluates the same rational form in the transformed scale from separate arrays. Here the
    ''' numerator limit is fixed at model number 5, and the result is not back-transformed.
    ''' </summary>
    Function EvaluateModel(ByVal x As Double, ByVal NTot As Integer, ByVal J As Integer, _
                ByVal Models() As Integer, ByVal Beta() As Double, ByVal TempInn() As Integer, ByVal Add() As Double, _
                ByVal Mult() As Double) As Double

        Dim FitVal, FitSum, a1, s1 As Double
        Dim ModelNo As Integer

        EvaluateModel = -1.7E+308
        If (x = -1.7E+308) Then Exit Function

        FitSum = Beta(1)
        s1 = 1.0#
        a1 = 0
        For k As Integer = 2 To NTot
            ModelNo = Models(k - 1)
            FitVal = TransformValue(TempInn(ModelNo), x, Add(ModelNo), Mult(ModelNo))
            If FitVal = -1.7E+308 Then
                a1 = 1
            Else
                If ModelNo <= 5 Then
                    FitSum = FitSum + FitVal * Beta(k)
                Else
                    s1 = s1 + FitVal * Beta(k)
                End If
            End If
        Next k

        ' The result is missing when any term failed or the denominator is zero.
        If (System.Math.Abs(s1) > 0.0# And (a1 = 0)) Then _
            EvaluateModel = FitSum / s1 Else EvaluateModel = -1.7E+308

    End Function

    Function TransformValue(ByRef Inillis As Integer, ByRef X1 As Double, ByRef Add As Double, ByRef Mult As Double) As Double

        Dim TempZ As Double
        If TempZ = -1.7E+308 Then
            TransformValue = -1.7E+308
            Exit Function
        End If

        ' z = x*Mult + Add. For example, x=3, Mult=2, Add=1 gives z=7, and code 4 then returns
        ' Log(7), about 1.946.
        If Mult <> 1.0# Then
            TempZ = X1 * Mult
        Else
            TempZ = X1
        End If

        If Add <> 0.0# Then TempZ = TempZ + Add

        ' Each transform whose domain excludes z returns the missing marker instead of raising an
        ' error or producing NaN.
        Select Case Inillis
            Case 1
                TempZ = TempZ * TempZ
                ' With Option Strict Off, a Double tests as True when it is nonzero, so z = 0
                ' becomes missing rather than a division by zero.
                If TempZ Then TempZ = 1.0# / TempZ Else TempZ = -1.7E+308
            Case 2
                If TempZ Then TempZ = 1.0# / (TempZ) Else TempZ = -1.7E+308
            Case 3
                If TempZ > 0.0# Then TempZ = 1.0# / System.Math.Sqrt(TempZ) Else TempZ = -1.7E+308
            Case 4
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) Else TempZ = -1.7E+308
            Case 5
                If TempZ >= 0.0# Then TempZ = System.Math.Sqrt(TempZ) Else TempZ = -1.7E+308
            ' Code 6, and any unlisted code, returns the scaled and shifted z unchanged.
            Case 6
            Case 7
                TempZ = TempZ * TempZ
            Case 8
                TempZ = TempZ * TempZ * TempZ
            Case 9
                TempZ = TempZ * TempZ * TempZ * TempZ
            Case 10
                TempZ = TempZ * TempZ * TempZ * TempZ * TempZ
            Case 11
                ' The 700 limit keeps Exp below the largest Double, which is reached near e^709.
                If (TempZ < 700.0#) Then TempZ = System.Math.Exp(TempZ) Else TempZ = -1.7E+308
            Case 12
                If (TempZ > -700.0#) Then TempZ = System.Math.Exp(-TempZ) Else TempZ = -1.7E+308
            Case 13
                TempZ = System.Math.Sin(TempZ)
            Case 14
                TempZ = System.Math.Cos(TempZ)
            Case 15
                TempZ = System.Math.Tan(TempZ)
            Case 16
                If System.Math.Abs(TempZ) <= 700.0# Then TempZ = (System.Math.Exp(TempZ) - System.Math.Exp(-TempZ)) / 2.0# _
                    Else TempZ = -1.7E+308
            Case 17
                If System.Math.Abs(TempZ) <= 700.0# Then TempZ = (System.Math.Exp(TempZ) + System.Math.Exp(-TempZ)) / 2.0# _
                    Else TempZ = -1.7E+308
            Case 18
                ' Beyond ±700 the exponentials would overflow to Infinity/Infinity, so tanh is
                ' saturated to ±1 instead of being reported as missing.
                If TempZ > 700.0# Then
                    TempZ = 1.0#
                ElseIf TempZ < -700.0# Then
                    TempZ = -1.0#
                Else
                    TempZ = (System.Math.Exp(TempZ) - System.Math.Exp(-TempZ)) / (System.Math.Exp(TempZ) + System.Math.Exp(-TempZ))
                End If
            Case 19
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) / (TempZ * TempZ) Else TempZ = -1.7E+308
            Case 20
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) / (TempZ) Else TempZ = -1.7E+308
            Case 21
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) / System.Math.Sqrt(TempZ) Else TempZ = -1.7E+308
            Case 22
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) Else TempZ = -1.7E+308
            Case 23
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) * System.Math.Sqrt(TempZ) Else TempZ = -1.7E+308
            Case 24
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) * (TempZ) Else TempZ = -1.7E+308
            Case 25
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) * TempZ * TempZ Else TempZ = -1.7E+308
            Case 26
                If TempZ > 0.0# Then TempZ = System.Math.Log(TempZ) * TempZ * TempZ * TempZ Else TempZ = -1.7E+308
            Case Else
        End Select

        TransformValue = TempZ

    End Function

    Function ComputeStandardError(ByVal x As Double, ByVal Y As Double, ByRef Fit As RegressionModule.CFitType) As Double

        Dim Sum, StepSize, SavedBeta, FitVal As Double

        ComputeStandardError = -1.7E+308
        If x = -1.7E+308 Or Y = -1.7E+308 Then Exit Function

        If Fit.FPT.NumParms > 0 Then
            ' The forward difference fills Fit.FPT.Gradient in place. Parameters whose FixedBound
            ' is zero keep a zero gradient and so drop out of the variance.
            For IndexI As Integer = 1 To Fit.FPT.NumParms
                Fit.FPT.Gradient(IndexI) = 0.0#
                If (Not Fit.FPT.FixedBound(IndexI) = 0.0# AndAlso _
                    Y <> -1.7E+308) Then
                    SavedBeta = Fit.FPT.Beta(IndexI)
                    ' The step scales with the coefficient's size and never falls below DerivStep
                    ' squared. With DerivStep 0.001 and Beta 2, the step is 0.001*2.001 =
                    ' 0.002001.
                    StepSize = Fit.FPT.DerivStep * (System.Math.Abs(SavedBeta) + Fit.FPT.DerivStep)
                    ' Beta is shifted in place inside Fit and must be put back from SavedBeta
                    ' afterwards, or later evaluations use the perturbed coefficient.
                    Fit.FPT.Beta(IndexI) = Fit.FPT.Beta(IndexI) + StepSize
                    FitVal = EvaluateModel(x, Fit.FPT.NumParms, Fit.FPT.MaxPower, Fit.FPT.Model1, Fit.FPT.Beta, Fit.FPT.Inn, Fit.FPT.Add, Fit.FPT.Mult)
                    ' Y is taken as the unperturbed model value at x, so callers must pass it in
                    ' the same transformed scale. A failed perturbed evaluation leaves that
                    ' gradient at zero.
                    If FitVal <> -1.7E+308 Then Fit.FPT.Gradient(IndexI) = (FitVal - Y) / StepSize
                    Fit.FPT.Beta(IndexI) = SavedBeta
                End If
            Next IndexI

            ' Sum = 1 + g'·CorrInv·g. Abs keeps Sqrt defined if the quadratic form drives it
            ' negative, and SdErr scales the root.
            Sum = 1.0#
            For I As Integer = 1 To Fit.FPT.NumParms
                For J As Integer = 1 To Fit.FPT.NumParms
                    Sum = Sum + Fit.FPT.Gradient(J) * Fit.FPT.Gradient(I) * Fit.FPT.CorrInv(I, J)
                Next J
            Next I
            ComputeStandardError = Fit.FPT.SdErr * System.Math.Sqrt(System.Math.Abs(Sum))
        Else
            ' With no parameters there is no gradient term, and the error is SdErr alone.
            ComputeStandardError = Fit.FPT.SdErr
        End If

    End Function

    Sub ComputeStandardErrorBounds(ByRef FDT As RegressionModule.FuncDataType, ByRef Fit As RegressionModule.CFitType)

        Dim LplIn, SD, UplIn As Double


        FDT.FVal = -1.7E+308
        FDT.LPL = -1.7E+308
        FDT.UPL = -1.7E+308
        If FDT.XTran = -1.7E+308 Then Exit Sub

        ' The fit is computed in the transformed scale. For FuncType 1 it is back-transformed and,
        ' when Bias is nonzero, adjusted using Sgm2 and LogSgm2.
        FDT.YTran = EvaluateModel(FDT.XTran, Fit.FPT.NumParms, Fit.FPT.MaxPower, Fit.FPT.Model1, Fit.FPT.Beta, Fit.FPT.Inn, Fit.FPT.Add, Fit.FPT.Mult)
        Select Case Fit.FPT.FuncType
            Case 1
                FDT.YRaw = FitRoutines.BackTransformY(Fit.FPT.YTransNo, FDT.YTran)
                If Not Fit.Bias = 0 Then FDT.YRaw = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, FDT.YRaw, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
                FDT.FVal = FDT.YRaw
            Case 2
                FDT.FVal = FDT.YTran
        End Select

        If FDT.FVal = -1.7E+308 Then
            FDT.LPL = -1.7E+308
            FDT.UPL = -1.7E+308
            Return
        End If

        ' This call overwrites Fit.FPT.Gradient through the ByRef Fit.
        SD = ComputeStandardError(FDT.XTran, FDT.YTran, Fit)
        If FDT.YTran = -1.7E+308 Then
            FDT.LPL = -1.7E+308
            FDT.UPL = -1.7E+308
            Return
        End If
        ' The bounds are symmetric in the transformed scale. YTran 10, TV 2 and SD 1.5 give 7 and
        ' 13.
        UplIn = FDT.YTran + (Fit.FPT.TV * SD)
        LplIn = FDT.YTran - (Fit.FPT.TV * SD)
        ' Only FuncType 1 maps the bounds through the back-transform and bias adjustment, which
        ' can reverse their order. FuncType 2 keeps them symmetric and unswapped.
        If Fit.FPT.FuncType = 1 Then
            LplIn = FitRoutines.BackTransformY(Fit.FPT.YTransNo, LplIn)
            If Not Fit.Bias = 0 Then LplIn = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, LplIn, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
            UplIn = FitRoutines.BackTransformY(Fit.FPT.YTransNo, UplIn)
            If Not Fit.Bias = 0 Then UplIn = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, UplIn, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
            If UplIn < LplIn Then SpecialFunctions.Swap(UplIn, LplIn)
        End If

        FDT.LPL = LplIn
        FDT.UPL = UplIn

    End Sub

End Module
End Namespace
