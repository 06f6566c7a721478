Namespace Reporting
''' <summary>
''' Small numeric helpers shared by the analyses, plots and panels: larger and smaller of two
''' values, min/max trackers, swaps, rounding of sample sizes, logarithms, inverse trigonometric
''' and hyperbolic functions, the log-gamma function, and reading numbers from panel values.
''' Throughout, -1.7E+308 is the missing-value marker. Min, Max, Log, Log10, Sign and Ceiling
''' keep the System.Math meaning for the forms that System.Math has, since this module's names
''' come before System.Math for code in namespace Reporting.
''' </summary>
Module SpecialFunctions

    Private Const Missing As Double = -1.7E+308

#Region "Larger and smaller of two values"

    Public Function Max(ByVal a As Integer, ByVal b As Integer) As Integer
        Return If(a >= b, a, b)
    End Function

    Public Function Max(ByVal a As Long, ByVal b As Long) As Long
        Return If(a >= b, a, b)
    End Function

    Public Function Max(ByVal a As Single, ByVal b As Single) As Single
        Return System.Math.Max(a, b)
    End Function

    Public Function Max(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    Public Function Max(ByVal a As Decimal, ByVal b As Decimal) As Decimal
        Return System.Math.Max(a, b)
    End Function

    Public Function Min(ByVal a As Integer, ByVal b As Integer) As Integer
        Return If(a <= b, a, b)
    End Function

    Public Function Min(ByVal a As Long, ByVal b As Long) As Long
        Return If(a <= b, a, b)
    End Function

    Public Function Min(ByVal a As Single, ByVal b As Single) As Single
        Return System.Math.Min(a, b)
    End Function

    Public Function Min(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function Min(ByVal a As Decimal, ByVal b As Decimal) As Decimal
        Return System.Math.Min(a, b)
    End Function

    ''' <summary>The larger of a and b: Add(d - 1, 0) never goes below 0, Add(n, 1) below 1.</summary>
    Public Function Add(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    ''' <summary>The largest of three values.</summary>
    Public Function Add(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double
        Return System.Math.Max(System.Math.Max(a, b), c)
    End Function

    Public Function MaxOf(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    Public Function MaxValue(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    Public Function Larger(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    Public Function rMax(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    Public Function HigherOf(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    ''' <summary>The larger of the two: used to keep a running widest width or largest count.</summary>
    Public Function MeasureWidth(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Max(a, b)
    End Function

    ''' <summary>At least minimum items: GetMax(13, 20) is 20 and GetMax(13, 5) is 13.</summary>
    Public Function GetMax(ByVal minimum As Integer, ByVal value As Integer) As Integer
        Return Max(minimum, value)
    End Function

    ''' <summary>At least minimum items, the same rule as GetMax.</summary>
    Public Function Limit(ByVal minimum As Integer, ByVal value As Integer) As Integer
        Return Max(minimum, value)
    End Function

    Public Function MaxInt(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Max(a, b)
    End Function

    Public Function MaxInteger(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Max(a, b)
    End Function

    Public Function LargerInteger(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Max(a, b)
    End Function

    Public Function NumDistinct(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Max(a, b)
    End Function

    Public Function GetPageCount(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Max(a, b)
    End Function

    Public Function MaxSingle(ByVal a As Single, ByVal b As Single) As Single
        Return System.Math.Max(a, b)
    End Function

    ''' <summary>The value, but never below floor (RoundZero(h, 0.001) keeps a height positive).</summary>
    Public Function RoundZero(ByVal value As Double, ByVal floor As Double) As Double
        Return System.Math.Max(value, floor)
    End Function

    ''' <summary>The value, but never below floor; Roundit(x, 0) keeps a limit at zero or above.</summary>
    Public Function Roundit(ByVal value As Double, ByVal floor As Double) As Double
        Return System.Math.Max(value, floor)
    End Function

    ''' <summary>A pen width in pixels, never below minimum.</summary>
    Public Function ConvertLineWidthToPixel(ByVal width As Single, ByVal minimum As Single) As Single
        Return System.Math.Max(width, minimum)
    End Function

    ''' <summary>The smaller of a and b: CountCombinations(5, n) caps n at 5.</summary>
    Public Function CountCombinations(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    ''' <summary>The smallest of three values.</summary>
    Public Function CountCombinations(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double
        Return System.Math.Min(System.Math.Min(a, b), c)
    End Function

    Public Function MinValue(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function MinOf(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function Smaller(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function SmallerOf(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function rMin(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function LowerOf(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function LimitValue(ByVal a As Double, ByVal b As Double) As Double
        Return System.Math.Min(a, b)
    End Function

    Public Function Smallest(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function LesserOf(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function Minimum(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function MinimumOf(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function MinimumValue(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function MinInt(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function I4Min(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function IMin(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function MaxNC(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function MinMaxU(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function ComputeGroupN(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function PassCount(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    Public Function CeilingOf(ByVal a As Integer, ByVal b As Integer) As Integer
        Return Min(a, b)
    End Function

    ''' <summary>The iteration count shown, never more than the maximum allowed.</summary>
    Public Function IntForm(ByVal iterations As Integer, ByVal maximum As Integer) As Integer
        Return Min(iterations, maximum)
    End Function

    ''' <summary>A column width, never wider than limit.</summary>
    Public Function LimitFontWidth(ByVal width As Integer, ByVal limit As Integer) As Integer
        Return Min(width, limit)
    End Function

    ''' <summary>A font size, never larger than size.</summary>
    Public Function FitFontSize(ByVal size As Single, ByVal current As Single) As Single
        Return System.Math.Min(size, current)
    End Function

#End Region

#Region "Sums"

    ''' <summary>a + b; callers pass -b for a difference.</summary>
    Public Function SafeAdd(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function AddValues(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function nAdd(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function AddDoubles(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function AddNumbers(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function ShiftValue(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function Difference(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function CombineNumbers(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    Public Function PreciseSum(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    ''' <summary>a + b, compared with zero by its callers.</summary>
    Public Function CompareValues(ByVal a As Double, ByVal b As Double) As Double
        Return a + b
    End Function

    ''' <summary>The tick at offset from lower.</summary>
    Public Function AlignValue(ByVal offset As Double, ByVal lower As Double) As Double
        Return lower + offset
    End Function

#End Region

#Region "Min and max trackers, swaps"

    ''' <summary>
    ''' Widens the running range minimum..maximum to take in value. The trackers start inverted
    ''' (minimum at 1.7E+308, maximum at -1.7E+308), so the first value replaces both.
    ''' </summary>
    Public Sub AdjustLimit(ByVal value As Double, ByRef minimum As Double, ByRef maximum As Double)
        If value < minimum Then minimum = value
        If value > maximum Then maximum = value
    End Sub

    Public Sub TrackMinMax(ByVal value As Double, ByRef minimum As Double, ByRef maximum As Double)
        AdjustLimit(value, minimum, maximum)
    End Sub

    Public Sub UpdateMinMax(ByVal value As Double, ByRef minimum As Double, ByRef maximum As Double)
        AdjustLimit(value, minimum, maximum)
    End Sub

    Public Sub CompareVar(ByVal value As Double, ByRef minimum As Double, ByRef maximum As Double)
        AdjustLimit(value, minimum, maximum)
    End Sub

    Public Sub Swap(Of T)(ByRef a As T, ByRef b As T)
        Dim hold As T = a
        a = b
        b = hold
    End Sub

    Public Sub SwapValues(Of T)(ByRef a As T, ByRef b As T)
        Swap(a, b)
    End Sub

    Public Sub SwapVar(Of T)(ByRef a As T, ByRef b As T)
        Swap(a, b)
    End Sub

    Public Sub SwapInt(ByRef a As Integer, ByRef b As Integer)
        Swap(a, b)
    End Sub

    Public Sub SwapInteger(ByRef a As Integer, ByRef b As Integer)
        Swap(a, b)
    End Sub

    Public Sub SwapIntegers(ByRef a As Integer, ByRef b As Integer)
        Swap(a, b)
    End Sub

    Public Sub SwapDoubles(ByRef a As Double, ByRef b As Double)
        Swap(a, b)
    End Sub

    Public Sub SwitchOrder(Of T)(ByRef a As T, ByRef b As T)
        Swap(a, b)
    End Sub

    ''' <summary>Puts a low limit entered above its high limit back in order.</summary>
    Public Sub Relabel(ByRef a As Double, ByRef b As Double)
        Swap(a, b)
    End Sub

    ''' <summary>Rotated layouts exchange the vertical and horizontal tick lengths.</summary>
    Public Sub CorrectRotationForCoord(ByRef vertical As Single, ByRef horizontal As Single)
        Swap(vertical, horizontal)
    End Sub

#End Region

#Region "Rounding"

    Private Function RoundHalfUp(ByVal value As Double) As Integer
        Return CInt(System.Math.Floor(value + 0.5))
    End Function

    ''' <summary>Rounds halves up, as NumberParser2.RoundToInt does.</summary>
    Public Function RoundToInt(ByVal value As Double) As Integer
        Return NumberParser2.RoundToInt(value)
    End Function

    Public Function RoundToInteger(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function RoundInt(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function RoundCount(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function RoundValue(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function Nint(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function ToWholeNumber(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function ToWholeCount(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function ToCount(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function ToSampleSize(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function NumPatientsOnTreatment(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    Public Function ConvertIntoIndex(ByVal value As Double) As Integer
        Return RoundHalfUp(value)
    End Function

    ''' <summary>The smallest whole number not below value.</summary>
    Public Function RoundUp(ByVal value As Double) As Integer
        Return CInt(System.Math.Ceiling(value))
    End Function

    Public Function Ceiling(ByVal value As Double) As Double
        Return System.Math.Ceiling(value)
    End Function

    Public Function Ceiling(ByVal value As Decimal) As Decimal
        Return System.Math.Ceiling(value)
    End Function

    ''' <summary>The integer part, as Int: 2.7 gives 2 and -2.3 gives -3.</summary>
    Public Function IntegerPart(ByVal value As Double) As Double
        Return Int(value)
    End Function

    Public Function WholeValue(ByVal value As Double) As Double
        Return Int(value)
    End Function

    ''' <summary>0 for an even count, 1 for an odd one.</summary>
    Public Function Parity(ByVal count As Integer) As Integer
        Return System.Math.Abs(count Mod 2)
    End Function

    Public Function IsEven(ByVal count As Integer) As Boolean
        Return count Mod 2 = 0
    End Function

    ''' <summary>A step rounded to 1, 2 or 5 times a power of ten, the nearest above or at value.</summary>
    Public Function RoundToNiceValue(ByVal value As Double) As Double
        If value <= 0 Then Return value
        Dim power As Double = 10.0# ^ System.Math.Floor(System.Math.Log10(value))
        Dim fraction As Double = value / power
        If fraction <= 1.0# Then
            fraction = 1.0#
        ElseIf fraction <= 2.0# Then
            fraction = 2.0#
        ElseIf fraction <= 5.0# Then
            fraction = 5.0#
        Else
            fraction = 10.0#
        End If
        Return fraction * power
    End Function

#End Region

#Region "Signs"

    Public Function Sign(ByVal value As Double) As Integer
        Return System.Math.Sign(value)
    End Function

    Public Function Sign(ByVal value As Integer) As Integer
        Return System.Math.Sign(value)
    End Function

    Public Function Sign(ByVal value As Single) As Integer
        Return System.Math.Sign(value)
    End Function

    ''' <summary>The magnitude of a with the sign of b (b = 0 counts as positive).</summary>
    Public Function Sign(ByVal a As Double, ByVal b As Double) As Double
        Return TransferSign(a, b)
    End Function

    Public Function TransferSign(ByVal a As Double, ByVal b As Double) As Double
        If b >= 0 Then Return System.Math.Abs(a) Else Return -System.Math.Abs(a)
    End Function

    ''' <summary>0 for a usable value, 1 for the missing marker or a value that is not a number.</summary>
    Public Function SignOf(ByVal value As Double) As Integer
        If value = Missing OrElse Double.IsNaN(value) OrElse Double.IsInfinity(value) Then Return 1
        Return 0
    End Function

#End Region

#Region "Logarithms"

    Public Function Log(ByVal value As Double) As Double
        Return System.Math.Log(value)
    End Function

    Public Function Log(ByVal value As Double, ByVal base As Double) As Double
        Return System.Math.Log(value, base)
    End Function

    Public Function Ln(ByVal value As Double) As Double
        Return System.Math.Log(value)
    End Function

    Public Function Logarithm(ByVal value As Double) As Double
        Return System.Math.Log(value)
    End Function

    ''' <summary>Natural log, with values at or below zero taken as 1E-300.</summary>
    Public Function SafeLog(ByVal value As Double) As Double
        Return System.Math.Log(System.Math.Max(value, 1.0E-300))
    End Function

    Public Function Log10(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function LogBase10(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function Log10Value(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function LogValue(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    ''' <summary>Base-10 log of a time, for the base-10 life distribution.</summary>
    Public Function TransformTime(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function LogOneMo(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function LogLog(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function Quantile(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    Public Function HazardTransform(ByVal value As Double) As Double
        Return System.Math.Log10(value)
    End Function

    ''' <summary>Logarithm in the given base, as AxisScaling.LogBase computes it.</summary>
    Public Function LogBase(ByVal value As Double, ByVal base As Double) As Double
        Return AxisScaling.LogBase(value, base)
    End Function

    Public Function LogOfBase(ByVal value As Double, ByVal base As Double) As Double
        Return AxisScaling.LogBase(value, base)
    End Function

    Public Function LogWithBase(ByVal value As Double, ByVal base As Double) As Double
        Return AxisScaling.LogBase(value, base)
    End Function

    Public Function LogToBase(ByVal value As Double, ByVal base As Double) As Double
        Return AxisScaling.LogBase(value, base)
    End Function

    ''' <summary>Natural log of the gamma function for x > 0 (Lanczos approximation).</summary>
    Public Function LogGamma(ByVal x As Double) As Double
        Static coefficients() As Double = {76.180091729471457, -86.505320329416776, 24.014098240830911,
                                           -1.231739572450155, 0.001208650973866179, -0.000005395239384953}
        If x <= 0 Then Return Missing
        If x < 0.5 Then
            ' Reflection keeps the series accurate near zero.
            Return System.Math.Log(System.Math.PI / System.Math.Sin(System.Math.PI * x)) - LogGamma(1.0# - x)
        End If
        Dim y As Double = x
        Dim tmp As Double = x + 5.5
        tmp -= (x + 0.5) * System.Math.Log(tmp)
        Dim series As Double = 1.0000000001900149
        For j As Integer = 0 To 5
            y += 1.0#
            series += coefficients(j) / y
        Next
        Return -tmp + System.Math.Log(2.5066282746310007 * series / x)
    End Function

#End Region

#Region "Trigonometric and hyperbolic functions"

    Private Function Clamp1(ByVal value As Double) As Double
        If value > 1.0# Then Return 1.0#
        If value < -1.0# Then Return -1.0#
        Return value
    End Function

    Public Function ArcSin(ByVal value As Double) As Double
        Return System.Math.Asin(Clamp1(value))
    End Function

    Public Function ArcSine(ByVal value As Double) As Double
        Return System.Math.Asin(Clamp1(value))
    End Function

    Public Function InvSin(ByVal value As Double) As Double
        Return System.Math.Asin(Clamp1(value))
    End Function

    Public Function ArcCos(ByVal value As Double) As Double
        Return System.Math.Acos(Clamp1(value))
    End Function

    Public Function ArcTan2(ByVal y As Double, ByVal x As Double) As Double
        Return System.Math.Atan2(y, x)
    End Function

    Public Function ArcTangent2(ByVal y As Double, ByVal x As Double) As Double
        Return System.Math.Atan2(y, x)
    End Function

    Public Function ccaa23667c93d62e0228cde14e0343dc3(ByVal y As Double, ByVal x As Double) As Double
        Return System.Math.Atan2(y, x)
    End Function

    ''' <summary>The two-argument arctangent of the formula language, ATAN2(y, x).</summary>
    Public Function PairFunction(ByVal y As Double, ByVal x As Double) As Double
        Return System.Math.Atan2(y, x)
    End Function

    ''' <summary>The angle of the point (cosine, sine) in 0 to 2 pi.</summary>
    Public Function Rect2Polar(ByVal sine As Double, ByVal cosine As Double) As Double
        Dim angle As Double = System.Math.Atan2(sine, cosine)
        If angle < 0 Then angle += 2.0# * System.Math.PI
        Return angle
    End Function

    ''' <summary>Arcsine of the square root of the proportion count / total.</summary>
    Public Function ArcsineTransform(ByVal count As Double, ByVal total As Double) As Double
        If total <= 0 Then Return Missing
        Return System.Math.Asin(System.Math.Sqrt(Clamp1(count / total)))
    End Function

    ''' <summary>
    ''' Hyperbolic function by code: 1 sinh, 2 cosh, 3 tanh, 4 arcsinh, 5 arccosh, 6 arctanh.
    ''' Outside a function's domain the result is the missing marker.
    ''' </summary>
    Public Function HyperbolicFunction(ByVal code As Integer, ByVal x As Double) As Double
        Select Case code
            Case 1 : Return System.Math.Sinh(x)
            Case 2 : Return System.Math.Cosh(x)
            Case 3 : Return System.Math.Tanh(x)
            Case 4 : Return System.Math.Log(x + System.Math.Sqrt(x * x + 1.0#))
            Case 5
                If x < 1.0# Then Return Missing
                Return System.Math.Log(x + System.Math.Sqrt(x * x - 1.0#))
            Case 6
                If x <= -1.0# Or x >= 1.0# Then Return Missing
                Return 0.5 * System.Math.Log((1.0# + x) / (1.0# - x))
        End Select
        Return Missing
    End Function

    Public Function IncompleteGamma(ByVal code As Integer, ByVal x As Double) As Double
        Return HyperbolicFunction(code, x)
    End Function

    Public Function PeriodValue(ByVal code As Integer, ByVal x As Double) As Double
        Return HyperbolicFunction(code, x)
    End Function

    Public Function ApplyTransform(ByVal code As Integer, ByVal x As Double) As Double
        Return HyperbolicFunction(code, x)
    End Function

#End Region

#Region "Numbers from panel values and text"

    Private Function IsBlank(ByVal value As Object) As Boolean
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return True
        If TypeOf value Is String AndAlso Trim(CStr(value)) = "" Then Return True
        Return False
    End Function

    ''' <summary>True, with result set, when value holds a number.</summary>
    Private Function TryNumber(ByVal value As Object, ByRef result As Double) As Boolean
        If IsBlank(value) Then Return False
        If TypeOf value Is Date Then
            result = CDate(value).ToOADate()
            Return True
        End If
        If IsNumeric(value) Then
            result = CDbl(value)
            Return True
        End If
        Return False
    End Function

    ''' <summary>The number a panel value or text holds; 0 when it holds none.</summary>
    Public Function ToDouble2(ByVal value As Object) As Double
        Dim result As Double
        If TryNumber(value, result) Then Return result
        If IsBlank(value) Then Return 0
        Return Val(CStr(value))
    End Function

    Public Function ToDouble(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    Public Function ToValue(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    Public Function ToSingle2(ByVal value As Object) As Single
        Return CSng(ToDouble2(value))
    End Function

    Public Function ParseDouble(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    Public Function ParseDoubleValue(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    Public Function MyVal(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    Public Function ValueToDouble(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    ''' <summary>The number value holds, or defaultValue when it holds none.</summary>
    Public Function ToDoubleOrDefault(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Dim result As Double
        If TryNumber(value, result) Then Return result
        Return defaultValue
    End Function

    Public Function ToDoubleValue(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    Public Function ParseNumber(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    Public Function ParseValue(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    Public Function ToNumber(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    Public Function ConvertToDouble(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    Public Function ObjectToDouble(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    Public Function GetDouble(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return ToDoubleOrDefault(value, defaultValue)
    End Function

    ''' <summary>The magnitude of the axis position value holds, or defaultValue.</summary>
    Public Function GetAbsAxis(ByVal value As Object, Optional ByVal defaultValue As Double = 0) As Double
        Return System.Math.Abs(ToDoubleOrDefault(value, defaultValue))
    End Function

    ''' <summary>The value, or defaultValue when it is missing, blank or not a number.</summary>
    Public Function NumberOrDefault(ByVal value As Object, ByVal defaultValue As Double) As Double
        Dim result As Double
        If TryNumber(value, result) AndAlso result <> Missing Then Return result
        Return defaultValue
    End Function

    ''' <summary>The number an operand holds, or the missing marker.</summary>
    Public Function GetNumericValue(ByVal value As Object) As Double
        Dim result As Double
        If TryNumber(value, result) Then Return result
        Return Missing
    End Function

    ''' <summary>The text an operand holds; a missing or empty operand gives "".</summary>
    Public Function GetTextValue(ByVal value As Object) As Object
        If IsBlank(value) Then Return ""
        If IsNumeric(value) AndAlso Not TypeOf value Is String AndAlso CDbl(value) = Missing Then Return ""
        Return CStr(value)
    End Function

    Public Function TrimText(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return Trim(text.Replace(Chr(0), ""))
    End Function

    ''' <summary>
    ''' Reads the number value holds into result, with status 0. When it holds none, result is left
    ''' as it was and status is 1.
    ''' </summary>
    Public Sub ReadNumber(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        Dim number As Double
        If TryNumber(value, number) Then
            result = number
            status = 0
        Else
            status = 1
        End If
    End Sub

    ''' <summary>The number value holds, 0 when it holds none.</summary>
    Public Function ReadNumber(ByVal value As Object) As Double
        Return ToDouble2(value)
    End Function

    Public Sub ParseDouble(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ParseNumber(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ConvertToDouble(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ReadData(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ReadValue(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub IntegerOpen(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ToProbability(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ParseAlpha(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ParseItemLimit(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub GetIntegerFromPanel(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub GetDoubleValue(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ConvertToNumber(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub VariableToDouble(ByRef value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub TestConvert(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    Public Sub ParseNumericValue(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        ReadNumber(value, result, status)
    End Sub

    ''' <summary>Reads a date as its serial number; status 1 when the text is not a date.</summary>
    Public Sub ParseDateValue(ByVal value As Object, ByRef result As Double, ByRef status As Object)
        If Not IsBlank(value) AndAlso IsDate(value) Then
            result = CDate(value).ToOADate()
            status = 0
        Else
            ReadNumber(value, result, status)
        End If
    End Sub

#End Region

End Module
End Namespace
