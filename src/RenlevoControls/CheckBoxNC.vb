Namespace RENLEVO1
    Public Class CheckBoxNC
        Inherits CheckBox
    End Class
End Namespace
