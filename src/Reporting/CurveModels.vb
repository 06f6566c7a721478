' Evaluates regression curves and fits their parameters by damped nonlinear least squares.
' EvaluateModel maps a model number to a closed-form curve in x and the group's Beta array; for
' model 0 it hands off to EvaluatePostfix, which runs a stored postfix program on a stack kept in
' group.U.Value. FitModel calls EvaluateModel repeatedly with perturbed Beta values to build
' finite-difference derivatives, solves a damped system by Cholesky factorization, and accepts or
' rejects each bounded step by comparing sums of squares. The value -1.7E+308 is the missing-value
' marker throughout: inputs carrying it pass straight through, and every failed guard returns it
' rather than raising an error.
Namespace Reporting
Partial Module CurveModels
    ''' <summary>
    ''' Runs the postfix program group.U.Post(1..NumPost) left to right. Entry types 1, 2 and 4 push
    ''' x, a literal constant or the parameter Beta(Value) onto the stack held in group.U.Value.
    ''' Type 3 hands the operation code and the stack to FitRoutines.ApplyOperation. The answer is
    ''' read from the top stack slot after the last entry, so a well-formed program must leave its
    ''' result there. Because the stack lives inside group, the program and the stack are shared by
    ''' every call.
    ''' </summary>
    Public Sub EvaluatePostfix(ByRef xValue As Double, ByRef group As RegressionModule.CFGroupType, ByRef result As Double)
        'This subroutine evaluates the custom model.

        If xValue = -1.7E+308 Then
            result = -1.7E+308
            Return
        End If

        Dim index As Integer
        Dim errorCode As Integer
        Dim operation As Integer
        ' stackPos always points at the next free slot, so it starts at 1 and the top value is at
        ' stackPos - 1. For example, the entries x, 2, multiply push into slots 1 and 2, and after
        ' the operator the answer sits in slot 1.
        Dim stackPos As Integer = 1
        For index = 1 To group.U.NumPost
            Select Case group.U.Post(index).Type
                Case 1
                    group.U.Value(stackPos) = xValue
                    stackPos = stackPos + 1
                Case 2
                    group.U.Value(stackPos) = group.U.Post(index).Value
                    stackPos = stackPos + 1
                Case 3
                    ' The entry's Value field holds a number whose meaning depends on its type.
                    ' For operators it is the operation code, and for type 4 it is a Beta index,
                    ' which is why it is converted with CInt.
                    operation = CInt(group.U.Post(index).Value)
                    ' stackPos and group.U.Value are passed so the operation can pop its operands
                    ' and push its result. After this call the caller trusts stackPos to mark the
                    ' new top.
                    FitRoutines.ApplyOperation(operation, stackPos, group.U.Value, errorCode)
                    If errorCode <> 0 Then
                        ' On an evaluation error the result is set to the missing-value marker
                        ' and FormError reports the failure.
                        group.FormError = StringTable.ReadString(963556)
                        result = -1.7E+308
                        Return
                    End If
                Case 4
                    group.U.Value(stackPos) = group.Beta(CInt(group.U.Post(index).Value))
                    stackPos = stackPos + 1
            End Select
        Next index
        ' With an empty program (NumPost = 0), stackPos is still 1, so this reads slot 0 of the
        ' stack array.
        result = group.U.Value(stackPos - 1)
    End Sub

    ''' <summary>
    ''' Computes the model numbered modelType at xValue using the parameters group.Beta(1..k), and
    ''' writes the value to result. Every guarded case returns -1.7E+308 instead of dividing by
    ''' zero, taking a negative base to a real power, or calling Exp on an argument that could
    ''' overflow. A model number with no case (Case Else) leaves result unchanged, so the caller's
    ''' previous value survives. xValue is passed ByRef, so any case that assigns it changes the
    ''' caller's variable.
    ''' </summary>
    Public Sub EvaluateModel(ByRef xValue As Double, modelType As Integer, ByRef group As RegressionModule.CFGroupType, ByRef result As Double)
        'This function calculates analytical models.

        Dim work As Double
        Dim factor As Double
        Dim denominator As Double
        Dim sign2 As Double
        Dim expArg As Double
        Dim expArg2 As Double
        Dim offset As Double

        ' The missing-value marker on input is passed through unchanged for every model, including
        ' the postfix model 0.
        If xValue = -1.7E+308 Then
            result = -1.7E+308
            Return
        End If

        Select Case modelType

        Case 100
            xValue = 4
        Case 101
        Case 0
            EvaluatePostfix(xValue, group, result)
        Case 1
            ' Models 1 to 3 are polynomials of degree 1 to 3, written in nested (Horner) form. For
            ' example, model 2 with Beta = 1, 2, 3 and x = 2 gives 1 + 2*(2 + 3*2) = 17.
            result = group.Beta(1) + group.Beta(2) * xValue
        Case 2
            result = group.Beta(1) + xValue * (group.Beta(2) + group.Beta(3) * xValue)
        Case 3
            result = group.Beta(1) + xValue * (group.Beta(2) + xValue * (group.Beta(3) +
                  group.Beta(4) * xValue))
        Case 4
            ' Models 4 to 7 are rational functions. Beta(1..m) are the numerator coefficients, and
            ' the denominator has a constant term fixed at 1, so one fewer free coefficient is
            ' needed there. Any x where the denominator is exactly zero yields the marker.
            denominator = 1 + group.Beta(3) * xValue
            If denominator <> 0 Then
                result = (group.Beta(1) + group.Beta(2) * xValue) / denominator
            Else
                result = -1.7E+308
            End If
        Case 5
            denominator = 1 + xValue * (group.Beta(4) + group.Beta(5) * xValue)
            If denominator <> 0 Then
                result = (group.Beta(1) + xValue * (group.Beta(2) + group.Beta(3) * xValue)) / denominator
            Else
                result = -1.7E+308
            End If
        Case 6
            denominator = 1 + xValue * (group.Beta(5) + xValue * (group.Beta(6) + group.Beta(7) * xValue))
            If denominator <> 0 Then
                result = (group.Beta(1) + xValue * (group.Beta(2) + xValue * (group.Beta(3) + group.Beta(4) * xValue))) / denominator
            Else
                result = -1.7E+308
            End If
        Case 7
            ' Model 7 builds its quartic denominator from the inside out: x*(B8 + B9*x) first,
            ' then 1 + x*(B6 + x*(B7 + that)).
            denominator = xValue * (group.Beta(8) + group.Beta(9) * xValue)
            denominator = 1 + xValue * (group.Beta(6) + xValue * (group.Beta(7) + denominator))
            If denominator <> 0 Then
                ' The numerator is built the same way, innermost term first, ending as B1 + x*(B2
                ' + x*(B3 + x*(B4 + B5*x))).
                result = xValue * (group.Beta(4) + group.Beta(5) * xValue)
                result = xValue * (group.Beta(3) + result)
                result = (group.Beta(1) + xValue * (group.Beta(2) + result)) / denominator
            Else
                result = -1.7E+308
            End If
        Case 8
            ' Model 8 is the saturation curve B1*x/(B2 + x). It approaches B1 as x grows and
            ' equals B1/2 when x = B2.
            denominator = group.Beta(2) + xValue
            If denominator <> 0 Then
                result = group.Beta(1) * xValue / denominator
            Else
                result = -1.7E+308
            End If
        Case 9
            result = group.Beta(1) + group.Beta(2) * xValue
            If result <> 0 Then
                result = 1 / result
            Else
                result = -1.7E+308
            End If
        Case 10
            result = group.Beta(1) + group.Beta(2) * xValue
            ' The power -1/B3 needs a non-negative base and a nonzero B3. For example, B1 + B2*x =
            ' 4 with B3 = 2 gives 4^(-0.5) = 0.5.
            If result >= 0 And group.Beta(3) <> 0 Then
                result = result ^ (-1 / group.Beta(3))
            Else
                result = -1.7E+308
            End If

        Case 11
            xValue = xValue
            If xValue >= 0 Then
                ' The guard x >= 0 keeps x^B3 real when B3 is not an integer.
                result = group.Beta(1) + group.Beta(2) * xValue ^ group.Beta(3)
                If result <> 0 Then
                    result = 1 / result
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If

        Case 12
            result = group.Beta(1) + group.Beta(2) * xValue + group.Beta(3) * xValue * xValue
            If result <> 0 Then
                result = 1 / result
            Else
                result = -1.7E+308
            End If
        Case 13
            expArg = group.Beta(1) * (xValue - group.Beta(2))
            ' The Exp argument is capped at 100 here and in the later exponential models, so Exp
            ' never overflows; Exp(100) is about 2.7E+43. The xValue check repeats the guard at
            ' the top of the routine.
            If xValue <> -1.7E+308 And expArg < 100 Then
                result = System.Math.Exp(expArg)
            Else
                result = -1.7E+308
            End If
        Case 14
            expArg = -group.Beta(2) * (xValue - group.Beta(3))
            If expArg < 100 Then
                result = group.Beta(1) * (1 - System.Math.Exp(expArg))
            Else
                result = -1.7E+308
            End If
        Case 15
            ' Model 15 is the logistic curve B1/(1 + B2*e^(-B3*x)), where B1 is the upper
            ' asymptote.
            expArg = -group.Beta(3) * xValue
            If expArg < 100 Then
                result = 1 + group.Beta(2) * System.Math.Exp(expArg)
                If result <> 0 Then
                    result = group.Beta(1) / result
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If

        Case 16
            result = 1 + group.Beta(2) * System.Math.Exp(-group.Beta(3) * xValue)
            If result <> 0 Then
                ' Model 16 adds a lower asymptote B4: the curve runs from B4 toward B1 as the
                ' exponential term shrinks.
                result = group.Beta(4) + (group.Beta(1) - group.Beta(4)) / result
            Else
                result = -1.7E+308
            End If
        Case 17
            ' Model 17 is the Gompertz form, with asymptote B1, rate B2 and inflection point B3.
            ' It has no overflow or divide guard.
            result = group.Beta(1) * System.Math.Exp(-System.Math.Exp(-group.Beta(2) * (xValue - group.Beta(3))))
        Case 18
            ' Models 18 and 19 use |x| scaled by B3, and both need B3*|x| > 0. So x = 0, or any B3
            ' <= 0 with nonzero x, yields the marker. Both curves start at B2 and approach B1.
            work = group.Beta(3) * System.Math.Abs(xValue)
            If work > 0 Then
                result = work ^ group.Beta(4)
                result = group.Beta(1) - (group.Beta(1) - group.Beta(2)) * System.Math.Exp(-result)
            Else
                result = -1.7E+308
            End If
        Case 19
            work = group.Beta(3) * System.Math.Abs(xValue)
            If work > 0 Then
                result = 1 + work ^ group.Beta(4)
                result = group.Beta(1) - (group.Beta(1) - group.Beta(2)) / result
            Else
                result = -1.7E+308
            End If
        Case 20
            ' Model 20 (Richards form) divides by 1 - B2 in the exponent, so B2 = 1 is rejected.
            ' When the base is not positive, the result is set to 0 instead of the marker.
            If group.Beta(2) <> 1 Then
                result = 1 + (group.Beta(2) - 1) * System.Math.Exp(-group.Beta(3) *
                      (xValue - group.Beta(4)))
                If result > 0 Then
                    result = group.Beta(1) * result ^ (1 / (1 - group.Beta(2)))
                Else
                    result = 0
                End If
            Else
                result = -1.7E+308
            End If
        Case 21
            ' The log needs |x| > B1. For example, B1 = 1 and x = -3 give a work value of 2, so
            ' the result is B2*ln 2.
            work = System.Math.Abs(xValue) - group.Beta(1)
            If work > 0 Then
                result = group.Beta(2) * System.Math.Log(work)
            Else
                result = -1.7E+308
            End If
        Case 22
            ' A negative B2 raised to a fractional x has no real value, hence the B2 >= 0 guard.
            If group.Beta(2) >= 0 Then
                result = group.Beta(1) * (1 - group.Beta(2) ^ xValue)
            Else
                result = -1.7E+308
            End If
        Case 23
            ' The result is B1*|x|^E with E = B2*|x|^B3. Because |x|^E = Exp(E*ln|x|), the product
            ' expArg*expArg2 is the real exponent, and it is the quantity capped at 100.
            If System.Math.Abs(xValue) <> 0 Then
                expArg = group.Beta(2) * System.Math.Abs(xValue) ^ group.Beta(3)
                expArg2 = System.Math.Log(System.Math.Abs(xValue))
                If (expArg * expArg2) < 100 Then
                    result = group.Beta(1) * System.Math.Abs(xValue) ^ expArg
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If
        Case 24
            expArg = -group.Beta(2) * xValue
            expArg2 = -group.Beta(4) * xValue
            If expArg < 100 And expArg2 < 100 Then
                result = group.Beta(1) * System.Math.Exp(expArg)
                result = result + group.Beta(3) * System.Math.Exp(expArg2)
            Else
                result = -1.7E+308
            End If
        Case 25
            expArg = -group.Beta(3) * xValue
            ' x^B2 needs x >= 0, and x = 0 is answered directly with 0, which avoids 0 raised to a
            ' negative or zero power.
            If expArg < 100 And xValue >= 0 Then
                If xValue = 0 Then
                    result = 0
                Else
                    result = group.Beta(1) * System.Math.Exp(expArg)
                    result = result * xValue ^ group.Beta(2)
                End If
            Else
                result = -1.7E+308
            End If
        Case 26
            expArg = -xValue * group.Beta(3)
            If expArg < 100 Then
                result = group.Beta(1) + group.Beta(2) * xValue
                result = result * System.Math.Exp(expArg) + group.Beta(4)
            Else
                result = -1.7E+308
            End If
        Case 27
            ' Model 27 is a Gaussian peak of height B2 centred at B4 above the baseline B1. Its
            ' width is controlled by B3.
            expArg = -group.Beta(3) * (xValue - group.Beta(4)) ^ 2
            If expArg < 100 Then
                result = group.Beta(1) + group.Beta(2) * System.Math.Exp(expArg)
            Else
                result = -1.7E+308
            End If
        Case 28
            ' Model 28 is a log-normal-shaped peak in x, so x must be positive before Log is
            ' taken.
            If xValue > 0 Then
                result = (System.Math.Log(xValue) - group.Beta(4)) ^ 2
                expArg = -result * group.Beta(3)
                If expArg < 100 Then
                    result = System.Math.Exp(expArg)
                    result = group.Beta(1) + group.Beta(2) / xValue * result
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If
        Case 29
            expArg = -group.Beta(2) * xValue
            If expArg < 100 Then
                result = group.Beta(1) * System.Math.Exp(expArg)
            Else
                result = -1.7E+308
            End If
        Case 30
            ' Models 30 and 31 add two or three saturation terms B(odd)*x/(B(even) + x). Each
            ' denominator is checked before it is used, and a zero in any of them gives the
            ' marker.
            denominator = group.Beta(2) + xValue
            If denominator <> 0 Then
                result = group.Beta(1) * xValue / denominator
                denominator = group.Beta(4) + xValue
                If denominator <> 0 Then
                    result = result + group.Beta(3) * xValue / denominator
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If
        Case 31
            denominator = group.Beta(2) + xValue
            If denominator <> 0 Then
                result = group.Beta(1) * xValue / denominator
                denominator = group.Beta(4) + xValue
                If denominator <> 0 Then
                    result = result + group.Beta(3) * xValue / denominator
                    denominator = group.Beta(6) + xValue
                    If denominator <> 0 Then
                        result = result + group.Beta(5) * xValue / denominator
                    Else
                        result = -1.7E+308
                    End If
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If
        Case 32
            ' offset*Sign(offset) equals |x - B4|, so models 32 to 36 are hinged curves with a
            ' break at B4. For example, B4 = 2 gives |offset| = 3 at x = 5, and at x = 0 the
            ' offset is -2 with sign -1, giving 2 again.
            offset = xValue - group.Beta(4)
            factor = System.Math.Sign(offset)
            result = group.Beta(1) + group.Beta(2) * xValue + group.Beta(3) * offset * factor
        Case 33
            offset = xValue - group.Beta(4)
            factor = System.Math.Sign(offset)
            result = group.Beta(1) + group.Beta(2) * xValue + group.Beta(3) * xValue * xValue
            result = result + offset * factor * (group.Beta(3) * (xValue + group.Beta(4)) + group.Beta(5))
        Case 34
            offset = xValue - group.Beta(4)
            factor = System.Math.Sign(offset)
            result = group.Beta(1) + group.Beta(2) * xValue + group.Beta(3) * xValue * xValue
            result = result + offset * factor * (group.Beta(5) - group.Beta(3) * (xValue + group.Beta(4)))
        Case 35
            offset = xValue - group.Beta(4)
            factor = System.Math.Sign(offset)
            result = group.Beta(1) + group.Beta(2) * xValue + group.Beta(3) * xValue * xValue
            result = result + offset * factor * (group.Beta(6) + group.Beta(5) * (xValue + group.Beta(4)))
        Case 36
            offset = xValue - group.Beta(4)
            factor = System.Math.Sign(offset)
            Dim offset2 As Double
            ' Model 36 has a second hinge at B6, so the slope can change both at B4 and at B6.
            offset2 = xValue - group.Beta(6)
            sign2 = System.Math.Sign(offset2)
            result = group.Beta(1) + group.Beta(2) * xValue + group.Beta(3) * offset * factor +
                 group.Beta(5) * offset2 * sign2
        Case 37
            denominator = group.Beta(2) * xValue
            ' Both exponentials in model 37 are capped at 70, and B2 = 0 is excluded because the
            ' outer exponent divides by it. The result is Exp((B1/B2)*(1 - Exp(B2*x))).
            If denominator < 70 And group.Beta(2) <> 0 Then
                result = 1 - System.Math.Exp(denominator)
                denominator = group.Beta(1) / group.Beta(2) * result
                If denominator < 70 Then
                    result = System.Math.Exp(denominator)
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If
        Case 38
            If xValue >= 0 And group.Beta(2) >= 0 Then
                ' Model 38 is the Hill form B1*x^B3/(B2^B3 + x^B3). It equals B1/2 at x = B2, and
                ' it needs x and B2 non-negative so the fractional powers are real.
                denominator = group.Beta(2) ^ group.Beta(3) + xValue ^ group.Beta(3)
                If denominator <> 0 Then
                    result = group.Beta(1) * xValue ^ group.Beta(3) / denominator
                Else
                    result = -1.7E+308
                End If
            Else
                result = -1.7E+308
            End If
        Case 39
            expArg = -group.Beta(2) * xValue
            expArg2 = -group.Beta(4) * xValue
            Dim expArg3 As Double
            expArg3 = -group.Beta(6) * xValue
            If expArg < 100 And expArg2 < 100 _
              And expArg3 < 100 Then
                ' The three exponential terms are combined as B1*e1 - B3*e2 + B5*e3. The second
                ' term is subtracted, not added.
                result = group.Beta(1) * System.Math.Exp(expArg)
                result = result - group.Beta(3) * System.Math.Exp(expArg2)
                result = result + group.Beta(5) * System.Math.Exp(expArg3)
            Else
                result = -1.7E+308
            End If
        Case 40
            ' Models 40 to 42 take the absolute value of their shape or scale parameters. A zero
            ' is replaced by a small floor (0.1 or 0.01) so the distribution helper never receives
            ' a zero argument.
            work = System.Math.Abs(group.Beta(1))
            factor = System.Math.Abs(group.Beta(2))
            If work = 0 Then work = 0.1
            If factor = 0 Then factor = 0.1
            result = DistributionFunctions.BetaCdfSeries(xValue, work, factor)
        Case 41
            work = System.Math.Abs(group.Beta(1))
            Dim scale As Double
            scale = System.Math.Abs(group.Beta(2))
            If scale = 0 Then scale = 0.01
            ' Dividing x by the scale converts it to the standard variable. For example, x = 6
            ' with Beta(2) = 3 passes 2 to RegularizedGammaP, with shape |Beta(1)|.
            factor = xValue / scale
            result = DistributionFunctions.RegularizedGammaP(factor, work)
        Case 42
            Dim scale As Double
            scale = System.Math.Abs(group.Beta(2))
            If scale = 0 Then scale = 0.01
            factor = (xValue - group.Beta(1)) / scale
            result = DistributionFunctions.LogisticCdf(factor)
        Case 43
            'Make sure that argument is > 0
            If xValue > 0 Then
                factor = System.Math.Log(xValue)
            Else
                ' Non-positive x is clamped to ln(0.0001), about -9.21, instead of returning the
                ' marker, so this model always yields a value.
                factor = System.Math.Log(0.0001)
            End If
            factor = (factor - group.Beta(1)) / group.Beta(2)
            result = DistributionFunctions.NormalCdf(factor)
        Case 44
            ' Models 44 and 45 standardize x as (x - B1)/B2 without guarding B2, so a zero B2
            ' gives an infinite or undefined argument.
            factor = (xValue - group.Beta(1)) / group.Beta(2)
            result = DistributionFunctions.NormalCdf(factor)
        Case 45
            factor = (xValue - group.Beta(1)) / group.Beta(2)
            result = DistributionFunctions.StudentTCdf(factor, group.Beta(3))
        Case 46
            result = CDbl _
                (DistributionFunctions.TriangularCumulative(xValue, group.Beta(1), _
                                               group.Beta(2), group.Beta(3)))
        Case 47
            result = CDbl _
                (DistributionFunctions.UniformCdf(xValue, group.Beta(1), _
                                               group.Beta(2)))
        Case 48
            result = CDbl _
                (DistributionFunctions.WeibullCdf(xValue, group.Beta(1), _
                                               group.Beta(2)))
        Case Else
    End Select
        End Sub

    ''' <summary>
    ''' Fits group.Beta to the data by a Levenberg-Marquardt-style iteration with box bounds. Each
    ''' outer pass builds forward-difference derivatives, the gradient and packed J'J. The inner
    ''' StartNM block then damps the diagonal by Lambda, solves for a step, shortens it to stay
    ''' inside the bounds, and keeps it only if the sum of squares drops. A rejected step raises
    ''' Lambda and goes back to StartNM while keeping the same derivatives. FBnd codes per
    ''' parameter: 0 fixed, 1 free, -2 held at the lower bound, -1 held at the upper bound.
    ''' </summary>
    Public Sub FitModel(ByRef fit As RegressionModule.CFitType, _
                                                 ByRef group As RegressionModule.CFGroupType, _
                                                 ByRef panel As ZENDEZO.PanelFrm)
        Dim index As Integer, fixedCount As Integer, savedBeta As Double, stepSize As Double, slope As Double
        Dim col As Integer, param As Integer, prevParam As Integer, inner As Integer, offset As Integer, logDistance As Double
        Dim logStep As Double, residual As Double, obs As Integer, cholValue As Double, stepRatio As Double, _
                 absStep As Double, distance As Double, stepScale As Double, roundTest As Integer, predicted As Double
        group.iter = 0
        ' NumParmsNM starts as the total and loses one for each parameter with nonzero FBnd. So
        ' after this loop it counts the fixed parameters, and NumParms - NumParmsNM is the number
        ' that can move.
        group.NumParmsNM = group.NumParms

        For index = 1 To group.NumParms
            If group.FBnd(index) <> 0 Then
                group.FBnd(index) = 1
                group.NumParmsNM = group.NumParmsNM - 1
                ' A starting value at or below the lower bound is clamped to it. If it is also at
                ' or above the upper bound (the bounds meet or cross), the parameter is fixed
                ' (FBnd 0) and counted back into NumParmsNM.
                If group.Beta(index) <= group.LBnd(index) Then
                    group.Beta(index) = group.LBnd(index)
                    group.FBnd(index) = -2
                End If

                If group.Beta(index) >= group.UBnd(index) Then
                    If group.FBnd(index) > -2 Then
                        group.Beta(index) = group.UBnd(index)
                        group.FBnd(index) = -1
                    Else
                        group.FBnd(index) = 0
                        group.NumParmsNM = group.NumParmsNM + 1
                    End If
                End If
            End If
            group.FBeta(index) = group.Beta(index)
        Next index
        ' The lower triangle of the symmetric n-by-n matrix is stored packed, which takes n(n+1)/2
        ' slots. For example, n = 3 needs 6.
        group.NM = CInt((group.NumParms * (group.NumParms + 1)) / 2)
        ReDim group.SSCP(0 To group.NM), group.Jcb(0 To group.NM), group.T(0 To group.NumParms), group.Grad(0 To group.NumParms), group.StdErr(0 To group.NumParms)
        ComputeSumSquares(fit, group)
        ' More parameters than usable observations leaves the system underdetermined, so the fit
        ' stops before any iteration.
        If group.NumNmObs < group.NumParms Then
            group.FormError = GlobalSettings.UpdateMessages(588)
            Return
        End If
        Do
            ChartHelpers.PollForCancel()
            ' Lambda is reduced at the start of each outer pass, that is, after every accepted
            ' step. For example, LambdaDecrease 0.4, LambdaIncrease 10 and Lambda 1E-3 give 4E-5.
            group.Lambda = group.LambdaDecrease * group.Lambda / group.LambdaIncrease
            ' SumSquares keeps the sum of squares at the last accepted point. Each trial's SSError
            ' is compared against it.
            group.SumSquares = group.SSError
            ReDim group.Grad(0 To group.NumParms), group.SSCP(0 To group.NM)
            fit.StorePred = 0

            ' The relative derivative step is 10*sqrt(machine precision). With PrecDbl = 1E-16
            ' this is 1E-7, which balances truncation error against rounding error in the forward
            ' difference.
            group.DerivStep = 10 * System.Math.Sqrt(fit.PrecDbl) 'deriv step calculation
            For obs = 1 To group.NumObs
                If obs Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' Only observations with a positive count and non-missing transformed x and
                ' residual add to the gradient and J'J.
                If group.D(obs).Cnt > 0 AndAlso group.D(obs).XTran <> -1.7E+308 AndAlso group.D(obs).ResidTran <> -1.7E+308 Then
                    For param = 1 To group.NumParms
                        If group.FBnd(param) <> 0 Then
                            savedBeta = group.Beta(param)
                            ' The step scales with |beta| and has a floor near DerivStep squared,
                            ' so a zero parameter still gets a nonzero step. For example, beta = 2
                            ' gives about 2E-7.
                            stepSize = group.DerivStep * (System.Math.Abs(savedBeta) + group.DerivStep)
                            group.Beta(param) = group.Beta(param) + stepSize
                            EvaluateModel(group.D(obs).XTran, fit.FPT.ModelType, group, predicted)
                            If predicted <> -1.7E+308 Then
                                residual = group.D(obs).YTran - predicted
                                ' StdErr is used here as scratch space for one Jacobian row. The
                                ' change in residual divided by the step is the forward-difference
                                ' derivative of the model, when ResidTran holds the residual at
                                ' the current Beta. A model failure at the perturbed point records
                                ' a zero derivative.
                                group.StdErr(param) = (group.D(obs).ResidTran - residual) / stepSize
                            Else
                                group.StdErr(param) = 0
                            End If
                            ' Beta is restored right away so that the next parameter's
                            ' perturbation starts from the unperturbed point.
                            group.Beta(param) = savedBeta
                        End If
                    Next param

                    For param = 1 To group.NumParms
                        ' Grad accumulates -sum(J*r*Cnt), so Cnt acts as an observation weight in
                        ' both the gradient and J'J.
                        group.Grad(param) = group.Grad(param) - group.StdErr(param) * group.D(obs).ResidTran * group.D(obs).Cnt
                        ' Row param of the packed triangle starts after param(param-1)/2 entries.
                        ' For example, element (3,2) is slot 3 + 2 = 5.
                        offset = CInt((param * (param - 1)) / 2)
                        For inner = 1 To param
                            group.SSCP(offset + inner) = group.SSCP(offset + inner) + group.StdErr(param) * group.StdErr(inner) * group.D(obs).Cnt
                        Next inner
                    Next param
                End If

            Next obs
            group.iter = group.iter + 1

            ' Jcb keeps the undamped J'J. Every retry at StartNM rebuilds the damped matrix from
            ' this copy, because the Cholesky call works on SSCP.
            For param = 1 To group.NM
                group.Jcb(param) = group.SSCP(param)
            Next param

            ' FBeta records the accepted point. Trial steps are always measured from it, so a
            ' rejected trial in Beta is simply overwritten.
            For param = 1 To group.NumParms
                group.FBeta(param) = group.Beta(param)
            Next param

            For param = 1 To group.NumParms
                If group.FBnd(param) < 0 Then
                    ' A parameter held at a bound is released only if the downhill direction -Grad
                    ' points back into the feasible box. For FBnd -2 the factor is -0.5, so Grad <
                    ' 0 is needed; for -1 it is +0.5, so Grad > 0. Otherwise its gradient is
                    ' zeroed so it stays pinned.
                    If (group.FBnd(param) + 1.5) * group.Grad(param) > 0 Then
                        group.FBnd(param) = 1
                    Else
                        group.Grad(param) = 0
                    End If
                End If
            Next param


