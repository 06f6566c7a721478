Namespace RENLEVO1
    Public Class PictureBoxNC
        Inherits PictureBox
    End Class
End Namespace
