Namespace RENLEVO1
    Public Class LabelNC
        Inherits Label
    End Class
End Namespace
