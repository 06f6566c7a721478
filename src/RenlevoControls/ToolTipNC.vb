Namespace RENLEVO1
    Public Class ToolTipNC
        Inherits ToolTip
    End Class
End Namespace
