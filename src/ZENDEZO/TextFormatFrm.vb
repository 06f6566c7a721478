Namespace ZENDEZO
''' <summary>
''' The text format editor: the data window's Edit Selection job (GrdFrm, menu case 19) hands it the
''' column's colour and font in SpreadLine, shows it, and applies SpreadLine unless Cancelled;
''' AxisHelper.EditTextFormat hands it a chart text line in _textLine the same way. It is not in the
''' first commit; this is its plainest form, written from those callers: once shown, it asks for the
''' font and colour through the system font dialog and closes.
''' </summary>
Partial Public NotInheritable Class TextFormatFrm
    Inherits System.Windows.Forms.Form

    Friend Title As String
    Friend Page As Integer
    Friend SpreadLine As Reporting.LegendStructures.TextLineStructure
    Friend _textLine As Reporting.LegendStructures.TextLineStructure
    Friend _caption As String
    Friend _formatMode As Integer
    Friend _formType As Integer
    Friend _optionFlag As Boolean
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
        Me.Name = "TextFormatFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The plain form shows nothing of its own, so there is no preview to redraw.</summary>
    Public Sub GhostReset()
    End Sub

    Private Sub HandleShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The chart callers name the line through _caption; the data window fills SpreadLine.
        If _caption Is Nothing Then
            Cancelled = Not PlainFontEditor.EditFont(Me, SpreadLine.Font, SpreadLine.Color)
        Else
            Cancelled = Not PlainFontEditor.EditFont(Me, _textLine.Font, _textLine.Color)
        End If
        Close()
    End Sub
End Class

''' <summary>The font step the plain text format dialogs share, through the system font dialog.</summary>
Friend Module PlainFontEditor
    ''' <summary>Returns True, with font and color changed, when the user accepts the font dialog.</summary>
    Friend Function EditFont(ByVal owner As System.Windows.Forms.IWin32Window, ByRef font As Reporting.LegendStructures.FontType, ByRef color As Integer) As Boolean
        Using picker As New System.Windows.Forms.FontDialog()
            picker.ShowColor = True
            picker.Color = System.Drawing.Color.FromArgb(color)
            Dim size As Single = If(font.Size > 0, font.Size, Reporting.LegendStructures.FontType.DefaultSize)
            Try
                picker.Font = New System.Drawing.Font(If(String.IsNullOrEmpty(font.FontName), System.Drawing.SystemFonts.DefaultFont.FontFamily.Name, font.FontName), size, _
                                                      Reporting.PlotRenderer3.GetFontStyle(font.Bold, font.Italics, font.Underline))
            Catch ex As System.ArgumentException
            End Try
            If picker.ShowDialog(owner) <> System.Windows.Forms.DialogResult.OK Then Return False
            font.FontName = picker.Font.FontFamily.Name
            font.Size = CInt(picker.Font.Size)
            font.Bold = Math.Abs(CInt(picker.Font.Bold))
            font.Italics = Math.Abs(CInt(picker.Font.Italic))
            font.Underline = Math.Abs(CInt(picker.Font.Underline))
            color = picker.Color.ToArgb
            Return True
        End Using
    End Function
End Module
End Namespace
