Namespace Reporting
''' <summary>
''' Normality tests of a sample held in x(1..n): the Shapiro-Wilk W with Royston's normal
''' approximation of its p-value (n from 3 to 5000), and the Anderson-Darling A² for a normal
''' distribution with estimated mean and variance, with the p-value of D'Agostino and Stephens.
''' The sample need not be sorted. The error code is 0 on success, 1 when n is too small or
''' too large, and 2 when all values are equal.
''' </summary>
Module ShapiroWilk

    Private Const Missing As Double = -1.7E+308

    ''' <summary>x(1..n) sorted ascending, as a 1-based copy.</summary>
    Private Function SortedSample(ByVal n As Integer, ByVal x() As Double) As Double()
        Dim result(n) As Double
        ' A 1-based array is one longer than its count; a 0-based one holds the count exactly.
        Dim offset As Integer = If(x.Length > n, 0, -1)
        For i As Integer = 1 To n
            result(i) = x(i + offset)
        Next
        Array.Sort(result, 1, n)
        Return result
    End Function

    Private Function NormalUpper(ByVal z As Double) As Double
        Return 1.0# - DistributionFunctions.NormalCdf(z)
    End Function

    Private Function Polynomial(ByVal c() As Double, ByVal u As Double) As Double
        Dim result As Double = 0
        For i As Integer = c.Length - 1 To 0 Step -1
            result = result * u + c(i)
        Next
        Return result
    End Function

    ''' <summary>The Shapiro-Wilk W of x(1..n) and its p-value.</summary>
    Public Sub Compute(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        w = Missing
        probability = Missing
        If x Is Nothing OrElse n < 3 OrElse n > 5000 OrElse x.Length < n Then
            errorCode = 1
            Exit Sub
        End If
        Dim s() As Double = SortedSample(n, x)
        Dim mean As Double = 0
        For i As Integer = 1 To n
            mean += s(i)
        Next
        mean /= n
        Dim ss As Double = 0
        For i As Integer = 1 To n
            ss += (s(i) - mean) ^ 2
        Next
        If ss <= 0 OrElse s(n) - s(1) <= 0 Then
            errorCode = 2
            Exit Sub
        End If

        ' Coefficients a(1..n), antisymmetric about the middle.
        Dim a(n) As Double
        If n = 3 Then
            a(1) = -System.Math.Sqrt(0.5)
            a(2) = 0
            a(3) = System.Math.Sqrt(0.5)
        Else
            Dim m(n) As Double
            Dim mm As Double = 0
            For i As Integer = 1 To n
                Dim p As Double = (i - 0.375) / (n + 0.25)
                m(i) = DistributionFunctions.NormalQuantile(p)
                mm += m(i) * m(i)
            Next
            Dim u As Double = 1.0# / System.Math.Sqrt(n)
            Dim an As Double = m(n) / System.Math.Sqrt(mm) + Polynomial(New Double() {0, 0.221157, -0.147981, -2.07119, 4.434685, -2.706056}, u)
            Dim phi As Double
            Dim first As Integer
            If n > 5 Then
                Dim an1 As Double = m(n - 1) / System.Math.Sqrt(mm) + Polynomial(New Double() {0, 0.042981, -0.293762, -1.752461, 5.682633, -3.582633}, u)
                phi = (mm - 2 * m(n) ^ 2 - 2 * m(n - 1) ^ 2) / (1 - 2 * an ^ 2 - 2 * an1 ^ 2)
                a(n) = an : a(1) = -an
                a(n - 1) = an1 : a(2) = -an1
                first = 3
            Else
                phi = (mm - 2 * m(n) ^ 2) / (1 - 2 * an ^ 2)
                a(n) = an : a(1) = -an
                first = 2
            End If
            For i As Integer = first To n - first + 1
                a(i) = m(i) / System.Math.Sqrt(phi)
            Next
        End If

        Dim sum As Double = 0
        For i As Integer = 1 To n
            sum += a(i) * s(i)
        Next
        w = System.Math.Min(1.0#, sum * sum / ss)

        If n = 3 Then
            probability = System.Math.Max(0, 6 / System.Math.PI * (System.Math.Asin(System.Math.Sqrt(w)) - System.Math.Asin(System.Math.Sqrt(0.75))))
        ElseIf n <= 11 Then
            Dim gamma As Double = -2.273 + 0.459 * n
            Dim mu As Double = 0.544 - 0.39978 * n + 0.025054 * n ^ 2 - 0.0006714 * n ^ 3
            Dim sigma As Double = System.Math.Exp(1.3822 - 0.77857 * n + 0.062767 * n ^ 2 - 0.0020322 * n ^ 3)
            Dim y As Double = System.Math.Log(1 - w)
            If gamma - y <= 0 OrElse w >= 1 Then
                probability = If(w >= 1, 1.0#, 0.0#)
            Else
                probability = NormalUpper((-System.Math.Log(gamma - y) - mu) / sigma)
            End If
        Else
            Dim ln As Double = System.Math.Log(n)
            Dim mu As Double = -1.5861 - 0.31082 * ln - 0.083751 * ln ^ 2 + 0.0038915 * ln ^ 3
            Dim sigma As Double = System.Math.Exp(-0.4803 - 0.082676 * ln + 0.0030302 * ln ^ 2)
            If w >= 1 Then
                probability = 1.0#
            Else
                probability = NormalUpper((System.Math.Log(1 - w) - mu) / sigma)
            End If
        End If
        errorCode = 0
    End Sub

    ''' <summary>
    ''' The Anderson-Darling A² of x(1..n) against a normal distribution with the sample's mean and
    ''' standard deviation, and its p-value from the small-sample corrected A².
    ''' </summary>
    Public Sub AndersonDarlingTest(ByVal n As Integer, ByVal x() As Double, ByVal mode As Integer, ByRef statistic As Double, ByRef probability As Double, ByRef errorCode As Object)
        statistic = Missing
        probability = Missing
        If x Is Nothing OrElse n < 3 OrElse x.Length < n Then
            errorCode = 1
            Exit Sub
        End If
        Dim s() As Double = SortedSample(n, x)
        Dim mean As Double = 0
        For i As Integer = 1 To n
            mean += s(i)
        Next
        mean /= n
        Dim ss As Double = 0
        For i As Integer = 1 To n
            ss += (s(i) - mean) ^ 2
        Next
        If ss <= 0 Then
            errorCode = 2
            Exit Sub
        End If
        Dim sd As Double = System.Math.Sqrt(ss / (n - 1))
        Dim total As Double = 0
        For i As Integer = 1 To n
            Dim lower As Double = DistributionFunctions.NormalCdf((s(i) - mean) / sd)
            Dim upper As Double = 1.0# - DistributionFunctions.NormalCdf((s(n + 1 - i) - mean) / sd)
            lower = System.Math.Max(lower, 1.0E-300)
            upper = System.Math.Max(upper, 1.0E-300)
            total += (2 * i - 1) * (System.Math.Log(lower) + System.Math.Log(upper))
        Next
        statistic = -n - total / n
        Dim adjusted As Double = statistic * (1 + 0.75 / n + 2.25 / (n * n))
        If adjusted >= 0.6 Then
            probability = System.Math.Exp(1.2937 - 5.709 * adjusted + 0.0186 * adjusted ^ 2)
        ElseIf adjusted >= 0.34 Then
            probability = System.Math.Exp(0.9177 - 4.279 * adjusted - 1.38 * adjusted ^ 2)
        ElseIf adjusted >= 0.2 Then
            probability = 1 - System.Math.Exp(-8.318 + 42.796 * adjusted - 59.938 * adjusted ^ 2)
        Else
            probability = 1 - System.Math.Exp(-13.436 + 101.14 * adjusted - 223.73 * adjusted ^ 2)
        End If
        probability = System.Math.Max(0, System.Math.Min(1, probability))
        errorCode = 0
    End Sub

    Public Sub ShapiroWilkTest(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub ComputeShapiroWilk(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub ComputeTest(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub Calculate(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub ComputeW(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub RunTest(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub Shapiro(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub ShapiroWilks(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub PrepHistogramData(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub Normality(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub normal(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub RunShapiroWilk(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub zNormality(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub Shapiro_WilkArea(ByVal n As Integer, ByVal x() As Double, ByRef w As Double, ByRef probability As Double, ByRef errorCode As Object)
        Compute(n, x, w, probability, errorCode)
    End Sub

    Public Sub ComputeAndersonDarling(ByVal n As Integer, ByVal x() As Double, ByVal mode As Integer, ByRef statistic As Double, ByRef probability As Double, ByRef errorCode As Object)
        AndersonDarlingTest(n, x, mode, statistic, probability, errorCode)
    End Sub

    Public Sub AndersonDarling(ByVal n As Integer, ByVal x() As Double, ByVal mode As Integer, ByRef statistic As Double, ByRef probability As Double, ByRef errorCode As Object)
        AndersonDarlingTest(n, x, mode, statistic, probability, errorCode)
    End Sub

    Public Sub RunAlternateTest(ByVal n As Integer, ByVal x() As Double, ByVal mode As Integer, ByRef statistic As Double, ByRef probability As Double, ByRef errorCode As Object)
        AndersonDarlingTest(n, x, mode, statistic, probability, errorCode)
    End Sub

    Public Sub Anderson(ByVal n As Integer, ByVal x() As Double, ByVal mode As Integer, ByRef statistic As Double, ByRef probability As Double, ByRef errorCode As Object)
        AndersonDarlingTest(n, x, mode, statistic, probability, errorCode)
    End Sub

    Public Sub SelectBinWidths(ByVal n As Integer, ByVal x() As Double, ByVal mode As Integer, ByRef statistic As Double, ByRef probability As Double, ByRef errorCode As Object)
        AndersonDarlingTest(n, x, mode, statistic, probability, errorCode)
    End Sub

End Module
End Namespace
