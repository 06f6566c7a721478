' Declares plain value-type records that carry statistical results for reporting: ConLimType holds
' a value with its lower and upper confidence limits and standard error, EquivTestType wraps one
' ConLimType with equivalence-test p-values, bounds and decisions, and TestResults gathers several
' of these together with ModelCore intervals and chi-square results. Only ConLimType and
' EquivTestType implement ICloneable, and EquivTestType.Clone relies on ConLimType.Clone for its
' nested interval. There is no shared state and no required call order.
Namespace Reporting
Module EstimateTypes
''' <summary>
''' Names is an array, so copying a PageRecord copies only the array reference, and both copies then
''' see the same elements.
''' </summary>
Public Structure PageRecord
    Dim Names() As String
End Structure

<Serializable()>
Structure ConLimType
    Implements ICloneable
    Dim Value As Double
    Dim Lower As Double
    Dim Upper As Double
    Dim SE As Double      'the standard error that was used to calculate the confidence limits.
    ''' <summary>
    ''' Builds a fresh structure from the four Doubles and returns it boxed as Object, so callers
    ''' must convert the result back to ConLimType.
    ''' </summary>
    Function Clone() As Object Implements ICloneable.Clone
        Dim new1 As ConLimType
        new1.Lower = Lower
        new1.Value = Value
        new1.Upper = Upper
        new1.SE = SE
        Return new1
    End Function
End Structure

''' <summary>
''' Serializable here works because its nested CI field is a ConLimType, which is also marked
''' Serializable.
''' </summary>
<Serializable()>
Structure EquivTestType
    Implements ICloneable
    'Equivalence test stuff
    Dim Alpha As Double
    Dim CI As ConLimType 'Confidence interval
    Dim Decision As String
    Dim Decision1 As String
    Dim Decision2 As String
    Dim LowBound As Double
    Dim MinBound As Double
    Dim PValue As Double
    Dim PValue1 As Double
    Dim PValue2 As Double
    Dim UpBound As Double
    Dim Z As Double
    ''' <summary>
    ''' Friend limits direct calls to this assembly, but the method is still reachable through
    ''' ICloneable. The boxed result of CI.Clone is unboxed into ConLimType on assignment. Strings
    ''' are copied by reference, which cannot alias changes because .NET strings are immutable.
    ''' </summary>
    Friend Function Clone() As Object Implements ICloneable.Clone
        Dim new1 As New EquivTestType
        new1.Alpha = Alpha
        new1.CI = CI.Clone()
        new1.Decision = Decision
        new1.Decision1 = Decision1
        new1.Decision2 = Decision2
        new1.LowBound = LowBound
        new1.MinBound = MinBound
        new1.PValue = PValue
        new1.PValue1 = PValue1
        new1.PValue2 = PValue2
        new1.UpBound = UpBound
        new1.Z = Z
        Return new1
    End Function
End Structure


''' <summary>
''' Has no Clone, but every nested EquivTestType, ConLimType and ModelCore field is a structure, so
''' a plain assignment already copies them by value.
''' </summary>
Public Structure TestResults

    Dim Tolerance As Double

    Dim Estimate As Double
    Dim Label As String
    Dim EstimateInterval As ModelCore
    Dim DifferenceInterval As ModelCore
    Dim Decision3 As String
    Dim ResultText As String

    Dim Conclusion As String
    Dim EquivalenceTest As EquivTestType
    Dim AlternativeEquivalenceTest As EquivTestType
    Dim PowerValue As Double
    Dim Method As String
    Dim LowerTest As EquivTestType
    Dim UpperTest As EquivTestType

    Dim Threshold As Double
    Dim Note As String
    Dim LowerInterval As ConLimType
    Dim UpperInterval As ConLimType


    Dim ChiSquareTest As Chi2TestType
    Dim LowerLimit As ConLimType
    Dim UpperLimit As ConLimType
    Dim AlternativeChiSquareTest As Chi2TestType

    Dim SampleSize As Integer
    Dim Title As String
    Dim GroupCount As Integer
    Dim Footer As String

End Structure

''' <summary>
''' Every ModelCore field appears here with the same name and type, but there is no conversion
''' between the two structures, so moving data across needs field-by-field assignment.
''' </summary>
Public Structure ModelParameters

    Dim InterceptBand As ConLimType
    Dim SlopeBand As ConLimType
    Dim Intercept As Double

    Dim Mean As Double
    Dim StdDev As Double
    Dim Minimum As Double
    Dim Maximum As Double
    Dim Variance As Double
    Dim Skewness As Double
    Dim Kurtosis As Double
    Dim Bias As Double
    Dim Weight As Double
    Dim Offset As Double
    Dim Scale As Double
    Dim LowerBand As ConLimType
    Dim UpperBand As ConLimType
    Dim Count As Integer
    Dim Iterations As Integer
    Dim LeftBand As ConLimType
    Dim RightBand As ConLimType
    Dim Seed As Integer
    Dim Gain As Double
    Dim Loss As Double
    Dim Drift As Double
    Dim Shift As Double
    Dim Slope As Double
    Dim MeanInterval As ConLimType
    Dim SlopeInterval As ConLimType
    Dim InterceptInterval As ConLimType
    Dim ResidualInterval As ConLimType
    Dim TrendInterval As ConLimType
    Dim CurveInterval As ConLimType
    Dim Rate As Double
    Dim Ratio As Double
    Dim Momentum As Double
    Dim Sigma As Double
    Dim Tau As Double
    Dim Lambda As Double
    Dim MinInterval As ConLimType
    Dim MaxInterval As ConLimType
    Dim FirstInterval As ConLimType
    Dim SecondInterval As ConLimType
    Dim Beta As Double
    Dim Delta As Double
    Dim Epsilon As Double
    Dim Zeta As Double
    Dim Eta As Double
End Structure


Public Structure ModelCore
    Dim Mean As Double
    Dim StdDev As Double
    Dim Minimum As Double
    Dim Maximum As Double
    Dim TrendInterval As ConLimType
    Dim CurveInterval As ConLimType
    Dim Variance As Double
    Dim Bias As Double
    Dim Weight As Double
    Dim Offset As Double
    Dim Scale As Double
    Dim UpperBand As ConLimType
    Dim LeftBand As ConLimType
    Dim Gain As Double
    Dim Loss As Double
    Dim Drift As Double
    Dim Shift As Double
    Dim Slope As Double
    Dim Intercept As Double
    Dim Rate As Double
    Dim Ratio As Double
    Dim Momentum As Double
    Dim Sigma As Double
    Dim Tau As Double
    Dim Lambda As Double
    Dim FirstInterval As ConLimType
    Dim SecondInterval As ConLimType
    Dim Delta As Double
    Dim Epsilon As Double
    Dim Zeta As Double
    Dim Eta As Double
End Structure


Public Structure ProcedureItem
    Dim Rows As Integer
    Dim Columns As Integer
    Dim Levels As Integer
    Dim Description As String
    ''' <summary>
    ''' Blocks stays Nothing until it is sized, and copies of a ProcedureItem share the same array.
    ''' </summary>
    Dim Blocks() As Integer
End Structure


End Module
End Namespace
