Namespace RENLEVO1
    ''' <summary>A plain tab control of the dialogs.</summary>
    Public Class TabControlNC
        Inherits TabControl
    End Class
End Namespace
