Namespace RenlevoControls
    Public Class SplitContainerNC
        Inherits SplitContainer
    End Class
End Namespace
