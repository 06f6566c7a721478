Namespace RENLEVO1
    Public Class RadioButtonNC
        Inherits RadioButton
    End Class
End Namespace
