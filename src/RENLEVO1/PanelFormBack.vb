Namespace RENLEVO1
    ''' <summary>The panel that fills a dialog behind its other controls.</summary>
    Public Class PanelFormBack
        Inherits Panel
    End Class
End Namespace
