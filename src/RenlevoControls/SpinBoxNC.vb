Namespace RENLEVO1
    Public Class SpinBoxNC
        Inherits NumericUpDown
    End Class
End Namespace
