Namespace RenlevoControls
    ''' <summary>A flat button drawn green with white text.</summary>
    Public Class ButtonGreen
        Inherits Button

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            BackColor = Color.FromArgb(70, 160, 70)
            ForeColor = Color.White
        End Sub
    End Class
End Namespace
