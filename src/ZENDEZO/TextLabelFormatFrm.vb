Namespace ZENDEZO
''' <summary>
''' The pie label format editor: AxisHelper.EditPieLabel (the pie chart dialog's label buttons) hands
''' it a label line in _textLine, shows it, and takes _textLine back unless Cancelled. It is not in
''' the first commit; this is its plainest form, written from that caller: once shown, it asks for
''' the font and colour through the system font dialog and closes.
''' </summary>
Partial Public NotInheritable Class TextLabelFormatFrm
    Inherits System.Windows.Forms.Form

    Friend _textLine As Reporting.LegendStructures.TextPieLineStructure
    Friend _caption As String
    Friend _formatMode As Integer
    Friend _formType As Integer
    Friend ResetValue As Integer
    Friend Cancelled As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1, 1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TextLabelFormatFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The plain form shows nothing of its own, so there is no preview to redraw.</summary>
    Public Sub GhostReset()
    End Sub

    Private Sub HandleShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Cancelled = Not PlainFontEditor.EditFont(Me, _textLine.Font, _textLine.Color)
        Close()
    End Sub
End Class
End Namespace
