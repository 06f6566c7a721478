Namespace RENLEVO1
    ''' <summary>A spin box whose Value is kept within Minimum and Maximum: a value outside is set to the nearer bound.</summary>
    Public Class SpinBoxNC
        Inherits NumericUpDown

        Public Shadows Property Value As Decimal
            Get
                Return MyBase.Value
            End Get
            Set(ByVal value As Decimal)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property
    End Class
End Namespace
