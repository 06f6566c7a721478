Namespace RENLEVO1
    Public Class TabControlNC
        Inherits TabControl
    End Class
End Namespace
