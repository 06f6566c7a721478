' Turns an axis's limits and settings into major tick values, tick labels, minor ticks and label
' sizes, and also holds drawing helpers for lines, markers, swatches and fills. LoadAxisParams
' parses the limit and reference strings into numbers, using -1.7E+308 as the not-set marker that
' the tick routines test for. BuildAxisLabels and MeasureAxisLabels then pick SetLinearTicks,
' SetRangeTicks, SetSteppedTicks or SetDataTicks by MajorType; these fill the 1-based RefValue and
' RefLab arrays and choose decimals through GetDecimalPlaces. Minor ticks are built afterwards
' from the finished major values, so the major pass must run first. All state travels in the axis
' structure passed ByRef; the module keeps no fields of its own.
Option Strict Off
Option Explicit On

Namespace Reporting
Module AxisScaling
    ''' <summary>
    ''' Chooses how many decimal places tick labels need for the 1-based values(1..count).
    ''' Whole-number sets, and sets whose first and last values lie more than 100 apart, get 0.
    ''' Otherwise it tries mask widths from 10 down to 1 and keeps the first width at which some
    ''' formatted value does not end in the character read from string entry 5922. If that width is
    ''' 10, the places are derived from the average spacing instead. Callers pass refNumbers.X or
    ''' RefValue arrays whose slot 0 is unused.
    ''' </summary>
    Public Function GetDecimalPlaces(ByVal majorType As Integer, ByVal count As Integer, ByVal values() As Double) As Integer

        Dim index As Integer
        Dim average As Double
        Dim places As Integer
        Dim mask As String
        Dim found As Integer
        Dim formatted As String
        Dim formattedLength As Integer
        Dim total As Double
        Dim exponent As Integer
        Dim allWhole As Boolean = True
        ' An empty tick list needs no decimals. Returning here also keeps the later loops and the
        ' division by count from running with count 0.
        If count = 0 Then
            GetDecimalPlaces = 0
            Exit Function
        End If
        ' A value counts as whole when its absolute value equals its CInt conversion, so 3.0
        ' passes and 3.25 ends the scan. Magnitudes must stay inside Integer range for CInt to
        ' succeed.
        For index = 1 To count
            If System.Math.Abs(values(index)) <> CInt(System.Math.Abs(values(index))) Then
                allWhole = False
                Exit For
            End If
        Next
        ' A wide spread forces whole-number labels even when values have fractions. For example,
        ' values(1) = 0.5 and values(count) = 150.5 differ by 150, so the result is 0. Only the
        ' first and last entries are compared.
        If System.Math.Abs(values(count) - values(1)) > 100 Then allWhole = True
        If allWhole Then
            GetDecimalPlaces = 0
            Exit Function
        End If
        ' 11 is kept only when no width from 10 to 1 finds a value whose last formatted character
        ' differs; any hit in the loop below overwrites it.
        GetDecimalPlaces = 11

        ' Widths are tried from widest to narrowest, so the result is the largest width at which
        ' at least one value's last formatted character differs from the entry-5922 character. The
        ' inner Exit For and the found flag together stop both loops at that width.
        For places = 10 To 1 Step -1
            mask = CurveFitting.BuildNumberMask(places, 20, True)
            found = 1
            For index = 1 To count
                formatted = Format(values(index), mask)
                formattedLength = formatted.Length
                If Right(formatted, 1) <> StringTable.ReadString(5922) Then
                    found = 0
                    GetDecimalPlaces = places
                    Exit For
                End If
            Next
            If found = 0 Then
                Exit For
            End If
        Next
        ' Reaching 10 means the widest mask was already needed, so the places are re-derived from
        ' spacing. The summed differences telescope to values(count) − values(1), and that is
        ' divided by count rather than by the number of gaps. For example, values 0.001, 0.002 and
        ' 0.003 give a total of 0.002 and an average of about 0.000667.
        If GetDecimalPlaces = 10 Then
            total = 0
            For index = 2 To count
                total = total + (values(index) - values(index - 1))
            Next
            average = total / count
            exponent = CInt(System.Math.Floor(SpecialFunctions.Log10Value(average)))
            ' A non-negative exponent gets 2 places. A negative exponent e gives |e| + 1 places,
            ' so e = −3 yields 4; anything below −9 would exceed 10 and is capped at 10.
            If exponent >= 0 Then
                GetDecimalPlaces = 2
            Else
                GetDecimalPlaces = System.Math.Abs(exponent) + 1
                If GetDecimalPlaces > 10 Then GetDecimalPlaces = 10
            End If
        End If
    End Function
    ''' <summary>
    ''' Lets the user edit a fill in the fill colour dialog. The dialog receives Clone() of the
    ''' caller's fill. The ByRef argument is replaced by Clone() of the dialog's Fill only when
    ''' Cancelled is False, so a cancelled dialog leaves the caller's fill exactly as passed in. The
    ''' form is disposed after every showing, whether cancelled or not.
    ''' </summary>
    Public Sub EditFill(ByRef fill As LegendStructures.FillStructure)
        Dim fillForm As ZENDEZO.FillColorFrm = AppHost.Forms.GetFillColorFrm()
        fillForm.Fill = CType(fill.Clone(), LegendStructures.FillStructure)
        AppHost.Forms.GetFillColorFrm().ShowDialog()
        If Not AppHost.Forms.GetFillColorFrm().Cancelled Then
            fill = CType(AppHost.Forms.GetFillColorFrm().Fill.Clone(), LegendStructures.FillStructure)
        End If
        AppHost.Forms.GetFillColorFrm().Dispose()
    End Sub
    ''' <summary>
    ''' Returns a power-of-ten multiplier that moves a positive value into a two-digit band. Values
    ''' from 10 up to 100 get 1, and each further decade gets a factor ten times smaller (0.1, 0.01,
    ''' …, 0.00001). Values between 1 and 10 get 10, exactly 1 gets 100, and values below 1 or
    ''' beyond 10^7 go through the logarithm branch. Mode 0 uses strict upper bounds and mode 1
    ''' inclusive ones, which only changes where exact powers of ten land. A value ≤ 0, or a mode
    ''' other than 0 or 1, returns 1.
    ''' </summary>
    Public Function GetScaleFactor(ByVal mode As Integer, ByVal value As Double) As Double
        Dim factor As Double = 1
        Dim exponent As Integer
        Dim decimalValue As Decimal = CDec(value)
        Select Case mode
            ' Mode 0 example: 100 is not below 100, so it falls into the < 1000 band and gets 100
            ' / 1000 = 0.1, scaling it to 10; 99 gets 1 and stays 99.
            Case 0
                If value > 0 Then
                    ' Below 1, the factor is 10 ^ (1 − exponent), with exponent the floor of
                    ' Log10Value(value), so an exponent of −2 gives 10 ^ 3 = 1000. The same
                    ' formula handles values of 10^7 and above in the final Else, where exponent 7
                    ' gives 10 ^ −6.
                    If (value < 1) Then
                        exponent = CInt(System.Math.Floor(SpecialFunctions.Log10Value(value)))
                        factor = 10 ^ (1 - exponent)
                    ElseIf (value = 1) Then
                        factor = 100
                    ElseIf (value < 10) Then
                        factor = 10
                    ElseIf (value < 100) Then
                        factor = 1
                    ElseIf (value < 1000) Then
                        factor = 100 / 1000
                    ElseIf (value < 10000) Then
                        factor = 100 / 10000
                    ElseIf (value < 100000) Then
                        factor = 100 / 100000
                    ElseIf (value < 1000000.0#) Then
                        factor = 100 / 1000000
                    ElseIf (value < 10000000.0#) Then
                        factor = 0.00001
                    Else
                        exponent = CInt(System.Math.Floor(SpecialFunctions.Log10Value(value)))
                        factor = 10 ^ (1 - exponent)
                    End If
                End If
            ' Mode 1 example: 100 satisfies value <= 100 and keeps factor 1, and 1000 satisfies <=
            ' 1000 and gets 0.1. Exact powers of ten therefore scale to 100 here, while mode 0
            ' scales them to 10.
            Case 1
                If value > 0 Then
                    If (value < 1) Then
                        exponent = CInt(System.Math.Floor(SpecialFunctions.Log10Value(value)))
                        factor = 10 ^ (1 - exponent)
                    ElseIf value = 1 Then
                        factor = 100
                    ElseIf value <= 10 Then
                        factor = 10
                    ElseIf value <= 100 Then
                        factor = 1
                    ElseIf value <= 1000 Then
                        factor = 0.1
                    ElseIf value <= 10000 Then
                        factor = 0.01
                    ElseIf value <= 100000 Then
                        factor = 0.001
                    ElseIf value <= 1000000.0# Then
                        factor = 0.0001
                    ElseIf value <= 10000000.0# Then
                        factor = 0.00001
                    Else
                        exponent = CInt(System.Math.Floor(SpecialFunctions.Log10Value(value)))
                        factor = 10 ^ (1 - exponent)
                    End If
                End If
        End Select
        GetScaleFactor = factor
    End Function
    ''' <summary>
    ''' Sets the plot's ShowAxis side codes from the Line.Active and Ref.Active settings of two
    ''' axes. Axis 3 drives ShowAxis(0) and ShowAxis(1), and axis 0 drives ShowAxis(3) and
    ''' ShowAxis(2), in that crossed order. The ShowAxis elements are passed ByRef, so
    ''' SetAxisSideFlags writes straight into them.
    ''' </summary>
    Public Sub SetAxisLines(ByRef plot As LegendStructures.ScatterPlotType)
        SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub
    ''' <summary>
    ''' Same axis-to-ShowAxis mapping as the scatter overload. The six overloads differ only in the
    ''' plot structure type, so a change to the mapping has to be repeated in each.
    ''' </summary>
    Public Sub SetAxisLines(ByRef plot As PlotPresets.BAPlotType)
        SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub
    Public Sub SetAxisLines(ByRef plot As GroupSequentialPlotSetup.GSPlotType)
        SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub
    Public Sub SetAxisLines(ByRef plot As PlotTypes.DRPlotType)
        SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub
    Public Sub SetAxisLines(ByRef plot As LegendStructures.PieChartType)
        SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub
    Public Sub SetAxisLines(ByRef plot As LegendStructures.RosePlotType)
        SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub

    ''' <summary>
    ''' Returns size × 11 / 6 plus an offset of 1 to 6 chosen by size band; sizes outside 1–100,
    ''' including 0 and negatives, take offset 6. The division is floating point and the sum is
    ''' rounded into the Integer result. For example, 12 gives 22 + 2 = 24, and 10 gives 18.33 + 2 =
    ''' 20.33, returned as 20.
    ''' </summary>
    Public Function GetSpacingFactor(ByVal size As Integer) As Integer
        Dim offset As Integer
        Dim result As Integer
        Dim value As Integer = size
        If (value >= 1 AndAlso value <= 7) Then
            offset = 1
        ElseIf (value >= 8 AndAlso value <= 15) Then
            offset = 2
        ElseIf (value >= 16 AndAlso value <= 29) Then
            offset = 3
        ElseIf (value >= 30 AndAlso value <= 50) Then
            offset = 4
        ElseIf (value >= 51 AndAlso value <= 100) Then
            offset = 5
        Else
            offset = 6
        End If
        result = size * 11 / 6 + offset
        GetSpacingFactor = result
    End Function
    ''' <summary>
    ''' On exit, values is re-dimensioned to an upper bound of count with entries stored from index
    ''' 1, and count holds how many entries the second pass stored. Both passes run from 0 to total
    ''' − 1.
    ''' </summary>
    Public Sub GetUniqueStrings(ByRef count As Integer, ByRef values() As String)

        Dim total As Integer
        Dim seen() As Object
        Dim seenCount As Integer
        Dim item As String
        Dim inner As Integer
        Dim index As Integer
        ReDim seen(total)
        seenCount = 0
        For index = 0 To total - 1
            If item <> "" Then
                seenCount = seenCount + 1
                seen(seenCount) = item
            End If
        Next
        ReDim values(total)
        count = 0
        For index = 0 To total - 1
            If item <> "" Then
                For inner = 1 To seenCount
                    If item = seen(inner) Then
                        count = count + 1
                        values(count) = item
                        Exit For
                    End If
                Next
            End If
        Next
        ReDim Preserve values(count)
        ReDim seen(0)
        item = ""
    End Sub
    ''' <summary>
    ''' Sets up a gradient fill over the given bounds: BrushType 2, which GetFillColor and
    ''' GetFillArgb treat as the gradient case, with red, yellow and blue stops, centre 50/50 and
    ''' angle 45. SolidColor is also set, so the structure still carries a colour if BrushType is
    ''' later switched to 1. Unlike InitDefaultFill, it overwrites the fill unconditionally and does
    ''' not touch Initialized.
    ''' </summary>
    Public Sub InitGradientFill(ByRef bounds As RectangleF, ByRef fill As LegendStructures.FillStructure)
        fill.SolidColor = Color.AliceBlue
        fill.Bounds = bounds
        fill.BrushType = 2
        fill.GradientType = 0
        fill.Center.X = 50
        fill.Center.Y = 50
        fill.Angle = 45
        fill.Gradient.SetColors(Color.Red, Color.Yellow, Color.Blue)
    End Sub
    ''' <summary>
    ''' Returns a new width × height bitmap with a solid rectangle inset by margin on every side,
    ''' leaving the border pixels in the bitmap's initial transparent state. With margin 2 on a 20 ×
    ''' 10 bitmap, the rectangle is 16 × 6 at (2, 2). The caller owns the returned bitmap and must
    ''' dispose it.
    ''' </summary>
    Public Function CreateSwatchBitmap(ByVal margin As Integer, ByVal width As Integer, ByVal height As Integer, ByVal swatchColor As System.Drawing.Color) As Bitmap
        Dim swatch As Bitmap
        Dim fillBrush As System.Drawing.Brush
        fillBrush = New SolidBrush(swatchColor)
        swatch = New Bitmap(width, height)
        Dim canvas As System.Drawing.Graphics ' Declare a Graphics Object
        canvas = Graphics.FromImage(swatch)
        canvas.FillRectangle(fillBrush, margin, margin, width - 2 * margin, height - 2 * margin)
        canvas.Dispose()
        Return swatch
    End Function

    ''' <summary>
    ''' Builds tick positions between lower and upper. Both limits are scaled by GetScaleFactor and
    ''' combined through SpecialFunctions.CountCombinations into scaleValue, and the scaled range is
    ''' normalized again with mode 1. The normalized range picks a step list from the table; any
    ''' value not in the table is cut into four equal parts. ticks comes back 1-based, with ticks(1)
    ''' = lower, ticks(count) = upper, and the inner entries mapped back from the step list through
    ''' SpecialFunctions.AlignValue.
    ''' </summary>
    Public Sub ComputeTickValues(ByVal lower As Double, ByVal upper As Double, ByRef count As Integer, ByRef ticks() As Double)

        Dim steps() As Double
        Dim stepFactor As Double

        Dim lowerFactor As Double = GetScaleFactor(0, lower)
        Dim upperFactor As Double = GetScaleFactor(1, upper)
        Dim scaleValue As Object = SpecialFunctions.CountCombinations(lowerFactor, upperFactor)

        Dim upperScaled As Double
        Dim lowerScaled As Double
        Dim range As Double
        ' scaleValue is an Object, so these products use late binding under Option Strict Off;
        ' upperScaled and lowerScaled are then plain Doubles.
        upperScaled = upper * scaleValue
        lowerScaled = lower * scaleValue
        range = upperScaled - lowerScaled

        Dim rangeFactor As Double
        Dim normalized As Double
        ' For a positive range from 1 up to 10^7, mode 1 always lands the product in the band
        ' above 10 up to 100, which is the span the table below covers. For example, a range of
        ' exactly 1 gives 100 and a range of 3 gives 30.
        rangeFactor = GetScaleFactor(1, range)
        normalized = range * rangeFactor

        ' Select Case on a Double matches only exact equality, so 30 takes the seven-step list 0,
        ' 5, …, 30 while 30.0001 falls to Case Else. Each table entry sets count, sizes steps to
        ' count − 1, and starts with steps(0) = 0.
        Select Case normalized
            Case 10
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 2
                steps(2) = 4
                steps(3) = 6
                steps(4) = 8
                steps(5) = 10
            Case 12
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 2
                steps(2) = 4
                steps(3) = 6
                steps(4) = 8
                steps(5) = 10
                steps(6) = 12
            Case 14
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 2
                steps(2) = 4
                steps(3) = 6
                steps(4) = 8
                steps(5) = 10
                steps(6) = 12
                steps(7) = 14
            Case 15
                count = 4
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 5
                steps(2) = 10
                steps(3) = 15
            Case 16
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 4
                steps(2) = 8
                steps(3) = 12
                steps(4) = 16
            Case 18
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 3
                steps(2) = 6
                steps(3) = 9
                steps(4) = 12
                steps(5) = 15
                steps(6) = 18
            ' The expressions 100 / 10 * 2, 100 / 10 * 21 / 10 and the three that follow evaluate
            ' to 20, 21, 24, 25 and 26, so these cases continue the table between 18 and 27.
            Case 100 / 10 * 2
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 5
                steps(2) = 10
                steps(3) = 15
                steps(4) = 20
            Case 100 / 10 * 21 / 10
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 3
                steps(2) = 6
                steps(3) = 9
                steps(4) = 12
                steps(5) = 15
                steps(6) = 18
                steps(7) = 21
            Case 100 / 10 * 24 / 10
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 4
                steps(2) = 8
                steps(3) = 12
                steps(4) = 16
                steps(5) = 20
                steps(6) = 24
            Case 100 / 10 * 25 / 10
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 5
                steps(2) = 10
                steps(3) = 15
                steps(4) = 20
                steps(5) = 25
            Case 100 / 10 * 26 / 10
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                ' 26 is divided into four equal steps of 6.5, so this entry yields fractional
                ' inner steps, unlike its neighbours.
                steps(1) = 6.5
                steps(2) = 13
                steps(3) = 19.5
                steps(4) = 26
            Case 1 * 27
                count = 10
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 3
                steps(2) = 6
                steps(3) = 9
                steps(4) = 12
                steps(5) = 15
                steps(6) = 18
                steps(7) = 21
                steps(8) = 24
                steps(9) = 27
            Case 1 * 28
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 7
                steps(2) = 14
                steps(3) = 21
                steps(4) = 28
            Case 1 * 30
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 5
                steps(2) = 10
                steps(3) = 15
                steps(4) = 20
                steps(5) = 25
                steps(6) = 30
            Case 1 * 32
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 8
                steps(2) = 16
                steps(3) = 24
                steps(4) = 32
            Case 1 * 35
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 5
                steps(2) = 10
                steps(3) = 15
                steps(4) = 20
                steps(5) = 25
                steps(6) = 30
                steps(7) = 35
            Case 1 * 36
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 6
                steps(2) = 12
                steps(3) = 18
                steps(4) = 24
                steps(5) = 30
                steps(6) = 36
            Case 1 * 39
                count = 4
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 13
                steps(2) = 26
                steps(3) = 39
            Case 1 * 40
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 10
                steps(2) = 20
                steps(3) = 30
                steps(4) = 40
            Case 1 * 42
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 6
                steps(2) = 12
                steps(3) = 18
                steps(4) = 24
                steps(5) = 30
                steps(6) = 36
                steps(7) = 42
            Case 1 * 44
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 11
                steps(2) = 22
                steps(3) = 33
                steps(4) = 44
            Case 1 * 45
                count = 4
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 15
                steps(2) = 30
                steps(3) = 45
            Case 1 * 48
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 8
                steps(2) = 16
                steps(3) = 24
                steps(4) = 32
                steps(5) = 40
                steps(6) = 48
            Case 1 * 49
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 7
                steps(2) = 14
                steps(3) = 21
                steps(4) = 28
                steps(5) = 35
                steps(6) = 42
                steps(7) = 49
            Case 1 * 50
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 10
                steps(2) = 20
                steps(3) = 30
                steps(4) = 40
                steps(5) = 50
            Case 1 * 51
                count = 4
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 17
                steps(2) = 34
                steps(3) = 51
            Case 1 * 52
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 13
                steps(2) = 26
                steps(3) = 39
                steps(4) = 52
            Case 1 * 54
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 9
                steps(2) = 18
                steps(3) = 27
                steps(4) = 36
                steps(5) = 45
                steps(6) = 54
            Case 1 * 55
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 11
                steps(2) = 22
                steps(3) = 33
                steps(4) = 44
                steps(5) = 55
            Case 1 * 56
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 8
                steps(2) = 16
                steps(3) = 24
                steps(4) = 32
                steps(5) = 40
                steps(6) = 48
                steps(7) = 56
            Case 1 * 57
                count = 4
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 19
                steps(2) = 38
                steps(3) = 57
            Case 1 * 60
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 10
                steps(2) = 20
                steps(3) = 30
                steps(4) = 40
                steps(5) = 50
                steps(6) = 60
            Case 1 * 63
                count = 8
                ReDim steps(7)
                steps(0) = 0
                steps(1) = 9
                steps(2) = 18
                steps(3) = 27
                steps(4) = 36
                steps(5) = 45
                steps(6) = 54
                steps(7) = 63
            Case 1 * 64
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 16
                steps(2) = 32
                steps(3) = 48
                steps(4) = 64
            Case 1 * 65
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 13
                steps(2) = 26
                steps(3) = 39
                steps(4) = 52
                steps(5) = 65
            Case 1 * 66
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 11
                steps(2) = 22
                steps(3) = 33
                steps(4) = 44
                steps(5) = 55
                steps(6) = 66
            Case 1 * 70
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 10
                steps(2) = 20
                steps(3) = 30
                steps(4) = 40
                steps(5) = 50
                steps(6) = 60
                steps(7) = 70
            Case 1 * 72
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 12
                steps(2) = 24
                steps(3) = 36
                steps(4) = 48
                steps(5) = 60
                steps(6) = 72
            Case 1 * 75
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 15
                steps(2) = 30
                steps(3) = 45
                steps(4) = 60
                steps(5) = 75
            Case 1 * 76
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 19
                steps(2) = 38
                steps(3) = 57
                steps(4) = 76
            Case 1 * 77
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 11
                steps(2) = 22
                steps(3) = 33
                steps(4) = 44
                steps(5) = 55
                steps(6) = 66
                steps(7) = 77
            Case 1 * 78
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 13
                steps(2) = 26
                steps(3) = 39
                steps(4) = 52
                steps(5) = 65
                steps(6) = 78
            Case 1 * 80
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 20
                steps(2) = 40
                steps(3) = 60
                steps(4) = 80
            Case 1 * 81
                count = 4
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 27
                steps(2) = 54
                steps(3) = 81
            Case 1 * 84
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 14
                steps(2) = 28
                steps(3) = 42
                steps(4) = 56
                steps(5) = 70
                steps(6) = 84
            Case 1 * 85
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 17
                steps(2) = 34
                steps(3) = 51
                steps(4) = 68
                steps(5) = 84
            Case 1 * 88
                count = 5
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 22
                steps(2) = 44
                steps(3) = 66
                steps(4) = 88
            Case 1 * 90
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 15
                steps(2) = 30
                steps(3) = 45
                steps(4) = 60
                steps(5) = 75
                steps(6) = 90
            Case 1 * 95
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 19
                steps(2) = 38
                steps(3) = 57
                steps(4) = 76
                steps(5) = 95
            Case 1 * 96
                count = 7
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 16
                steps(2) = 32
                steps(3) = 48
                steps(4) = 64
                steps(5) = 80
                steps(6) = 96
            Case 1 * 98
                count = 8
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 14
                steps(2) = 28
                steps(3) = 42
                steps(4) = 56
                steps(5) = 70
                steps(6) = 84
                steps(7) = 98
            Case 1 * 100
                count = 6
                ReDim steps(count - 1)
                steps(0) = 0
                steps(1) = 20
                steps(2) = 40
                steps(3) = 60
                steps(4) = 80
                steps(5) = 100
            Case Else
                ' Any normalized range not listed gets five ticks at quarters; for example, 13
                ' gives 0, 3.25, 6.5, 9.75 and 13. A range of 0 or below reaches here unscaled,
                ' giving all-zero or descending steps.
                Dim quarter As Double
                quarter = normalized / 4
                ReDim steps(4)
                count = 5
                steps(0) = 0
                steps(1) = 1 * quarter
                steps(2) = 2 * quarter
                steps(3) = 3 * quarter
                steps(4) = normalized
        End Select
        ' ticks is sized to count, so indexes 1..count are used and ticks(0) stays 0.
        ReDim ticks(count)
        ' stepFactor divides out both the range normalization and scaleValue, turning step-list
        ' units back into the caller's units. It falls back to 1 when rangeFactor or upperFactor
        ' is 0.
        If rangeFactor <> 0 And upperFactor <> 0 Then
            stepFactor = 1 / rangeFactor / scaleValue
        Else
            stepFactor = 1
        End If
        ' The end ticks are the exact caller limits rather than mapped steps, so rounding in the
        ' step list or in stepFactor never moves them.
        ticks(1) = lower
        ticks(count) = upper

        Dim index As Integer
        ' Inner ticks use steps(1) through steps(count − 2); the step list's last entry is
        ' replaced by upper above.
        For index = 2 To count - 1
            ticks(index) = SpecialFunctions.AlignValue(steps(index - 1) * stepFactor, lower)
        Next index
    End Sub
    ''' <summary>
    ''' Gives a fill its defaults only once. After the first call sets Initialized, later calls
    ''' return without touching the fill, so user edits survive repeated initialization. The
    ''' defaults are a solid black brush (BrushType 1) with a white-to-blue gradient already loaded
    ''' for when BrushType is changed to 2.
    ''' </summary>
    Public Sub InitDefaultFill(ByRef fill As LegendStructures.FillStructure)
        If Not fill.Initialized Then
            fill.Initialized = True
            fill.SolidColor = Color.Black
            fill.BrushType = 1
            fill.GradientType = 0
            fill.Center.X = 50
            fill.Center.Y = 50
            fill.Gradient.SetColors(Color.White, Color.Blue)
            fill.Angle = 0
        End If
    End Sub
    ''' <summary>
    ''' Gives every symbol group from 1 to plot.PD.NumGroups the same font number and resets its pen
    ''' and brush styles. symbols must therefore have an upper bound of at least plot.PD.NumGroups;
    ''' element 0 is not touched.
    ''' </summary>
    Public Sub ApplySymbolStyles(ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols() As LegendStructures.SymType, ByRef fontNumber As Integer)
        Dim groupIndex As Integer

        For groupIndex = 1 To plot.PD.NumGroups
            With symbols(groupIndex)
                .Fontnum = fontNumber
                Call ResetPen(.PN)
                Call ChartRenderer2.ResetBrushStyle(.Brsh)
            End With
        Next groupIndex
    End Sub
    ''' <summary>
    ''' True when value equals either first or second, compared as Integers through one Case list.
    ''' </summary>
    Public Function IsOneOf(ByVal value As Integer, ByVal first As Integer, ByVal second As Integer) As Boolean
        Dim result As Boolean = False
        Select Case value
            Case first, second
                result = True
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Three-candidate form of IsOneOf: True when value equals first, second or third.
    ''' </summary>
    Public Function IsOneOf(ByVal value As Integer, ByVal first As Integer, ByVal second As Integer, ByVal third As Integer) As Boolean
        Dim result As Boolean = False
        Select Case value
            Case first, second, third
                result = True
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Returns the logarithm of value in the given base as Log(value) / Log(base); for example,
    ''' LogBase(8, 2) = 3. A non-positive value or base returns 0 without calling Log. A base of
    ''' exactly 1 makes the divisor 0, so the Double result is infinity, or NaN when value is also
    ''' 1. GetNiceStep uses this to find the power of base at or below a range.
    ''' </summary>
    Public Function LogBase(ByVal value As Double, ByVal base As Double) As Double
        Dim result As Double
        If value > 0 And base > 0 Then
            Return System.Math.Log(value) / System.Math.Log(base)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Automatic linear ticks. It fills a MetaRefNumbersType with the input limits and with
    ''' MinMaxFixed marking which limits are fixed, passes it to PlotRenderer3.NormalizeRefNumbers,
    ''' then reads NumTicks and X back. Minimum and Maximum are set from the first and last ticks
    ''' unless a fixed MinPlot or MaxPlot overrides them. Labels are built only when axis.Scale is
    ''' 1; for other scales, RefLab and RefValue are left freshly sized and empty while NumRefs
    ''' keeps the tick count.
    ''' </summary>
    Public Sub SetLinearTicks(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType, ByVal labelFormat As String)
        Dim index As Integer
        Dim refNumbers As LegendStructures.MetaRefNumbersType
        Dim count As Integer

        index = 0
        refNumbers.DecimalsIn = axis.Ref.DecimalsIn
        ' MinMaxFixed works as a two-bit code: 1 when only MinPlot is fixed, 2 when only MaxPlot
        ' is fixed, and 3 when both are.
        refNumbers.MinMaxFixed = 0
        ' With no fixed MinPlot, the lower input starts at Minimum and is pulled down to MinLine
        ' or MaxLine when either lies below it, so those line values fall inside the input range.
        ' For example, Minimum 5 and MinLine 2 make InMin 2.
        If axis.Ref.MinPlot = -1.7E+308 Then
            refNumbers.InMin = axis.Ref.Minimum
            ' The first matching Case wins: a line still at the -1.7E+308 marker, or equal to
            ' GlobalSettings.UpdateTimestampValue, is ignored before the Is < comparison is tried.
            Select Case axis.Ref.MinLine
                Case -1.7E+308

                Case GlobalSettings.UpdateTimestampValue

                Case Is < refNumbers.InMin
                    refNumbers.InMin = axis.Ref.MinLine
            End Select
            Select Case axis.Ref.MaxLine
                Case -1.7E+308

                Case GlobalSettings.UpdateTimestampValue

                Case Is < refNumbers.InMin
                    refNumbers.InMin = axis.Ref.MaxLine
            End Select
        Else
            refNumbers.InMin = axis.Ref.MinPlot
            refNumbers.MinMaxFixed = 1
        End If

        ' The upper input mirrors the lower one: it starts at Maximum and is raised to MinLine or
        ' MaxLine when either lies above it, skipping the marker and UpdateTimestampValue in the
        ' same way.
        If axis.Ref.MaxPlot = -1.7E+308 Then
            refNumbers.InMax = axis.Ref.Maximum
            Select Case axis.Ref.MinLine
                Case -1.7E+308

                Case GlobalSettings.UpdateTimestampValue

                Case Is > refNumbers.InMax
                    refNumbers.InMax = axis.Ref.MinLine
            End Select
            Select Case axis.Ref.MaxLine
                Case -1.7E+308

                Case GlobalSettings.UpdateTimestampValue

                Case Is > refNumbers.InMax
                    refNumbers.InMax = axis.Ref.MaxLine
            End Select
        Else
            refNumbers.InMax = axis.Ref.MaxPlot
            ' Adding 2 rather than assigning keeps the 1 set above when both limits are fixed.
            refNumbers.MinMaxFixed = refNumbers.MinMaxFixed + 2
        End If

        PlotRenderer3.NormalizeRefNumbers(refNumbers)

        ' X(1) and X(NumTicks) are read below as the lowest and highest ticks, so the order that
        ' ArraySorter.SortLeadingDoubles leaves in X matters.
        ArraySorter.SortLeadingDoubles(refNumbers.NumTicks, refNumbers.X)
        ' With fewer than two ticks, a fixed fallback is used: Minimum 0, Maximum 10 and ten ticks
        ' at 1 through 10, with X(0) left at 0.
        If refNumbers.NumTicks < 2 Then
            axis.Ref.Minimum = 0
            axis.Ref.Maximum = 10
            refNumbers.NumTicks = 10
            ReDim refNumbers.X(0 To refNumbers.NumTicks)
            For index = 1 To 10
                refNumbers.X(index) = index
            Next index
        Else
            ' Each limit comes from the outermost tick unless the matching MinPlot or MaxPlot is
            ' set. In that case the fixed value is used, and it may cut off ticks in the filter
            ' below.
            If axis.Ref.MinPlot = -1.7E+308 Then
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Minimum = refNumbers.X(1)
                    axis.Ref.Maximum = refNumbers.X(refNumbers.NumTicks)
                Else
                    axis.Ref.Minimum = refNumbers.X(1)
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                End If
            Else
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    axis.Ref.Maximum = refNumbers.X(refNumbers.NumTicks)
                Else
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                End If
            End If
        End If
        ' DecimalsIn stores the requested decimals plus one, with 0 meaning automatic. For
        ' example, DecimalsIn 3 gives 2 decimals, and DecimalsIn 0 lets GetDecimalPlaces decide
        ' from the ticks.
        If axis.Ref.DecimalsIn = 0 Then
            axis.Ref.Decimals = GetDecimalPlaces(axis.Ref.MajorType, refNumbers.NumTicks, refNumbers.X)
        Else
            axis.Ref.Decimals = axis.Ref.DecimalsIn - 1
        End If
        ' The arrays are sized for every tick first and trimmed after filtering, since ticks
        ' outside Minimum..Maximum are dropped.
        axis.Ref.NumRefs = refNumbers.NumTicks
        ReDim axis.Ref.RefLab(axis.Ref.NumRefs)
        ReDim axis.Ref.RefValue(axis.Ref.NumRefs)
        count = 0
        Select Case axis.Scale
            Case 1
                ' The label mask is rebuilt from the chosen decimals. If the incoming format ended
                ' with the string from entry 29421, that suffix is appended again so it survives
                ' the rebuild.
                If labelFormat.EndsWith(StringTable.ReadString(29421)) Then
                    labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True) + StringTable.ReadString(29421)
                Else
                    labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True)
                End If
                ' Only ticks inside Minimum..Maximum are kept, renumbered from 1. A non-zero
                ' percentBase turns the label into value / percentBase × 100, so value 50 with
                ' percentBase 200 is labelled 25 while RefValue keeps 50.
                For index = 1 To refNumbers.NumTicks
                    If axis.Ref.Minimum <= refNumbers.X(index) And refNumbers.X(index) <= axis.Ref.Maximum Then
                        count = count + 1
                        axis.Ref.RefValue(count) = refNumbers.X(index)
                        If percentBase = 0 Then
                            axis.Ref.RefLab(count) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(count), labelFormat)
                        Else
                            axis.Ref.RefLab(count) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(count) / percentBase * 100, labelFormat)
                        End If
                    End If
                Next index
                ' MajorCount and NumRefs both become the kept count, and the Preserve trims keep
                ' the labels and values already written.
                axis.Ref.MajorCount = count
                axis.Ref.NumRefs = count
                ReDim Preserve axis.Ref.RefLab(axis.Ref.NumRefs)
                ReDim Preserve axis.Ref.RefValue(axis.Ref.NumRefs)
        End Select
    End Sub
    ''' <summary>
    ''' Evenly divided ticks: MajorCount ticks from the low to the high reference point, falling
    ''' back to Minimum or Maximum where a reference point is still the -1.7E+308 marker. The ticks
    ''' are then filtered to Minimum..Maximum, and decimals and labels follow the same rules as
    ''' SetLinearTicks. Ticks and labels are produced only when axis.Scale is 1.
    ''' </summary>
    Public Sub SetRangeTicks(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType, ByVal labelFormat As String)
        Dim count As Integer
        Dim index As Integer

        Dim highValue As Double
        Dim lowValue As Double
        Dim swap As Double
        Dim refNumbers As LegendStructures.MetaRefNumbersType

        index = 0

        ' When both reference points are set, they are repaired in place on the axis. Equal points
        ' are spread to a width of 1 around their value (3 and 3 become 2.5 and 3.5), and reversed
        ' points are swapped.
        If (axis.Ref.MinRefPt <> -1.7E+308) And _
                (axis.Ref.MaxRefPt <> -1.7E+308) Then
            If axis.Ref.MaxRefPt = axis.Ref.MinRefPt Then
                axis.Ref.MaxRefPt = axis.Ref.MinRefPt + 0.5
                axis.Ref.MinRefPt = axis.Ref.MaxRefPt - 1
            ElseIf axis.Ref.MinRefPt > axis.Ref.MaxRefPt Then
                swap = axis.Ref.MaxRefPt
                axis.Ref.MaxRefPt = axis.Ref.MinRefPt
                axis.Ref.MinRefPt = swap
            End If
        End If
        If axis.Ref.MinRefPt = -1.7E+308 Then
            lowValue = axis.Ref.Minimum
        Else
            lowValue = axis.Ref.MinRefPt
        End If
        If axis.Ref.MaxRefPt = -1.7E+308 Then
            highValue = axis.Ref.Maximum
        Else
            highValue = axis.Ref.MaxRefPt
        End If
        ' The widening is repeated on the local pair because one end may come from Minimum or
        ' Maximum, so equality can still occur after the repair above; without it, every tick
        ' would sit at one value.
        If highValue = lowValue Then
            highValue = lowValue + 0.5
            lowValue = highValue - 1
        End If
        ' At least two ticks are required, so the divisor MajorCount − 1 below is never 0.
        If axis.Ref.MajorCount <= 1 Then axis.Ref.MajorCount = 2
        axis.Ref.NumRefs = axis.Ref.MajorCount
        ReDim axis.Ref.RefLab(axis.Ref.NumRefs)
        ReDim axis.Ref.RefValue(axis.Ref.NumRefs)
        Select Case axis.Scale
            Case 1
                refNumbers.DecimalsIn = axis.Ref.DecimalsIn
                ReDim refNumbers.X(axis.Ref.MajorCount)
                count = 0
                Dim tickValue As Double
                ' The first and last ticks are assigned exactly and inner ones are interpolated,
                ' so rounding never moves the ends. For example, low 0, high 10 and five ticks
                ' give 0, 2.5, 5, 7.5 and 10.
                For index = 1 To axis.Ref.MajorCount
                    If index = 1 Then
                        tickValue = lowValue
                    ElseIf index = axis.Ref.MajorCount Then
                        tickValue = highValue
                    Else
                        tickValue = lowValue + (highValue - lowValue) * (index - 1) / (axis.Ref.MajorCount - 1)
                    End If
                    ' Ticks outside Minimum..Maximum are dropped, so MajorCount can shrink below
                    ' the requested value; RefLab and RefValue keep the size set before the loop.
                    If axis.Ref.Minimum <= tickValue And tickValue <= axis.Ref.Maximum Then
                        count = count + 1
                        refNumbers.X(count) = tickValue
                    End If
                Next index
                axis.Ref.MajorCount = count
                axis.Ref.NumRefs = count
                refNumbers.NumTicks = count
                If axis.Ref.DecimalsIn = 0 Then
                    axis.Ref.Decimals = GetDecimalPlaces(axis.Ref.MajorType, refNumbers.NumTicks, refNumbers.X)
                Else
                    axis.Ref.Decimals = axis.Ref.DecimalsIn - 1
                End If
                If labelFormat.EndsWith(StringTable.ReadString(29421)) Then
                    labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True) + StringTable.ReadString(29421)
                Else
                    labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True)
                End If
                For index = 1 To axis.Ref.MajorCount
                    axis.Ref.RefValue(index) = refNumbers.X(index)
                    If percentBase = 0 Then
                        axis.Ref.RefLab(index) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(index), labelFormat)
                    Else
                        axis.Ref.RefLab(index) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(index) / percentBase * 100, labelFormat)
                    End If
                Next index
        End Select
    End Sub
    ''' <summary>
    ''' Fixed-step ticks: starting at the low reference point, or at Minimum when it is unset, ticks
    ''' advance by MajorUnit until they pass the high point or Maximum. MajorUnitType 0 only limits
    ''' the number of steps. MajorUnitType 1 rescales the unit by powers of ten to get between 2 and
    ''' 20 steps across the axis. Reference points are repaired as in SetRangeTicks, and ticks and
    ''' labels are produced only when axis.Scale is 1.
    ''' </summary>
    Public Sub SetSteppedTicks(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType, ByVal labelFormat As String)
        Dim index As Integer
        Dim count As Integer

        Dim position As Double
        Dim lowValue As Double
        Dim highValue As Double
        Dim swap As Double
        Dim tickValue As Double
        Dim units As Double
        Dim upperLimit As Double
        Dim span As Double
        Dim refNumbers As LegendStructures.MetaRefNumbersType
        Dim lowerLimit As Double
        Dim foundLow As Boolean
        Dim foundHigh As Boolean

        index = 0
        If (axis.Ref.MinRefPt <> -1.7E+308) And (axis.Ref.MaxRefPt <> -1.7E+308) Then
            If (axis.Ref.MaxRefPt = axis.Ref.MinRefPt) Then
                axis.Ref.MaxRefPt = axis.Ref.MinRefPt + 0.5
                axis.Ref.MinRefPt = axis.Ref.MaxRefPt - 1
            ElseIf (axis.Ref.MinRefPt > axis.Ref.MaxRefPt) Then
                swap = axis.Ref.MaxRefPt
                axis.Ref.MaxRefPt = axis.Ref.MinRefPt
                axis.Ref.MinRefPt = swap
            End If
        End If

        If (axis.Ref.MinRefPt = -1.7E+308) Then
            lowValue = axis.Ref.Minimum
        Else
            lowValue = axis.Ref.MinRefPt
        End If

        If (axis.Ref.MaxRefPt = -1.7E+308) Then
            highValue = axis.Ref.Maximum
        Else
            highValue = axis.Ref.MaxRefPt
        End If

        If highValue = lowValue Then
            highValue = lowValue + 0.5
            lowValue = highValue - 1
        End If

        ' The step count is judged against the full Minimum..Maximum span, not the reference-point
        ' span.
        span = axis.Ref.Maximum - axis.Ref.Minimum
        axis.Ref.MajorUnit = axis.Ref.MajorUnitIn
        ' MajorUnitIn is used by magnitude, and 0 becomes 1, so the division below never divides
        ' by zero.
        If (axis.Ref.MajorUnit < 0) Then
            axis.Ref.MajorUnit = -axis.Ref.MajorUnit
        End If
        If axis.Ref.MajorUnit = 0 Then
            axis.Ref.MajorUnit = 1
        End If
        units = span / axis.Ref.MajorUnit
        Select Case axis.Ref.MajorUnitType
            ' More than 500 steps widens the unit to exactly span / 500; for example, span 1000
            ' with unit 1 becomes unit 2.
            Case 0
                If units > 500 Then
                    units = 500
                    axis.Ref.MajorUnit = span / units
                End If
            ' Fewer than 2 steps divides the unit by 10, up to 99 times, until the step count
            ' exceeds 2. More than 20 steps multiplies it by 10 until the count falls below 20.
            ' For example, span 100 with unit 1 gives 100 steps, so the unit becomes 10 and the
            ' count 10.
            Case 1
                upperLimit = 20
                lowerLimit = 2
                If units < lowerLimit Then
                    foundLow = False
                    For index = 2 To 100
                        axis.Ref.MajorUnit = axis.Ref.MajorUnit / 10
                        units = span / axis.Ref.MajorUnit
                        If units > lowerLimit Then
                            foundLow = True
                            Exit For
                        End If
                    Next index
                    ' If no power of ten fits, the unit becomes span / 3. A span of 0 also ends
                    ' here, with a unit of 0.
                    If Not foundLow Then
                        axis.Ref.MajorUnit = span / 3
                    End If
                ElseIf units > upperLimit Then
                    foundHigh = False
                    For index = 2 To 100
                        axis.Ref.MajorUnit = axis.Ref.MajorUnit * 10
                        units = span / axis.Ref.MajorUnit
                        If units < upperLimit Then
                            foundHigh = True
                            Exit For
                        End If
                    Next index
                    If Not foundHigh Then
                        axis.Ref.MajorUnit = span / 3
                    End If
                End If
        End Select

        ' Counts how many ticks from lowValue fit up to highValue, capped at 100. With low 0, high
        ' 10 and unit 3, the fifth step reaches 12, which is over, so the count is 4 for ticks 0,
        ' 3, 6 and 9. Landing exactly on highValue keeps that tick.
        axis.Ref.MajorCount = 0
        position = lowValue
        For index = 2 To 100
            position = position + axis.Ref.MajorUnit
            axis.Ref.MajorCount = index
            If position > highValue Then
                axis.Ref.MajorCount = axis.Ref.MajorCount - 1
                Exit For
            ElseIf position = highValue Then
                Exit For
            End If
        Next index

        axis.Ref.NumRefs = axis.Ref.MajorCount
        ' These arrays are sized from the rough count and are re-dimensioned again after the real
        ' ticks are generated.
        ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
        ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
        Select Case axis.Scale
            Case 1
                refNumbers.DecimalsIn = axis.Ref.DecimalsIn
                ' MajorCount is reused here as a generation cap of 2000 and is replaced by the
                ' real count after the loop.
                axis.Ref.MajorCount = 200 * 10
                ReDim refNumbers.X(axis.Ref.MajorCount)
                count = 0
                ' Ticks are built by repeated addition from lowValue, so a low reference point
                ' outside the axis still sets the grid. For example, MinRefPt 0.5, Minimum 2 and
                ' unit 1 skip 0.5 and 1.5 and start at 2.5. Values are kept when they lie between
                ' Minimum and highValue.
                For index = 1 To axis.Ref.MajorCount
                    If index = 1 Then
                        tickValue = lowValue
                    Else
                        tickValue = tickValue + axis.Ref.MajorUnit
                    End If
                    If axis.Ref.Minimum <= tickValue And tickValue <= highValue Then
                        count = count + 1
                        refNumbers.X(count) = tickValue
                    ElseIf tickValue > axis.Ref.Maximum Then
                        Exit For
                    End If
                Next index
                axis.Ref.MajorCount = count
                axis.Ref.NumRefs = count
                refNumbers.NumTicks = count
                If axis.Ref.DecimalsIn = 0 Then
                    axis.Ref.Decimals = GetDecimalPlaces(axis.Ref.MajorType, refNumbers.NumTicks, refNumbers.X)
                Else
                    axis.Ref.Decimals = axis.Ref.DecimalsIn - 1
                End If
                If labelFormat.EndsWith(StringTable.ReadString(29421)) Then
                    labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True) + StringTable.ReadString(29421)
                Else
                    labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True)
                End If
                ' The label and value arrays are re-created at the final count, so their upper
                ' bound matches MajorCount.
                ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
                ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
                For index = 1 To axis.Ref.MajorCount
                    axis.Ref.RefValue(index) = refNumbers.X(index)
                    If percentBase = 0 Then
                        axis.Ref.RefLab(index) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(index), labelFormat)
                    Else
                        axis.Ref.RefLab(index) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(index) / percentBase * 100, labelFormat)
                    End If
                Next index
        End Select
    End Sub
    ''' <summary>
    ''' Log-axis minor ticks. RefValue holds exponents, so each pair of neighbouring majors is
    ''' converted to real values with base ^ exponent, the gap is split into MinorCount + 1 equal
    ''' parts, and each split point is converted back with SpecialFunctions.LogOfBase. For example,
    ''' with base 10 and majors 0 and 1 the real values are 1 and 10; eight minors give step 1, and
    ''' the points 2 through 9 are passed to LogOfBase. Fewer than two majors leaves MinorValue
    ''' untouched.
    ''' </summary>
    Public Sub AddLogMinorTicks(ByRef axis As LegendStructures.AxisParmsType)
        Dim index As Integer
        Dim base As Double
        Dim previousValue As Double
        Dim currentValue As Double
        Dim minorStep As Double
        Dim smallestStep As Double
        Dim capacity As Object

        ' The minor count equals LogBaseId and the base is LogBaseId + 2, so the minor count is
        ' always base − 2: base 10 gives 8 minors, base 2 none. This assignment happens even with
        ' fewer than two majors.
        axis.Ref.MinorCount = axis.LogBaseId
        If (axis.Ref.MajorCount >= 2) Then
            base = axis.LogBaseId + 2
            previousValue = base ^ axis.Ref.RefValue(1)
            currentValue = base ^ axis.Ref.RefValue(1)
            capacity = 100
            ReDim axis.Ref.MinorValue(capacity)
            axis.Ref.NumMinorValues = 0
            smallestStep = 1.7E+308

            Dim minorIndex As Integer
            For index = 2 To axis.Ref.MajorCount
                previousValue = currentValue
                currentValue = base ^ axis.Ref.RefValue(index)
                minorStep = (currentValue - previousValue) / (axis.Ref.MinorCount + 1)
                If minorStep < smallestStep AndAlso minorStep > 0 Then smallestStep = minorStep
                For minorIndex = 1 To axis.Ref.MinorCount
                    axis.Ref.NumMinorValues = axis.Ref.NumMinorValues + 1

                    ' MinorValue grows in blocks of 100 as needed and is trimmed to NumMinorValues
                    ' after the loop, so callers see an upper bound equal to the count, with slot
                    ' 0 unused.
                    If axis.Ref.NumMinorValues > capacity Then
                        capacity = capacity + 100
                        ReDim Preserve axis.Ref.MinorValue(capacity)
                    End If
                    axis.Ref.MinorValue(axis.Ref.NumMinorValues) = SpecialFunctions.LogOfBase(previousValue + minorIndex * minorStep, base)
                Next minorIndex
            Next index
            ReDim Preserve axis.Ref.MinorValue(axis.Ref.NumMinorValues)
        End If
    End Sub
    ''' <summary>
    ''' Linear minor ticks: MinorCount evenly spaced points between each pair of neighbouring
    ''' majors. For example, majors 0 and 10 with MinorCount 4 give step 2 and minors 2, 4, 6 and 8.
    ''' With ExtendMinorTicks set, the smallest positive step is continued past the outermost values
    ''' toward Maximum and Minimum. Fewer than two majors leaves the minor arrays untouched.
    ''' </summary>
    Public Sub AddMinorTicks(ByRef axis As LegendStructures.AxisParmsType)
        Dim index As Integer
        Dim previousValue As Double
        Dim currentValue As Double
        Dim minorStep As Double
        Dim position As Integer
        Dim extendIndex As Integer

        Dim highValue As Double
        Dim smallestStep As Double
        Dim lowValue As Double
        Dim capacity As Object

        If (axis.Ref.MajorCount >= 2) Then
            previousValue = axis.Ref.RefValue(1)
            currentValue = axis.Ref.RefValue(1)
            capacity = 100
            ReDim axis.Ref.MinorValue(capacity)
            axis.Ref.NumMinorValues = 0
            smallestStep = 1.7E+308

            Dim minorIndex As Integer
            For index = 2 To axis.Ref.MajorCount
                previousValue = currentValue
                currentValue = axis.Ref.RefValue(index)
                minorStep = (currentValue - previousValue) / (axis.Ref.MinorCount + 1)
                ' Only positive gaps count toward the smallest step. If no gap is positive,
                ' smallestStep keeps 1.7E+308 and the extension below is skipped.
                If minorStep < smallestStep AndAlso minorStep > 0 Then smallestStep = minorStep
                For minorIndex = 1 To axis.Ref.MinorCount
                    axis.Ref.NumMinorValues = axis.Ref.NumMinorValues + 1
                    If axis.Ref.NumMinorValues > capacity Then
                        capacity = capacity + 100
                        ReDim Preserve axis.Ref.MinorValue(capacity)
                    End If
                    axis.Ref.MinorValue(axis.Ref.NumMinorValues) = previousValue + minorIndex * minorStep
                Next minorIndex
            Next index
            If axis.Ref.ExtendMinorTicks Then
                If axis.Ref.NumMinorValues > 0 Then
                    ' The extension starts from the most extreme of the majors' ends and all
                    ' minors stored so far.
                    lowValue = axis.Ref.RefValue(1)
                    highValue = axis.Ref.RefValue(axis.Ref.MajorCount)
                    For position = 1 To axis.Ref.NumMinorValues
                        If (axis.Ref.MinorValue(position) < lowValue) Then lowValue = axis.Ref.MinorValue(position)
                        If (axis.Ref.MinorValue(position) > highValue) Then highValue = axis.Ref.MinorValue(position)
                    Next position
                    If smallestStep <> 1.7E+308 Then
                        For extendIndex = 2 To 1000
                            highValue = highValue + smallestStep
                            ' A new minor is added only while it stays strictly inside Maximum
                            ' (and, in the second loop, Minimum), with at most 999 per side. For
                            ' example, with outermost value 8, step 2 and Maximum 11, the value 10
                            ' is added and 12 stops the loop. Extended values are appended after
                            ' the regular ones, so MinorValue is not in ascending order.
                            If highValue < axis.Ref.Maximum Then
                                axis.Ref.NumMinorValues = axis.Ref.NumMinorValues + 1
                                If axis.Ref.NumMinorValues > capacity Then
                                    capacity = capacity + 100
                                    ReDim Preserve axis.Ref.MinorValue(capacity)
                                End If
                                axis.Ref.MinorValue(axis.Ref.NumMinorValues) = highValue
                            Else
                                Exit For
                            End If
                        Next extendIndex
                        For index = 2 To 1000
                            lowValue = lowValue - smallestStep
                            If lowValue > axis.Ref.Minimum Then
                                axis.Ref.NumMinorValues = axis.Ref.NumMinorValues + 1
                                If axis.Ref.NumMinorValues > capacity Then
                                    capacity = capacity + 100
                                    ReDim Preserve axis.Ref.MinorValue(capacity)
                                End If
                                axis.Ref.MinorValue(axis.Ref.NumMinorValues) = lowValue
                            Else
                                Exit For
                            End If
                        Next index
                    End If
                End If
            End If
            ReDim Preserve axis.Ref.MinorValue(axis.Ref.NumMinorValues)
        End If
    End Sub
    ''' <summary>
    ''' Explicit minor ticks: copies the NMinor entries of XMinor (1-based) into MinorValue,
    ''' dropping any below a fixed MinPlot or above a fixed MaxPlot; limits still at the -1.7E+308
    ''' marker do not filter. MinorCount and NumMinorValues end at the kept count (0 when nothing
    ''' survives), and MinorValue is trimmed to that size.
    ''' </summary>
    Public Sub SetExplicitMinorTicks(ByRef axis As LegendStructures.AxisParmsType)
        Dim index As Integer
        Dim count As Integer

        axis.Ref.MinorCount = axis.Ref.NMinor
        ReDim axis.Ref.MinorValue(axis.Ref.MinorCount)

        count = 0
        If axis.Ref.MinorCount > 0 Then
            Dim inRange As Boolean
            For index = 1 To axis.Ref.MinorCount
                inRange = True
                If axis.Ref.MinPlot <> -1.7E+308 Then
                    If axis.Ref.XMinor(index) < axis.Ref.MinPlot Then inRange = False
                End If
                If axis.Ref.MaxPlot <> -1.7E+308 Then
                    If axis.Ref.XMinor(index) > axis.Ref.MaxPlot Then inRange = False
                End If
                If inRange Then
                    count = count + 1
                    axis.Ref.MinorValue(count) = axis.Ref.XMinor(index)
                End If
            Next index
            If count > 0 Then
                axis.Ref.MinorCount = count
                axis.Ref.NumMinorValues = count
            Else
                axis.Ref.MinorCount = 0
                axis.Ref.NumMinorValues = 0
            End If
        Else
            axis.Ref.NumMinorValues = 0
        End If
        ReDim Preserve axis.Ref.MinorValue(axis.Ref.NumMinorValues)
    End Sub
    ''' <summary>
    ''' Major ticks taken from the XMajor list. Minimum and Maximum come from the fixed MinPlot and
    ''' MaxPlot when set, and from DataMinNice and DataMaxNice otherwise. Entries outside the fixed
    ''' limits are dropped, and decimals and labels follow the same rules as SetLinearTicks. An
    ''' automatic limit is widened to the first or last kept tick when that tick lies beyond the
    ''' data value.
    ''' </summary>
    Public Sub SetDataTicks(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType, ByVal labelFormat As String)
        Dim index As Integer

        Dim tickValue As Double
        Dim inRange As Boolean
        Dim count As Integer

        index = 0
        If axis.Ref.MinPlot = -1.7E+308 Then
            If axis.Ref.MaxPlot = -1.7E+308 Then
                axis.Ref.Minimum = axis.Ref.DataMinNice
                axis.Ref.Maximum = axis.Ref.DataMaxNice
            Else
                axis.Ref.Minimum = axis.Ref.DataMinNice
                axis.Ref.Maximum = axis.Ref.MaxPlot
            End If
        Else
            If axis.Ref.MaxPlot = -1.7E+308 Then
                axis.Ref.Minimum = axis.Ref.MinPlot
                axis.Ref.Maximum = axis.Ref.DataMaxNice
            Else
                axis.Ref.Minimum = axis.Ref.MinPlot
                axis.Ref.Maximum = axis.Ref.MaxPlot
            End If
        End If

        ' RefValue and RefLab are sized for all NMajor entries; MajorCount is reduced to the kept
        ' count below, but the arrays are not.
        axis.Ref.MajorCount = axis.Ref.NMajor
        axis.Ref.NumRefs = axis.Ref.NMajor
        ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
        ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
        count = 0
        ' With NMajor at 0, nothing below runs, leaving empty arrays and Decimals unchanged.
        If axis.Ref.MajorCount > 0 Then
            For index = 1 To axis.Ref.MajorCount
                tickValue = axis.Ref.XMajor(index)
                inRange = True
                If axis.Ref.MinPlot <> -1.7E+308 Then
                    If tickValue < axis.Ref.MinPlot Then inRange = False
                End If
                If axis.Ref.MaxPlot <> -1.7E+308 Then
                    If tickValue > axis.Ref.MaxPlot Then inRange = False
                End If
                If inRange Then
                    count = count + 1
                    axis.Ref.RefValue(count) = tickValue
                End If
            Next index
            ' When no entry survives the filter, two ticks at Minimum and Maximum take their
            ' place.
            If count > 0 Then
                axis.Ref.MajorCount = count
            Else
                axis.Ref.MajorCount = 2
                axis.Ref.NumRefs = 2
                ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
                ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
                axis.Ref.RefValue(1) = axis.Ref.Minimum
                axis.Ref.RefValue(2) = axis.Ref.Maximum
            End If
            If axis.Ref.DecimalsIn = 0 Then
                axis.Ref.Decimals = GetDecimalPlaces(axis.Ref.MajorType, axis.Ref.MajorCount, axis.Ref.RefValue)
            Else
                axis.Ref.Decimals = axis.Ref.DecimalsIn - 1
            End If
            If labelFormat.EndsWith(StringTable.ReadString(29421)) Then
                labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True) + StringTable.ReadString(29421)
            Else
                labelFormat = CurveFitting.BuildNumberMask(axis.Ref.Decimals, 20, True)
            End If
            axis.Ref.NumRefs = axis.Ref.MajorCount
            For index = 1 To count
                If percentBase = 0 Then
                    axis.Ref.RefLab(index) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(index), labelFormat)
                Else
                    axis.Ref.RefLab(index) = CurveFitting.FormatAxisValue(axis.Ref.RefValue(index) / percentBase * 100, labelFormat)
                End If
            Next index
            ' Only limits that are not fixed are widened. The first and last kept entries are
            ' taken as the extremes, which holds when XMajor is ascending.
            If (axis.Ref.MinPlot = -1.7E+308) Then
                If (axis.Ref.RefValue(1) < axis.Ref.DataMinNice) Then
                    axis.Ref.Minimum = axis.Ref.RefValue(1)
                End If
            End If

            If (axis.Ref.MaxPlot = -1.7E+308) Then
                If (axis.Ref.RefValue(count) > axis.Ref.DataMaxNice) Then
                    axis.Ref.Maximum = axis.Ref.RefValue(count)
                End If
            End If

        End If
    End Sub
    Public Sub ResetLayoutInts(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer)
    End Sub
    Public Sub RenderPlotBackground(ByRef canvas As Graphics, ByRef plot As LegendStructures.ScatterPlotType)
    End Sub
    Public Sub ResetPlotCounters(ByRef counter As Integer, ByRef plot As LegendStructures.ScatterPlotType)
    End Sub
    Public Sub ClearTextLayout(ByRef first As Integer, ByRef text As String, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer, ByRef seventh As Integer, ByRef eighth As Integer)
    End Sub
    Public Sub ClearObjectSlot(ByRef first As Integer, ByRef slot As Object, ByRef second As Integer)
    End Sub
    Public Sub ResetState()
    End Sub
    Public Sub ResetIndex(ByRef index As Integer)
    End Sub
    Public Sub UpdatePlotIndex(ByRef index As Integer, ByRef plot As LegendStructures.ScatterPlotType)
    End Sub
    Public Sub DrawAxisFrame(ByRef canvas As Graphics, ByRef axis As LegendStructures.AxisParmsType, ByRef symbolGroup As LegendStructures.SymbolGroupsStructure, ByRef meta As LegendStructures.MetaType)
    End Sub
    Public Sub ApplyAxisIndex(ByRef first As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef second As Integer)
    End Sub
    Public Sub ResetLayoutFlags(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer, ByRef seventh As Integer)
    End Sub
    ''' <summary>
    ''' Clears text for every selector except 1, which leaves it as is.
    ''' </summary>
    Public Sub ClearStringIfNotOne(ByRef selector As Integer, ByRef text As String)
        Select Case selector
            Case 1
            Case Else
                text = ""
        End Select
    End Sub
    ''' <summary>
    ''' Selector 1 clears only text, 2 only secondText, 3 neither, and any other value both.
    ''' </summary>
    Public Sub ClearStringsBySelector(ByRef selector As Integer, ByRef text As String, ByRef secondText As String)
        Select Case selector
            Case 1
                text = ""
            Case 2
                secondText = ""
            Case 3
            Case Else
                secondText = ""
                text = ""
        End Select
    End Sub
    ''' <summary>
    ''' Turns an axis's line and reference settings into one side code per side. lineMode 0 to 3
    ''' works as a two-bit value where 1 sets firstSide and 2 sets secondSide; refMode then adds 2
    ''' to the same sides, giving codes 0 to 3. For example, lineMode 1 with refMode 3 gives
    ''' firstSide 3 and secondSide 2. A lineMode outside 0–3 leaves the incoming values, and the
    ''' refMode additions go on top of them. refMode is ByRef but only read.
    ''' </summary>
    Public Sub SetAxisSideFlags(ByVal lineMode As Integer, ByRef refMode As Integer, ByRef firstSide As Integer, ByRef secondSide As Integer)
        Select Case lineMode
            Case 0
                firstSide = 0
                secondSide = 0
            Case 1
                firstSide = 1
                secondSide = 0
            Case 2
                firstSide = 0
                secondSide = 1
            Case 3
                firstSide = 1
                secondSide = 1
        End Select
        Select Case refMode
            Case 1
                firstSide = firstSide + 2
            Case 2
                secondSide = secondSide + 2
            Case 3
                firstSide = firstSide + 2
                secondSide = secondSide + 2
        End Select
    End Sub
    Public Sub ApplyFontSize(ByRef font As LegendStructures.FontType, ByRef size As Integer)
    End Sub
    ''' <summary>
    ''' Converts a limit string to a number. Numeric or date text is parsed by
    ''' NumberParser.ParseNumberOrDate. Text that, after trimming and upper-casing, equals string
    ''' entry 566673 becomes GlobalSettings.UpdateTimestampValue. Anything else gives the -1.7E+308
    ''' not-set marker. SetLinearTicks skips both the marker and UpdateTimestampValue when widening
    ''' the range.
    ''' </summary>
    Public Function ParseLimitValue(ByVal text As String) As Double
        Dim value As Double
        If IsNumeric(text) Then
            NumberParser.ParseNumberOrDate(text, value)
        ElseIf (ProcDataHelpers.IsDateValue(text)) Then
            NumberParser.ParseNumberOrDate(text, value)
        ElseIf Trim(UCase(text)) = StringTable.ReadString(566673) Then
            value = GlobalSettings.UpdateTimestampValue
        Else
            value = -1.7E+308
        End If
        ParseLimitValue = value
    End Function
    ''' <summary>
    ''' Prepares an axis for tick building: copies the input major and minor counts, sets Ref.Type
    ''' to 1 for Scale 0 and to 0 for other scales, and parses the hold, line and reference-point
    ''' strings. BuildAxisLabels and MeasureAxisLabels compute major ticks only when Ref.Type is 0,
    ''' and LayoutSubAxisLabels works only when it is 1. This routine must therefore run before them
    ''' whenever Scale or any of these strings changes.
    ''' </summary>
    Public Sub LoadAxisParams(ByVal whichAxis As Integer, ByRef axis As LegendStructures.AxisParmsType)
        axis.WhichAxis = whichAxis
        axis.Ref.MajorCount = axis.Ref.MajorCountIn
        axis.Ref.MinorCount = axis.Ref.MinorCountIn

        Select Case axis.Scale
            Case 0
                axis.Ref.Type = 1
            Case Else
                axis.Ref.Type = 0
        End Select
        ' Plot limits are parsed with ParseNumberOrDate directly, while the line limits go through
        ' ParseLimitValue and can also become the marker or UpdateTimestampValue.
        NumberParser.ParseNumberOrDate(axis.Ref.MaxHold, axis.Ref.MaxPlot)
        axis.Ref.MaxLine = ParseLimitValue(axis.Ref.MaxLineStr)
        NumberParser.ParseNumberOrDate(axis.Ref.MinHold, axis.Ref.MinPlot)
        axis.Ref.MinLine = ParseLimitValue(axis.Ref.MinLineStr)
        ' Reference points are parsed only for MajorType 1 and 2, which dispatch to SetRangeTicks
        ' and SetSteppedTicks, the two routines that read them. Other types get the marker, so old
        ' points cannot affect later runs.
        Select Case axis.Ref.MajorType
            Case 1, 2
                NumberParser.ParseNumberOrDate(axis.Ref.MaxRefPtStr, axis.Ref.MaxRefPt)
                NumberParser.ParseNumberOrDate(axis.Ref.MinRefPtStr, axis.Ref.MinRefPt)
            Case Else
                axis.Ref.MaxRefPt = -1.7E+308
                axis.Ref.MinRefPt = -1.7E+308
        End Select
    End Sub

    ''' <summary>
    ''' Builds major ticks, labels, label sizes and minor ticks for one axis on the given canvas.
    ''' Scales 0 and 1 go through the Set*Ticks routine chosen by MajorType, then an automatic minor
    ''' count when MinorType is 0, then a measurement of every label to record the widest and
    ''' tallest. Scale 2 builds logarithmic ticks at each integer exponent from Minimum to Maximum.
    ''' percentBase and suffix flow into the label text; MeasureAxisLabels repeats the same steps
    ''' without them.
    ''' </summary>
    Public Sub BuildAxisLabels(ByVal suffix As String, ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType, ByVal labelFormat As String, ByRef canvas As Graphics)

        Dim index As Integer
        Dim labelHeight As Single
        Dim labelWidth As Single

        Select Case axis.Scale
            Case 0, 1
                If (axis.Ref.Type = 0) Then
                    ' Get the format from the decimal precision of the range.
                    labelFormat = CurveFitting.BuildNumberFormat(axis.Ref.Maximum - axis.Ref.Minimum, axis.Ref.DecimalsIn, -1) + suffix

                    ' MajorType 0 picks automatic, 1 evenly divided, 2 fixed-step and 3
                    ' explicit-list ticks. Any other value builds no major ticks and keeps the
                    ' arrays from an earlier run.
                    Select Case axis.Ref.MajorType
                        Case 0
                            Call SetLinearTicks(percentBase, axis, labelFormat)
                        Case 1
                            Call SetRangeTicks(percentBase, axis, labelFormat)
                        Case 2
                            Call SetSteppedTicks(percentBase, axis, labelFormat)
                        Case 3
                            Call SetDataTicks(percentBase, axis, labelFormat)
                    End Select

                    Select Case axis.Ref.MinorType
                        Case 0
                            ' Automatic minor counts shrink as majors grow: 2 majors get 9 minors,
                            ' 3 get 5, 4 to 7 get 4, 8 get 2, and more get 1. For example, with 5
                            ' majors each gap is cut into 5 parts.
                            Select Case axis.Ref.MajorCount
                                Case 2
                                    axis.Ref.MinorCount = 9
                                Case 3
                                    axis.Ref.MinorCount = 5
                                Case 4
                                    axis.Ref.MinorCount = 4
                                Case 5
                                    axis.Ref.MinorCount = 4
                                Case 6
                                    axis.Ref.MinorCount = 4
                                Case 7
                                    axis.Ref.MinorCount = 4
                                Case 8
                                    axis.Ref.MinorCount = 2
                                Case Else
                                    axis.Ref.MinorCount = 1
                            End Select
                        Case 1

                        Case 2

                        Case 3

                    End Select
                    ' Label width and height are reset, then raised to the largest measured label
                    ' across all majors.
                    axis.Ref.LabHeight = 0
                    axis.Ref.LabWidth = 0
                    For index = 1 To axis.Ref.MajorCount
                        axis.Ref.Label.Text = axis.Ref.RefLab(index)
                        ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                        ' Save max width 
                        If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                        If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                    Next index
                End If
                ' Minor ticks are added whatever Ref.Type is. MinorType 0 and 1 split the gaps
                ' evenly, 3 copies explicit values, and 2 adds nothing, leaving MinorValue as it
                ' was.
                Select Case axis.Ref.MinorType
                    Case 0, 1
                        AddMinorTicks(axis)
                    Case 2

                    Case 3
                        SetExplicitMinorTicks(axis)
                End Select

            Case 2
                Dim label As String
                Dim exponent As Integer
                Dim exponentWidth As Single = 0
                Dim base As Double
                Dim savedSize As Single
                Dim baseValue As Double

                If (axis.Ref.Type = 0) Then
                    ' One major per integer exponent: Minimum −1 and Maximum 2 give four ticks at
                    ' exponents −1, 0, 1 and 2. The Doubles are converted to Integer here, so
                    ' non-integer limits are rounded.
                    axis.Ref.MajorCount = axis.Ref.Maximum - axis.Ref.Minimum + 1
                    axis.Ref.NumRefs = axis.Ref.MajorCount
                    ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
                    ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
                    ' The base is LogBaseId + 2, matching AddLogMinorTicks, so LogBaseId 8 means
                    ' base 10.
                    base = axis.LogBaseId + 2
                    For index = 1 To axis.Ref.MajorCount
                        If index = axis.Ref.MajorCount Then
                            exponent = axis.Ref.Maximum
                        Else
                            exponent = axis.Ref.Maximum - (axis.Ref.MajorCount - index)
                        End If

                        axis.Ref.RefValue(index) = exponent
                        If axis.LogFormat = 0 Then
                            ' Plain labels write out base ^ exponent only for exponents below 300;
                            ' from 300 on, the string from entry 565819 is used. For base 10, a
                            ' Double overflows to infinity just past 10 ^ 308.
                            If exponent < 100 * 3 Then
                                label = Trim(base ^ exponent)
                            Else
                                label = StringTable.ReadString(565819)
                            End If
                        Else
                            'Exponent
                            axis.Ref.Label.Text = exponent.ToString()
                            ' The exponent is measured at half the label font size, and the size
                            ' is restored right away so the shared Label font is unchanged. The
                            ' widest exponent is added to the base width after the loop.
                            savedSize = axis.Ref.Label.Font.Size
                            axis.Ref.Label.Font.Size = axis.Ref.Label.Font.Size * 0.5
                            Call ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                            axis.Ref.Label.Font.Size = savedSize

                            If (exponentWidth < labelWidth) Then exponentWidth = labelWidth

                            label = base.ToString() & StringTable.ReadString(392393) & exponent.ToString()
                        End If
                        axis.Ref.RefLab(index) = label
                    Next index
                End If
                axis.Ref.LabHeight = 0
                axis.Ref.LabWidth = 0
                ' For exponent-style labels, all rows share one size: the measured width of the
                ' base text plus the widest exponent, with the base text's height.
                If axis.LogFormat = 0 Then
                    For index = 1 To axis.Ref.MajorCount
                        axis.Ref.Label.Text = axis.Ref.RefLab(index)
                        ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                        ' Save max width 
                        If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                        If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                    Next index
                Else
                    baseValue = axis.LogBaseId + 2
                    axis.Ref.Label.Text = baseValue.ToString
                    Call ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                    axis.Ref.LabWidth = labelWidth + exponentWidth
                    axis.Ref.LabHeight = labelHeight
                End If
                ' Log minor ticks are always rebuilt for Scale 2, whether or not the majors were
                ' recomputed.
                Call AddLogMinorTicks(axis)
        End Select
    End Sub
    ''' <summary>
    ''' Same steps as BuildAxisLabels, but with percentBase 0 and no suffix on the format, so labels
    ''' show raw values. It still rewrites RefValue, RefLab, the label sizes and the minor ticks on
    ''' the axis.
    ''' </summary>
    Public Sub MeasureAxisLabels(ByRef axis As LegendStructures.AxisParmsType, ByVal labelFormat As String, ByRef canvas As Graphics)
        Dim index As Integer
        Dim labelHeight As Single
        Dim labelWidth As Single

        Select Case axis.Scale
            Case 0, 1
                If axis.Ref.Type = 0 Then
                    labelFormat = CurveFitting.BuildNumberFormat(axis.Ref.Maximum - axis.Ref.Minimum, axis.Ref.DecimalsIn, -1)
                    Select Case axis.Ref.MajorType
                        Case 0
                            Call SetLinearTicks(0, axis, labelFormat)
                        Case 1
                            Call SetRangeTicks(0, axis, labelFormat)
                        Case 2
                            Call SetSteppedTicks(0, axis, labelFormat)
                        Case 3
                            Call SetDataTicks(0, axis, labelFormat)
                    End Select
                    Select Case axis.Ref.MinorType
                        Case 0
                            Select Case axis.Ref.MajorCount
                                Case 2
                                    axis.Ref.MinorCount = 9
                                Case 3
                                    axis.Ref.MinorCount = 5
                                Case 4
                                    axis.Ref.MinorCount = 4
                                Case 5
                                    axis.Ref.MinorCount = 4
                                Case 6
                                    axis.Ref.MinorCount = 4
                                Case 7
                                    axis.Ref.MinorCount = 4
                                Case 8
                                    axis.Ref.MinorCount = 2
                                Case Else
                                    axis.Ref.MinorCount = 1
                            End Select
                        Case 1
                        Case 2
                        Case 3
                    End Select
                    axis.Ref.LabHeight = 0
                    axis.Ref.LabWidth = 0
                    For index = 1 To axis.Ref.MajorCount
                        axis.Ref.Label.Text = axis.Ref.RefLab(index)
                        ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                        If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                        If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                    Next index
                End If
                Select Case axis.Ref.MinorType
                    Case 0, 1
                        AddMinorTicks(axis)
                    Case 2
                    Case 3
                        SetExplicitMinorTicks(axis)
                End Select
            ' Log branch identical to BuildAxisLabels: integer exponents from Minimum to Maximum,
            ' base LogBaseId + 2, and label size taken from the widest label or from the base text
            ' plus the half-size exponent.
            Case 2
                Dim exponent As Integer
                Dim label As String
                Dim exponentWidth As Single = 0
                Dim baseValue As Double
                Dim base As Double
                Dim savedSize As Single
                If axis.Ref.Type = 0 Then
                    axis.Ref.MajorCount = axis.Ref.Maximum - axis.Ref.Minimum + 1
                    axis.Ref.NumRefs = axis.Ref.MajorCount
                    ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
                    ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
                    base = axis.LogBaseId + 2
                    For index = 1 To axis.Ref.MajorCount
                        If index = axis.Ref.MajorCount Then
                            exponent = axis.Ref.Maximum
                        Else
                            exponent = axis.Ref.Maximum - (axis.Ref.MajorCount - index)
                        End If
                        axis.Ref.RefValue(index) = exponent
                        If axis.LogFormat = 0 Then
                            If exponent < 100 * 3 Then
                                label = Trim(base ^ exponent)
                            Else
                                label = StringTable.ReadString(565819)
                            End If
                        Else
                            axis.Ref.Label.Text = exponent.ToString()
                            savedSize = axis.Ref.Label.Font.Size
                            axis.Ref.Label.Font.Size = axis.Ref.Label.Font.Size * 0.5
                            Call ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                            axis.Ref.Label.Font.Size = savedSize
                            If exponentWidth < labelWidth Then exponentWidth = labelWidth

                            label = base.ToString() & StringTable.ReadString(392393) & exponent.ToString()
                        End If
                        axis.Ref.RefLab(index) = label
                    Next index
                End If
                axis.Ref.LabHeight = 0
                axis.Ref.LabWidth = 0
                If axis.LogFormat = 0 Then
                    For index = 1 To axis.Ref.MajorCount
                        axis.Ref.Label.Text = axis.Ref.RefLab(index)
                        ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                        If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                        If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                    Next index
                Else
                    baseValue = axis.LogBaseId + 2
                    axis.Ref.Label.Text = baseValue.ToString
                    Call ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, canvas)
                    axis.Ref.LabWidth = labelWidth + exponentWidth
                    axis.Ref.LabHeight = labelHeight
                End If
                Call AddLogMinorTicks(axis)
        End Select
    End Sub
    ''' <summary>
    ''' Fills RefLab for axes whose Ref.Type is 1, the type LoadAxisParams gives Scale 0. With
    ''' LogFormat 0, MajorCount labels are spaced evenly from Minimum to Maximum and formatted with
    ''' subAxis.Fmt, or with a mask from DecimalsIn and Characters when Fmt is empty. With a
    ''' non-zero LogFormat, each label is the entry-20647 string followed by its exponent. Labels go
    ''' to RefLab(1) onward, and RefValue is only re-dimensioned.
    ''' </summary>
    Public Sub LayoutSubAxisLabels(ByRef axis As LegendStructures.AxisParmsType, ByRef subAxis As LegendStructures.AXSubsType)
        Dim lastIndex As Integer
        Dim exponent As Integer
        Dim label As String
        Dim labelFormat As String
        Dim index As Integer
        Dim value As Double

        If axis.Ref.Type = 1 Then
            ' lastIndex is MajorCount − 1, so MajorCount 0 writes nothing, and with MajorCount 1
            ' the single label takes Minimum; the division by lastIndex is therefore never reached
            ' with 0.
            lastIndex = axis.Ref.MajorCount - 1
            axis.Ref.Label.Text = ""

            If Len(subAxis.Fmt) > 0 Then
                labelFormat = subAxis.Fmt
            Else
                labelFormat = CurveFitting.BuildNumberMask(axis.Ref.DecimalsIn, axis.Ref.Characters, True)
            End If
            axis.Ref.NumRefs = lastIndex + 1
            ReDim axis.Ref.RefLab(axis.Ref.NumRefs)
            ReDim axis.Ref.RefValue(axis.Ref.NumRefs)
            ' Interpolation matches SetRangeTicks: the ends are exact, and inner labels sit at
            ' Minimum + (Maximum − Minimum) × index / lastIndex. For example, Minimum 0, Maximum 1
            ' and MajorCount 5 give 0, 0.25, 0.5, 0.75 and 1.
            For index = 0 To lastIndex
                If axis.LogFormat = 0 Then
                    If index = 0 Then
                        value = axis.Ref.Minimum
                    ElseIf index = lastIndex Then
                        value = axis.Ref.Maximum
                    Else
                        value = axis.Ref.Minimum + (axis.Ref.Maximum - axis.Ref.Minimum) * index / lastIndex
                    End If
                    ' When GlobalSettings.UpdateRetryCount is non-zero, negative values are shown
                    ' without their sign.
                    If GlobalSettings.UpdateRetryCount <> 0 Then value = System.Math.Abs(value)
                    label = Format(value, labelFormat)
                Else
                    ' Exponents count down from Maximum, so the last label has exponent Maximum
                    ' and the first has Maximum − lastIndex.
                    If index = lastIndex Then
                        exponent = axis.Ref.Maximum
                    Else
                        exponent = axis.Ref.Maximum - (lastIndex - index)
                    End If
                    If axis.LogFormat = 0 Then
                        If exponent < 10 * 30 Then
                            label = Trim(10 ^ exponent)
                        Else
                            label = StringTable.ReadString(565819)
                        End If
                    Else
                        label = StringTable.ReadString(20647) & Trim(exponent)
                    End If
                End If
                axis.Ref.Label.Text = label
                axis.Ref.RefLab(index + 1) = label
            Next index
            label = ""
            labelFormat = ""
        End If
    End Sub
    ''' <summary>
    ''' Copies only the placement fields (alignment, margins, shifts and rotation) from source;
    ''' text, font and every other member of target keep their values.
    ''' </summary>
    Public Sub CopyTextLineStyle(ByVal source As LegendStructures.TextLineStructure, ByRef target As LegendStructures.TextLineStructure)
        target.HortAlign = source.HortAlign
        target.VertAlign = source.VertAlign
        target.MarginAbove = source.MarginAbove
        target.MarginBelow = source.MarginBelow
        target.ShiftH = source.ShiftH
        target.ShiftV = source.ShiftV
        target.Rotation = source.Rotation
    End Sub
    ''' <summary>
    ''' Pie-label variant of CopyTextLineStyle that also copies the extra radius and both
    ''' rotation-type fields.
    ''' </summary>
    Public Sub CopyTextPieLineStyle(ByVal source As LegendStructures.TextPieLineStructure, ByRef target As LegendStructures.TextPieLineStructure)
        target.HortAlign = source.HortAlign
        target.VertAlign = source.VertAlign
        target.MarginAbove = source.MarginAbove
        target.MarginBelow = source.MarginBelow
        target.ShiftH = source.ShiftH
        target.ShiftV = source.ShiftV
        target.Rotation = source.Rotation
        target.ExtraRadius = source.ExtraRadius
        target.RotationType = source.RotationType
        target.CustomRotationType = source.CustomRotationType
    End Sub
    Public Sub ResetScatterPlot(ByRef plot As LegendStructures.ScatterPlotType)
    End Sub
    Public Sub ResetScatterPlotIndex(ByRef index As Integer, ByRef plot As LegendStructures.ScatterPlotType)
    End Sub
    ''' <summary>
    ''' Returns one ARGB value for a fill: the solid colour for BrushType 1, a single entry of
    ''' Gradient.Color for BrushType 2, and black otherwise. The entry index comes from Gradient.N:
    ''' 1–2 pick 1, 3–4 pick 2, 5–6 pick 3 and 7–8 pick 4. Other values use N / 2 rounded to an
    ''' Integer with banker's rounding, so 9 picks 4, 11 picks 6 and 0 picks index 0.
    ''' </summary>
    Public Function GetFillArgb(ByRef fill As LegendStructures.FillStructure) As Integer

        Dim colorIndex As Integer
        Dim argb As Integer

        Select Case fill.BrushType
            Case 1
                argb = fill.SolidColor.ToArgb
            Case 2
                Select Case fill.Gradient.N
                    Case 1, 2
                        colorIndex = 1
                    Case 3, 4
                        colorIndex = 2
                    Case 5, 6
                        colorIndex = 3
                    Case 7, 8
                        colorIndex = 4
                    Case Else
                        colorIndex = fill.Gradient.N / 2
                End Select
                argb = fill.Gradient.Color(colorIndex).ToArgb
            Case Else
                argb = Color.Black.ToArgb
        End Select
        GetFillArgb = argb
    End Function

    ''' <summary>
    ''' Color-returning twin of GetFillArgb with the same index rules; keep the two in step when
    ''' changing how the gradient entry is picked.
    ''' </summary>
    Public Function GetFillColor(ByRef fill As LegendStructures.FillStructure) As System.Drawing.Color
        Dim colorIndex As Integer
        Dim result As System.Drawing.Color
        Select Case fill.BrushType
            Case 1
                result = fill.SolidColor
            Case 2
                Select Case fill.Gradient.N
                    Case 1, 2
                        colorIndex = 1
                    Case 3, 4
                        colorIndex = 2
                    Case 5, 6
                        colorIndex = 3
                    Case 7, 8
                        colorIndex = 4
                    Case Else
                        colorIndex = fill.Gradient.N / 2
                End Select
                result = CType(fill.Gradient.Color(colorIndex), Color)
            Case Else
                result = Color.Black
        End Select
        Return result
    End Function
    Public Sub ClearLineParams(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer, ByRef seventh As Integer)

    End Sub
    ''' <summary>
    ''' Multiplies all four coordinates by the fixed factor 0.06111111 and draws with the shared
    ''' Pens.Black; first and second are not read. Pens.Black belongs to the framework and must not
    ''' be disposed, so no Dispose follows.
    ''' </summary>
    Public Sub DrawScaledLine(ByRef canvas As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef first As Integer, ByRef second As Integer)
        Dim scaleValue As Single
        Dim linePen As Pen = System.Drawing.Pens.Black
        scaleValue = 0.06111111F
        canvas.DrawLine(linePen, x1 * scaleValue, y1 * scaleValue, x2 * scaleValue, y2 * scaleValue)
    End Sub
    ''' <summary>
    ''' Draws one line with the caller's pen; the caller keeps ownership of the pen.
    ''' </summary>
    Public Sub DrawPenLine(ByRef canvas As Graphics, ByVal linePen As Pen, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        canvas.DrawLine(linePen, x1, y1, x2, y2)
    End Sub
    ''' <summary>
    ''' Draws a line whose pen is built from a fill brush. Clone() of the fill gets Bounds computed
    ''' from the end points through SpecialFunctions.Add and CountCombinations, with each span
    ''' combined with 1.0 through Add. IsColorBar is switched off, and PlotRenderer3.CreateFillBrush
    ''' turns the clone into the brush. The pen width is Add(lineWidth, 1). The caller's fill is
    ''' passed ByVal, and only the clone is changed.
    ''' </summary>
    Public Sub DrawFilledLine(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal lineWidth As Integer, ByVal fillIndex As Integer, ByVal fill As LegendStructures.FillStructure, ByRef canvas As Graphics)
        Dim maxX As Integer
        Dim maxY As Integer
        Dim minX As Integer
        Dim minY As Integer
        Dim spanX As Single
        Dim spanY As Single
        Dim lineFill As LegendStructures.FillStructure

        lineFill = CType(fill.Clone(), LegendStructures.FillStructure)

        lineFill.IsColorBar = False
        maxX = SpecialFunctions.Add(x1, x2)
        maxY = SpecialFunctions.Add(y1, y2)
        minX = SpecialFunctions.CountCombinations(x1, x2)
        minY = SpecialFunctions.CountCombinations(y1, y2)
        spanY = System.Math.Abs((maxY - minY))
        spanX = System.Math.Abs((maxX - minX))
        lineFill.Bounds.Height = SpecialFunctions.Add(spanY, 1.0F)
        lineFill.Bounds.Width = SpecialFunctions.Add(spanX, 1.0F)
        lineFill.Bounds.X = minX
        lineFill.Bounds.Y = minY
        Dim fillBrush As System.Drawing.Brush = New SolidBrush(Color.Black)
        PlotRenderer3.CreateFillBrush(fillIndex, 1, lineFill, fillBrush)
        Dim linePen As New System.Drawing.Pen(fillBrush, SpecialFunctions.Add(lineWidth, 1))
        canvas.DrawLine(linePen, x1, y1, x2, y2)

        linePen.Dispose()

    End Sub
    ''' <summary>
    ''' Draws one styled line, with symbols, between two points. Type 16 is drawn as style 2 with
    ''' the points as given. For other types, vertical lines are reordered to run from the larger y
    ''' to the smaller, horizontal lines from the smaller x to the larger, and diagonal lines keep
    ''' their order. For example, x1 = x2 = 5, y1 = 10, y2 = 40 is drawn from (5, 40) to (5, 10).
    ''' GeometryMath.ApplySymbolLineStyle prepares the pen from the points before drawing.
    ''' </summary>
    Public Sub DrawLineWithSymbols(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroup As LegendStructures.LineGroupsStructure, ByRef symbolGroup As LegendStructures.SymbolGroupsStructure, ByRef canvas As Graphics)

        Dim styleType As Integer
        Dim points As LegendStructures.LinePointsStructure

        Dim linePen As New System.Drawing.Pen(Drawing.Color.Black, 1)

        Dim width As Single
        Dim height As Single
        Dim startX As Single
        Dim endX As Single
        Dim startY As Single
        Dim endY As Single
        width = System.Math.Abs(x1 - x2)
        height = System.Math.Abs(y1 - y2)

        startX = x1
        endX = x2
        startY = y1
        endY = y2
        styleType = lineType
        If (styleType = 16) Then
            styleType = 2
        Else
            If (x1 = x2) Then
                'Vertical line
                If y1 > y2 Then
                    startY = y1
                    endY = y2
                Else
                    startY = y2
                    endY = y1
                End If
            ElseIf (y1 = y2) Then
                'Horizontal
                If (x1 < x2) Then
                    startX = x1
                    endX = x2
                Else
                    startX = x2
                    endX = x1
                End If
            End If
        End If
        ' Nothing is drawn when any coordinate is negative after the reordering; the pen is still
        ' disposed.
        If startX >= 0 And endX >= 0 And startY >= 0 And endY >= 0 Then
            points.BX1 = startX
            points.BY1 = startY
            points.BX2 = endX
            points.BY2 = endY
            points.X1 = startX
            points.X2 = endX
            points.Y1 = startY
            points.Y2 = endY
            Call GeometryMath.ApplySymbolLineStyle(styleType, lineGroup, points, linePen, symbolGroup)
            ' Anti-aliasing is switched on and left on, so later drawing on the same Graphics is
            ' also anti-aliased.
            canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            canvas.DrawLine(linePen, startX, startY, endX, endY)
        End If
        linePen.Dispose()
    End Sub
    ''' <summary>
    ''' Same ordering, negative-coordinate rule and anti-aliasing as DrawLineWithSymbols, but the
    ''' pen is styled through GeometryMath.ApplyLineStyle without a symbol group.
    ''' </summary>
    Public Sub DrawClippedLine(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroup As LegendStructures.LineGroupsStructure, ByRef canvas As Graphics)
        Dim styleType As Integer
        Dim points As LegendStructures.LinePointsStructure
        Dim linePen As New System.Drawing.Pen(Drawing.Color.Black, 1)
        Dim width As Single
        Dim height As Single
        Dim startX As Single
        Dim endX As Single
        Dim startY As Single
        Dim endY As Single

        width = System.Math.Abs(x1 - x2)
        height = System.Math.Abs(y1 - y2)

        startX = x1
        endX = x2
        startY = y1
        endY = y2
        styleType = lineType
        If (styleType = 16) Then
            styleType = 2
        Else
            If (x1 = x2) Then
                'Vertical line
                If y1 > y2 Then
                    startY = y1
                    endY = y2
                Else
                    startY = y2
                    endY = y1
                End If
            ElseIf (y1 = y2) Then
                'Horizontal
                If (x1 < x2) Then
                    startX = x1
                    endX = x2
                Else
                    startX = x2
                    endX = x1
                End If
            End If
        End If

        If startX >= 0 And endX >= 0 And startY >= 0 And endY >= 0 Then
            points.BX1 = startX
            points.BY1 = startY
            points.BX2 = endX
            points.BY2 = endY


            points.X1 = startX
            points.X2 = endX
            points.Y1 = startY
            points.Y2 = endY

            Call GeometryMath.ApplyLineStyle(styleType, lineGroup, points, linePen)


            canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            canvas.DrawLine(linePen, startX, startY, endX, endY)
        End If
        linePen.Dispose()
    End Sub
    'This procedure will return the opposite arrow to that given to it...
    Public Function SwapLineEndType(ByVal endType As Integer) As Integer
        Dim result As Integer
        ' 0 and 1 swap, as do 3 and 5; every other value, such as 2, comes back unchanged, so
        ' applying the function twice returns the input.
        Select Case endType
            Case 0
                result = 1
            Case 1
                result = 0
            Case 5
                result = 3
            Case 3
                result = 5
            Case Else
                result = endType
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Like DrawLineWithSymbols, but stretches axis-parallel lines by AddToStart and AddToEnd. A
    ''' vertical line runs from its larger y plus AddToStart to its smaller y minus AddToEnd, so y
    ''' 10 to 40 with 3 and 4 becomes 43 to 6. A horizontal line runs from its smaller x minus
    ''' AddToStart to its larger x plus AddToEnd. Diagonal lines are not stretched, and type 16 gets
    ''' no special handling here.
    ''' </summary>
    Public Sub DrawLineWithAddEnds(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal lineGroup As LegendStructures.LineGroupsStructure, ByVal addEnds As LegendStructures.LineAddEndsType, ByVal symbolGroup As LegendStructures.SymbolGroupsStructure, ByRef canvas As Graphics)
        Dim points As LegendStructures.LinePointsStructure


        Dim linePen As System.Drawing.Pen = New System.Drawing.Pen(Drawing.Color.Black, 1)
        Dim width As Single
        Dim height As Single
        Dim startX As Single
        Dim endX As Single
        Dim startY As Single
        Dim endY As Single

        width = System.Math.Abs(x1 - x2)
        height = System.Math.Abs(y1 - y2)

        startX = x1
        endX = x2
        startY = y1
        endY = y2

        If (x1 = x2) Then
            'Vertical line
            If (y1 > y2) Then 'Up
                startY = y1 + addEnds.AddToStart
                endY = y2 - addEnds.AddToEnd
            Else            'Down
                startY = y2 + addEnds.AddToStart
                endY = y1 - addEnds.AddToEnd
            End If
        ElseIf (y1 = y2) Then
            'Horizontal
            If (x1 < x2) Then
                startX = x1 - addEnds.AddToStart
                endX = x2 + addEnds.AddToEnd
            Else
                startX = x2 - addEnds.AddToStart
                endX = x1 + addEnds.AddToEnd
            End If
        End If

        ' The negative check runs after stretching, so extending a line that starts at x 5 by 10
        ' makes startX −5, and the whole line is skipped.
        If startX >= 0 And endX >= 0 And startY >= 0 And endY >= 0 Then
            points.BX1 = startX
            points.BY1 = startY
            points.BX2 = endX
            points.BY2 = endY


            points.X1 = startX
            points.X2 = endX
            points.Y1 = startY
            points.Y2 = endY

            Call GeometryMath.ApplySymbolLineStyle(lineType, lineGroup, points, linePen, symbolGroup)


            canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            canvas.DrawLine(linePen, startX, startY, endX, endY)
        End If
        linePen.Dispose()
    End Sub
    ''' <summary>
    ''' Stretching twin of DrawLineWithAddEnds that styles the pen with GeometryMath.ApplyLineStyle
    ''' and no symbol group.
    ''' </summary>
    Public Sub DrawLineWithAddEndsOnly(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal lineGroup As LegendStructures.LineGroupsStructure, ByVal addEnds As LegendStructures.LineAddEndsType, ByRef canvas As Graphics)
        Dim points As LegendStructures.LinePointsStructure

        Dim linePen As System.Drawing.Pen = New System.Drawing.Pen(Drawing.Color.Black, 1)
        Dim width As Single
        Dim height As Single
        Dim startX As Single
        Dim endX As Single
        Dim startY As Single
        Dim endY As Single


        width = System.Math.Abs(x1 - x2)
        height = System.Math.Abs(y1 - y2)

        startX = x1
        endX = x2
        startY = y1
        endY = y2

        If (x1 = x2) Then
            'Vertical line
            If (y1 > y2) Then 'Up
                startY = y1 + addEnds.AddToStart
                endY = y2 - addEnds.AddToEnd
            Else            'Down
                startY = y2 + addEnds.AddToStart
                endY = y1 - addEnds.AddToEnd
            End If
        ElseIf (y1 = y2) Then
            'Horizontal
            If (x1 < x2) Then
                startX = x1 - addEnds.AddToStart
                endX = x2 + addEnds.AddToEnd
            Else
                startX = x2 - addEnds.AddToStart
                endX = x1 + addEnds.AddToEnd
            End If
        End If

        If startX >= 0 And endX >= 0 And startY >= 0 And endY >= 0 Then
            points.BX1 = startX
            points.BY1 = startY
            points.BX2 = endX
            points.BY2 = endY


            points.X1 = startX
            points.X2 = endX
            points.Y1 = startY
            points.Y2 = endY

            Call GeometryMath.ApplyLineStyle(lineType, lineGroup, points, linePen)


            canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            canvas.DrawLine(linePen, startX, startY, endX, endY)
        End If
        linePen.Dispose()
    End Sub
    ''' <summary>
    ''' Reorders axis-parallel lines like DrawLineWithSymbols, but has no type-16 case and no
    ''' negative-coordinate check, so it always draws; it too leaves anti-aliasing switched on.
    ''' </summary>
    Public Sub DrawPlainLine(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroup As LegendStructures.LineGroupsStructure, ByRef symbolGroup As LegendStructures.SymbolGroupsStructure, ByRef canvas As Graphics)

        Dim points As LegendStructures.LinePointsStructure

        Dim linePen As New System.Drawing.Pen(Drawing.Color.Black, 1)

        Dim width As Single
        Dim height As Single
        Dim startX As Single
        Dim endX As Single
        Dim startY As Single
        Dim endY As Single

        width = System.Math.Abs(x1 - x2)
        height = System.Math.Abs(y1 - y2)

        startX = x1
        endX = x2
        startY = y1
        endY = y2
        If x1 = x2 Then
            If y1 > y2 Then
                startY = y1
                endY = y2
            Else
                startY = y2
                endY = y1
            End If
        ElseIf (y1 = y2) Then
            If (x1 < x2) Then
                startX = x1
                endX = x2
            Else
                startX = x2
                endX = x1
            End If
        End If

        points.BX1 = startX
        points.BY1 = startY
        points.BX2 = endX
        points.BY2 = endY

        points.X1 = startX
        points.X2 = endX
        points.Y1 = startY
        points.Y2 = endY

        Call GeometryMath.ApplySymbolLineStyle(lineType, lineGroup, points, linePen, symbolGroup)


        canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        canvas.DrawLine(linePen, startX, startY, endX, endY)
        linePen.Dispose()
    End Sub
    ''' <summary>
    ''' Fills a round marker whose bounding square has its top-left corner at (x, y) and sides of
    ''' length size; a size of 2 or less fills a square instead. The previous SmoothingMode is saved
    ''' and restored, so unlike the line routines this leaves the canvas as it found it. The brush
    ''' stays owned by the caller.
    ''' </summary>
    Public Sub FillMarker(ByVal x As Integer, ByVal y As Integer, ByVal size As Integer, ByVal fillBrush As Brush, ByRef canvas As Graphics)
        Dim savedMode As Integer
        Dim rightEdge As Integer
        Dim bottomEdge As Integer
        savedMode = canvas.SmoothingMode
        rightEdge = x + size 'xh
        bottomEdge = y + size 'yh
        canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        If size <= 2 Then
            canvas.FillRectangle(fillBrush, x, y, size, size)
        Else
            canvas.FillEllipse(fillBrush, x, y, size, size)
        End If
        canvas.SmoothingMode = savedMode
    End Sub
    Public Sub ClearLabelParams(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef text As String)

    End Sub
    ''' <summary>
    ''' Lays out sub-axis labels for the four scatter axes. Axes 0 and 1 use the format read from
    ''' string entry 119942, and axes 3 and 2 use ProcDataHelpers.GetValueLabelText for subs.HVarNo.
    ''' LayoutSubAxisLabels leaves axes whose Ref.Type is not 1 unchanged.
    ''' </summary>
    Public Sub SetScatterSubAxisFormats(ByRef plot As LegendStructures.ScatterPlotType, ByRef subs As LegendStructures.SPSubsType)
        Dim subAxis As LegendStructures.AXSubsType

        subAxis.Fmt = ProcDataHelpers.GetValueLabelText(subs.VVarNo)
        subAxis.Fmt = StringTable.ReadString(119942)
        LayoutSubAxisLabels(plot.Axis(0), subAxis)
        LayoutSubAxisLabels(plot.Axis(1), subAxis)

        subAxis.Fmt = ProcDataHelpers.GetValueLabelText(subs.HVarNo)
        LayoutSubAxisLabels(plot.Axis(3), subAxis)
        LayoutSubAxisLabels(plot.Axis(2), subAxis)
    End Sub
    Public Sub DrawScatterSubAxes(ByRef canvas As Graphics, ByRef plot As LegendStructures.ScatterPlotType, ByRef subs As LegendStructures.SPSubsType)
    End Sub
    Public Sub ResetPen(ByRef pen As LegendStructures.PenType)
    End Sub
    Public Sub ClearLayoutValues(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer, ByRef seventh As Integer, ByRef eighth As Integer)
    End Sub
    Public Sub ResetControlLayout(ByRef first As Integer, ByRef second As Integer, ByRef target As Control, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer)
    End Sub
    Public Sub FillMarker(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer)
    End Sub
    ''' <summary>
    ''' Fills the rectangle with the framework's shared black brush, which is not disposed here;
    ''' first and second are not read.
    ''' </summary>
    Public Sub FillDefaultRectangle(ByRef canvas As Graphics, ByRef x As Integer, ByRef y As Integer, ByRef width As Integer, ByRef height As Integer, ByRef first As Integer, ByRef second As Integer)
        Dim fillBrush As System.Drawing.Brush = System.Drawing.Brushes.Black
        canvas.FillRectangle(fillBrush, CSng(x), CSng(y), CSng(width), CSng(height))
    End Sub
    Public Sub ResetRectArgs(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer, ByRef seventh As Integer)
    End Sub
    Public Sub ResetTextLabel(ByRef first As Integer, ByRef text As String, ByRef second As Integer)
    End Sub
    ''' <summary>
    ''' Returns value × multiplier shifted by power decimal places, with one multiply or divide by
    ''' 10 per step. For example, 3, 4, −2 gives 12 / 10 / 10 = 0.12, and 3, 4, 2 gives 1200. The
    ''' product is taken in Integer arithmetic before any scaling, so a product outside Integer
    ''' range raises OverflowException. Power 0 returns the product unchanged.
    ''' </summary>
    Public Function ScaleByPowerOfTen(ByVal value As Integer, ByVal multiplier As Integer, ByVal power As Integer) As Double

        Dim result As Double
        Dim index As Integer

        result = value * multiplier
        If power > 0 Then
            For index = 1 To power
                result = result * 10
            Next index
        ElseIf power <> 0 Then
            For index = 1 To -power
                result = result / 10
            Next index
        End If
        ScaleByPowerOfTen = result
    End Function
    ''' <summary>
    ''' Opens the fill dialog through EditFill on a fresh local fill, gives that fill bounds
    ''' matching the plot's RightEdge and Bottom, and switches the canvas to pixel page units.
    ''' </summary>
    Public Sub InitPlotGraphics(ByRef canvas As Graphics, ByRef plot As LegendStructures.ScatterPlotType)

        Dim bounds As System.Drawing.RectangleF
        bounds = New RectangleF(0, 0, plot.Meta.RightEdge, plot.Meta.Bottom)
        Dim plotFill As LegendStructures.FillStructure
        EditFill(plotFill)
        plotFill.Bounds = bounds
        canvas.PageUnit = GraphicsUnit.Pixel
    End Sub
    ''' <summary>
    ''' Creates a Graphics for the main form, takes and returns its device context, and disposes it.
    ''' The HDC must be released before Dispose, because a Graphics holding an HDC accepts no other
    ''' calls until ReleaseHdc. bounds is the plot extent multiplied by
    ''' GlobalSettings.SignificanceLevel.
    ''' </summary>
    Public Sub MeasurePlotSize(ByRef canvas As Graphics, ByRef metaFile As Imaging.Metafile, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols() As LegendStructures.SymType, ByRef font As LegendStructures.FontType, ByRef first As Integer, ByRef text As String)

        Dim bounds As System.Drawing.RectangleF
        Dim screenGraphics As Graphics
        Dim deviceContext As IntPtr
        screenGraphics = AppHost.Forms.GetMainForm().CreateGraphics
        deviceContext = screenGraphics.GetHdc
        bounds = New RectangleF(0, 0, plot.Meta.RightEdge * GlobalSettings.SignificanceLevel, plot.Meta.Bottom * GlobalSettings.SignificanceLevel)

        screenGraphics.ReleaseHdc(deviceContext)
        screenGraphics.Dispose()
    End Sub
    Public Sub ResetPlotSymbols(ByRef first As Integer, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols() As LegendStructures.SymType, ByRef font As LegendStructures.FontType, ByRef second As Integer, ByRef text As String)
    End Sub
    ''' <summary>
    ''' Sets Title1(2)'s colour and font from GlobalSettings, then assigns Title1(2) to Title2(2),
    ''' Title2(3), Title1(3) and the four axis labels. Those assignments must follow the two lines
    ''' that set Title1(2). The legend group count is taken from plot.PD.NumGroups, and only the
    ''' legend's font name is changed.
    ''' </summary>
    Public Sub ApplyPlotTitleDefaults(ByRef plot As LegendStructures.ScatterPlotType)
        ' legend stuff
        plot.Legend.NumGroups = plot.PD.NumGroups
        plot.Labs.Title1(2).Color = GlobalSettings.CharacterWidths(0)
        plot.Labs.Title1(2).Font = GlobalSettings.DefaultFontType
        plot.Labs.Title2(2) = plot.Labs.Title1(2)
        plot.Labs.Title2(3) = plot.Labs.Title1(2)
        plot.Labs.Title1(3) = plot.Labs.Title1(2)
        plot.Axis(3).Label = plot.Labs.Title1(2)
        plot.Axis(2).Label = plot.Labs.Title1(2)
        plot.Axis(0).Label = plot.Labs.Title1(2)
        plot.Axis(1).Label = plot.Labs.Title1(2)
        plot.Legend.Label.Font.FontName = GlobalSettings.DefaultFontType.FontName

    End Sub
    ''' <summary>
    ''' Rotates (x, y) about the origin by angle using GeometryMath.Sine and Cosine: outX = x·cos −
    ''' y·sin and outY = x·sin + y·cos. For example, with sine 1 and cosine 0 the point (3, 4)
    ''' becomes (−4, 3). The results are rounded into the Integer outputs.
    ''' </summary>
    Public Sub RotatePoint(ByVal x As Single, ByVal y As Single, ByVal angle As Integer, ByRef outX As Integer, ByRef outY As Integer)
        Dim sinValue As Double
        sinValue = GeometryMath.Sine(angle)
        Dim cosValue As Double
        cosValue = GeometryMath.Cosine(angle)
        outX = x * cosValue - y * sinValue
        outY = x * sinValue + y * cosValue

    End Sub

    ''' <summary>
    ''' Rounds a range to a step of 1, 2, 5 or 10 times a power of base. The power is base raised to
    ''' the floor of LogBase(range, base), leaving a fraction from 1 up to base. stepType 0 picks
    ''' with cut-offs 1.5, 3 and 7; stepType 1 rounds up with cut-offs 1, 2 and 5. With base 10,
    ''' range 23 gives fraction 2.3, so type 0 returns 20 and type 1 returns 50; range 37 gives 50
    ''' for both. A non-positive range or base, or any other stepType, returns 0.
    ''' </summary>
    Public Function GetNiceStep(ByVal range As Double, ByVal base As Double, ByVal stepType As Integer) As Double
        Dim result As Double
        Dim niceValue As Double
        If (range > 0 And base > 0) Then
            Dim exponent As Integer
            exponent = System.Math.Floor(LogBase(range, base))
            Dim fraction As Double
            Dim power As Double
            power = base ^ exponent
            fraction = range / power
            Select Case stepType
                Case 0
                    If (fraction < 3 / 2) Then
                        niceValue = 1
                    ElseIf fraction < 3 Then
                        niceValue = 2
                    ElseIf fraction < 7 Then
                        niceValue = 5
                    Else
                        niceValue = 10
                    End If
                Case 1
                    If (fraction <= 1) Then
                        niceValue = 1
                    ElseIf (fraction <= 2) Then
                        niceValue = 2
                    ElseIf (fraction <= 5) Then
                        niceValue = 5
                    Else
                        niceValue = 10
                    End If
            End Select

            result = niceValue * power
        Else
            result = 0
        End If
        Return result
    End Function
    ''' <summary>
    ''' Sets the legend length from the longest text among the legend label and the group symbols 1
    ''' through NumGroups, capped at 6 characters, as (length + 2) × font size × 39. For example, a
    ''' longest text of 10 characters at size 9 is capped to 6 and gives 8 × 9 × 39 = 2808. Nothing
    ''' changes when GlobalSettings.UpdateRetryCount is non-zero or there are no groups.
    ''' </summary>
    Public Sub ComputeLegendLength(ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols() As LegendStructures.SymType)
        Dim groupIndex As Integer
        If GlobalSettings.UpdateRetryCount = 0 Then
            If plot.Legend.NumGroups > 0 Then
                plot.Meta.LegendLength = Len(plot.Legend.Label.Text)
                For groupIndex = 1 To plot.Legend.NumGroups
                    If plot.Meta.LegendLength < Len(symbols(groupIndex).Text) Then plot.Meta.LegendLength = Len(symbols(groupIndex).Text)
                Next groupIndex
                If plot.Meta.LegendLength > 6 Then plot.Meta.LegendLength = 6

                plot.Meta.LegendLength = (plot.Meta.LegendLength + 2) * plot.Legend.Label.Font.Size * 39
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a random-access file at the path combined from string entries 566682 and 566689, and
    ''' returns both the path and the number from FreeFile; the caller must close that file number.
    ''' </summary>
    Public Sub OpenDataFile(ByRef fileName As String, ByRef fileNumber As Integer)
        fileName = PathHelper.CombinePath(StringTable.ReadString(566682), StringTable.ReadString(566689))
        fileNumber = FreeFile()
        FileOpen(fileNumber, fileName, OpenMode.Random, OpenAccess.Default, OpenShare.Default)
    End Sub
    ''' <summary>
    ''' Appends item to a 1-based list when it is not empty; an empty string, or Nothing, which
    ''' compares equal to an empty string, changes nothing. The first append (count 0) resets items
    ''' to a single slot, dropping whatever was in it, and later appends grow the array to 0 To
    ''' count. For example, starting from count 0, adding "a" then "b" gives items(1) = "a",
    ''' items(2) = "b" and count 2, with items(0) unused.
    ''' </summary>
    Public Sub AppendNonEmpty(ByRef count As Integer, ByRef item As String, ByRef items() As String)
        If (item > "") Then
            If count = 0 Then ReDim items(0)
            count = count + 1
            If (count > UBound(items)) Then
                Dim lowerBound As Integer = LBound(items)
                ReDim Preserve items(0 To count)
            End If
            items(count) = item
        End If
    End Sub
    Public Sub ResetPointApi(ByRef first As Integer, ByRef points() As LegendStructures.PointApiType, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer)
    End Sub
    Public Sub ClearRectValues(ByRef first As Integer, ByRef second As Integer, ByRef third As Integer, ByRef fourth As Integer, ByRef fifth As Integer, ByRef sixth As Integer, ByRef seventh As Integer)
    End Sub
End Module
End Namespace
