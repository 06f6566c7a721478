Namespace ZENDEZO
''' <summary>
''' The tick mark dialog. AxisHelper.EditTickmarks (the plot forms' tick mark buttons) hands it one
''' tick of an axis and the axis line in the wrk fields, shows it, and takes the tick back unless
''' Cancelled. It is not in the first commit; this is its plainest form, written from that caller:
''' a box for each tick setting and a colour swatch for the tick fill, with OK and Cancel. Each
''' change is shown at once on the plot form of FormType (PlotFormFactory.ApplyTickmarks); the fill
''' dialog hands a new fill back through Fill and GhostReset (PlotFormFactory.ApplyFillStructure).
''' </summary>
Partial Public NotInheritable Class TickmarksFrm
    Inherits System.Windows.Forms.Form

    Friend wrkTitle As String
    Friend wrkKind As Integer
    Friend wrkOrientation As Integer
    Friend wrkLine As Reporting.LegendStructures.LineGroupsStructure
    Friend wrkTick As Reporting.LegendStructures.TickmarkStructure
    Friend Fill As Reporting.LegendStructures.FillStructure
    Friend FormType As Integer
    Friend Cancelled As Boolean = True

    Private _active, _width, _length, _position, _transparency, _source As System.Windows.Forms.NumericUpDown
    Private _color As System.Windows.Forms.Button
    Private _preview As System.Windows.Forms.PictureBox
    Private _loaded As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "TickmarksFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If wrkTitle IsNot Nothing Then Text = wrkTitle
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _active = PlainDialogLayout.AddNumber(panel, "Active", wrkTick.Active, 0, 1)
        _width = PlainDialogLayout.AddNumber(panel, "Width", wrkTick.Width, 0, 50)
        _length = PlainDialogLayout.AddNumber(panel, "Length", wrkTick.Length, 0, 100)
        _position = PlainDialogLayout.AddNumber(panel, "Position", wrkTick.Position, 0, 2)
        _transparency = PlainDialogLayout.AddNumber(panel, "Transparency", wrkTick.Transparency, 0, 100)
        _source = PlainDialogLayout.AddNumber(panel, "FillSource", CInt(wrkTick.FillSource), 0, 3)
        _color = PlainDialogLayout.AddColorButton(panel, "TickFill", Reporting.PlotRenderer3.GetFillColor(wrkTick.TickFill))
        _preview = New System.Windows.Forms.PictureBox()
        _preview.Size = New System.Drawing.Size(160, 40)
        panel.Controls.Add(_preview)
        For Each box As System.Windows.Forms.NumericUpDown In New System.Windows.Forms.NumericUpDown() {_active, _width, _length, _position, _transparency, _source}
            AddHandler box.ValueChanged, AddressOf HandleChange
        Next
        AddHandler _color.BackColorChanged, AddressOf HandleChange
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
        _loaded = True
        ShowPreview()
    End Sub

    ''' <summary>Takes a fill chosen in the fill dialog and shows it.</summary>
    Public Sub GhostReset()
        wrkTick.TickFill = CType(Fill.Clone, Reporting.LegendStructures.FillStructure)
        If _loaded Then _color.BackColor = System.Drawing.Color.FromArgb(255, Reporting.PlotRenderer3.GetFillColor(wrkTick.TickFill))
        ShowPreview()
    End Sub

    Private Sub HandleChange(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _loaded Then Exit Sub
        ReadControls()
        ShowPreview()
    End Sub

    Private Sub ReadControls()
        wrkTick.Active = CInt(_active.Value)
        wrkTick.Width = CInt(_width.Value)
        wrkTick.Length = CInt(_length.Value)
        wrkTick.Position = CInt(_position.Value)
        wrkTick.Transparency = CInt(_transparency.Value)
        wrkTick.FillSource = CType(CInt(_source.Value), Enums._ObjectFormatSource)
        If _color.BackColor.ToArgb() <> Reporting.PlotRenderer3.GetFillColor(wrkTick.TickFill).ToArgb() Then
            wrkTick.TickFill.Reset(_color.BackColor)
        End If
    End Sub

    ''' <summary>Draws the tick into the preview and shows it on the plot form.</summary>
    Private Sub ShowPreview()
        If Not _loaded Then Exit Sub
        Dim image As New System.Drawing.Bitmap(_preview.Width, _preview.Height)
        Reporting.PlotRenderer3.DrawTickmarkLine(wrkOrientation, _preview.Width, _preview.Height, wrkLine, wrkTick, image)
        _preview.Image = image
        Reporting.PlotFormFactory.ApplyTickmarks(True, CType(FormType, Enums._FormType), wrkTick)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        ReadControls()
        Cancelled = False
    End Sub
End Class
End Namespace
