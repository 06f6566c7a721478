Namespace ZENDEZO
''' <summary>
''' The border dot plot editor: PlotRenderer3.EditBorderDotPlot (the histogram dialog's border dot
''' plot button) hands it the dot plot in _borderDot, shows it, and takes _borderDot back once
''' _isActive is cleared. It is not in the first commit; this is its plainest form, written from that
''' caller: swatches for the dot and background fill colours and a box for the dot size, with OK and
''' Cancel. LineGroups and Fill take what the line and fill editors hand back to the dialog.
''' </summary>
Partial Public NotInheritable Class BorderDotFrm
    Inherits System.Windows.Forms.Form

    Friend _borderDot As Reporting.LegendStructures.BorderDotPlotType
    Friend _title As String
    Friend _value1 As Integer
    ''' <summary>Only OK clears this; closing any other way leaves it True.</summary>
    Friend _isActive As Boolean = True
    Friend LineGroups As Reporting.LegendStructures.LineGroupsStructure
    Friend Fill As Reporting.LegendStructures.FillStructure
    Friend ResetValue As Integer

    Private _dotFill As System.Windows.Forms.Button
    Private _fill As System.Windows.Forms.Button
    Private _dotSize As System.Windows.Forms.NumericUpDown

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "BorderDotFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>The plain form has no preview to redraw.</summary>
    Public Sub GhostReset()
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _title IsNot Nothing Then Text = _title
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _dotFill = PlainDialogLayout.AddColorButton(panel, "DotFill", _borderDot.DotFill.SolidColor)
        _fill = PlainDialogLayout.AddColorButton(panel, "Fill", _borderDot.Fill.SolidColor)
        _dotSize = PlainDialogLayout.AddNumber(panel, "DotSize", _borderDot.DotSize, 0, 1000)
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        If _dotFill.BackColor <> System.Drawing.Color.FromArgb(255, _borderDot.DotFill.SolidColor) Then _borderDot.DotFill.Reset(_dotFill.BackColor)
        If _fill.BackColor <> System.Drawing.Color.FromArgb(255, _borderDot.Fill.SolidColor) Then _borderDot.Fill.Reset(_fill.BackColor)
        _borderDot.DotSize = CInt(_dotSize.Value)
        _isActive = False
    End Sub
End Class
End Namespace
