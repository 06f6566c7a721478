' Numerical helpers for reporting code: an arcsine, a cube root, complex arithmetic, a Cholesky
' factorisation that tracks the sign and log of the determinant, lower-triangular and sparse
' matrix-vector products, a rational approximation with its combined-probability wrapper, a
' Laguerre polynomial root finder with deflation, polishing and sorting, and builders of
' coefficient products with index labels. The complex routines (AddComplex, MultiplyComplex,
' DivideComplex, SqrtComplex) carry the arithmetic inside RefineEigenpair. RefineEigenpair is
' driven by IterativeEigenSolve, which SolveEigenSystem calls for real coefficients.
' FactorAndTranspose and DecomposeAndReconstruct both sit on SignedCholeskyFactor. Arrays are used
' from index 1, and index 0 is left unused.
Namespace Reporting
    Module RationalFunctions
        ''' <summary>
        ''' Gets the arcsine from the identity asin(v) = atan(v / sqrt(1 - v^2)) and needs no
        ''' Math.Asin; inputs outside [-1, 1] are clamped to the end values instead of giving NaN.
        ''' </summary>
        Public Function ArcSineAngle(ByRef value As Double) As Double
            'Returns the angle whose sine is value, in radians.
            If (value >= 1) Then
                ' Values of 1 or more return pi/2, which also keeps the sqrt(1 - v^2) below away
                ' from zero and from negative arguments.
                ArcSineAngle = 1.57079632679489
            ElseIf (value <= -1) Then
                ArcSineAngle = -1.57079632679489
            ElseIf (value = 0) Then
                ArcSineAngle = 0
            ElseIf (value > 0) Then
                ' Example: value 0.5 gives 0.5 / sqrt(0.75) = 0.57735, and atan of that is 0.5236,
                ' or pi/6.
                ArcSineAngle = Math.Atan(value / Math.Sqrt(1 - (value * value)))
            Else
                ' Negative inputs use the odd symmetry asin(-v) = -asin(v) and work on the
                ' absolute value.
                ArcSineAngle = -Math.Atan(Math.Abs(value) / Math.Sqrt(1 - (value * value)))
            End If
        End Function
        ''' <summary>
        ''' Returns in result the lower-triangular Cholesky factor L, with L * L' = matrix, by
        ''' transposing the upper factor that SignedCholeskyFactor produces; sign and logDet are
        ''' passed through from that call.
        ''' </summary>
        Public Sub FactorAndTranspose(ByRef size As Integer, ByRef matrix(,) As Double, ByRef result(,) As Double, ByRef tolerance As Double, ByRef sign As Double, ByRef logDet As Double, ByRef errorFlag As Integer)
            'Computes the Cholesky factor of matrix and returns its transpose in result.
            'errorFlag
            '          0 - no error
            '          1 - not positive definite
            If (size <= 0) Then
                ' With a non-positive size the routine returns before result is redimensioned, so
                ' the caller's array and errorFlag are left as they were.
                Exit Sub
            End If
            Dim col As Integer
            Dim factor(,) As Double
            Dim row As Integer
            'use the cholesky decomposition of matrix
            SignedCholeskyFactor(size, matrix, factor, tolerance, sign, logDet, errorFlag) 'find upper triangle u st u' . u = matrix
            ' result is redimensioned before the error check, so on errorFlag <> 0 the caller gets
            ' a matrix of zeros, not stale data.
            ReDim result(size, size)
            If (errorFlag <> 0) Then
                Exit Sub
            Else
                ' Only the lower triangle (row >= col) is written; ReDim has already zeroed the
                ' entries above the diagonal.
                For col = 1 To size
                    For row = col To size
                        result(row, col) = factor(col, row)
                    Next row
                Next col
            End If
        End Sub
        ''' <summary>
        ''' Builds the upper factor row by row. Each row uses the finished rows above it,
        ''' subtracting their dot products from the matrix entries. A pivot that does not clear its
        ''' threshold is skipped and its row stays zero, so the factor is still produced for
        ''' semi-definite input. logDet sums the logs of the kept pivots only, and sign flips for
        ''' each negative diagonal value it meets. For size above 1, errorFlag stays 0, and rank
        ''' deficiency shows only as zero rows.
        ''' </summary>
        Public Sub SignedCholeskyFactor(ByRef size As Integer, ByRef matrix(,) As Double, ByRef factor(,) As Double, ByRef tolerance As Double, ByRef sign As Double, ByRef logDet As Double, ByRef errorFlag As Integer)
            'Cholesky decomposition.  Returns upper triangular matrix u such that
            'u' * u = s where s is the original symmetric, positive definite matrix.
            'Pivots that do not exceed their threshold are skipped.
            'sign = sign of the determinant
            'logDet = log of the determinant (output)
            'errorFlag
            '          0 - no error
            '          1 - not positive definite
            'set u to correct size and initialize it to 0
            ReDim factor(size, size)
            'initialize a few things
            errorFlag = 0
            logDet = 0
            'if size <= 0 it's a bad input
            If (size > 0) Then
                ' A 1x1 matrix needs no thresholds: a positive entry is its own pivot, and the
                ' factor is its square root.
                If (size = 1) Then
                    'special case when size = 1
                    If (matrix(1, 1) > 0) Then
                        sign = Math.Sign(matrix(1, 1))
                        'compute the log of the determinant
                        logDet = Math.Log(matrix(1, 1))
                        'compute the cholesky factor
                        factor(1, 1) = Math.Sqrt(Math.Abs(matrix(1, 1)))
                    Else
                        ' This branch is the only place errorFlag is set to 1; logDet is reset to
                        ' 0 and sign still reports the sign of the single entry.
                        errorFlag = 1
                        logDet = 0
                        sign = Math.Sign(matrix(1, 1))
                    End If
                Else
                    'algorithm works from row 1 down, i.e. u is calculated from l to r, starting at left
                    Dim pivot As Double
                    Dim thresholds() As Double
                    ReDim thresholds(size)
                    Dim k As Integer
                    ' Thresholds are relative to each diagonal entry, with an absolute floor.
                    ' Example with tolerance 1e-6: a diagonal of 4 gives 4e-6, and a diagonal of
                    ' 1e-8, being below tolerance, gives 1e-6.
                    For k = 1 To size
                        If matrix(k, k) < tolerance Then
                            thresholds(k) = tolerance
                        Else
                            thresholds(k) = (tolerance * matrix(k, k))
                        End If
                    Next k   'the threshold each 'pivot' is compared to
                    'get the First "Pivot"
                    pivot = matrix(1, 1)
                    Dim col As Integer
                    ' A first pivot at or below its threshold is skipped: row 1 of the factor
                    ' stays zero and adds nothing to logDet.
                    If pivot <= thresholds(1) Then
                        ' there is a problem
                        If pivot >= 0 Then
                            sign = 1
                        Else
                            sign = -1
                        End If
                        ' Row 1 is already zero from the ReDim, so this loop only restates it.
                        For col = 1 To size
                            factor(1, col) = 0
                        Next col
                    Else
                        'first pivot is okay
                        logDet = logDet + Math.Log(pivot)
                        If pivot >= 0 Then
                            sign = 1
                        Else
                            sign = -1
                        End If
                        ' Row 1 of the factor is the first matrix row divided by sqrt of the
                        ' pivot, which is what makes u(1,1) * u(1,col) equal matrix(1,col).
                        factor(1, 1) = Math.Sqrt(Math.Abs(pivot))
                        Dim firstCol As Integer
                        For firstCol = 2 To size
                            factor(1, firstCol) = (matrix(1, firstCol) / factor(1, 1))
                        Next firstCol
                    End If
                    Dim diag As Integer
                    Dim value As Double      ' diag is the label for column, value is to be the new element
                    ' Each later row first checks the raw diagonal against its threshold, then the
                    ' diagonal with the squares of the column above subtracted; the pivot is kept
                    ' only if both checks pass.
                    For diag = 2 To size  'the column for this round
                        value = matrix(diag, diag)
                        ' Skipping early on the raw diagonal means nothing is subtracted for a row
                        ' whose own diagonal is already negligible.
                        If value > thresholds(diag) Then
                            For k = 1 To (diag - 1) 'subtract the element squared in this row to the left
                                ' Subtracts the squares of the entries already placed in column
                                ' diag by the rows above, giving the Schur-complement diagonal.
                                value = value - (factor(k, diag) * factor(k, diag))
                            Next k
                            'check if there is a 'pivot' worth keeping
                            If value > thresholds(diag) Then
                                ' Worked example: matrix [[4,2],[2,5]] gives u(1,1) = 2 and u(1,2)
                                ' = 1. For row 2, 5 - 1^2 = 4, so u(2,2) = 2, and logDet = ln 4 +
                                ' ln 4 = ln 16, the log of det = 4*5 - 2*2.
                                logDet = logDet + Math.Log(value)
                                If value < 0 Then
                                    sign = -sign
                                End If
                                factor(diag, diag) = Math.Sqrt(Math.Abs(value))
                                ' Off-diagonal entries of row diag: the matrix entry minus the dot
                                ' product of columns diag and col over the rows above, divided by
                                ' the new pivot.
                                For col = (diag + 1) To size
                                    value = matrix(diag, col)
                                    For k = 1 To (diag - 1)
                                        value = value - (factor(k, diag) * factor(k, col))
                                    Next k
                                    'make the row elements
                                    factor(diag, col) = (value / factor(diag, diag))
                                Next col
                            Else
                                ' A skipped pivot leaves the whole row zero; later rows then
                                ' receive nothing from it in their dot products.
                                If value < 0 Then
                                    sign = -sign
                                End If
                            End If
                        Else
                            If value < 0 Then
                                sign = -sign
                            End If
                        End If
                    Next diag
                End If
            End If
        End Sub
        ''' <summary>
        ''' Component-wise sum; the outputs may be the same variables as the inputs, because each
        ''' output depends only on its own pair.
        ''' </summary>
        Public Sub AddComplex(ByRef re1 As Double, ByRef im1 As Double, ByRef re2 As Double, ByRef im2 As Double, ByRef reSum As Double, ByRef imSum As Double)
            'returns the sum of 2 complex numbers
            reSum = re1 + re2
            imSum = im1 + im2
        End Sub
        'Divides two complex numbers: (quotRe, quotIm) = (numRe, numIm) / (denRe, denIm)
        'a division by 0 results in 0 + 0 i
        Public Sub DivideComplex(ByRef numRe As Double, ByRef numIm As Double, ByRef denRe As Double, ByRef denIm As Double, ByRef quotRe As Double, ByRef quotIm As Double)
            ' Both real parts zero: (b i) / (d i) reduces to the real number b / d.
            If (numRe = 0 And denRe = 0) Then
                'purely imaginary numerator and denominator give a real quotient
                quotRe = (numIm / denIm)
                quotIm = 0
            ElseIf (((denRe * denRe) + (denIm * denIm)) > 0) Then
                Dim denom As Double
                'denom = squared modulus of the denominator
                denom = (denRe * denRe) + (denIm * denIm)
                quotRe = ((denRe * numRe) + (denIm * numIm)) / denom
                quotIm = ((denRe * numIm) - (denIm * numRe)) / denom
            Else
                '       division of non-zero number by 0 results in 0 + 0 i
                quotRe = 0
                quotIm = 0
            End If
        End Sub
        ''' <summary>
        ''' (a + b i)(c + d i) = (ac - bd) + (ad + bc) i; for example (1 + 2i)(3 + 4i) = -5 + 10i.
        ''' Both outputs are written after reading all inputs, so an output that aliases an input
        ''' would change the second result.
        ''' </summary>
        Public Sub MultiplyComplex(ByRef re1 As Double, ByRef im1 As Double, ByRef re2 As Double, ByRef im2 As Double, ByRef reProd As Double, ByRef imProd As Double)
            'returns the product of 2 complex numbers
            reProd = (re1 * re2) - (im1 * im2)
            imProd = (re1 * im2) + (im1 * re2)
        End Sub
        ''' <summary>
        ''' Returns the root in polar form: the square root of the modulus at half the angle. A
        ''' non-negative real input is sent straight to Math.Sqrt.
        ''' </summary>
        Public Sub SqrtComplex(ByRef re As Double, ByRef im As Double, ByRef rootRe As Double, ByRef rootIm As Double)
            'returns the square root of a complex number
            If ((im = 0) And (re >= 0)) Then
                rootIm = 0
                rootRe = Math.Sqrt(re)
            Else
                'create working variables for calculations
                Dim modulusRoot As Double
                'check if we use the special case method or the standard case
                If (Math.Abs(re) < 1.0E+150 And Math.Abs(im) < 1.0E+150) Then
                    ' sqrt(sqrt(re^2 + im^2)) is the square root of the modulus; the 1e150 limit
                    ' keeps the squares inside the Double range.
                    modulusRoot = Math.Sqrt(Math.Sqrt((re * re) + (im * im)))
                Else
                    ' For huge components, |re| + |im| stands in for the modulus; it is at least
                    ' the modulus and at most sqrt(2) times it, so the magnitude of the root is
                    ' approximate here.
                    modulusRoot = Math.Sqrt(Math.Abs(re) + Math.Abs(im))
                End If
                Dim angle As Double
                ' The value from SpecialFunctions.ccaa23667c93d62e0228cde14e0343dc3, taken with im
                ' first and re second, is halved to give the angle of the root.
                angle = SpecialFunctions.ccaa23667c93d62e0228cde14e0343dc3(im, re)
                rootRe = modulusRoot * Math.Cos(angle / 2)
                rootIm = modulusRoot * Math.Sin(angle / 2)
            End If
        End Sub
        ''' <summary>
        ''' Splits on the sign because Math.Pow returns NaN for a negative base with a fractional
        ''' exponent; for example -8 gives -Math.Pow(8, 1/3) = -2.
        ''' </summary>
        Public Function CubeRoot(ByRef value As Double) As Double
            'finds the cube root of a real double precision number
            Dim root As Double
            Dim third As Double = 1 / 3
            If (value > 0) Then
                root = Math.Pow(value, third)
            ElseIf (value = 0) Then
                root = 0
            Else
                root = -Math.Pow(Math.Abs(value), third)
            End If
            CubeRoot = root
        End Function
        ''' <summary>
        ''' Evaluates EvaluateRational with coefficient set 0 or 1 and passes the value, or one
        ''' minus it, to DistributionFunctions.TruncatedMean together with x.
        ''' </summary>
        Public Function ComputeCombinedProbability(ByRef tailFlag As Int32, ByRef sg As Double, ByRef a As Double, ByRef x As Double) As Double
            'tailFlag = 0 uses the first coefficient set directly,
            'otherwise one minus the second coefficient set is used
            Dim coefficientSet As Integer
            If (tailFlag = 0) Then
                coefficientSet = 0
                Dim value As Double = EvaluateRational(coefficientSet, x, a, sg)
                ComputeCombinedProbability = DistributionFunctions.TruncatedMean(value, x)
            Else
                coefficientSet = 1
                Dim value As Double = EvaluateRational(coefficientSet, x, a, sg)
                ' For tailFlag <> 0, the second coefficient set is complemented before it is
                ' passed on.
                Dim complement As Double = 1 - value
                ComputeCombinedProbability = DistributionFunctions.TruncatedMean(complement, x)
            End If
        End Function
        'Rational approximation in X, A and SG;
        'coefficientSet selects one of two coefficient sets, A <= 0.15 selects the linear form
        Public Function EvaluateRational(ByRef coefficientSet As Int32, ByRef x As Double, ByRef a As Double, ByRef sg As Double) As Double
            ' Evaluates a ratio of two expressions, each linear in the terms 1, X, A, X*A, SG,
            ' X*SG, A*SG and X*A*SG, with 15 coefficients: index 0 and indices 1 to 7 form the
            ' numerator, and 8 to 14 join a fixed 1 in the denominator. SG is scaled by 1000 in
            ' every branch. For A above 0.15, X, A and SG are first transformed and the ratio is
            ' squared.
            Dim coef() As Double
            Dim xTerm As Double
            Dim aTerm As Double
            Dim numer As Double
            Dim denom As Double
            Dim xa As Double
            Dim xaSg As Double
            Dim result As Double
            Dim sgTerm As Double
            Dim aSg As Double
            Dim xSg As Double
            If (coefficientSet = 0) Then
                If (a <= 0.15) Then
                    ' Small-A form of set 0: raw X, A and 1000*SG. With x, a and sg all 0, every
                    ' product vanishes and the result is coef(0) / 1.
                    ReDim coef(14)
                    coef(0) = -0.0296618015583759
                    coef(1) = 0.000283127163510828
                    coef(2) = 0.197745343722648
                    coef(3) = -0.00188751442340561
                    coef(4) = -0.000588135901069135
                    coef(5) = 0.00024889115472374
                    coef(6) = 0.00392090600713345
                    coef(7) = -0.00165927436482695
                    coef(8) = 0.263017482794149
                    coef(9) = -6.66666666666661
                    coef(10) = -1.75344988529637
                    coef(11) = -0.00477585917968586
                    coef(12) = -0.000135539047645691
                    coef(13) = 0.0318390611979304
                    coef(14) = 0.000903593650971578
                    xTerm = x
                    '{X}
                    aTerm = a
                    '{A}
                    sgTerm = sg * 1000 '{SG}
                    ' The cross products are formed once and shared by the numerator and the
                    ' denominator.
                    xa = xTerm * aTerm
                    'X*A
                    aSg = aTerm * sgTerm
                    'A*SG
                    xaSg = sgTerm * xa
                    'X*A*SG
                    xSg = xTerm * sgTerm
                    'X*SG
                    '  Calculate the Numerator
                    numer = coef(0) + (coef(1) * xTerm) + (coef(2) * aTerm) + (coef(3) * xa)
                    numer = numer + (coef(4) * sgTerm) + (coef(5) * xSg) + (coef(6) * aSg) + (coef(7) * xaSg)
                    '  Calculate the Denominator
                    denom = 1 + (coef(8) * xTerm) + (coef(9) * aTerm) + (coef(10) * xa)
                    denom = denom + (coef(11) * sgTerm) + (coef(12) * xSg) + (coef(13) * aSg) + (coef(14) * xaSg)
                    ' Nothing guards the division, so the denominator's behaviour comes from the
                    ' coefficient values alone.
                    result = numer / denom
                Else
                    ReDim coef(14)
                    coef(0) = 0.12713880794719
                    coef(1) = -0.0112708963641212
                    coef(2) = 0.0223080842645474
                    coef(3) = -0.0014893797893419
                    coef(4) = 0.0323644951841094
                    coef(5) = -0.0249675503604431
                    coef(6) = 0.00160908880303283
                    coef(7) = -0.00250682637832354
                    coef(8) = -0.801119518633352
                    coef(9) = 0.075736773669527
                    coef(10) = -0.0872009526685712
                    coef(11) = 0.0119271231373668
                    coef(12) = 0.000553457770286904
                    coef(13) = 0.000552126147113917
                    coef(14) = 0.00061006461449136
                    ' The large-A form uses sqrt(|x|), log(a) and sqrt(|1000*sg|); the absolute
                    ' values keep the square roots defined for negative inputs.
                    xTerm = Math.Sqrt(Math.Abs(x))
                    '{X}
                    If (a > 0) Then
                        aTerm = Math.Log(Math.Abs(a))
                    Else
                        ' A non-positive a is replaced by log(0.0001), so the log never sees zero
                        ' or a negative number.
                        aTerm = Math.Log(0.0001)
                    End If
                    '{A}
                    sgTerm = Math.Sqrt(Math.Abs(sg * 1000)) '{SG}
                    xa = xTerm * aTerm
                    'X*A
                    aSg = aTerm * sgTerm
                    'A*SG
                    xaSg = sgTerm * xa
                    'X*A*SG
                    xSg = xTerm * sgTerm
                    'X*SG
                    '  Calculate the Numerator
                    numer = coef(0) + (coef(1) * xTerm) + (coef(2) * aTerm) + (coef(3) * xa)
                    numer = numer + (coef(4) * sgTerm) + (coef(5) * xSg) + (coef(6) * aSg) + (coef(7) * xaSg)
                    '  Calculate the Denominator
                    denom = 1 + (coef(8) * xTerm) + (coef(9) * aTerm) + (coef(10) * xa)
                    denom = denom + (coef(11) * sgTerm) + (coef(12) * xSg) + (coef(13) * aSg) + (coef(14) * xaSg)
                    result = numer / denom
                    ' Squaring makes the large-A result non-negative.
                    result = result * result
                End If
            Else
                ' Set 1 repeats the same two forms and the same 0.15 split with a second group of
                ' coefficients.
                If (a <= 0.15) Then
                    ReDim coef(14)
                    coef(0) = 0.000867427313037632
                    coef(1) = 0.00000441528246516224
                    coef(2) = -0.00578284875356773
                    coef(3) = -0.0000294352164348053
                    coef(4) = 0.000974162389950532
                    coef(5) = -0.000177954940409227
                    coef(6) = -0.00649441593300439
                    coef(7) = 0.00118636626939472
                    coef(8) = -0.172723531758995
                    coef(9) = -6.66666666666796
                    coef(10) = 1.1514902117265
                    coef(11) = 0.0000260547251585991
                    coef(12) = -0.0000199547215310291
                    coef(13) = -0.000173698167721143
                    coef(14) = 0.000133031476873589
                    ' Same raw terms as the small-A form of set 0.
                    xTerm = x
                    '{X}
                    aTerm = a
                    '{A}
                    sgTerm = sg * 1000
                    '{SG}
                    xa = xTerm * aTerm
                    'X*A
                    aSg = aTerm * sgTerm
                    'A*SG
                    xaSg = sgTerm * xa
                    'X*A*SG
                    xSg = xTerm * sgTerm
                    'X*SG
                    '  Calculate the Numerator
                    numer = coef(0) + (coef(1) * xTerm) + (coef(2) * aTerm) + (coef(3) * xa)
                    numer = numer + (coef(4) * sgTerm) + (coef(5) * xSg) + (coef(6) * aSg) + (coef(7) * xaSg)
                    '  Calculate the Denominator
                    denom = 1 + (coef(8) * xTerm) + (coef(9) * aTerm) + (coef(10) * xa)
                    denom = denom + (coef(11) * sgTerm) + (coef(12) * xSg) + (coef(13) * aSg) + (coef(14) * xaSg)
                    ' The small-A result is not squared here either, so it can be negative.
                    result = numer / denom
                Else
                    ReDim coef(14)
                    coef(0) = 0.132402224617333
                    coef(1) = -0.0131302180003735
                    coef(2) = 0.0371065214491701
                    coef(3) = -0.00402375290958641
                    coef(4) = 0.0286336428021594
                    coef(5) = -0.0262839476546572
                    coef(6) = 0.00440560853567301
                    coef(7) = -0.0036507852575227
                    coef(8) = -0.850559956505835
                    coef(9) = 0.143048149020356
                    coef(10) = -0.120305092546864
                    coef(11) = 0.0094394048987386
                    coef(12) = -0.000241694890409792
                    coef(13) = 0.00264486637108709
                    coef(14) = 0.000191597113533685
                    ' Same transforms as the large-A form of set 0, including the log(0.0001)
                    ' floor for non-positive a.
                    xTerm = Math.Sqrt(Math.Abs(x))
                    '{X}
                    If (a > 0) Then
                        aTerm = Math.Log(Math.Abs(a))
                    Else
                        aTerm = Math.Log(0.0001)
                    End If
                    '{A}
                    sgTerm = Math.Sqrt(Math.Abs(sg * 1000))
                    '{SG}
                    xa = xTerm * aTerm
                    'X*A
                    aSg = aTerm * sgTerm
                    'A*SG
                    xaSg = sgTerm * xa
                    'X*A*SG
                    xSg = xTerm * sgTerm
                    'X*SG
                    '  Calculate the Numerator
                    numer = coef(0) + (coef(1) * xTerm) + (coef(2) * aTerm) + (coef(3) * xa)
                    numer = numer + (coef(4) * sgTerm) + (coef(5) * xSg) + (coef(6) * aSg) + (coef(7) * xaSg)
                    '  Calculate the Denominator
                    denom = 1 + (coef(8) * xTerm) + (coef(9) * aTerm) + (coef(10) * xa)
                    denom = denom + (coef(11) * sgTerm) + (coef(12) * xSg) + (coef(13) * aSg) + (coef(14) * xaSg)
                    result = numer / denom
                    ' As in set 0, the large-A ratio is squared.
                    result = result * result
                End If
            End If
            ' Every branch sets result, so each combination of coefficientSet and a returns a
            ' value.
            EvaluateRational = result
        End Function
        ''' <summary>
        ''' Laguerre's method: each pass evaluates p, p' and p''/2 at the current root by Horner's
        ''' rule, forms G = p'/p and H = G^2 - p''/p, and moves by n / (G +/- sqrt((n-1)(nH -
        ''' G^2))). The root is updated in place through its ByRef arguments. The loop exits on a
        ''' small residual, on an unchanged iterate, on a stalling step, or, when polishFlag is 0,
        ''' on a relative step below eps. It returns after 100 passes without setting errorCode.
        ''' errorCode is set here only on overflow, so callers reset it.
        ''' </summary>
        Public Sub RefineEigenpair(ByRef imagCoefs() As Double, ByRef realCoefs() As Double, ByRef degree As Integer, ByRef rootIm As Double, ByRef rootRe As Double, ByRef eps As Double, ByRef polishFlag As Integer, ByRef errorCode As Integer)
            'Laguerre iteration for one complex root (rootRe, rootIm) of the polynomial
            'with coefficients (realCoefs, imagCoefs), lowest power at index 1.
            'errorCode = 1 when the value of the polynomial overflows
            Dim rootMod As Double, valIm As Double, valRe As Double, stepSize As Double
            Dim d1Im As Double, d1Re As Double, modA As Double, hIm As Double, hRe As Double, modB As Double
            Dim tmpIm As Double, tmpRe As Double, stepIm As Double, previousStep As Double, stepRe As Double
            Dim tolerance As Double = 0.00000006
            ' The residual tolerance is scaled from eps; with eps = 1e-6 it is 6e-10.
            tolerance = eps * 0.0006
            Dim errBound As Double, d2Im As Double, d2Re As Double, g2Im As Double, g2Re As Double, gIm As Double
            Dim minusIm As Double, minusRe As Double, plusIm As Double, plusRe As Double, sumIm As Double, sumRe As Double, gRe As Double
            Dim iteration As Integer, k As Integer
            Dim maxIterations As Integer = 100 'how many loop iterations we allow
            ' Seeds the step-size history with the modulus of the start point, so the first step
            ' is compared against it.
            previousStep = Math.Sqrt(rootIm * rootIm + rootRe * rootRe)
            Dim sqIm As Double, sqRe As Double
            Dim newIm As Double, newRe As Double
            For iteration = 1 To maxIterations
                ' Horner starts from the highest coefficient at index degree + 1; the residual
                ' bound starts at its modulus.
                valRe = realCoefs(degree + 1)
                valIm = imagCoefs(degree + 1)
                errBound = Math.Sqrt(valIm * valIm + valRe * valRe)
                d1Im = 0
                d1Re = 0
                d2Im = 0
                d2Re = 0
                rootMod = Math.Sqrt(rootIm * rootIm + rootRe * rootRe)
                For k = degree To 1 Step -1
                    'Horner steps for the value and the first two derivatives
                    MultiplyComplex(rootRe, rootIm, d2Re, d2Im, tmpRe, tmpIm)
                    AddComplex(tmpRe, tmpIm, d1Re, d1Im, d2Re, d2Im)
                    MultiplyComplex(rootRe, rootIm, d1Re, d1Im, tmpRe, tmpIm)
                    AddComplex(tmpRe, tmpIm, valRe, valIm, d1Re, d1Im)
                    MultiplyComplex(rootRe, rootIm, valRe, valIm, tmpRe, tmpIm)
                    AddComplex(tmpRe, tmpIm, realCoefs(k), imagCoefs(k), valRe, valIm)
                    ' Accumulates |p_k| + |x| * bound, a running bound on the rounding error of
                    ' the Horner sum, used below to decide whether the residual is zero to working
                    ' precision.
                    errBound = Math.Sqrt(valIm * valIm + valRe * valRe) + (rootMod * errBound)
                    ' If the bound passes 1e15, the routine stops with errorCode 1 and the root
                    ' left at the current iterate.
                    If (errBound > 1.0E+15) Then
                        errorCode = 1
                        Exit Sub
                    End If
                Next k
                errBound = tolerance * errBound
                ' A residual within the scaled rounding bound counts as converged, and the root is
                ' left unchanged.
                If (Math.Sqrt(valIm * valIm + valRe * valRe) <= errBound) Then
                    stepIm = 0
                    stepRe = 0
                    Exit Sub    'root converged
                End If
                ' G = p'/p. The G*G product reads tmp copies, so the output does not share storage
                ' with an input still being read.
                DivideComplex(d1Re, d1Im, valRe, valIm, gRe, gIm)
                tmpRe = gRe
                tmpIm = gIm
                MultiplyComplex(gRe, gIm, tmpRe, tmpIm, g2Re, g2Im)
                tmpRe = -2.0 * d2Re
                tmpIm = -2.0 * d2Im
                ' -2*d2 is -p''(x), since d2 holds half the second derivative; adding G^2 gives H
                ' = G^2 - p''/p.
                DivideComplex(tmpRe, tmpIm, valRe, valIm, hRe, hIm)
                AddComplex(hRe, hIm, g2Re, g2Im, sumRe, sumIm)
                ' (n-1)(nH - G^2) is the radicand of the Laguerre formula, with n = degree.
                tmpRe = (degree - 1) * ((degree * sumRe) - g2Re)
                tmpIm = (degree - 1) * ((degree * sumIm) - g2Im)
                SqrtComplex(tmpRe, tmpIm, sqRe, sqIm)
                plusRe = gRe + sqRe
                plusIm = gIm + sqIm
                minusRe = gRe - sqRe
                minusIm = gIm - sqIm
                modA = Math.Sqrt(plusRe * plusRe + plusIm * plusIm)
                modB = Math.Sqrt(minusRe * minusRe + minusIm * minusIm)
                'take the biggest of the two denominators
                If (modA < modB) Then
                    ' The denominator with the larger modulus gives the smaller, more stable step
                    ' and avoids dividing by a near-cancelled sum.
                    plusRe = minusRe
                    plusIm = minusIm
                End If
                'Correction Step
                tmpRe = degree : tmpIm = 0.0
                ' The step is n divided by the chosen denominator; DivideComplex gives 0 + 0i if
                ' that denominator is zero.
                DivideComplex(tmpRe, tmpIm, plusRe, plusIm, stepRe, stepIm)
                newRe = rootRe - stepRe
                newIm = rootIm - stepIm
                'check for convergence
                If ((rootIm = newIm) And (rootRe = newRe)) Then
                    ' If subtracting the step leaves the root bit-for-bit unchanged, no further
                    ' progress is possible.
                    Exit Sub
                End If
                'Keep working on it
                rootRe = newRe
                rootIm = newIm
                stepSize = Math.Sqrt(stepRe * stepRe + stepIm * stepIm)
                ' After six passes, a step no smaller than the last one means the iteration has
                ' stalled at the precision limit.
                If ((iteration > 6) And (stepSize >= previousStep)) Then
                    Exit Sub 'the step no longer gets smaller
                End If
                previousStep = stepSize
                ' Only when polishFlag is 0 does a step smaller than eps times |root| also end the
                ' iteration.
                If (polishFlag = 0) Then
                    modA = Math.Sqrt((stepRe * stepRe) + (stepIm * stepIm))
                    modB = (eps * Math.Sqrt((rootRe * rootRe) + (rootIm * rootIm)))
                    If (modA < modB) Then
                        Exit Sub
                    End If
                End If
            Next iteration
        End Sub
        ''' <summary>
        ''' Multiplies only the lower triangle (col &lt;= row) by the vector. For size 2: result(1)
        ''' = m11*v1 and result(2) = m21*v1 + m22*v2.
        ''' </summary>
        Public Sub MultiplyMatrixVector(ByRef size As Integer, ByRef matrix(,) As Double, ByRef vector() As Double, ByRef result() As Double)
            'result = L . vector, where L is the lower triangle of matrix (size x size)
            If (size < 1) Then
                Exit Sub
            End If
            ' The ReDim zeroes result, so the sums start from 0; for size < 1 the routine returns
            ' earlier and result is left as it was.
            ReDim result(size)
            Dim row As Integer, col As Integer
            For row = 1 To size
                For col = 1 To row
                    result(row) = result(row) + matrix(row, col) * vector(col)
                Next col
            Next row
        End Sub
        '/* ======================================================================= */
        '/*  multiply a vector by a matrix, skipping the zero elements of vector   */
        '/*  orientation = 0: result = matrix' . vector (cols x 1)                  */
        '/*  otherwise:       result = matrix . vector  (rows x 1)                  */
        '/* ======================================================================= */
        Public Sub SparseMatrixVectorProduct(ByRef orientation As Integer, ByRef rows As Integer, ByRef cols As Integer, ByRef vector() As Double, ByRef matrix(,) As Double, ByRef resultSize As Integer, ByRef result() As Double)
            ' Collects the indices of the non-zero vector entries once, then forms each output as
            ' a sum over those indices only. An all-zero vector gives count 0 and a result of
            ' zeros. vector must cover indices 1 to rows (orientation 0) or 1 to cols (other
            ' orientations).
            If (orientation = 0) Then
                resultSize = cols
                ReDim result(resultSize)
                Dim nonZero() As Integer
                ReDim nonZero(rows)
                Dim count As Integer
                count = 0
                Dim k As Integer
                ' Example: vector (0, 3, 0) gives nonZero = [2] and count 1, so each result(col)
                ' is matrix(2, col) * 3.
                For k = 1 To rows
                    If (vector(k) <> 0) Then
                        count = count + 1
                        nonZero(count) = k
                    End If
                Next k
                Dim col As Integer
                For col = 1 To cols
                    Dim sum As Double
                    sum = 0
                    Dim t As Integer
                    For t = 1 To count
                        k = nonZero(t)
                        sum = sum + (matrix(k, col) * vector(k))
                    Next t
                    result(col) = sum
                Next col
            Else
                ' The second orientation uses the same scheme, with vector indexing the matrix
                ' columns.
                resultSize = rows
                ReDim result(resultSize)
                Dim nonZero() As Integer
                ReDim nonZero(cols)
                Dim count As Integer
                count = 0
                Dim k As Integer
                For k = 1 To cols
                    If (vector(k) <> 0) Then
                        count = count + 1
                        nonZero(count) = k
                    End If
                Next k
                Dim row As Integer
                For row = 1 To rows
                    Dim sum As Double
                    sum = 0
                    Dim t As Integer
                    For t = 1 To count
                        k = nonZero(t)
                        sum = sum + (matrix(row, k) * vector(k))
                    Next t
                    result(row) = sum
                Next row
            End If
        End Sub
        '/* ======================================================================= */
        '/*  Cholesky factor of a matrix and its transpose                         */
        '/* ======================================================================= */
        Public Sub DecomposeAndReconstruct(ByRef size As Integer, ByRef matrix(,) As Double, ByRef result(,) As Double, ByRef factor(,) As Double, ByRef tolerance As Double)
            ' errorFlag, logDet and sign are locals, so the factor and its transpose are the only
            ' outputs.
            Dim errorFlag As Integer
            Dim logDet, sign As Double
            SignedCholeskyFactor(size, matrix, factor, tolerance, sign, logDet, errorFlag)
            ' The upper factor is passed to MatrixPrintHelpers.Transpose with result as its
            ' output.
            MatrixPrintHelpers.Transpose(size, size, factor, result)
        End Sub

        '/* ======================================================================= */
        '/* finds all roots of a complex polynomial by Laguerre iteration and      */
        '/* deflation, optionally polishes them and sorts them by real part        */
        '/* ======================================================================= */
        Public Sub IterativeEigenSolve(ByRef imagCoefs() As Double, ByRef realCoefs() As Double, ByRef degree As Integer, ByRef rootsIm() As Double, ByRef rootsRe() As Double, ByRef polishFlag As Integer, ByRef eps As Double, ByRef errorCode As Integer)
            ' Finds the roots one at a time on a working copy: a Laguerre run from a fixed start,
            ' then division of the copy by (x - root), lowering the degree by one. Optionally each
            ' root is then refined against the original polynomial, and finally the roots are
            ' insertion-sorted by real part. Coefficients are stored lowest power first, at index
            ' 1.
            Dim prodIm As Double, prodRe As Double
            Dim copyIm() As Double, copyRe() As Double   'working copies of the coefficients
            Dim nextIm As Double, nextRe As Double, oldIm As Double, oldRe As Double
            Dim idx As Integer, current As Integer, k As Integer
            ' The working copies cover indices 0 to 101, which limits degree to 100.
            Dim maxSize As Integer = 101
            ReDim copyIm(maxSize)
            ReDim copyRe(maxSize)
            Dim rootIm As Double, rootRe As Double
            For current = 1 To degree + 1
                copyRe(current) = realCoefs(current)
                copyIm(current) = imagCoefs(current)
            Next current
            ' Roots are stored from index degree down to 1, each found on the polynomial deflated
            ' by all earlier roots.
            For current = degree To 1 Step -1
                ' Every search starts at 0 + 0.01i, just off the real axis.
                rootIm = 0.01
                rootRe = 0
                errorCode = 0
                ' polishFlag 1 here turns off the relative-step exit, so each search runs until
                ' the residual, stall or no-change test ends it.
                RefineEigenpair(copyIm, copyRe, current, rootIm, rootRe, eps, 1, errorCode)
                If (errorCode = 1) Then Exit Sub
                'a negligible imaginary part is set to 0
                If (Math.Abs(rootIm) <= (2 * eps ^ 2 * Math.Abs(rootRe))) Then rootIm = 0.0
                rootsIm(current) = rootIm : rootsRe(current) = rootRe
                'deflate the polynomial by the root just found
                nextIm = copyIm(current + 1)
                nextRe = copyRe(current + 1)
                For k = current To 1 Step -1
                    oldIm = copyIm(k)
                    oldRe = copyRe(k)
                    copyIm(k) = nextIm
                    copyRe(k) = nextRe
                    MultiplyComplex(rootRe, rootIm, nextRe, nextIm, prodRe, prodIm)
                    AddComplex(prodRe, prodIm, oldRe, oldIm, nextRe, nextIm)
                Next k
            Next current
            'polish the roots against the original polynomial
            If (polishFlag = 1) Then
                ' Polishing uses the undeflated coefficients, removing the rounding error that
                ' deflation carries into later roots. The ByRef array elements are refined in
                ' place.
                For current = 1 To degree
                    errorCode = 0
                    RefineEigenpair(imagCoefs, realCoefs, degree, rootsIm(current), rootsRe(current), eps, polishFlag, errorCode)
                    If (errorCode > 0) Then Exit Sub
                Next current
            End If
            'sort the roots from the smallest real part to the highest
            For current = 2 To degree
                ' Insertion sort by ascending real part; strict > keeps roots with equal real
                ' parts in their found order.
                rootIm = rootsIm(current)
                rootRe = rootsRe(current)
                idx = current - 1
                Do While idx >= 1
                    If (rootsRe(idx) > rootRe) Then
                        rootsIm(idx + 1) = rootsIm(idx)
                        rootsRe(idx + 1) = rootsRe(idx)
                    Else
                        ' The first entry that is not greater marks the slot: the root goes right
                        ' after it.
                        GoTo InsertRoot
                    End If
                    idx = idx - 1
                Loop
                ' Reached when every earlier root had a larger real part, so the root goes to
                ' index 1.
                idx = 0
