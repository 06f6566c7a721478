Namespace RENLEVO1
    ''' <summary>A plain label of the dialogs.</summary>
    Public Class LabelNC
        Inherits Label
    End Class
End Namespace
