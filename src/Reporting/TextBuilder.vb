Namespace Reporting
''' <summary>
''' The random number generator of the simulations, bootstraps and random fills, and the seed
''' that starts it. A seed of 0 asks for one made from the clock; the seed used is handed back,
''' flagged as generated, so a run can be repeated. Many names below are the callers' own names
''' for the seed set-up.
''' </summary>
Module TextBuilder

    Private _random As New Random()

    ''' <summary>
    ''' Starts the generator from seed. A seed of 0 is replaced by one made from the clock and
    ''' seedWasGenerated is set; any other whole seed from 1 to 2147483647 is used as it is. Any
    ''' other seed leaves the generator alone and puts a message in errorText.
    ''' </summary>
    Public Sub InitializeRandom(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        errorText = ""
        If seed = 0 Then
            seed = CDbl((Environment.TickCount And Integer.MaxValue) Mod 1000000 + 1)
            seedWasGenerated = True
        ElseIf seed < 0 OrElse seed > Integer.MaxValue OrElse seed <> System.Math.Floor(seed) Then
            errorText = "The random seed must be a whole number from 0 to 2147483647."
            Exit Sub
        Else
            seedWasGenerated = False
        End If
        _random = New Random(CInt(seed))
    End Sub

    Public Sub SetSeed(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    ''' <summary>Starts the generator from seed, or from the clock when seed is 0 or out of range.</summary>
    Public Sub SetSeed(ByVal seed As Double)
        If seed <= 0 OrElse seed > Integer.MaxValue Then
            _random = New Random()
        Else
            _random = New Random(CInt(System.Math.Floor(seed)))
        End If
    End Sub

    Public Sub Reset(ByVal seed As Single)
        SetSeed(seed)
    End Sub

    Public Sub Initialize(ByVal seed As Single)
        SetSeed(seed)
    End Sub

    ''' <summary>Starts the generator from the seed a panel value holds.</summary>
    Public Sub ParseOption(ByVal value As Object, ByRef seedWasGenerated As Object)
        Dim seed As Double = SpecialFunctions.ToDouble2(value)
        Dim errorText As String = ""
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    ''' <summary>The seed line of a report: label and seed.</summary>
    Public Function FormatSeed(ByVal seed As Double, ByVal seedWasGenerated As Object, ByVal label As String) As String
        Return label & CStr(CLng(seed))
    End Function

    ''' <summary>A uniform random number in [0, 1).</summary>
    Public Function NextUniform() As Double
        Return _random.NextDouble()
    End Function

    Public Function NextDouble() As Double
        Return _random.NextDouble()
    End Function

    ''' <summary>A random whole number from 0 to 2147483646.</summary>
    Public Function NextValue() As Double
        Return _random.Next()
    End Function

    ''' <summary>A random whole number from low to high, both included.</summary>
    Public Function NextInteger(ByVal low As Integer, ByVal high As Integer) As Integer
        If high < low Then Return low
        Return _random.Next(low, high + 1)
    End Function

    Public Function RandomBetween(ByVal low As Integer, ByVal high As Integer) As Integer
        Return NextInteger(low, high)
    End Function

    Public Function GetRandomNumber() As Double
        Return _random.NextDouble()
    End Function

    Public Function GetRandomIntegers(ByVal low As Integer, ByVal high As Integer) As Integer
        Return NextInteger(low, high)
    End Function

    ''' <summary>True when alpha lies strictly between 0 and 1; otherwise False, with a message.</summary>
    Public Function ConvertAlpha3(ByVal alpha As Double, ByRef errorText As String) As Boolean
        If alpha > 0 AndAlso alpha < 1 Then Return True
        errorText = "The significance level must lie between 0 and 1."
        Return False
    End Function

#Region "Seed set-up under the callers' names"

    Public Sub CheckVariance(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckValue(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateVariance(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateValue(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateProportion(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckScaleValue(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateLimit(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateProbability(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateConstant(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckAlphaLevel(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckEq1b(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateEstimate(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub EvaluateExpression(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub GSAuto(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckExportScale(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub Timer_Design(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ReadLamda(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateSeed(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidatePowerInput(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckNumber(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateMaximum(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateCustomInput(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckLookValue(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateSampleSize(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckRange(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckLevel(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub NominalLevelAtZeroStage1(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    ''' <summary>Takes stepSize as the step of the numerical derivatives; it must be above 0.</summary>
    Public Sub SetStepDiff(ByVal stepSize As Double, ByRef stepDiff As Object, ByRef errorText As String)
        errorText = ""
        If stepSize <= 0 Then
            errorText = "The step size must be greater than 0."
        Else
            stepDiff = stepSize
        End If
    End Sub

    Public Sub CheckPercentage(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub ValidateAlpha(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub CheckBounds(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

    Public Sub LocateVariable(ByRef seed As Double, ByRef seedWasGenerated As Object, ByRef errorText As String)
        InitializeRandom(seed, seedWasGenerated, errorText)
    End Sub

#End Region

End Module
End Namespace
