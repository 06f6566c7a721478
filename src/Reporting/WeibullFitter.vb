' Fits two-parameter lifetime models to weighted, censored time data and supplies the hazard and
' kernel-weight formulas used with that fit. FitParameters starts from moment estimates of the
' transformed times, improves them with a differential-evolution search, refines them by damped
' Newton steps on a finite-difference Hessian, and turns the inverse Hessian into standard errors
' and confidence bounds. Every candidate is scored by LogLikelihood, which reads one row of the
' group's B array and records the best score and point seen so far in MxLike. The group is always
' state.Groups(state.ColumnCount), and state.FirstRow selects the model.
Imports System.Math

Namespace Reporting
Module WeibullFitter

    ''' <summary>
    ''' Returns the hazard rate h(t) = f(t)/S(t) of the selected model, not a density; parms(2) acts
    ''' as the scale in every branch and parms(1) as shape or location. Example for model 8: shape
    ''' 2, scale 10 and time 5 give 2/10·(5/10)^1 = 0.1.
    ''' </summary>
    Public Function Density(ByRef time As Double, ByRef model As Integer, ByRef parms As Double()) As Double
        Dim hazard As Double
        Dim survival As Double
        Dim pdf As Double
        Dim zValue As Double
        Dim invScale As Double
        Dim locTerm As Double
        Dim powTerm As Double
        Dim norm10 As Double

        ' This guard stops every branch from dividing by a zero scale and keeps logs and
        ' fractional powers of time defined. A zero scale or a non-positive time returns 0 without
        ' evaluating any model.
        If parms(2) <> 0 And time > 0.0# Then
            ' Starting at zero means that branches which skip their formula (zero survival,
            ' overflow guards) and unknown model codes all return 0.
            hazard = 0.0#
            Select Case model
                Case 8 'WEIBULL
                    ' Weibull hazard (β/η)(t/η)^(β-1); with shape 1 it reduces to the constant 1/η
                    ' of model 4.
                    hazard = parms(1) / parms(2) * (time / parms(2)) ^ (parms(1) - 1.0#)
                Case 4 'EXPONENTIAL
                    hazard = 1.0# / parms(2)
                Case 5 'EXPONENTIAL EXTREME VALUE
                    ' Smallest-extreme-value hazard exp((t - μ)/σ)/σ, which grows exponentially
                    ' with time.
                    hazard = 1.0# / parms(2) * System.Math.Exp((time - parms(1)) / parms(2))
                Case 3 'NORMAL
                    zValue = (time - parms(1)) / parms(2)
                    ' 6.28318530717958 is 2π, so this is the standard normal density at zValue
                    ' divided by σ, i.e. the density of the time itself.
                    pdf = 1.0# / System.Math.Sqrt(6.28318530717958) / parms(2) * System.Math.Exp(-zValue * zValue / 2.0#)
                    survival = 1.0# - DistributionFunctions.NormalCdf(zValue)
                    ' Far in the upper tail NormalCdf can reach 1, making survival 0; hazard then
                    ' stays 0 instead of dividing by zero.
                    If survival > 0 Then hazard = pdf / survival
                Case 1 'LOG NORMAL 10
                    ' Equals 1/(√(2π)·ln 10), the normal constant times the derivative factor of
                    ' log10; together with the division by time below, pdf becomes the density in
                    ' time of a variable whose log10 is normal.
                    norm10 = 0.173258430976242
                    zValue = (SpecialFunctions.Log10(time) - parms(1)) / parms(2)
                    pdf = norm10 / parms(2) * System.Math.Exp(-zValue * zValue / 2.0#) / time
                    survival = 1.0# - DistributionFunctions.NormalCdf(zValue)
                    If survival > 0 Then hazard = pdf / survival
                Case 2 'LOG NORMAL
                    ' Same as the log10 case but with the natural log, so the change-of-variable
                    ' factor is just 1/time.
                    zValue = (System.Math.Log(time) - parms(1)) / parms(2)
                    pdf = 1.0# / System.Math.Sqrt(6.28318530717958) / parms(2) * System.Math.Exp(-zValue * zValue / 2.0#) / time
                    survival = 1.0# - DistributionFunctions.NormalCdf(zValue)
                    If survival > 0 Then hazard = pdf / survival
                Case 6 'LOGISTIC
                    ' Log-logistic hazard: with λ = exp(-μ/σ) and p = t^(1/σ), h = (1/σ)·λp / (t(1
                    ' + λp)). Example: μ 0 and σ 1 give λ 1, p t and h = 1/(1 + t), so h(1) = 0.5.
                    invScale = 1.0# / parms(2)
                    locTerm = -parms(1) / parms(2)
                    ' When -μ/σ is 300 or more the hazard is left at 0, keeping Exp far from
                    ' Double overflow.
                    If locTerm < 300.0# Then
                        locTerm = System.Math.Exp(locTerm)
                        powTerm = time ^ invScale
                        hazard = invScale * locTerm * powTerm / time / (1.0# + locTerm * powTerm)
                    End If
                Case 7 'LOGARITHMIC
                    ' Logistic hazard F(z)/σ = 1/(σ(1 + e^-z)); at z = 0 it is 1/(2σ). For z at or
                    ' below -300, Exp(-z) would overflow, so the hazard stays 0.
                    zValue = (time - parms(1)) / parms(2)
                    If zValue > -300.0# Then
                        hazard = 1.0# / parms(2) / (1.0# + System.Math.Exp(-zValue))
                    End If
                Case Else
                    survival = 1.0#
            End Select
            Return hazard
        Else
            Return 0.0#
        End If
    End Function

    ''' <summary>
    ''' Returns the weight a kernel of half-width bandwidth placed at x gives to the point center,
    ''' on a support from 0 to upper. Between bandwidth and upper - bandwidth it uses the symmetric
    ''' kernel chosen by kernel (0 uniform, 1 Epanechnikov, 2 biweight); within one bandwidth of
    ''' either end it switches to an asymmetric boundary kernel. Kernel codes other than 0 to 2 give
    ''' 0, as does x at or above upper when bandwidth is positive.
    ''' </summary>
    Public Function KernelWeight(ByRef kernel As Integer, ByRef bandwidth As Double, ByRef x As Double, ByRef center As Double, ByRef upper As Double) As Double

        Dim numerA As Double
        Dim numerB As Double
        Dim denom As Double
        Dim cube As Double
        Dim fourth As Double
        Dim boundary As Integer
        Dim weight As Double
        Dim ratio As Double
        Dim onePlus As Double
        Dim power As Double
        Dim u As Double
        Dim uSq As Double
        Dim ratioSq As Double

        ' boundary becomes 1 only when x is within one bandwidth of an end and center falls inside
        ' the truncated window, which selects the boundary formulas further down.
        boundary = 0
        weight = 0.0#
        If x >= bandwidth Then
            If x <= upper - bandwidth Then
                u = (x - center) / bandwidth
                uSq = u * u
                ' Points with |u| above 1 lie outside the window and keep weight 0.
                If Not (uSq > 1.0# Or uSq < 0.0#) Then
                    Select Case kernel
                        Case 0
                            weight = 0.5#
                        Case 1
                            weight = 0.75# * (1.0# - uSq)
                        Case 2
                            ' 0.9375 = 15/16 makes (1 - u²)² integrate to 1 over [-1, 1], as 0.75
                            ' does for 1 - u² and 0.5 for the uniform kernel.
                            weight = 0.9375# * (1.0# - uSq) ^ 2.0#
                    End Select
                End If
            ElseIf x < upper Then
                ' Near the upper end the geometry is mirrored: ratio is the distance to upper in
                ' bandwidths and u is measured as center - x, so the same left-boundary formulas
                ' serve both ends.
                ratio = (upper - x) / bandwidth
                u = (center - x) / bandwidth
                If -1.0# <= u And u <= ratio Then boundary = 1
            End If
        Else
            ' Near zero, ratio = x/bandwidth is how much of the window right of... left of x still
            ' lies inside the support; the window is cut to u in [-1, ratio].
            ratio = x / bandwidth
            u = (x - center) / bandwidth
            If -1.0# <= u And u <= ratio Then boundary = 1
        End If

        ' Boundary kernels are polynomials in u whose coefficients depend on ratio, and each
        ' reduces to its interior kernel at ratio 1. Kernel 0: onePlus 2 gives 0·u + 4·2/16 = 0.5.
        ' Kernel 1: power 16, denom 4, numerA 64/64 = 1, numerB 0, giving 0.75(1 - u²). Kernel 2:
        ' denom 32·4 = 128, numerA 128/128 = 1, numerB 0, giving 0.9375(1 - u²)².
        If boundary = 1 Then
            onePlus = 1.0# + ratio
            Select Case kernel
                Case 0
                    ' At ratio 0 this kernel is 6u + 4 over u in [-1, 0], whose integral is -3 + 4
                    ' = 1, so the truncated window still carries total weight 1.
                    weight = 6.0# * (1.0# - ratio) / onePlus ^ 3.0# * u
                    weight += 4.0# * (1.0# + ratio * ratio * ratio) / onePlus ^ 4.0#
                Case 1
                    power = onePlus ^ 4.0#
                    ratioSq = ratio * ratio
                    denom = 19.0# - 18.0# * ratio + 3.0# * ratioSq
                    numerA = 64.0# * (2.0# - 4.0# * ratio + 6.0# * ratioSq - 3.0# * ratioSq * ratio)
                    numerA /= power * denom
                    ' numerB, the coefficient of u, carries a (1 - ratio)² factor so the skew
                    ' correction fades as the window stops being truncated; in kernel 2 the
                    ' matching factor is cubed.
                    numerB = 240.0# * (1.0# - ratio) ^ 2.0#
                    numerB /= power * denom
                    weight = 0.75# * (1.0# - u * u) * (numerA + numerB * u)
                Case 2
                    power = onePlus ^ 5.0#
                    ratioSq = ratio * ratio
                    cube = ratioSq * ratio
                    fourth = cube * ratio
                    denom = power * (81.0# - 168.0# * ratio + 126.0# * ratioSq - 40.0# * cube + 5.0# * fourth)
                    numerA = 64.0# * (8.0# - 24.0# * ratio + 48.0# * ratioSq - 45.0# * cube + 15.0# * fourth)
                    numerA /= denom
                    numerB = 1120.0# * (1.0# - ratio) ^ 3.0#
                    numerB /= denom
                    weight = 0.9375# * (1.0# - u * u) ^ 2.0#
                    weight *= numerA + numerB * u
            End Select
        End If

        Return weight
    End Function

    ''' <summary>
    ''' Returns the weighted log-likelihood of the group's rows for location B(bRow, 1) and scale
    ''' B(bRow, 2) under model state.FirstRow, with times shifted by the group's threshold. Each row
    ''' adds Count times a term chosen by Censor: 0 log S(t), 1 log f(t), 2 log F(t), 3 the log of
    ''' the probability between Time0 and Time. -1.7E+308 is the failure value callers test for; it
    ''' is returned when scale is not positive or the summed total is exactly 0.
    ''' </summary>
    Public Function LogLikelihood(ByRef bRow As Integer, ByRef state As AnalysisModels.WeibullState, ByRef rows As AnalysisModels.WeibullRowType()) As Double

        Dim group As Integer
        Dim result As Double
        Dim cdf0 As Double
        Dim rowCount As Integer
        Dim term As Double
        Dim expTerm As Double
        Dim normConst As Double
        Dim lnScale As Double
        Dim loc As Double
        Dim scale As Double
        Dim threshold As Double
        Dim t As Double
        Dim t0 As Double
        Dim z As Double
        Dim z0 As Double
        Dim total As Double
        Dim row As Integer

        group = state.ColumnCount
        rowCount = state.Groups(group).N
        ' Callers choose which point is scored by writing it into row bRow of B before the call;
        ' rowCount rows are read, starting at index 1.
        threshold = state.Groups(group).wMLE.Threshold.Value
        loc = state.Groups(group).wMLE.B(bRow, 1)
        scale = state.Groups(group).wMLE.B(bRow, 2)
        Select Case state.FirstRow
            ' Weibull and exponential share this branch: ln of the shifted time follows a
            ' smallest-extreme-value law with z = (ln t - loc)/scale, so S = exp(-e^z). The
            ' exponential differs only because FitParameters holds its scale at 1.
            Case 4, 8 'EXPONENTIAL, WEIBULL
                total = 0.0#
                If scale > 0.0# Then
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            ' Rows with zero or negative Count are skipped and add nothing.
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                ' A non-positive shifted time cannot be logged: a right-censored
                                ' row there has survival 1 and adds 0, while any other row gets
                                ' the -1.0E+24 penalty so such parameters score far below any
                                ' feasible point.
                                If t <= 0.0# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    t = System.Math.Log(t)
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            ' Capping z at 300 keeps Exp finite; Exp(300) is about
                                            ' 1.9E+130, so the term stays a huge negative number
                                            ' instead of overflowing.
                                            If z < 300.0# Then
                                                term = -System.Math.Exp(z)
                                            Else
                                                term = -System.Math.Exp(300.0#)
                                            End If
                                        Case 1
                                            If z < 300.0# Then
                                                expTerm = System.Math.Exp(z)
                                            Else
                                                expTerm = System.Math.Exp(300.0#)
                                            End If
                                            ' Log density of the time itself: z - ln scale - e^z
                                            ' from the extreme-value density of ln t, minus ln t
                                            ' (held in t) for the change of variable. Example: loc
                                            ' 0, scale 1 and time e give z 1 and term 1 - 0 - e -
                                            ' 1 = -e, the log of the unit exponential density at
                                            ' e.
                                            term = z - lnScale - expTerm - t
                                        Case 2
                                            If z < 300.0# Then
                                                expTerm = System.Math.Exp(z)
                                            Else
                                                expTerm = System.Math.Exp(300.0#)
                                            End If
                                            ' expTerm becomes S(t) = exp(-e^z); the failure
                                            ' probability 1 - S is logged only while S < 1,
                                            ' because at S = 1 the log would be of zero.
                                            expTerm = System.Math.Exp(-expTerm)
                                            If expTerm < 1.0# Then
                                                term = System.Math.Log(System.Math.Abs(1.0# - expTerm))
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            ' A lower end at or below the threshold makes the
                                            ' interval start at zero, so the row is scored as
                                            ' left-censored at Time.
                                            If t0 <= 0.0# Then
                                                If z < 300.0# Then
                                                    expTerm = System.Math.Exp(z)
                                                Else
                                                    expTerm = System.Math.Exp(300.0#)
                                                End If
                                                expTerm = System.Math.Exp(-expTerm)
                                                If expTerm < 1.0# Then
                                                    term = System.Math.Log(System.Math.Abs(1.0# - expTerm))
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                ' With a positive lower end, both survival values
                                                ' are computed (0 once past the cap) and the log of
                                                ' their difference is taken; if they coincide to
                                                ' machine precision the exact-failure density at
                                                ' Time stands in.
                                                t0 = System.Math.Log(t0)
                                                z0 = (t0 - loc) / scale
                                                If z < 300.0# Then
                                                    term = System.Math.Exp(-System.Math.Exp(z))
                                                Else
                                                    term = 0.0#
                                                End If
                                                If z0 < 300.0# Then
                                                    cdf0 = System.Math.Exp(-System.Math.Exp(z0))
                                                Else
                                                    cdf0 = 0.0#
                                                End If
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    If z < 300.0# Then
                                                        expTerm = System.Math.Exp(z)
                                                    Else
                                                        expTerm = System.Math.Exp(300.0#)
                                                    End If
                                                    term = z - lnScale - expTerm - t
                                                End If
                                            End If
                                    End Select
                                End If
                                ' Count acts as a frequency weight, so a row with Count 3 weighs
                                ' as three identical observations.
                                total += term * .Count
                            End If
                        End With
                    Next row
                    ' An exact 0 total, as when every row is skipped or only adds 0, becomes the
                    ' failure value so callers treat it like a failed evaluation.
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
            Case 1 'LOG NORMAL 10
                total = 0.0#
                If scale > 0.0# Then
                    ' -1.75297097845263 is ln(1/(√(2π)·ln 10)); with - ln scale - z²/2 - t·ln 10
                    ' (t holds log10 of the time and 2.30258509299405 is ln 10) this gives the log
                    ' of the log10-normal density in time.
                    normConst = -1.75297097845263
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                If t <= 0.0# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    t = SpecialFunctions.Log10(t)
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            ' Survival is taken from the upper normal tail; once
                                            ' NormalCdf reaches 1 its log would be of 0, so the
                                            ' penalty is used.
                                            term = 1.0# - DistributionFunctions.NormalCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 1
                                            term = normConst - lnScale - 0.5 * z * z - t * 2.30258509299405
                                        Case 2
                                            term = DistributionFunctions.NormalCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            If t0 <= 0.0# Then
                                                term = DistributionFunctions.NormalCdf(z)
                                                If term > 0.0# Then
                                                    term = System.Math.Log(term)
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                t0 = SpecialFunctions.Log10(t0)
                                                z0 = (t0 - loc) / scale
                                                term = DistributionFunctions.NormalCdf(z)
                                                cdf0 = DistributionFunctions.NormalCdf(z0)
                                                ' When both CDF values coincide the interval cannot
                                                ' be resolved, and the exact density at Time is used
                                                ' instead.
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    term = normConst - lnScale - 0.5 * z * z - t * 2.30258509299405
                                                End If
                                            End If
                                    End Select
                                End If
                                total += term * .Count
                            End If
                        End With
                    Next row
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
            Case 2 'LOG NORMAL
                total = 0.0#
                If scale > 0.0# Then
                    ' Natural-log version of the branch above: -0.918938533204672 is -ln √(2π),
                    ' and the change-of-variable term is t, which here holds ln of the time.
                    normConst = -0.918938533204672
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                If t <= 0.0# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    t = System.Math.Log(t)
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            term = 1.0# - DistributionFunctions.NormalCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 1
                                            term = normConst - lnScale - 0.5 * z * z - t
                                        Case 2
                                            term = DistributionFunctions.NormalCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            If t0 <= 0.0# Then
                                                term = DistributionFunctions.NormalCdf(z)
                                                If term > 0.0# Then
                                                    term = System.Math.Log(term)
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                t0 = System.Math.Log(t0)
                                                z0 = (t0 - loc) / scale
                                                term = DistributionFunctions.NormalCdf(z)
                                                cdf0 = DistributionFunctions.NormalCdf(z0)
                                                ' In this branch an interval whose two CDF values
                                                ' coincide is penalised rather than replaced by the
                                                ' density.
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            End If
                                    End Select
                                End If
                                total += term * .Count
                            End If
                        End With
                    Next row
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
            ' The normal model works on the shifted time directly, so there is no log and no
            ' change-of-variable term; rows at or below threshold are still handled as in the
            ' other models.
            Case 3 'NORMAL
                total = 0.0#
                If scale > 0.0# Then
                    normConst = -0.918938533204672
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                If t <= 0.0# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            term = 1.0# - DistributionFunctions.NormalCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 1
                                            term = normConst - lnScale - 0.5 * z * z
                                        Case 2
                                            term = DistributionFunctions.NormalCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            If t0 <= 0.0# Then
                                                term = DistributionFunctions.NormalCdf(z)
                                                If term > 0.0# Then
                                                    term = System.Math.Log(term)
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                t0 = .Time0 - threshold
                                                z0 = (t0 - loc) / scale
                                                term = DistributionFunctions.NormalCdf(z)
                                                cdf0 = DistributionFunctions.NormalCdf(z0)
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            End If
                                    End Select
                                End If
                                total += term * .Count
                            End If
                        End With
                    Next row
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
            ' Smallest extreme value on the untransformed shifted time: the same S = exp(-e^z)
            ' formulas as the Weibull branch, without the - ln t term in the density and without
            ' logging Time0.
            Case 5 'EXPONENTIAL EXTREME VALUE
                total = 0.0#
                If scale > 0.0# Then
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                If t <= 0.0# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            If z < 300.0# Then
                                                term = -System.Math.Exp(z)
                                            Else
                                                term = -System.Math.Exp(300.0#)
                                            End If
                                        Case 1
                                            If z < 300.0# Then
                                                expTerm = System.Math.Exp(z)
                                            Else
                                                expTerm = System.Math.Exp(300.0#)
                                            End If
                                            term = z - lnScale - expTerm
                                        Case 2
                                            If z < 300.0# Then
                                                expTerm = System.Math.Exp(z)
                                            Else
                                                expTerm = System.Math.Exp(300.0#)
                                            End If
                                            expTerm = System.Math.Exp(-expTerm)
                                            If expTerm < 1.0# Then
                                                term = System.Math.Log(System.Math.Abs(1.0# - expTerm))
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            If t0 <= 0.0# Then
                                                If z < 300.0# Then
                                                    expTerm = System.Math.Exp(z)
                                                Else
                                                    expTerm = System.Math.Exp(300.0#)
                                                End If
                                                expTerm = System.Math.Exp(-expTerm)
                                                If expTerm < 1.0# Then
                                                    term = System.Math.Log(System.Math.Abs(1.0# - expTerm))
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                z0 = (t0 - loc) / scale
                                                If z < 300.0# Then
                                                    term = System.Math.Exp(-System.Math.Exp(z))
                                                Else
                                                    term = 0.0#
                                                End If
                                                If z0 < 300.0# Then
                                                    cdf0 = System.Math.Exp(-System.Math.Exp(z0))
                                                Else
                                                    cdf0 = 0.0#
                                                End If
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    If z < 300.0# Then
                                                        expTerm = System.Math.Exp(z)
                                                    Else
                                                        expTerm = System.Math.Exp(300.0#)
                                                    End If
                                                    term = z - lnScale - expTerm
                                                End If
                                            End If
                                    End Select
                                End If
                                total += term * .Count
                            End If
                        End With
                    Next row
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
            ' Log-logistic: z = (ln t - loc)/scale with logistic tails, so log S = -ln(1 + e^z)
            ' and F comes from LogisticCdf.
            Case 6 'LOGISTIC
                total = 0.0#
                If scale > 0.0# Then
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                If t <= 0.0# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    t = System.Math.Log(t)
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            ' For z of 300 or more, ln(1 + e^z) equals z to double
                                            ' precision, so -z replaces the expression that would
                                            ' overflow; the density below uses the same
                                            ' substitution.
                                            If z < 300.0# Then
                                                term = -System.Math.Log(1.0# + System.Math.Exp(z))
                                            Else
                                                term = -z
                                            End If
                                        Case 1
                                            If z < 300.0# Then
                                                ' Log-logistic log density -ln t - ln scale + z - 2
                                                ' ln(1 + e^z). Example: loc 0, scale 1 and time 1
                                                ' give z 0 and -2 ln 2 ≈ -1.386, the log of density
                                                ' 0.25.
                                                term = -t - lnScale + z - 2.0# * System.Math.Log(1.0# + System.Math.Exp(z))
                                            Else
                                                term = -t - lnScale + z - 2.0# * z
                                            End If
                                        Case 2
                                            term = DistributionFunctions.LogisticCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            If t0 <= 0.0# Then
                                                term = DistributionFunctions.LogisticCdf(z)
                                                If term > 0.0# Then
                                                    term = System.Math.Log(term)
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                t0 = System.Math.Log(t0)
                                                z0 = (t0 - loc) / scale
                                                term = DistributionFunctions.LogisticCdf(z)
                                                cdf0 = DistributionFunctions.LogisticCdf(z0)
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            End If
                                    End Select
                                End If
                                total += term * .Count
                            End If
                        End With
                    Next row
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
            ' Logistic on the untransformed shifted time: the log-logistic formulas without the -
            ' ln t term and without logging Time0.
            Case 7 'LOGARITHMIC
                total = 0.0#
                If scale > 0.0# Then
                    lnScale = System.Math.Log(scale)
                    For row = 1 To rowCount
                        With rows(row)
                            If .Count > 0.0# Then
                                t = .Time - threshold
                                ' Shifted times at or below zero are marked with -1.7E+308 so the
                                ' next test sends them to the same 0-or-penalty handling the other
                                ' branches use.
                                If t <= 0.0# Then t = -1.7E+308#
                                If t = -1.7E+308# Then
                                    If .Censor = 0 Then
                                        term = 0.0#
                                    Else
                                        term = -1.0E+24#
                                    End If
                                Else
                                    z = (t - loc) / scale
                                    Select Case .Censor
                                        Case 0
                                            If z < 300.0# Then
                                                term = System.Math.Log(1.0# / (1.0# + System.Math.Exp(z)))
                                            Else
                                                term = -z
                                            End If
                                        Case 1
                                            If z < 300.0# Then
                                                term = -lnScale + z - 2.0# * System.Math.Log(1.0# + System.Math.Exp(z))
                                            Else
                                                term = -lnScale + z - 2.0# * z
                                            End If
                                        Case 2
                                            term = DistributionFunctions.LogisticCdf(z)
                                            If term > 0.0# Then
                                                term = System.Math.Log(term)
                                            Else
                                                term = -1.0E+24#
                                            End If
                                        Case 3
                                            t0 = .Time0 - threshold
                                            If t0 <= 0.0# Then
                                                term = DistributionFunctions.LogisticCdf(z)
                                                If term > 0.0# Then
                                                    term = System.Math.Log(term)
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            Else
                                                z0 = (t0 - loc) / scale
                                                term = DistributionFunctions.LogisticCdf(z)
                                                cdf0 = DistributionFunctions.LogisticCdf(z0)
                                                If System.Math.Abs(term - cdf0) > 0.0# Then
                                                    term = System.Math.Log(System.Math.Abs(term - cdf0))
                                                Else
                                                    term = -1.0E+24#
                                                End If
                                            End If
                                    End Select
                                End If
                                total += term * .Count
                            End If
                        End With
                    Next row
                    If total = 0.0# Then
                        total = -1.7E+308#
                    End If
                    result = total
                Else
                    total = -1.7E+308#
                    result = -1.7E+308#
                End If
        End Select

        ' Every call updates the running best, whichever row of B it scored: a higher total is
        ' stored in MxLike with B(bRow, 1 to M). FitParameters restarts from this best point,
        ' which can include trial points evaluated only for derivatives.
        With state.Groups(group)
            If total > .wMLE.MxLike.Likelihood Then
                .wMLE.MxLike.Likelihood = total
                For row = 1 To .wMLE.M
                    .wMLE.MxLike.B(row) = .wMLE.B(bRow, row)
                Next row
            End If
        End With

        Return result
    End Function

    ''' <summary>
    ''' Estimates location and scale for the current group and stores them with standard errors and
    ''' confidence bounds in wMLE. Row 1 of B holds the current estimate, row 2 the scratch point
    ''' that LogLikelihood(2, ...) scores, and rows 0 and 3 copies of row 1. Phases run in order:
    ''' moment start, differential evolution, Newton iterations with restarts, then the covariance
    ''' transform; if restarts run out it jumps to MLEND instead.
    ''' </summary>
    Public Sub FitParameters(ByRef state As AnalysisModels.WeibullState, ByRef rows As AnalysisModels.WeibullRowType(), ByRef panel As ZENDEZO.PanelFrm)

        Dim group As Integer
        Dim change As Double
        Dim maxChange As Double
        Dim candidate As Double
        Dim best As Integer
        Dim determinant As Double
        Dim rowCount As Integer
        Dim fHigh As Double
        Dim fLow As Double
        Dim fBoth As Double
        Dim diffWeight As Double
        Dim popSize As Integer
        Dim iter As Integer
        Dim converged As Integer
        Dim idx As Integer
        Dim accepted As Integer
        Dim parm As Integer
        Dim parm2 As Integer
        Dim pick1 As Integer
        Dim pick2 As Integer
        Dim parmCount As Integer
        Dim activeCount As Integer
        Dim spread As Double
        Dim sd As Double
        Dim weightSum As Double
        Dim meanSum As Double
        Dim midTime As Double
        Dim sumSq As Double
        Dim sumWeight As Double
        Dim loc As Double
        Dim scale As Double
        Dim bestFit As Double
        Dim crossRate As Double
        Dim likelihood As Double
        Dim stepSize As Double
        Dim deltaFactor As Double
        Dim lastLikelihood As Double
        Dim momentSd As Double
        Dim restarts As Integer
        Dim threshold As Double
        Dim halfAlpha As Double
        Dim zCrit As Double
        Dim width As Double
        Dim seShape As Double
        Dim seScale As Double
        Dim message As String
        Dim population As Double(,)
        Dim fitness As Double()
        Dim fPlus As Double()
        Dim delta As Double()
        Dim gradient As Double()
        Dim stepVec As Double()

        group = state.ColumnCount
        rowCount = state.Groups(group).N
        With state.Groups(group).wMLE
            ' Two parameters are always allocated; the exponential model searches only the first
            ' (activeCount 1) and keeps the second at its starting value.
            .M = 2
            parmCount = .M
            If state.FirstRow = 4 Then 'FOR EXPONENTIAL
                activeCount = 1
            Else
                activeCount = parmCount
            End If
            ' B rows 0 to 3 are used below; index 0 of the parameter dimension is never read since
            ' every loop starts at 1.
            .B = New Double(3, parmCount) {}
            ' Resetting the best likelihood to the failure value makes the first finite
            ' LogLikelihood result record its point in MxLike.
            .MxLike.Likelihood = -1.7E+308#
            state.Groups(group).wMLE.MxLike.B = New Double(parmCount) {}
            threshold = .Threshold.Value
        End With

        'MOMENT ESTIMATES
        'FIND MEAN
        weightSum = 0.0#
        meanSum = 0.0#
        For idx = 1 To rowCount
            With rows(idx)
                ' Only rows with positive Count strictly above threshold enter the mean; Rank8
                ' decides whether it is taken of ln, log10 or raw shifted times, the scale on
                ' which loc is fitted.
                If .Count > 0.0# And .Time - threshold > 0.0# Then

                    Select Case .Censor
                        Case 0, 1, 2
                            weightSum += .Count
                            Select Case state.Rank8
                                Case 1 'LOG SCALE
                                    meanSum += System.Math.Log(.Time - threshold) * .Count
                                Case 2 'LOG10 SCALE
                                    meanSum += SpecialFunctions.Log10(.Time - threshold) * .Count
                                Case Else
                                    meanSum += (.Time - threshold) * .Count
                            End Select
                        Case 3
                            ' Interval rows contribute the midpoint of Time0 and Time and are
                            ' dropped when Time0 is not above threshold. Example: Time0 4, Time 6
                            ' and threshold 1 give midTime 4.
                            If .Time0 > threshold Then
                                midTime = (.Time + .Time0) / 2.0# - threshold
                                Select Case state.Rank8
                                    Case 1 'LOG SCALE
                                        meanSum += System.Math.Log(midTime) * .Count
                                    Case 2 'LOG10 SCALE
                                        meanSum += SpecialFunctions.Log10(midTime) * .Count
                                    Case Else
                                        meanSum += midTime * .Count
                                End Select
                                weightSum += .Count
                            End If
                    End Select
                End If
            End With
        Next idx

        ' With no usable rows the mean falls back to 0 instead of dividing by zero.
        If weightSum > 0.0# Then
            meanSum /= weightSum
        Else
            meanSum = 0.0#
        End If
        loc = meanSum

        If state.FirstRow <> 4 Then  'NON EXPONENTIAL
            'FIND STD DEV
            If state.Maximum = 0.0# Then
                sumSq = 0.0#
                sumWeight = 0.0#
                For idx = 1 To rowCount
                    With rows(idx)
                        If .Count > 0.0# AndAlso .Time > threshold Then
                            sumWeight += .Count
                            Select Case state.Rank8
                                Case 1 'LOG SCALE
                                    sumSq += .Count * (System.Math.Log(.Time - threshold) - loc) ^ 2.0#
                                Case 2 'LOG10 SCALE
                                    sumSq += .Count * (SpecialFunctions.Log10(.Time - threshold) - loc) ^ 2.0#
                                Case Else
                                    sumSq += .Count * (.Time - threshold - loc) ^ 2.0#
                            End Select
                        End If
                    End With
                Next idx
                'STD DEV
                If sumWeight > 0.0# Then
                    sd = System.Math.Sqrt(System.Math.Abs(sumSq / sumWeight))
                Else
                    ' No usable rows gives a neutral starting scale of 1.
                    sd = 1.0#
                End If
            Else 'SCALE HAS BEEN SPECIFIED
                sd = state.Maximum
            End If
        Else 'EXPONENTIAL
            ' For the exponential the second parameter stays 1 throughout both search phases.
            sd = 1.0#
        End If
        state.Groups(group).wMLE.B(1, 1) = loc
        state.Groups(group).wMLE.B(1, 2) = sd

        ' Differential-evolution settings come from state: LabelCount members, Spacing as the
        ' width of the initial spread, YMax as the differential weight and YMin as the crossover
        ' threshold, with Columns below as the generation limit.
        popSize = state.LabelCount
        spread = state.Spacing
        population = New Double(popSize, parmCount) {}
        fitness = New Double(popSize) {}
        bestFit = -1.7E+308#
        diffWeight = state.YMax
        crossRate = state.YMin
        'INITIALIZE
        ChartHelpers.PollForCancel()
        For idx = 1 To popSize
            For parm = 1 To parmCount
                If parm <= activeCount Then
                    ' Each active parameter starts within ±spread/2 of the moment estimate, scaled
                    ' by a NextDouble draw; the scale is made positive so LogLikelihood does not
                    ' reject it. Example: loc 2, spread 1 and draw 0.8 give 2.3.
                    population(idx, parm) = state.Groups(group).wMLE.B(1, parm) + (TextBuilder.NextDouble() - 0.5#) * spread
                    If parm = 2 Then
                        population(idx, parm) = System.Math.Abs(population(idx, parm))
                    End If
                    state.Groups(group).wMLE.B(2, parm) = population(idx, parm)
                Else
                    population(idx, parm) = state.Groups(group).wMLE.B(1, parm)
                    state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm)
                End If
            Next parm
            ' Members are scored by first writing them into row 2 of B, since LogLikelihood reads
            ' its parameters from the row it is given.
            fitness(idx) = LogLikelihood(2, state, rows)
            If fitness(idx) > bestFit Then
                bestFit = fitness(idx)
                best = idx
            End If
        Next idx
        ' If every member scored the failure value, best is still 0, so member 1 is taken as the
        ' best.
        If best = 0 Then best = 1
        For iter = 1 To state.Columns
            state.Groups(group).wMLE.DeIters = iter
            ' Every fifth generation a progress line (a string-table entry plus the generation
            ' number) goes to the panel's notes and cancellation is polled.
            If iter Mod 5 = 0 Then
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1053918) & iter)
                End With
                ChartHelpers.PollForCancel()
            End If
            accepted = 0
            For idx = 1 To popSize
                ' CInt rounds to nearest after the Single conversion, so adding 1 can give popSize
                ' + 1, and the clamp keeps the index in range. Example: popSize 10 and draw 0.97
                ' give 9.7, rounded 10, plus 1 = 11, clamped to 10.
                pick1 = CInt(CSng(TextBuilder.NextDouble() * popSize)) + 1
                If pick1 > popSize Then pick1 = popSize
                pick2 = CInt(CSng(TextBuilder.NextDouble() * popSize)) + 1
                If pick2 > popSize Then pick2 = popSize
                ' Each trial moves the member toward the current best by the fraction diffWeight;
                ' with diffWeight 0.5, member 1.0 and best 3.0 the candidate is 2.0.
                For parm = 1 To activeCount
                    '2 POINT CROSSOVER
                    candidate = population(idx, parm) * (1.0# - diffWeight) + population(best, parm) * diffWeight
                    '3RD POINT CROSSOVER WITH UNIFORM DIST
                    If TextBuilder.NextDouble() > crossRate Then
                        ' When the draw exceeds crossRate a scaled difference of two random
                        ' members is added, so a higher crossRate makes this perturbation rarer.
                        candidate = candidate + diffWeight * (population(pick1, parm) - population(pick2, parm))
                    End If
                    state.Groups(group).wMLE.B(2, parm) = candidate
                    ' The scale is forced positive again, as at initialization.
                    If parm = 2 Then
                        state.Groups(group).wMLE.B(2, parm) = System.Math.Abs(state.Groups(group).wMLE.B(2, parm))
                    End If
                Next parm
                ' Selection is greedy: the trial replaces member idx only if strictly better, and
                ' best follows any new overall maximum.
                likelihood = LogLikelihood(2, state, rows)
                'REPLACE POINT IF LIKELIHOOD OF NEW POINT IS GREATER
                If likelihood > fitness(idx) Then
                    accepted += 1
                    For parm = 1 To activeCount
                        population(idx, parm) = state.Groups(group).wMLE.B(2, parm)
                    Next parm
                    fitness(idx) = likelihood
                    'REPLACE BEST POINT IF LIKELIHOOD OF NEW POINT IS GREATER THAN BEST POINT
                    If likelihood > bestFit Then
                        bestFit = likelihood
                        best = idx
                    End If
                End If
            Next idx

            ' A generation in which no trial was accepted ends the search early.
            If accepted = 0 Then Exit For
        Next iter
        ' The best member becomes the Newton starting point in row 1 of B.
        For parm = 1 To activeCount
            state.Groups(group).wMLE.B(1, parm) = population(best, parm)
        Next parm
        'MAXIMUM LIKELIHOOD ESTIMATES
        momentSd = sd
        ' restarts counts Newton starts, lastLikelihood keeps the best value seen at the previous
        ' restart, and stepSize from state.Median damps every Newton step.
        restarts = 0
        lastLikelihood = -1.7E+308#
        stepSize = state.Median
' Reached first by falling through and again by GoTo whenever the inverted Hessian has a
' non-positive determinant.
restart:
        restarts += 1
        state.Groups(group).wMLE.NwRestarts = restarts
        If restarts > 1 Then
            ' Restarts are allowed up to state.Frequency and only once some finite likelihood has
            ' been recorded; otherwise fitting ends at MLEND.
            If restarts <= state.Frequency AndAlso state.Groups(group).wMLE.MxLike.Likelihood > -1.7E+308# Then
                ' Each restart shrinks stepSize by state.Offset4; once it drops below 0.001 it is
                ' reset and the start becomes the best point with each component scaled by a fresh
                ' random draw.
                stepSize *= state.Offset4
                If stepSize < 0.001 Then
                    stepSize = state.Median
                    For parm = 1 To activeCount
                        state.Groups(group).wMLE.B(1, parm) = state.Groups(group).wMLE.MxLike.B(parm) * TextBuilder.NextDouble()
                    Next parm
                Else
                    ' If the best likelihood has not moved since the previous restart, the step is
                    ' shrunk a second time before restarting from the best point.
                    If lastLikelihood = state.Groups(group).wMLE.MxLike.Likelihood Then
                        stepSize *= state.Offset4
                    End If
                    For parm = 1 To activeCount
                        state.Groups(group).wMLE.B(1, parm) = state.Groups(group).wMLE.MxLike.B(parm)
                    Next parm
                End If
                lastLikelihood = state.Groups(group).wMLE.MxLike.Likelihood
            Else
                GoTo MLEND
            End If
        End If
        ReDim stepVec(parmCount), gradient(parmCount)

        ' Each Newton start resets the convergence flag and copies the starting point into rows 0
        ' and 3 of B.
        converged = 0
        For parm = 1 To activeCount
            state.Groups(group).wMLE.B(0, parm) = state.Groups(group).wMLE.B(1, parm)
            state.Groups(group).wMLE.B(3, parm) = state.Groups(group).wMLE.B(1, parm)
        Next parm
        'MAIN ITERATION LOOP
        For iter = 1 To state.Sign
            ' Up to state.Sign Newton iterations run per start, with the same progress line and
            ' cancel polling every fifth iteration.
            If iter Mod 5 = 0 Then
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1053951) & iter)
                End With
                ChartHelpers.PollForCancel()
            End If
            state.Groups(group).wMLE.iter = iter
            state.Groups(group).wMLE.NwIters = iter
            ' Vc is rebuilt each iteration, so entries left unset after failed evaluations are 0
            ' rather than values from the previous point.
            state.Groups(group).wMLE.Vc = New Double(parmCount, parmCount) {}
            ReDim gradient(parmCount)
            'GET LIKELIHOOD
            likelihood = LogLikelihood(1, state, rows)
            ' The likelihood at the current point serves both as f(b) in the Hessian formula and
            ' as the group's reported log-likelihood.
            state.Groups(group).wMLE.LogLikelihood = likelihood
            ' Row 2 starts equal to row 1 so each derivative evaluation perturbs only the
            ' parameters it means to.
            For parm = 1 To parmCount
                state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm)
            Next parm

            deltaFactor = state.MeanValue
            ReDim fPlus(parmCount)
            ReDim delta(parmCount)
            ' The step per parameter is relative, delta = f(|b| + f) with f = state.MeanValue; f
            ' 0.001 and b 2 give 0.002001.
            For parm = 1 To activeCount
                'CALCULATE DELTA
                delta(parm) = deltaFactor * (Abs(state.Groups(group).wMLE.B(1, parm)) + deltaFactor)
                'CALCULATE F VALUES
                state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm) + delta(parm)
                ' delta is recomputed as the difference actually stored, removing the rounding
                ' from adding a small step to a large value so the divisions below use the true
                ' step.
                delta(parm) = state.Groups(group).wMLE.B(2, parm) - state.Groups(group).wMLE.B(1, parm)

                ' fPlus is the forward value f(b + δ) reused in the Hessian; fHigh and fLow at b ±
                ' δ/2 span exactly δ for a central-difference gradient.
                fPlus(parm) = LogLikelihood(2, state, rows)
                state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm) + delta(parm) / 2.0#
                fHigh = LogLikelihood(2, state, rows)
                state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm) - delta(parm) / 2.0#
                fLow = LogLikelihood(2, state, rows)
                'LEAVE GRADIENT AT ZERO IF CANNOT EVALUATE AT CANDIDATE POINTS
                If delta(parm) <> 0.0# And fHigh <> -1.7E+308# And fLow <> -1.7E+308# Then
                    gradient(parm) = (fHigh - fLow) / delta(parm)
                End If
                ' Row 2 is restored so the next parameter's perturbation starts from the current
                ' point.
                state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm)
            Next parm
            ' Vc is filled with the negated Hessian by forward differences: off the diagonal
            ' f(b+δi+δj) - f(b+δi) - f(b+δj) + f(b), on the diagonal delta is added twice, giving
            ' f(b+2δ) - 2f(b+δ) + f(b). Example: f = -x² at 0 with δ 0.1 gives -0.04 + 0.02 + 0 =
            ' -0.02, divided by 0.01 and negated is 2.
            For parm = 1 To activeCount
                For parm2 = 1 To parm
                    state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(2, parm) + delta(parm)
                    state.Groups(group).wMLE.B(2, parm2) = state.Groups(group).wMLE.B(2, parm2) + delta(parm2)
                    fBoth = LogLikelihood(2, state, rows)
                    ' A pair whose combined point fails keeps a 0 entry in Vc.
                    If fBoth <> -1.7E+308# Then
                        state.Groups(group).wMLE.Vc(parm, parm2) = -(fBoth - fPlus(parm) - fPlus(parm2) + likelihood) / delta(parm) / delta(parm2)
                        ' Only parm2 ≤ parm is computed, so the mirror keeps Vc symmetric.
                        state.Groups(group).wMLE.Vc(parm2, parm) = state.Groups(group).wMLE.Vc(parm, parm2)
                    End If
                    state.Groups(group).wMLE.B(2, parm2) = state.Groups(group).wMLE.B(1, parm2)
                    state.Groups(group).wMLE.B(2, parm) = state.Groups(group).wMLE.B(1, parm)
                Next parm2
            Next parm
            ' The call receives Vc, the active size and determinant; the code after it uses Vc as
            ' the inverse of the negated Hessian and determinant as its sign test, so for the
            ' exponential only the 1×1 block matters.
            MatrixPrintHelpers.InvertWithDeterminant(state.Groups(group).wMLE.Vc, activeCount, determinant, GlobalSettings.ChartScale)
            ' Convergence was flagged on the previous pass; this pass only refreshed the Hessian
            ' and its inverse at the final point, so the covariance belongs to the estimate, and
            ' the loop then ends.
            If converged = 1 Then
                For parm = 1 To activeCount
                    state.Groups(group).wMLE.B(1, parm) = state.Groups(group).wMLE.B(0, parm)
                Next parm
                state.Groups(group).wMLE.LogLikelihood = LogLikelihood(1, state, rows)
                Exit For
            End If
            ' A non-positive determinant means the negated Hessian is not positive definite, so a
            ' Newton step would not head toward a maximum and the fit restarts instead.
            If determinant <= 0.0# Then
                GoTo restart
            End If
            'CALCULATE PREDICTED CHANGE
            MatrixRoutines.MultiplyMatrixVector(0, activeCount, activeCount, state.Groups(group).wMLE.Vc, gradient, stepVec)
            ' stepVec = Vc·gradient is the Newton step toward a maximum; each parameter moves by
            ' stepSize times its component, and the largest absolute move is tracked for the
            ' convergence test.
            maxChange = 0.0#
            For parm = 1 To activeCount
                candidate = state.Groups(group).wMLE.B(1, parm) + stepSize * stepVec(parm)
                'IF CHANGE IS VERY SMALL YOU SHOULD CONVERGE
                change = Abs(candidate - state.Groups(group).wMLE.B(1, parm))
                If change > maxChange Then maxChange = change
                state.Groups(group).wMLE.B(1, parm) = candidate
            Next parm
            ' This only sets the flag; the exit happens on the next pass after the Hessian is
            ' refreshed.
            If maxChange < state.Epsilon Then
                converged = 1
            End If

            ' On the last iteration with no restarts left, convergence is forced and iter is
            ' lowered so the loop runs once more to refresh the covariance. Example: Sign 50 turns
            ' iter 50 into 49, Next makes it 50 again, and that pass leaves through the converged
            ' branch.
            If iter = state.Sign And restarts >= state.Frequency Then
                converged = 1
                iter -= 1
            End If
            ' Row 0 tracks the latest point, which the converged branch copies back into row 1.
            For parm = 1 To activeCount
                state.Groups(group).wMLE.B(0, parm) = state.Groups(group).wMLE.B(1, parm)
            Next parm
        Next iter
        'CALCULATE THE ESTIMATED COVARIANCE MATRIX
        ChartHelpers.PollForCancel()
        ' Vc1 starts as a copy of the active block of Vc, the covariance of loc and scale; models
        ' 4 and 8 then transform it.
        ReDim state.Groups(group).wMLE.Vc1(parmCount, parmCount)
        For parm = 1 To activeCount
            For parm2 = 1 To activeCount
                state.Groups(group).wMLE.Vc1(parm, parm2) = state.Groups(group).wMLE.Vc(parm, parm2)
            Next parm2
        Next parm
        ' The final log-likelihood is copied up to the group level.
        state.Groups(group).LogLikelihood = state.Groups(group).wMLE.LogLikelihood

        ' zCrit is the two-sided normal critical value for level state.UpperBound; 0.05 gives
        ' halfAlpha 0.025 and zCrit about 1.96.
        halfAlpha = state.UpperBound / 2.0#
        zCrit = System.Math.Abs(DistributionFunctions.NormalQuantile(halfAlpha))
        Select Case state.FirstRow
            Case 4, 8
                ' For Weibull and exponential, loc and scale are the extreme-value parameters of
                ' ln t, so the reported Scale is exp(loc) and Shape is 1/scale; a capped exponent
                ' or zero scale reports 0.
                loc = state.Groups(group).wMLE.B(1, 1)
                scale = state.Groups(group).wMLE.B(1, 2)
                If loc < 300.0# Then
                    state.Groups(group).wMLE.Scale.Value = System.Math.Exp(loc)
                Else
                    state.Groups(group).wMLE.Scale.Value = 0.0#
                End If
                If scale <> 0.0# Then
                    state.Groups(group).wMLE.Shape.Value = 1.0# / scale
                Else
                    state.Groups(group).wMLE.Shape.Value = 0.0#
                End If
                'TRANSFORM VC MATRIX
                state.Groups(group).wMLE.Vc1(2, 2) = state.Groups(group).wMLE.Vc(1, 1) * state.Groups(group).wMLE.Scale.Value ^ 2.0#
                ' Delta method: d exp(loc)/d loc = Scale gives Var(Scale) = Var(loc)·Scale²,
                ' stored just above, and d(1/scale)/d scale = -1/scale² gives Var(Shape) =
                ' Var(scale)/scale⁴. Vc1 thus holds Shape first and Scale second, the reverse of
                ' Vc.
                state.Groups(group).wMLE.Vc1(1, 1) = state.Groups(group).wMLE.Vc(2, 2) / scale ^ 4.0#
                ' The covariance term is multiplied by both derivatives, Scale and -1/scale².
                state.Groups(group).wMLE.Vc1(1, 2) = -state.Groups(group).wMLE.Vc1(1, 2) * state.Groups(group).wMLE.Scale.Value / scale ^ 2.0#
                state.Groups(group).wMLE.Vc1(2, 1) = state.Groups(group).wMLE.Vc1(1, 2)
                seShape = System.Math.Sqrt(System.Math.Abs(state.Groups(group).wMLE.Vc1(1, 1)))
                seScale = System.Math.Sqrt(System.Math.Abs(state.Groups(group).wMLE.Vc1(2, 2)))
                state.Groups(group).wMLE.Shape.SE = seShape
                state.Groups(group).wMLE.Scale.SE = seScale
                If state.Groups(group).wMLE.Scale.Value <> 0.0# Then
                    ' Bounds are log-symmetric, value/e^w and value·e^w with w = zCrit·SE/value,
                    ' which keeps them positive. Example: Scale 100, SE 10 and zCrit 1.96 give w
                    ' 0.196 and bounds about 82.2 and 121.7; a w of 300 or more leaves the bounds
                    ' unset.
                    width = zCrit * seScale / state.Groups(group).wMLE.Scale.Value
                    If width < 300.0# Then
                        state.Groups(group).wMLE.Scale.Lower = state.Groups(group).wMLE.Scale.Value / System.Math.Exp(width)
                        state.Groups(group).wMLE.Scale.Upper = state.Groups(group).wMLE.Scale.Value * System.Math.Exp(width)
                    End If
                End If
                If state.Groups(group).wMLE.Shape.Value <> 0.0# Then
                    width = zCrit * seShape / state.Groups(group).wMLE.Shape.Value
                    If width < 300.0# Then
                        state.Groups(group).wMLE.Shape.Lower = state.Groups(group).wMLE.Shape.Value / System.Math.Exp(width)
                        state.Groups(group).wMLE.Shape.Upper = state.Groups(group).wMLE.Shape.Value * System.Math.Exp(width)
                    End If
                End If
            Case Else
                ' Other models report loc and scale directly: loc gets a symmetric interval and
                ' scale the same log-symmetric interval as above.
                loc = state.Groups(group).wMLE.B(1, 1)
                scale = state.Groups(group).wMLE.B(1, 2)
                seShape = System.Math.Sqrt(System.Math.Abs(state.Groups(group).wMLE.Vc(1, 1)))
                seScale = System.Math.Sqrt(System.Math.Abs(state.Groups(group).wMLE.Vc(2, 2)))
                state.Groups(group).wMLE.Shape.Value = loc
                state.Groups(group).wMLE.Scale.Value = scale
                state.Groups(group).wMLE.Shape.SE = seShape
                state.Groups(group).wMLE.Scale.SE = seScale
                state.Groups(group).wMLE.Shape.Lower = loc - zCrit * seShape
                state.Groups(group).wMLE.Shape.Upper = loc + zCrit * seShape
                If scale <> 0.0# Then
                    width = zCrit * seScale / scale
                    If width < 300.0# Then
                        state.Groups(group).wMLE.Scale.Lower = scale / System.Math.Exp(width)
                        state.Groups(group).wMLE.Scale.Upper = scale * System.Math.Exp(width)
                    End If
                End If
        End Select

        ' Normal completion leaves here, so the MLEND block runs only after a GoTo.
        Exit Sub
