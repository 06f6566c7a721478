Namespace RenlevoControls
    ''' <summary>A flat button drawn red with white text.</summary>
    Public Class ButtonRed
        Inherits Button

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            BackColor = Color.FromArgb(220, 70, 60)
            ForeColor = Color.White
        End Sub
    End Class
End Namespace
