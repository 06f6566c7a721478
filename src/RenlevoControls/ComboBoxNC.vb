Namespace RENLEVO1
    Public Class ComboBoxNC
        Inherits ComboBox
    End Class
End Namespace
