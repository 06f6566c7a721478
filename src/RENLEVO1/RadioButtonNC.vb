Namespace RENLEVO1
    ''' <summary>A plain radio button of the dialogs.</summary>
    Public Class RadioButtonNC
        Inherits RadioButton
    End Class
End Namespace