StartNM:
            For param = 1 To group.NumParms
                ' param(param+1)/2 is the packed diagonal slot of row param. The diagonal is
                ' damped by (1 + Lambda) plus the additive term NashPhi*Lambda, so a zero diagonal
                ' still becomes positive once Lambda > 0.
                offset = CInt((param * (param + 1)) / 2)
                group.SSCP(offset) = group.Jcb(offset) * (1 + group.Lambda) + group.NashPhi * group.Lambda
                group.T(param) = -group.Grad(param)
                If param > 1 Then
                    prevParam = param - 1
                    For col = 1 To prevParam
                        group.SSCP(offset - col) = group.Jcb(offset - col)
                    Next col
                End If
            Next param
            group.CantCompute = 0

            FitRoutines.CholeskyDecompose(group.NumParms, _
              group.CantCompute, cholValue, group.FBnd, group.SSCP)
            ' When factorization fails, the fit ends here, leaving Beta at whatever value it last
            ' held and skipping the statistics.
            If group.CantCompute <> 0 Then
                Return
            End If

            FitRoutines.SolveCholesky(group.NumParms, _
              group.NM, cholValue, group.FBnd, group.SSCP, group.T)
            slope = 0

            ' Only free parameters (FBnd 1) may move. slope is the directional derivative Grad·T,
            ' and a positive value means the step goes uphill, so it is rejected without
            ' evaluating it.
            For param = 1 To group.NumParms
                If group.FBnd(param) <> 1 Then
                    group.T(param) = 0
                End If
                slope = slope + group.Grad(param) * group.T(param)
            Next

            If slope <= 0 Then
                stepScale = 1
                ' stepScale becomes the largest fraction, up to 1, of the step T that keeps every
                ' moving parameter inside its bounds. For example, FBeta 1, LBnd 0 and T -4 give a
                ' ratio of 0.25, so the step lands exactly on the bound.
                For param = 1 To group.NumParms
                    If group.T(param) < 0 Then
                        distance = System.Math.Abs(group.LBnd(param) - group.FBeta(param))

                        absStep = System.Math.Abs(group.T(param))
                        If distance = 0 Then
                            stepRatio = 0
                        Else
                            ' The ratio distance/|T| is formed as Exp(ln distance - ln|T|), which
                            ' avoids overflow when |T| is tiny. A log gap of 400 or more is
                            ' treated as effectively unlimited (1.7E+308).
                            logDistance = System.Math.Log(distance)

                            If absStep = 0 Then
                                logStep = -1.7E+308
                            Else
                                logStep = System.Math.Log(absStep)
                            End If
                            If logDistance - logStep < 400 Then
                                stepRatio = System.Math.Exp(logDistance - logStep)
                            Else
                                stepRatio = 1.7E+308
                            End If
                        End If
                        ' The sign product is positive when the bound lies ahead of the step
                        ' direction. A bound behind the step gives a negative ratio, which the
                        ' minimum below will select.
                        stepRatio = stepRatio * System.Math.Sign(group.T(param)) * System.Math.Sign(group.LBnd(param) - group.FBeta(param))
                    ElseIf group.T(param) > 0 Then
                        distance = System.Math.Abs(group.UBnd(param) - group.FBeta(param))
                        absStep = System.Math.Abs(group.T(param))
                        If distance = 0 Then
                            stepRatio = 0
                        Else
                            logDistance = System.Math.Log(distance)
                            If absStep = 0 Then
                                logStep = -1.7E+308
                            Else
                                logStep = System.Math.Log(absStep)
                            End If
                            If logDistance - logStep < 400 Then
                                stepRatio = System.Math.Exp(logDistance - logStep)
                            Else
                                stepRatio = 1.7E+308
                            End If
                        End If
                        stepRatio = stepRatio * System.Math.Sign(group.T(param)) * System.Math.Sign(group.UBnd(param) - group.FBeta(param))
                    End If
                    If group.T(param) <> 0 AndAlso stepScale >= stepRatio Then
                        stepScale = stepRatio
                    End If
                Next param
                'Bound Check
                fixedCount = 0
                roundTest = 10
                For param = 1 To group.NumParms
                    If group.FBnd(param) <> 0 Then
                        savedBeta = stepScale * group.T(param)
                        group.Beta(param) = group.FBeta(param) + stepScale * group.T(param)
                        ' Adding 10 to both sides tests whether the change is lost in rounding at
                        ' a magnitude of about 10. When every movable parameter fails to change,
                        ' the fit has converged, and iter is rolled back for the pass that made no
                        ' move.
                        If group.Beta(param) + roundTest = group.FBeta(param) + roundTest Then
                            group.Beta(param) = group.FBeta(param)
                            fixedCount = fixedCount + 1
                        End If
                    End If
                Next param
                If fixedCount = group.NumParms - group.NumParmsNM Then
                    group.iter = group.iter - 1
                    Exit Do
                End If
                ' On reaching the iteration limit, the fit falls back to the last accepted point
                ' rather than the unverified trial.
                If group.iter > fit.MaxIters Then
                    For param = 1 To group.NumParms
                        group.Beta(param) = group.FBeta(param)
                    Next param
                    group.iter = group.iter - 1
                    Exit Do
                End If
                ComputeSumSquares(fit, group)
                If group.CantCompute <> 0 Then
                    Return
                End If
                ' An accepted step that lands within relative precision of a bound pins that
                ' parameter there (-2 lower, -1 upper) for the next pass. Continue Do then
                ' recomputes the derivatives at the new point.
                If group.SSError < group.SumSquares Then
                    For param = 1 To group.NumParms
                        If group.FBnd(param) > 0 Then
                            If group.Beta(param) - group.LBnd(param) <= fit.PrecDbl * (System.Math.Abs(group.LBnd(param)) + fit.PrecDbl) Then
                                group.FBnd(param) = -2
                            End If
                            If group.UBnd(param) - group.Beta(param) <= fit.PrecDbl * (System.Math.Abs(group.UBnd(param)) + fit.PrecDbl) Then
                                group.FBnd(param) = -1
                            End If
                        End If
                    Next param
                    Continue Do
                End If
            End If
            ' A rejection increases Lambda, which shortens the step and turns it toward the
            ' gradient direction. A zero or negative Lambda would never grow by multiplication, so
            ' it is reset to PrecDbl.
            group.Lambda = group.Lambda * group.LambdaIncrease
            'Set Lambda to smallest positive value.
            If group.Lambda <= 0 Then group.Lambda = fit.PrecDbl
            ChartHelpers.PollForCancel()
            ' Jumping back to StartNM reuses Jcb and Grad from this pass, so a rejected trial
            ' costs only a refactorization and one sum-of-squares evaluation, with no new
            ' derivatives.
            GoTo StartNM
        Loop

        ' The loop is left only through Exit Do, on convergence or on the iteration limit. SSCP is
        ' factored once more before ComputeFitStatistics uses fit and group, whereas the Return
        ' exits above skip this step.
        FitRoutines.CholeskyDecompose(group.NumParms, _
                group.CantCompute, cholValue, group.FBnd, group.SSCP)
        FitRoutines.ComputeFitStatistics(fit, group)
    End Sub

End Module

End Namespace