InsertRoot:
                rootsIm(idx + 1) = rootIm : rootsRe(idx + 1) = rootRe
            Next current
        End Sub

        '===========================================================================
        ' roots of a real polynomial
        '===========================================================================

        Public Sub SolveEigenSystem(ByRef mode As Integer, ByRef degree As Integer, ByRef eps As Double, ByRef coefs() As Double, ByRef rootsRe() As Double, ByRef rootsIm() As Double, ByRef errorCode As Integer)
            ' Wraps IterativeEigenSolve for real coefficients: the imaginary parts are set to zero
            ' and polishing is on. Roots are copied out only on success, and the caller's rootsRe
            ' and rootsIm must hold indices 1 to degree.
            Dim imagCoefs() As Double
            Dim realCoefs() As Double
            ReDim realCoefs(degree + 1)
            ReDim imagCoefs(degree + 1)
            Dim k As Integer
            Dim foundRe() As Double, foundIm() As Double
            ReDim foundRe(degree)
            ReDim foundIm(degree)
            ' In mode 0 the constant term at index 1 is forced to 1 and coefs(1) is ignored; other
            ' modes copy every coefficient.
            If (mode = 0) Then
                For k = 1 To degree + 1
                    If (k > 1) Then
                        realCoefs(k) = coefs(k)
                    Else
                        realCoefs(k) = 1
                    End If
                    imagCoefs(k) = 0
                Next k
            Else
                For k = 1 To degree + 1
                    realCoefs(k) = coefs(k)
                    imagCoefs(k) = 0
                Next k
            End If
            errorCode = 0
            ' errorCode is reset first, because the solver and RefineEigenpair only ever raise it.
            IterativeEigenSolve(imagCoefs, realCoefs, degree, foundIm, foundRe, 1, eps, errorCode)
            For k = 1 To degree
                ' On any error every returned root is zero, not a partial result.
                If (errorCode = 0) Then
                    rootsRe(k) = foundRe(k)
                    rootsIm(k) = foundIm(k)
                Else
                    rootsRe(k) = 0
                    rootsIm(k) = 0
                End If
            Next k
        End Sub

        'we need the following functions for the Analysis of Variance code
        'to create the products of the model term coefficients and their labels
        'All combinations of the levels of each factor are calculated

        Public Sub BuildCombinationLabels(ByRef countA As Integer, ByRef coefsA() As Double, ByRef countB As Integer, ByRef coefsB() As Double, ByRef countC As Integer, ByRef coefsC() As Double, ByRef countD As Integer, ByRef coefsD() As Double, ByRef total As Integer, ByRef products() As Double, ByRef labels() As String)
            ' Products cover every level combination, with D varying fastest, then C, then B, then
            ' A. If any count is 0, total is 0 and the loops write nothing.
            total = countA * countB * countC * countD
            ReDim products(total)
            ReDim labels(total)
            Dim valA As Double, valB As Double, valC As Double
            Dim idxA As Integer, idxB As Integer, idxC As Integer, idxD As Integer
            Dim pos As Integer
            pos = 0
            ' Example: counts 2, 1, 3, 1 give total 6, and pos 4 is A level 2 with C level 1.
            For idxA = 1 To countA
                valA = coefsA(idxA)
                For idxB = 1 To countB
                    valB = coefsB(idxB)
                    For idxC = 1 To countC
                        valC = coefsC(idxC)
                        For idxD = 1 To countD
                            pos = pos + 1
                            products(pos) = valA * valB * valC * coefsD(idxD)
                            ' The integer index becomes text on assignment. A factor with a single
                            ' level is left out of the label, so for counts 2, 1, 3, 1 the label
                            ' of pos 4 reads "2", the separator, then "1". If all counts are 1,
                            ' the label stays unassigned.
                            If (countA > 1) Then labels(pos) = idxA
                            If (countB > 1) Then
                                If (Len(labels(pos)) > 0) Then
                                    ' Each new index is appended after the string from
                                    ' StringTable.ReadString(37484), but only when some index is
                                    ' already present, so no label starts with it.
                                    labels(pos) = labels(pos) + StringTable.ReadString(37484) + CType(idxB, String)
                                Else
                                    labels(pos) = idxB
                                End If
                            End If
                            If (countC > 1) Then
                                If (Len(labels(pos)) > 0) Then
                                    labels(pos) = labels(pos) + StringTable.ReadString(37484) + CType(idxC, String)
                                Else
                                    labels(pos) = idxC
                                End If
                            End If
                            If (countD > 1) Then
                                If (Len(labels(pos)) > 0) Then
                                    labels(pos) = labels(pos) + StringTable.ReadString(37484) + CType(idxD, String)
                                Else
                                    labels(pos) = idxD
                                End If
                            End If
                        Next idxD
                    Next idxC
                Next idxB
            Next idxA
        End Sub

        '======================================================================
        'we need a simplified version of the code for just two terms

        Public Sub BuildOuterProductLabels(ByRef countA As Integer, ByRef coefsA() As Double, ByRef countB As Integer, ByRef coefsB() As Double, ByRef total As Integer, ByRef products() As Double, ByRef labels() As String)
            ' Unlike the four-factor version, labels here include both indices even when a count
            ' is 1. Ordering is B fastest; for counts 2 and 3, pos 5 is A level 2 with B level 2.
            total = countA * countB
            ReDim products(total)
            ReDim labels(total)
            Dim valA As Double
            Dim idxA As Integer, idxB As Integer
            Dim pos As Integer
            pos = 0
            For idxA = 1 To countA
                valA = coefsA(idxA)
                For idxB = 1 To countB
                    pos = pos + 1
                    products(pos) = valA * coefsB(idxB)
                    ' & turns the integer indices into text and joins them around the StringTable
                    ' entry.
                    labels(pos) = idxA & StringTable.ReadString(37484) & idxB
                Next idxB
            Next idxA
        End Sub
        '-----------------------------------------------------------------------

        '======================================================================
        'we need a simplified version of the code for just three terms
        Public Sub BuildTripleProductLabels(ByRef countA As Integer, ByRef coefsA() As Double, ByRef countB As Integer, ByRef coefsB() As Double, ByRef countC As Integer, ByRef coefsC() As Double, ByRef total As Integer, ByRef products() As Double, ByRef labels() As String)
            ' Three-factor form with C varying fastest; total = countA * countB * countC.
            total = countA * countB * countC
            ReDim products(total)
            ReDim labels(total)
            Dim valA As Double, valB As Double
            Dim idxA As Integer, idxB As Integer, idxC As Integer
            Dim pos As Integer
            pos = 0
            For idxA = 1 To countA
                valA = coefsA(idxA)
                For idxB = 1 To countB
                    valB = coefsB(idxB)
                    For idxC = 1 To countC
                        pos = pos + 1
                        products(pos) = valA * valB * coefsC(idxC)
                        ' Every label carries all three indices, with the StringTable entry
                        ' between each pair, whatever the counts.
                        labels(pos) = idxA & StringTable.ReadString(37484) & idxB & StringTable.ReadString(37484) & idxC
                    Next idxC
                Next idxB
            Next idxA
        End Sub
        '-----------------------------------------------------------------------
    End Module
End Namespace
