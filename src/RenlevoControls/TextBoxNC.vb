Namespace RENLEVO1
    Public Class TextBoxNC
        Inherits TextBox
    End Class
End Namespace
