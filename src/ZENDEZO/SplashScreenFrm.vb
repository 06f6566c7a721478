Namespace ZENDEZO
''' <summary>
''' The splash window: Startup shows it while the program loads, and GrdFrm closes it once the data
''' window has loaded. It is not in the first commit; this is its plainest form, written from those
''' callers: a borderless window in the middle of the screen.
''' </summary>
Partial Public NotInheritable Class SplashScreenFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(480, 300)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SplashScreenFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
