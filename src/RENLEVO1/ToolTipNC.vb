Namespace RENLEVO1
    ''' <summary>The tool tip of the dialogs.</summary>
    Public Class ToolTipNC
        Inherits ToolTip
    End Class
End Namespace