MLEND:
        ' When restarts are exhausted the estimate is whatever row 1 of B holds; its likelihood is
        ' stored and a message built from two string-table entries around the moment standard
        ' deviation is shown, with no standard errors or bounds computed on this path.
        state.Groups(group).wMLE.LogLikelihood = LogLikelihood(1, state, rows)
        message = StringTable.ReadString(1053988) & CStr(CSng(momentSd))
        message &= StringTable.ReadString(1054128)
        Dim answer As MsgBoxResult = MsgBox(message)
        message = ""
    End Sub

    ''' <summary>
    ''' Maps the model code in FirstRow to the time transform Rank8 that FitParameters uses for its
    ''' moment estimates: 1 natural log (models 8, 2, 4, 6), 2 log10 (model 1), 0 the shifted time
    ''' itself (models 3, 5, 7). These match the transforms LogLikelihood applies per model, so the
    ''' starting loc is on the scale it is fitted on; any other code leaves Rank8 unchanged.
    ''' </summary>
    Public Sub SetModelCode(ByRef wBlock As AnalysisModels.WeibullState)

        Select Case wBlock.FirstRow
            Case 8 'WEIBULL
                wBlock.Rank8 = 1
            Case 1 'LOG NORMAL 10
                wBlock.Rank8 = 2
            Case 2 'LOG NORMAL
                wBlock.Rank8 = 1
            Case 3 'NORMAL
                wBlock.Rank8 = 0
            Case 4 'EXPONENTIAL
                wBlock.Rank8 = 1
            Case 5 'EXPONENTIAL EXTREME VALUE
                wBlock.Rank8 = 0
            Case 6 'LOGISTIC
                wBlock.Rank8 = 1
            Case 7 'LOGARITHMIC
                wBlock.Rank8 = 0
        End Select

    End Sub

End Module
End Namespace
