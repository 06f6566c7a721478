Namespace RENLEVO1
    Public Class PanelNC
        Inherits Panel
    End Class
End Namespace
