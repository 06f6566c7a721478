' Stand-in for the parts of Extreme Optimization's Extreme.Mathematics.Optimization namespace that
' describe a mathematical program (the enumerations, LinearProgramVariable, LinearConstraint),
' written from how the optimisation procedures (LP11Code, MILPcode, QPcode, TransAlgCode,
' AssignmentCode) build their programs.

Namespace Extreme.Mathematics.Optimization

    ''' <summary>Whether a program's objective is minimised or maximised.</summary>
    Public Enum ExtremumType
        Minimum = 0
        Maximum = 1
    End Enum

    ''' <summary>
    ''' The relation of a linear constraint. The procedures read value 2 as an equality: the
    ''' transportation and assignment procedures pass CType(2, ConstraintType) for their balance rows.
    ''' </summary>
    Public Enum ConstraintType
        LessThanOrEqual = 1
        Equal = 2
        GreaterThanOrEqual = 3
    End Enum

    ''' <summary>
    ''' How a solve ended. The procedures keep it as an integer and give 1, 2, 4 and 5 a text each
    ''' (the transportation and assignment procedures give 3 the text of 1); any other value,
    ''' such as NoResult or Failed, has a last text.
    ''' </summary>
    Public Enum AlgorithmStatus
        NoResult = 0
        Converged = 1
        IterationLimitExceeded = 2
        Infeasible = 4
        Unbounded = 5
        Failed = 6
    End Enum

    ''' <summary>The kind of values a decision variable may take.</summary>
    Friend Enum VariableKind
        Continuous = 0
        [Integer] = 1
        Binary = 2
    End Enum

    ''' <summary>A decision variable of a linear, integer or quadratic program.</summary>
    Public Class LinearProgramVariable

        Friend Sub New(name As String, cost As Double, lowerBound As Double, upperBound As Double, kind As VariableKind)
            Me.Name = name
            Me.Cost = cost
            Me.LowerBound = lowerBound
            Me.UpperBound = upperBound
            Me.Kind = kind
        End Sub

        Friend ReadOnly Property Name As String
        ''' <summary>Coefficient of the variable in the linear part of the objective.</summary>
        Friend ReadOnly Property Cost As Double
        Friend ReadOnly Property LowerBound As Double
        Friend ReadOnly Property UpperBound As Double
        Friend ReadOnly Property Kind As VariableKind

    End Class

    ''' <summary>A linear constraint: coefficients times the variables, a relation, a right-hand side.</summary>
    Public Class LinearConstraint

        Friend Sub New(name As String, coefficients As Double(), type As ConstraintType, rightHandSide As Double)
            Me.Name = name
            Me.Coefficients = coefficients
            Me.ConstraintType = type
            Me.RightHandSide = rightHandSide
        End Sub

        Friend ReadOnly Property Name As String
        Friend ReadOnly Property Coefficients As Double()
        Friend ReadOnly Property ConstraintType As ConstraintType
        Friend ReadOnly Property RightHandSide As Double

    End Class

End Namespace
