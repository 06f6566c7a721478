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
        Implements IEnumerable(Of T)

        Private ReadOnly _values As T()

        Public Sub New(values As T())
            _values = If(values Is Nothing, New T() {}, CType(values.Clone(), T()))
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return _values.Length
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _values.Length
            End Get
        End Property

        Default Public Property Item(index As Integer) As T
            Get
                Return _values(index)
            End Get
            Set(value As T)
                _values(index) = value
            End Set
        End Property

        ''' <summary>A copy of the values as an array.</summary>
        Public Function ToArray() As T()
            Return CType(_values.Clone(), T())
        End Function

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return CType(_values, IEnumerable(Of T)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _values.GetEnumerator()
        End Function

        Public Overrides Function ToString() As String
            Return "[" & String.Join(", ", _values) & "]"
        End Function

    End Class

End Namespace
