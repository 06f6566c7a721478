Namespace ZENDEZO
''' <summary>
''' The display window that shows a plot's picture file at full size beside its plot dialog.
''' ChartHelpers.ShowMetaDisplay hands it the file and shows it, or redraws it when it is already
''' displayed; GlobalSettings.PlotHeight is 1 while it is wanted and 0 closes it, which is why the
''' plot dialogs keep PlotHeight across closing it. It is not in the first commit; this is its
''' plainest form, written from those callers.
''' </summary>
Partial Public NotInheritable Class MetaDisplayFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Picture As System.Windows.Forms.PictureBox

    ''' <summary>The picture file that the window shows.</summary>
    Friend MetaFilePath As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Picture = New System.Windows.Forms.PictureBox()
        CType(Me.Picture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture
        '
        Me.Picture.BackColor = System.Drawing.Color.White
        Me.Picture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Picture.Name = "Picture"
        Me.Picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture.TabStop = False
        '
        'MetaDisplayFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.Picture)
        Me.Name = "MetaDisplayFrm"
        Me.ShowInTaskbar = False
        CType(Me.Picture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>True from the first showing until the window closes.</summary>
    Friend ReadOnly Property IsDisplayed() As Boolean
        Get
            Return Visible AndAlso Not IsDisposed
        End Get
    End Property

    ''' <summary>Loads MetaFilePath into the window again.</summary>
    Friend Sub ResetDisplay()
        Dim old As System.Drawing.Image = Picture.Image
        Picture.Image = Nothing
        If old IsNot Nothing Then old.Dispose()
        If MetaFilePath <> "" AndAlso System.IO.File.Exists(MetaFilePath) Then
            ' Read through a stream so the plot dialog can write the file again while it is shown.
            Using fs As New System.IO.FileStream(MetaFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Picture.Image = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fs))
            End Using
        End If
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ResetDisplay()
    End Sub

    Private Sub HandleClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Reporting.GlobalSettings.PlotHeight = 0
    End Sub
End Class
End Namespace
