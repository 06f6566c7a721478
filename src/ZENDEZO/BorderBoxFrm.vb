Namespace ZENDEZO
''' <summary>
''' The border box plot editor: PlotRenderer3.EditBorderBoxPlot (the histogram dialog's border box
''' plot button) hands it the box plot in BorderBoxObj, shows it, and takes BorderBoxObj back unless
''' Cancelled. It is not in the first commit; this is its plainest form, written from that caller: a
''' swatch for the box fill colour and a box for the box width, with OK and Cancel. LineGroups and
''' Fill take what the line and fill editors hand back to the dialog.
''' </summary>
Partial Public NotInheritable Class BorderBoxFrm
    Inherits System.Windows.Forms.Form

    Friend BorderBoxObj As Reporting.LegendStructures.BorderBoxPlotType
    Friend Caption As String
    Friend IDNum As Integer
    Friend Cancelled As Boolean = True
    Friend LineGroups As Reporting.LegendStructures.LineGroupsStructure
    Friend Fill As Reporting.LegendStructures.FillStructure

    Private _boxFill As System.Windows.Forms.Button
    Private _boxWidth As System.Windows.Forms.NumericUpDown

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "BorderBoxFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The plain form has no preview to redraw.</summary>
    Public Sub GhostReset()
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Caption IsNot Nothing Then Text = Caption
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _boxFill = PlainDialogLayout.AddColorButton(panel, "BoxFill", BorderBoxObj.BoxFill.SolidColor)
        _boxWidth = PlainDialogLayout.AddNumber(panel, "BoxWidth", BorderBoxObj.BoxWidth, 0, 100)
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        If _boxFill.BackColor <> System.Drawing.Color.FromArgb(255, BorderBoxObj.BoxFill.SolidColor) Then BorderBoxObj.BoxFill.Reset(_boxFill.BackColor)
        BorderBoxObj.BoxWidth = CInt(_boxWidth.Value)
        Cancelled = False
    End Sub
End Class
End Namespace
