' Stand-in for the vector type of Extreme Optimization's Extreme.Mathematics namespace, written
' from how the optimisation procedures use it: Vector.Create turns a coefficient array into a
' vector that AddLinearConstraint reads, and Solve hands its solution back as a vector whose
' values the callers copy out as a Double array.

Namespace Extreme.Mathematics

    ''' <summary>Makes vectors.</summary>
    Public NotInheritable Class Vector

        Private Sub New()
        End Sub

        ''' <summary>A vector holding a copy of the given values.</summary>
        Public Shared Function Create(Of T)(values As T()) As Vector(Of T)
            Return New Vector(Of T)(values)
        End Function

    End Class

    ''' <summary>A fixed-length vector of values.</summary>
    Public Class Vector(Of T)

        Private ReadOnly _values As T()

        Friend Sub New(values As T())
            _values = If(values Is Nothing, New T() {}, CType(values.Clone(), T()))
        End Sub

        ''' <summary>A copy of the values as an array.</summary>
        Public Function ToArray() As T()
            Return CType(_values.Clone(), T())
        End Function

    End Class

End Namespace
