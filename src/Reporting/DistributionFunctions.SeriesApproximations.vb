' Computes probabilities, quantiles and special-function values for the reporting code. One
' probability of x given n, mu and t has two forms: a normal approximation and a finite
' alternating double sum that falls back to the normal form. ComputeByMode picks between them, and
' SolveRoot inverts them either in closed form or by bracketing with closed-form roots and handing
' off to a Brent solver. Independent helpers cover a power series, modified Bessel functions and
' their ratio, a circular-range fraction built on ModuloRemainder, a tabulated p-value
' interpolator and angle wrapping. No module state is shared, but ComputeBiasCorrection returns
' its results through its ByRef arguments.
Imports System.Math

Namespace Reporting
Partial Module DistributionFunctions

	''' <summary>
	''' With r=(x-mu)/mu, d=exp(-t/mu) and c=1-d, forms z = r*sqrt(n*c)/sqrt(|1 - 2*r*d*ln d/c +
	''' d*r^2|) and returns NormalCdf(z). For example, x=mu gives r=0, so z=0 and the result is
	''' NormalCdf(0).
	''' </summary>
	Function ComputeNormalApproximation(ByRef x As Double, ByRef n As Double, ByRef mu As Double, ByRef t As Double) As Double

		Dim z, denom As Double, ratio, decay, complement, numerator As Double

		' The input -1.7E+308 returns 0 here, before any arithmetic.
		If (x = -1.7E+308) Then
			denom = 0
			ComputeNormalApproximation = denom
			Exit Function
		End If

		ratio = (x - mu) / mu
		decay = Abs(Exp(-t / mu))
		If (decay = 0) Then
			decay = 0.0000000001
		End If
		complement = Abs(1 - decay)
		numerator = ratio * Sqrt(n * complement)
		denom = 2 * ratio * decay * Log(decay) / complement
		' Abs keeps Sqrt from receiving a negative argument.
		denom = Sqrt(Abs(1 - denom + decay * ratio * ratio))
		z = numerator / denom

		'	Get the prob from the normal distribution
		denom = NormalCdf(z)

		'	Output the result
		ComputeNormalApproximation = denom

	End Function

	''' <summary>
	''' Returns 1/a + sum over k&gt;=1 of x^k/(a+k). For x=0.5 and a=1 this approaches -ln(1-x)/x,
	''' about 1.386.
	''' </summary>
	Function EvaluateSeries(ByRef x As Double, ByRef a As Double, ByRef tolerance As Double, ByRef maxTerms As Integer) As Double

		Dim total, previous, term As Double, index As Integer

		' For |x|>1 the terms grow, so the function returns 0. At |x|=1 the terms shrink only like
		' 1/(a+k), so maxTerms is what bounds the loop.
		If (Abs(x) > 1) Then
			total = 0
			EvaluateSeries = total
			Exit Function
		End If

		'	Initialize
		previous = 0
		Dim power, denominator As Double
		power = 1
		denominator = a
		total = 1 / a

		For index = 1 To maxTerms

			denominator = denominator + 1
			power = power * x
			term = power / denominator 		' Term
			total = total + term 		' Sum
			' The equality test stops once a term is too small to change the double sum, even when
			' it is still above tolerance.
			If ((total = previous) Or (Abs(term) < tolerance)) Then Exit For
			previous = total

		Next index

		'	Output
		EvaluateSeries = total

	End Function

	''' <summary>
	''' Mode 0 selects the normal approximation and any other mode selects the series. The -1.7E+308
	''' input returns 1 here, whereas both callees return 0 for it.
	''' </summary>
	Function ComputeByMode(ByRef mode As Integer, ByRef x As Double, ByRef n As Double, ByRef mu As Double, ByRef t As Double) As Double

		If (x = -1.7E+308) Then
			ComputeByMode = 1
			Exit Function
		End If

		If (mode = 0) Then

			ComputeByMode = ComputeNormalApproximation(x, n, mu, t)

		Else

			ComputeByMode = ComputeSeriesProbability(x, n, mu, t)

		End If

	End Function

	''' <summary>
	''' For n&lt;30, sums over k=1..n and j=0..k the alternating terms exp(LogBinomialTerm(k,j) -
	''' t/mu*(n-k+j)), each times an upper chi-square tail with 2k degrees of freedom when its
	''' argument is positive. Each k total is weighted by exp(LogBinomialTerm(n,k)), the sum is
	''' divided by 1-exp(-n*t/mu), and the result is clamped and returned as its complement.
	''' </summary>
	Function ComputeSeriesProbability(ByRef x As Double, ByRef n As Double, ByRef mu As Double, ByRef t As Double) As Double

		Dim result, total, k, twoK, innerSum As Double, sign As Integer, exponent As Double
		Dim term, j, chiValue As Double

		If (x = -1.7E+308) Then
			result = 0
			ComputeSeriesProbability = result
			Exit Function
		End If

		If (n >= 30) Then
			result = ComputeNormalApproximation(x, n, mu, t)
			ComputeSeriesProbability = result
			Exit Function
		End If

		total = 0

		For k = 1 To n

			twoK = k + k
			innerSum = 0
			' The sign flips before it is used, so the j=0 term is added with +1.
			sign = -1

			For j = 0 To k

				exponent = n - k + j
				sign = -sign
				term = Exp(Evaluator.LogBinomialTerm(k, j) - t / mu * exponent)
				chiValue = twoK / mu * (x - t / k * exponent)
				' When the chi-square argument is not positive, the term keeps its full weight, as
				' if the tail were 1.
				If (chiValue > 0) Then
					term = term * (1 - ChiSquareCdf(chiValue, twoK))
				End If
				innerSum = innerSum + term * sign

			Next j

			total = total + Exp(Evaluator.LogBinomialTerm(n, k)) * innerSum

		Next k

		total = total / (1 - Exp(-n * t / mu))

		If ((total < 0) Or (total > 1)) Then
			total = 1 - ComputeNormalApproximation(x, n, mu, t)
		End If

		If (total < 0) Then
			total = 0
		End If

		If (total > 1) Then
			total = 1
		End If

		total = 1 - total

		ComputeSeriesProbability = total

	End Function

	''' <summary>
	''' Finds x whose probability equals p. Writing z = NormalQuantile(p) and squaring the equation
	''' of ComputeNormalApproximation gives the quadratic (d*z^2 - n*c)*r^2 - (2*z^2*d*ln d/c)*r +
	''' z^2 = 0 in r=(x-mu)/mu. Mode 0 or n&gt;50 solves it directly; otherwise a bracketed Brent
	''' search is used.
	''' </summary>
	Function SolveRoot(ByRef mode As Integer, ByRef p As Double, ByRef n As Double, ByRef mu As Double, ByRef t As Double, ByRef panel As ZENDEZO.PanelFrm) As Double

		Dim parameters(4) As Double, quadA, quadB, quadC, lowerRoot As Double, maxIterations As Integer, z, zSquared, complement, decay As Double
		Dim discriminant, tolerance, estimate1, estimate2, root1, root2, upperRoot, lowerP, upperP As Double

		If (mode = 0) Or (n > 50) Then

			decay = Abs(Exp(-t / mu))
			complement = Abs(1 - decay)
			z = NormalQuantile(p)
			zSquared = z * z
			quadA = decay * zSquared - n * complement
			quadB = -2 * zSquared * decay * Log(decay) / complement
			quadC = zSquared

			'	Get the root of the quadratic
			discriminant = quadB * quadB - 4 * quadA * quadC
			' A negative discriminant is treated as 0, which yields the double root -B/(2A).
			If (discriminant >= 0) Then
				discriminant = Sqrt(discriminant)
			Else
				discriminant = 0
			End If

			'	Compute two estimates
			If (quadA <> 0) Then
				estimate1 = (-quadB + discriminant) / (quadA + quadA)
				estimate2 = (-quadB - discriminant) / (quadA + quadA)
			Else	'	if A=0 both estimates are zero
				estimate1 = 0
				estimate2 = 0
			End If

			'	Get the final estimate
			root1 = mu * (1 + estimate1)
			root2 = mu * (1 + estimate2)

			'	Be sure the final root is correct
			estimate1 = (root1 - mu) / mu
			estimate2 = (root2 - mu) / mu
			' Squaring loses the sign of z, so the root whose r has the same sign as z is kept.
			' When z=0 or neither root matches, root2 is returned.
			If (((estimate1 > 0) And (z > 0)) Or ((estimate1 < 0) And (z < 0))) Then
				SolveRoot = root1
				Exit Function
			Else
				SolveRoot = root2
				Exit Function
			End If

		End If

		' Element 0 is left unset; elements 1 to 4 carry n, mu, t and p to the Brent evaluator
		' selected by 11.
		parameters(1) = n
		parameters(2) = mu
		parameters(3) = t
		parameters(4) = p

		'	Bound the root
		tolerance = 0.00000001
		' The bracket uses closed-form roots at p-0.1 and p+0.1, kept inside (0,1). For example,
		' p=0.95 gives an upper p of 1-1e-13 rather than 1.05.
		lowerP = (p - 0.1)
		If (lowerP <= 0) Then lowerP = 0.000000001
		upperP = (p + 0.1)
		If (upperP >= 1) Then upperP = (1 - 0.0000000000001)

		'	Get the root
		maxIterations = 500
		' Mode 0 always takes the closed-form branch, so this recursion is only one level deep.
		lowerRoot = SolveRoot(0, lowerP, n, mu, t, panel)
		upperRoot = SolveRoot(0, upperP, n, mu, t, panel)
		' If the two roots come out inverted, the upper end is widened to five times the lower
		' root.
		If (upperRoot < lowerRoot) Then
			upperRoot = lowerRoot * 5
		End If
		root1 = Evaluator.SolveRootBrentLogged(11, 0, lowerRoot, upperRoot, tolerance, parameters, maxIterations, panel)
		' When the Brent solver returns -1.7E+308, the closed-form root at p is used instead.
		If (root1 = -1.7E+308) Then
			root1 = SolveRoot(0, p, n, mu, t, panel)
		End If
		If (root1 < 0) Then
			root1 = 0
		End If

		'	Output
		SolveRoot = root1

	End Function

	''' <summary>
	''' Returns -ln(1-p); for example p=0.5 gives about 0.693. For p at or outside 0 and 1 it
	''' returns -20 or 20 instead of an infinite value.
	''' </summary>
	Function ExponentialQuantile(ByRef p As Double) As Double

		If (p <= 0) Then
			ExponentialQuantile = -20
			Exit Function
		ElseIf (p >= 1) Then
			ExponentialQuantile = 20
			Exit Function
		End If

		ExponentialQuantile = -Log(1 - p)

	End Function

	''' <summary>
	''' For 0&lt;x&lt;=1 returns exp(-46.19*x^1.489*exp(-1.269*x)), which is about 2.3e-6 at x=1. It
	''' returns 1 for x&lt;=0 and 0 for x&gt;1.
	''' </summary>
	Function ComplementaryCdfApprox(ByRef x As Double) As Double

		Dim result As Double
		If (x > 1) Then
			result = 0
			ComplementaryCdfApprox = result
			Exit Function
		ElseIf (x <= 0) Then
			result = 1
			ComplementaryCdfApprox = result
			Exit Function
		End If

		result = -46.1913029579083 * x ^ 1.48929742695118 * Exp(-1.26869667624556 * x)
		result = Exp(result)
		ComplementaryCdfApprox = result

	End Function

	''' <summary>
	''' Writes both outputs through its ByRef arguments, estimate first and then corrected, which
	''' adjusts estimate for small n.
	''' </summary>
	Sub ComputeBiasCorrection(ByRef n As Double, ByRef rho As Double, ByRef estimate As Double, ByRef corrected As Double)

		Dim parameters(10) As Double, squared, cubed As Double

		If (rho <= 0.99999) Then
			parameters(1) = rho
			' parameters(1) carries rho into selector 22. The search runs over [1e-5, 1e8] with at
			' most 100 iterations.
			estimate = Evaluator.SolveRootBrent(22, 0, 0.00001, 100000000, 0.0000000000001, parameters, 100)
		ElseIf (rho < 0.53) Then
			squared = rho * rho
			cubed = squared * rho
			estimate = rho + rho + cubed + (5 / 6) * cubed * rho * rho
		ElseIf (rho < 0.85) Then
			estimate = -0.04 + 1.39 * rho + 0.43 / (1 - rho)
		Else
			squared = rho * rho
			cubed = squared * rho
			estimate = (cubed - 4 * squared + 3 * rho)
			If (estimate <> 0) Then
				estimate = 1 / estimate
			Else
				estimate = 99
			End If
		End If

		'	Improve the approximation
		corrected = estimate
		' For n<=15, an estimate below 2 loses 2/(n*estimate) and is floored at 0, so n=10 and
		' estimate 1 give 0.8. Larger estimates are scaled by (n-1)/n * (n-1)^2/(n^2+1), so n=10
		' and estimate 4 give about 2.89.
		If (n <= 15) Then
			If (corrected < 2) Then
				corrected = corrected - 2 / (n * corrected)
				If (corrected < 0) Then corrected = 0
			Else
				squared = (n - 1) / n
				cubed = (n - 1) / (n * n + 1) * (n - 1)
				corrected = squared * cubed * corrected
			End If
		End If

	End Sub

	''' <summary>
	''' Returns I1(x)/I0(x) using the same polynomial forms as orders 0 and 1 of
	''' ModifiedBesselFunction. Above 3.75 the shared exp(x)/sqrt(x) factor cancels, so nothing
	''' overflows for large x.
	''' </summary>
	Function BesselRatioApprox(ByRef x As Double) As Double

		Dim i0, i1, ratio As Double

		Dim scaled, pow1, pow2, pow3, pow4, pow5, pow6, pow7 As Double
		scaled = x / 3.75
		If (x <= 3.75) Then
			pow1 = scaled * scaled
			pow2 = pow1 * pow1
			pow3 = pow2 * pow1
			pow4 = pow3 * pow1
			pow5 = pow4 * pow1
			pow6 = pow5 * pow1
			i0 = 1 + 3.5156229 * pow1 + 3.0899424 * pow2 + 1.2067592 * pow3
			i0 = i0 + 0.2659732 * pow4 + 0.0360768 * pow5 + 0.0045813 * pow6
			i1 = 0.5 + 0.87890594 * pow1 + 0.51498869 * pow2 + 0.15084934 * pow3
			i1 = i1 + 0.02658733 * pow4 + 0.00301532 * pow5 + 0.00032411 * pow6
			' The small-x I1 polynomial omits its factor of x, which is applied here.
			ratio = i1 / i0 * x
		Else
			' These are powers of x/3.75 from 2 to 8, used as divisors in the asymptotic series.
			pow1 = scaled * scaled
			pow2 = scaled * pow1
			pow3 = pow1 * pow1
			pow4 = pow1 * pow2
			pow5 = pow3 * pow1
			pow6 = pow3 * pow2
			pow7 = pow5 * pow1
			i0 = 0.39894228 + 0.01328592 / scaled
			i0 = i0 + 0.00225319 / pow1 - 0.00157565 / pow2
			i0 = i0 + 0.00916281 / pow3 - 0.02057706 / pow4
			i0 = i0 + 0.02635537 / pow5 - 0.01647633 / pow6
			i0 = i0 + 0.00392377 / pow7
			i1 = 0.39894228 - 0.03988024 / scaled
			i1 = i1 - 0.00362018 / pow1 + 0.00163801 / pow2
			i1 = i1 - 0.01031555 / pow3 + 0.02282967 / pow4
			i1 = i1 - 0.02895312 / pow5 + 0.01787654 / pow6
			i1 = i1 - 0.00420059 / pow7
			ratio = i1 / i0
		End If

		BesselRatioApprox = ratio

	End Function

	''' <summary>
	''' For 1&lt;x&lt;=5 returns exp(-1.994*(ln x)^0.9216 * x^1.692), since exp(1.692*ln x) equals
	''' x^1.692. It returns 1 for x&lt;=1 and 0 for x&gt;5.
	''' </summary>
	Function ExpLogQuantile(ByRef x As Double) As Double

		Dim result As Double

		If (x > 5) Then
			result = 0
		ElseIf (x <= 1) Then
			result = 1
		Else
			result = -1.99444034711576 * Log(x) ^ 0.921608917602672 * Exp(1.69246025695334 * Log(x))
			result = Exp(result)
		End If

		ExpLogQuantile = result

	End Function

	''' <summary>
	''' Converts the range to radians and wraps it into [-pi, pi). Concentration kappa then selects
	''' one of three forms: uniform (kappa&lt;=0), normal (kappa&gt;10.5) or a finite series. Every
	''' branch ends in a clamp to [0,1].
	''' </summary>
	Function ComputeCircularFraction(ByRef units As Integer, ByRef upper As Double, ByRef lower As Double, ByRef kappa As Double) As Double

		'	Args:
		'		units:
		'			0 = radians, 1 = degrees.

		Const twoPi As Double = 6.28318530717958
		Dim termBase, termSlope, termShift, termOffset, cutoff, asymOffset As Double
		Dim kappaWork, angle, range, shifted, reduced, centered, aux, series, factor, q, termIndex, sinTerm, cosTerm, fraction As Double
		Dim index, nTerms As Integer

		If (units = 0) Then
			range = upper - lower
		Else
			range = (upper - lower) / 360 * twoPi
		End If

		If (kappa <= 0) Then
			' The unwrapped range is used here, so ranges beyond a full turn are clamped to 1 at
			' the label.
			fraction = range / twoPi
			GoTo Legeng
		End If

		angle = range
		termBase = 12
		termSlope = 0.8
		termShift = 8
		termOffset = 1
		cutoff = 10.5
		asymOffset = 56
		kappaWork = kappa
		shifted = angle + 3.14159265358979
		' ModuloRemainder truncates toward zero, so negative inputs leave a negative remainder
		' that is lifted by twoPi. For example, an angle of -4 gives shifted -0.858, reduced 5.425
		' and centered 2.283.
		reduced = ModuloRemainder(shifted, twoPi)
		If (reduced < 0) Then
			reduced += twoPi
		End If
		centered = reduced - 3.14159265358979

		If (kappaWork > cutoff) Then
			'	Large concentration: asymptotic normal approximation
			aux = 24 * kappaWork
			series = aux - asymOffset
			factor = Sqrt((54 / (347 / series + 26 - aux) - 6 + aux) / 6)
			kappaWork = Sin(centered * 0.5) * factor
			q = kappaWork * kappaWork
			series = series - q + 3
			centered = (aux - q - q - 16) / 3
			centered = ((q + 1.75) * q + 83.5) / series - centered
			shifted = kappaWork - q / (centered * centered) * kappaWork
			fraction = NormalCdf(shifted)
			GoTo Legeng
		End If

		series = 0
		If (kappaWork > 0) Then
			' The term count grows with kappa: kappa=1 gives CInt(8.8)=9 and kappa=10 gives
			' CInt(19.27)=19.
			nTerms = CInt(kappaWork * termSlope - termShift / (kappaWork + termOffset) + termBase)
			termIndex = nTerms
			q = Sin(centered)
			aux = Cos(centered)
			' sinTerm and cosTerm start at the sine and cosine of nTerms*theta and step down by
			' theta using angle subtraction with q=sin theta and aux=cos theta. The variable
			' centered is reused as a temporary.
			centered = termIndex * centered
			sinTerm = Sin(centered)
			cosTerm = Cos(centered)
			factor = 0
			kappaWork = 2 / kappaWork
			For index = 2 To nTerms
				termIndex = termIndex - 1
				centered = sinTerm
				sinTerm = sinTerm * aux - cosTerm * q
				cosTerm = cosTerm * aux + centered * q
				' This builds a continued fraction from the top index down, with kappaWork now
				' holding 2/kappa.
				factor = 1 / (termIndex * kappaWork + factor)
				series = (sinTerm / termIndex + series) * factor
			Next index
		End If
		' Since reduced/2 = (centered+pi)/2, the result is the uniform fraction
		' (centered+pi)/(2*pi) plus series/pi.
		fraction = (reduced * 0.5 + series) / 3.14159265358979

' Both early branches jump here so that they share the final clamp.
Legeng:
		If (fraction < 0) Then fraction = 0
		If (fraction > 1) Then fraction = 1

		ComputeCircularFraction = fraction

	End Function

	''' <summary>
	''' Packs a, b and x into elements 1 to 3 and solves with selector 21 over [-pi, pi], with
	''' tolerance 1e-13 and at most 100 iterations.
	''' </summary>
	Function ComputeBoundedSolution(ByRef x As Double, ByRef a As Double, ByRef b As Double) As Double

		Dim parameters(10) As Double

		parameters(1) = a
		parameters(2) = b
		parameters(3) = x
		ComputeBoundedSolution = Evaluator.SolveRootBrent(21, 0, -3.14159265358979, 3.14159265358979, 0.0000000000001, parameters, 100)

	End Function

	''' <summary>
	''' Builds eight critical values that depend on |shape| and interpolates ln p linearly between
	''' the bracketing pair. Statistics below the first critical value return 0.5 and those above
	''' the last return 0.005.
	''' </summary>
	Function LookupTabulatedPValue(ByRef statistic As Double, ByRef shape As Double) As Double

		Dim index As Integer, absShape, excess05, excess1, excess15 As Double, excess2 As Double
		Const tableSize As Integer = 8
		Dim percentiles(tableSize) As Double, upperP As Double, lowerP As Double, slope As Double, oldCritical(tableSize) As Double, newCritical(tableSize) As Double, critical(tableSize) As Double

		absShape = Abs(shape)
		' CInt(True) is -1 in Visual Basic and Abs turns it into 1, so each excess is max(0,
		' |shape|-h). For example, shape 1.2 gives excess05=0.7, excess1=0.2 and 0 for the rest.
		excess05 = (absShape - 0.5) * Abs(CInt(absShape >= 0.5))
		excess1 = (absShape - 1) * Abs(CInt(absShape >= 1))
		excess15 = (absShape - 1.5) * Abs(CInt(absShape >= 1.5))
		excess2 = (absShape - 2) * Abs(CInt(absShape >= 2))

		'	Store the percentiles
		percentiles(1) = 0.5
		percentiles(2) = 0.25
		percentiles(3) = 0.15
		percentiles(4) = 0.1
		percentiles(5) = 0.05
		percentiles(6) = 0.025
		percentiles(7) = 0.01
		percentiles(8) = 0.005

		oldCritical(1) = 0.047
		oldCritical(2) = 0.067
		oldCritical(3) = 0.082
		oldCritical(4) = 0.093
		oldCritical(5) = 0.113
		oldCritical(6) = 0.132
		oldCritical(7) = 0.158
		oldCritical(8) = 0.178

		newCritical(1) = 0.048
		newCritical(2) = 0.069
		newCritical(3) = 0.084
		newCritical(4) = 0.096
		newCritical(5) = 0.117
		newCritical(6) = 0.137
		newCritical(7) = 0.164
		newCritical(8) = 0.184

		If (absShape <= 4) Then
			critical(1) = 0.03 + 0.002 * absShape + 0.006 * excess05 - 0.006 * excess2
			critical(2) = 0.04 + 0.004 * absShape + 0.01 * excess05 - 0.004 * excess15 - 0.007 * excess2
			critical(3) = 0.046 + 0.008 * absShape + 0.01 * excess05 - 0.002 * excess1 - 0.002 * excess15 - 0.01 * excess2
			critical(4) = 0.052 + 0.008 * absShape + 0.012 * excess05 + 0.002 * excess1 - 0.008 * excess15 + (-0.0095) * excess2
			critical(5) = 0.061 + 0.01 * absShape + 0.016 * excess05 - 0.008 * excess15 - 0.012 * excess2
			critical(6) = 0.069 + 0.016 * absShape + 0.014 * excess05 + 0.002 * excess1 - 0.01 * excess15 + (-0.0155) * excess2
			critical(7) = 0.081 + 0.018 * absShape + 0.022 * excess05 - 0.004 * excess1 - 0.008 * excess15 + (-0.02) * excess2
			critical(8) = 0.09 + 0.02 * absShape + 0.024 * excess05 + (-0.014) * excess15 + (-0.0205) * excess2
		Else
			For index = 1 To tableSize
				' Blends the two fixed rows with weight 1-4/|shape|, so shape 8 sits halfway
				' between them.
				critical(index) = oldCritical(index) + (newCritical(index) - oldCritical(index)) * (1 - 4 / absShape)
			Next index
		End If

		If (statistic < critical(1)) Then
			LookupTabulatedPValue = 0.5
			Exit Function
		ElseIf (statistic > critical(tableSize)) Then
			LookupTabulatedPValue = 0.005
			Exit Function
		End If

		' Statistics below critical(1) have already returned, so the branch below never fires at
		' index 1 and index-1 never reaches 0.
		For index = 1 To tableSize
			If (statistic = critical(index)) Then
				LookupTabulatedPValue = percentiles(index)
				Exit Function
			ElseIf (statistic < critical(index)) Then
				lowerP = percentiles(index - 1)
				upperP = percentiles(index)
				' A statistic midway between critical(4) and critical(5) gives ln p halfway
				' between ln 0.1 and ln 0.05, which is p about 0.0707.
				slope = (SpecialFunctions.SafeLog(upperP) - SpecialFunctions.SafeLog(lowerP)) / (critical(index) - critical(index - 1))
				LookupTabulatedPValue = SpecialFunctions.SafeLog(lowerP) + slope * (statistic - critical(index - 1))
				If (LookupTabulatedPValue > 1) Then
					LookupTabulatedPValue = 1
				End If
				LookupTabulatedPValue = Exp(LookupTabulatedPValue)
				If Not (LookupTabulatedPValue > 1) Then
					Exit For
				End If
				LookupTabulatedPValue = 1
				Exit Function
			End If
		Next index

		'	Make sure it is in the 0 to 1 range
		If (LookupTabulatedPValue > 1) Then LookupTabulatedPValue = 1
		If (LookupTabulatedPValue < 0) Then LookupTabulatedPValue = 0

	End Function

	''' <summary>
	''' Returns value - trunc(value/divisor)*divisor, whose sign follows value: (7,3) gives 1 and
	''' (-7,3) gives -1. A divisor of 0 returns 0.
	''' </summary>
	Function ModuloRemainder(ByRef value As Double, ByRef divisor As Double) As Double

		Dim wholePart As Integer, quotient As Double

		If (divisor = 0) Then
			ModuloRemainder = 0
			Exit Function
		End If
		quotient = Fix(value / divisor)
		' Quotients of 1e7 or more skip the Integer conversion, so CInt is applied only well
		' inside the Integer range.
		If (Abs(quotient) >= 10000000.0) Then
			ModuloRemainder = value - quotient * divisor
			Exit Function
		End If
		wholePart = CInt(quotient)
		ModuloRemainder = value - wholePart * divisor

	End Function

	''' <summary>
	''' Repeatedly adds or subtracts 2*pi until the angle lies in [0, 2*pi], so exactly 2*pi is
	''' returned unchanged. The loop count grows with |angle|.
	''' </summary>
	Function WrapToTwoPi(ByRef angle As Double) As Double

		Dim twoPi, result As Double
		twoPi = 6.28318530717958
		result = angle

		If (angle < 0) Then
			Do While (result < 0)
				result = result + twoPi
			Loop
		ElseIf (angle > twoPi) Then
			Do While (result > twoPi)
				result = result - twoPi
			Loop
		End If

		WrapToTwoPi = result
	End Function

	Function ModifiedBesselFunction(ByRef order As Integer, ByRef x As Double) As Double

		Dim result, value, previous, current, nextValue, twoOverX, bigLimit, smallScale As Double
		Dim digits, index, startIndex As Integer
		Dim scaled, p2, p3, p4, p5, p6, p7, p8, p10, p12 As Double

		Select Case (order)

			Case 0	'	I0
				' For orders 0 and 1, non-positive x returns 0.
				If (x <= 0) Then
					ModifiedBesselFunction = 0
					Exit Function
				End If
				scaled = x / 3.75
				If (x <= 3.75) Then
					p2 = scaled * scaled
					p4 = p2 * p2
					p6 = p4 * p2
					p8 = p6 * p2
					p10 = p8 * p2
					p12 = p10 * p2
					value = 1 + 3.5156229 * p2 + 3.0899424 * p4 + 1.2067592 * p6
					value = value + 0.2659732 * p8 + 0.0360768 * p10 + 0.0045813 * p12
				ElseIf (x <= 700) Then
					p2 = scaled * scaled
					p3 = p2 * scaled
					p4 = p2 * p2
					p5 = p2 * p3
					p6 = p4 * p2
					p7 = p4 * p3
					p8 = p6 * p2
					value = 0.39894228 + 0.01328592 / scaled
					value = value + 0.00225319 / p2 - 0.00157565 / p3
					value = value + 0.00916281 / p4 - 0.02057706 / p5
					value = value + 0.02635537 / p6 - 0.01647633 / p7
					value = value + 0.00392377 / p8
					value = value / Sqrt(x) * Exp(x)
				Else
					value = Exp(700)
				End If

			Case 1	'	I1
				If (x <= 0) Then
					ModifiedBesselFunction = 0
					Exit Function
				End If
				scaled = x / 3.75
				If (x <= 3.75) Then
					p2 = scaled * scaled
					p4 = p2 * p2
					p6 = p4 * p2
					p8 = p6 * p2
					p10 = p8 * p2
					p12 = p10 * p2
					value = 0.5 + 0.87890594 * p2 + 0.51498869 * p4 + 0.15084934 * p6
					value = value + 0.02658733 * p8 + 0.00301532 * p10 + 0.00032411 * p12
					value = value * x
				ElseIf (x <= 700) Then
					p2 = scaled * scaled
					p3 = p2 * scaled
					p4 = p2 * p2
					p5 = p2 * p3
					p6 = p4 * p2
					p7 = p4 * p3
					p8 = p6 * p2
					value = 0.39894228 - 0.03988024 / scaled
					value = value - 0.00362018 / p2 + 0.00163801 / p3
					value = value - 0.01031555 / p4 + 0.02282967 / p5
					value = value - 0.02895312 / p6 + 0.01787654 / p7
					value = value - 0.00420059 / p8
					' Dividing by Exp(-x) is the same as multiplying by Exp(x).
					value = value / Sqrt(x) / Exp(-x)
				Else
					value = Exp(700)
				End If

			' Runs the recurrence I(k-1) = I(k+1) + (2k/x)*I(k) downward from an arbitrary start,
			' records the value at the requested order, then normalizes with the true I0. For
			' example, order 2 starts at 2*(2+Int(sqrt(80)))=20.
			Case Else	'	Ik
				If (x = 0) Then
					ModifiedBesselFunction = 0
					Exit Function
				End If
				digits = 40
				bigLimit = 10000000000.0
				smallScale = 0.0000000001
				twoOverX = 2 / x
				previous = 0
				current = 1
				value = 0
				startIndex = CInt(2 * (order + Int(Sqrt(digits * order))))
				For index = startIndex To 1 Step -1
					nextValue = previous + index * twoOverX * current
					previous = current
					current = nextValue
					If (Abs(current) > bigLimit) Then
						value = value * smallScale
						current = current * smallScale
						previous = previous * smallScale
					End If
					If (index = order) Then
						value = previous
					End If
				Next index
				' After the loop, current holds the unnormalized I0, so value/current times I0(x)
				' gives the requested order.
				value = value * ModifiedBesselFunction(0, x) / current
		End Select

		result = value
		ModifiedBesselFunction = result

	End Function

End Module
End Namespace
