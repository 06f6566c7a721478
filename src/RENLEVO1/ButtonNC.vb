Namespace RENLEVO1
    ''' <summary>The plain push button of the dialogs.</summary>
    Public Class ButtonNC
        Inherits Button
    End Class
End Namespace
