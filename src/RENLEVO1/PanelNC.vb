Namespace RENLEVO1
    ''' <summary>A plain panel of the dialogs.</summary>
    Public Class PanelNC
        Inherits Panel
    End Class
End Namespace
