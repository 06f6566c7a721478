Namespace RENLEVO1
    Public Class PanelFormBack
        Inherits Panel
    End Class
End Namespace
