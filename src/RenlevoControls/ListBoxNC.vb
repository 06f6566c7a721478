Namespace RENLEVO1
    Public Class ListBoxNC
        Inherits ListBox
    End Class
End Namespace
