Namespace RENLEVO1
    ''' <summary>A plain combo box of the dialogs.</summary>
    Public Class ComboBoxNC
        Inherits ComboBox
    End Class
End Namespace
