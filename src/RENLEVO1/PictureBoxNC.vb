Namespace RENLEVO1
    ''' <summary>A plain picture box of the dialogs.</summary>
    Public Class PictureBoxNC
        Inherits PictureBox
    End Class
End Namespace
