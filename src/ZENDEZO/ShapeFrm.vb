Namespace ZENDEZO
''' <summary>
''' The character shape editor: PlotRenderer3.EditShape (the symbol dialogs' shape button) hands it a
''' symbol in ShapeSymbol, shows it, and takes ShapeSymbol.Shape back unless Cancelled. It is not in
''' the first commit; this is its plainest form, written from that caller: a box for the shape's
''' characters and a button, showing the font's name, that picks the font through the system font
''' dialog. OK makes the shape a character shape (Value -999, drawn from Text in FontName).
''' </summary>
Partial Public NotInheritable Class ShapeFrm
    Inherits System.Windows.Forms.Form

    Friend ShapeSymbol As Reporting.LegendStructures.SymbolStructure
    Friend FormType As Integer
    Friend Cancelled As Boolean = True

    Private _characters As System.Windows.Forms.TextBox
    Private _fontButton As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "ShapeFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _characters = New System.Windows.Forms.TextBox()
        _characters.Text = ShapeSymbol.Shape.Text
        _fontButton = New System.Windows.Forms.Button()
        _fontButton.AutoSize = True
        _fontButton.Text = If(String.IsNullOrEmpty(ShapeSymbol.Shape.FontName), System.Drawing.SystemFonts.DefaultFont.FontFamily.Name, ShapeSymbol.Shape.FontName)
        AddHandler _fontButton.Click, AddressOf PickFont
        panel.Controls.Add(_characters)
        panel.Controls.Add(_fontButton)
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
        ShowCharacters()
    End Sub

    Private Sub ShowCharacters()
        Try
            _characters.Font = New System.Drawing.Font(_fontButton.Text, 14)
        Catch ex As System.ArgumentException
        End Try
    End Sub

    Private Sub PickFont(ByVal sender As Object, ByVal e As System.EventArgs)
        Using picker As New System.Windows.Forms.FontDialog()
            picker.Font = _characters.Font
            If picker.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                _fontButton.Text = picker.Font.FontFamily.Name
                ShowCharacters()
            End If
        End Using
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        If _characters.Text.Length > 0 Then
            ShapeSymbol.Shape.Text = _characters.Text
            ShapeSymbol.Shape.FontName = _fontButton.Text
            ShapeSymbol.Shape.ShapeType = 1
            ShapeSymbol.Shape.Value = -999
        End If
        Cancelled = False
    End Sub
End Class
End Namespace
