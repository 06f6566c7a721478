' Runs one-sided and two-sided normal-approximation equivalence tests on a single EquivTestType
' record and writes the results back into it. Each routine first checks that the record's standard
' error is positive. If it is, it fills in the Z-based confidence limits and the upper-tail
' p-values, then compares the p-value with alpha to pick a decision string. If it is not, every
' output field is set to -1.7E+308 and the decision is blanked. The "WithMessage" variants build
' the passing decision from TestName, while the "WithResources" variants take both decisions from
' StringTable.
Namespace Reporting
Module EquivalenceDecisions
    ''' <summary>
    ''' Two one-sided tests on one record: the test against LowBound and the test against UpBound
    ''' each get an upper-tail normal p-value, and equivalence passes only when the larger of the
    ''' two is below alpha. Only TestType is written; alpha and TestName are only read.
    ''' </summary>
    Public Sub EvaluateTwoSidedWithMessage(ByRef TestType As EstimateTypes.EquivTestType, _
                             ByRef alpha As Double, _
                             ByRef TestName As String)
        Dim se As Double = TestType.CI.SE
        If se > 0 Then
            ' Example: Value 0.1, LowBound -0.5, UpBound 0.5 and SE 0.2 give t1 = 3.0 and t2 =
            ' 2.0, so PValue1 ≈ 0.00135 and PValue2 ≈ 0.0228.
            Dim t1 As Double = (TestType.CI.Value - TestType.LowBound) / se
            Dim t2 As Double = (-TestType.CI.Value + TestType.UpBound) / se
            ' With Z = 1.645, the values from the example above give limits 0.1 ± 0.329, which is
            ' -0.229 to 0.429.
            TestType.CI.Lower = TestType.CI.Value - TestType.Z * se
            TestType.CI.Upper = TestType.CI.Value + TestType.Z * se
            TestType.PValue1 = 1.0# - DistributionFunctions.NormalCdf(t1)
            TestType.PValue2 = 1.0# - DistributionFunctions.NormalCdf(t2)
            ' Taking the maximum means both bounds must be rejected together: in the example,
            ' 0.0228 < 0.05 passes, but if either tail reached alpha the test would fail.
            TestType.PValue = SpecialFunctions.MaxOf(TestType.PValue1, TestType.PValue2)
            If TestType.PValue < alpha Then
                ' The & operator converts the Double UpBound to text and appends it to the
                ' caller-supplied TestName.
                TestType.Decision = TestName & TestType.UpBound
            Else
                TestType.Decision = StringTable.ReadString(1049901)
            End If
        Else
            ' A non-positive SE would make t1 and t2 undefined, so every numeric output gets the
            ' same sentinel and the decision is set to an empty string.
            TestType.CI.Lower = -1.7E+308
            TestType.CI.Upper = -1.7E+308
            TestType.PValue1 = -1.7E+308
            TestType.PValue2 = -1.7E+308
            TestType.PValue = -1.7E+308
            TestType.Decision = ""
        End If
    End Sub

    ''' <summary>
    ''' Same arithmetic as EvaluateTwoSidedWithMessage, but both the pass and fail decisions are
    ''' read from StringTable by fixed ids, and TestName is never read.
    ''' </summary>
    Public Sub EvaluateTwoSidedWithResources(ByRef TestType As EstimateTypes.EquivTestType, _
                             ByRef alpha As Double, _
                             ByRef TestName As String)
        Dim se As Double = TestType.CI.SE
        If se > 0 Then
            Dim t1 As Double = (TestType.CI.Value - TestType.LowBound) / se
            Dim t2 As Double = (-TestType.CI.Value + TestType.UpBound) / se
            TestType.CI.Lower = TestType.CI.Value - TestType.Z * se
            TestType.CI.Upper = TestType.CI.Value + TestType.Z * se
            TestType.PValue1 = 1.0# - DistributionFunctions.NormalCdf(t1)
            TestType.PValue2 = 1.0# - DistributionFunctions.NormalCdf(t2)
            TestType.PValue = SpecialFunctions.MaxOf(TestType.PValue1, TestType.PValue2)
            If TestType.PValue < alpha Then
                TestType.Decision = StringTable.ReadString(822485)
            Else
                TestType.Decision = StringTable.ReadString(1101322)
            End If
        Else
            TestType.CI.Lower = -1.7E+308
            TestType.CI.Upper = -1.7E+308
            TestType.PValue1 = -1.7E+308
            TestType.PValue2 = -1.7E+308
            TestType.PValue = -1.7E+308
            TestType.Decision = ""
        End If
    End Sub

    ''' <summary>
    ''' One-sided version: only the LowBound test is run, so PValue equals PValue1. When SE &gt; 0,
    ''' CI.Upper and PValue2 keep whatever values the caller's record already held; only the SE ≤ 0
    ''' branch overwrites them.
    ''' </summary>
    Public Sub EvaluateOneSidedWithMessage(ByRef TestType As EstimateTypes.EquivTestType, _
                             ByRef alpha As Double, _
                             ByRef TestName As String)
        Dim se As Double = TestType.CI.SE
        If se > 0 Then
            Dim t1 As Double = (TestType.CI.Value - TestType.LowBound) / se
            TestType.CI.Lower = TestType.CI.Value - TestType.Z * se
            TestType.PValue1 = 1.0# - DistributionFunctions.NormalCdf(t1)
            TestType.PValue = TestType.PValue1
            If TestType.PValue < alpha Then
                TestType.Decision = TestName & TestType.UpBound
            Else
                TestType.Decision = StringTable.ReadString(1049901)
            End If
        Else
            TestType.CI.Lower = -1.7E+308
            TestType.CI.Upper = -1.7E+308
            TestType.PValue1 = -1.7E+308
            TestType.PValue2 = -1.7E+308
            TestType.PValue = -1.7E+308
            TestType.Decision = ""
        End If
    End Sub

    ''' <summary>
    ''' Same as EvaluateOneSidedWithMessage, except that both decisions come from StringTable and
    ''' TestName is never read.
    ''' </summary>
    Public Sub EvaluateOneSidedWithResources(ByRef TestType As EstimateTypes.EquivTestType, _
                             ByRef alpha As Double, _
                             ByRef TestName As String)
        Dim se As Double = TestType.CI.SE
        If se > 0 Then
            Dim t1 As Double = (TestType.CI.Value - TestType.LowBound) / se
            TestType.CI.Lower = TestType.CI.Value - TestType.Z * se
            TestType.PValue1 = 1.0# - DistributionFunctions.NormalCdf(t1)
            TestType.PValue = TestType.PValue1
            If TestType.PValue < alpha Then
                TestType.Decision = StringTable.ReadString(822485)
            Else
                TestType.Decision = StringTable.ReadString(1101322)
            End If
        Else
            TestType.CI.Lower = -1.7E+308
            TestType.CI.Upper = -1.7E+308
            TestType.PValue1 = -1.7E+308
            TestType.PValue2 = -1.7E+308
            TestType.PValue = -1.7E+308
            TestType.Decision = ""
        End If
    End Sub

End Module
End Namespace
