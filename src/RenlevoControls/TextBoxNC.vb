Namespace RENLEVO1
    ''' <summary>A plain text box of the dialogs.</summary>
    Public Class TextBoxNC
        Inherits TextBox
    End Class
End Namespace
