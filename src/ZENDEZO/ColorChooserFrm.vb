Namespace ZENDEZO
''' <summary>
''' The colour chooser: PlotRenderer3.EditColor hands it the colour in MyColor, shows it, and takes
''' MyColor back unless Cancelled. It is not in the first commit; this is its plainest form, written
''' from that caller: once shown, it asks through the system colour dialog and closes.
''' </summary>
Partial Public NotInheritable Class ColorChooserFrm
    Inherits System.Windows.Forms.Form

    Friend MyColor As System.Drawing.Color
    ''' <summary>The value EditColor passes along with the colour, kept as given.</summary>
    Friend _value1 As Integer
    Friend Cancelled As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1, 1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ColorChooserFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Using picker As New System.Windows.Forms.ColorDialog()
            picker.Color = MyColor
            picker.FullOpen = True
            Cancelled = picker.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK
            If Not Cancelled Then MyColor = picker.Color
        End Using
        Close()
    End Sub
End Class
End Namespace
