Namespace Reporting
''' <summary>Background images for the panels of the main windows.</summary>
Module ControlPainter

    ''' <summary>
    ''' Returns a background of the control's size in its own back colour. The artwork of the
    ''' styles is not among the program's files, so every style gets this plain background.
    ''' </summary>
    Public Function CreateBackground(ByVal target As Control, ByVal style As Integer) As Image
        Dim picture As New Bitmap(Math.Max(1, target.Width), Math.Max(1, target.Height))
        Using g As Graphics = Graphics.FromImage(picture)
            g.Clear(target.BackColor)
        End Using
        Return picture
    End Function

End Module
End Namespace
