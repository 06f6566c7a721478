Namespace RenlevoControls
    ''' <summary>A plain split container of the dialogs.</summary>
    Public Class SplitContainerNC
        Inherits SplitContainer
    End Class
End Namespace
