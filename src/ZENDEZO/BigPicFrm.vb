Namespace ZENDEZO
''' <summary>
''' Shows one image of an output document enlarged. The output window sets FileName, puts the
''' image into PicBox1, keeps the image's slot number in PicBox1.Tag and marks that slot taken in
''' GlobalSettings.SelectedFlags; closing the window frees the slot again.
''' </summary>
Public NotInheritable Class BigPicFrm

    ''' <summary>The file the shown image was read from.</summary>
    Public FileName As String = ""

    ''' <summary>
    ''' Sizes the window so that the image fits at its own size, but no larger than the screen's
    ''' working area.
    ''' </summary>
    Public Sub HeightandWidth()
        Dim picture As System.Drawing.Image = PicBox1.BackgroundImage
        If picture Is Nothing Then
            Exit Sub
        End If
        Dim area As System.Drawing.Rectangle = System.Windows.Forms.Screen.FromControl(Me).WorkingArea
        Dim extraWidth As Integer = Width - ClientSize.Width
        Dim extraHeight As Integer = Height - ClientSize.Height
        Width = Math.Min(picture.Width + extraWidth, area.Width)
        Height = Math.Min(picture.Height + extraHeight, area.Height)
    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If PicBox1.Tag IsNot Nothing Then
            Reporting.GlobalSettings.SelectedFlags(CInt(PicBox1.Tag)) = False
        End If
    End Sub

End Class
End Namespace
