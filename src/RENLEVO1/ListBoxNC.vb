Namespace RENLEVO1
    ''' <summary>A plain list box of the dialogs.</summary>
    Public Class ListBoxNC
        Inherits ListBox
    End Class
End Namespace
