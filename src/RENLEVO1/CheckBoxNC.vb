Namespace RENLEVO1
    ''' <summary>A plain check box of the dialogs.</summary>
    Public Class CheckBoxNC
        Inherits CheckBox
    End Class
End Namespace
