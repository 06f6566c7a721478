Namespace ZENDEZO
''' <summary>
''' The group-sequential plot designer: the procedure window's plot format button (PanelFrm, form
''' type GSPlotFrm) hands it the plot's settings text in GSPlot, and PlotFrameLayout.AppendOutputAndPlot
''' (group-sequential procedures that edit their plots during the run) in PlotIn; each shows it and
''' takes InString back unless Cancelled. It is not in the first commit; this is its plainest form,
''' written from those callers: a box holding the settings text, with OK and Cancel.
''' </summary>
Partial Public NotInheritable Class GSPlotFrm
    Inherits System.Windows.Forms.Form

    Friend GSPlot As Reporting.GroupSequentialPlotSetup.GSPlotInType
    Friend PlotIn As Reporting.GroupSequentialPlotSetup.GSPlotInType
    Friend Cancelled As Boolean = True

    Private _settings As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "GSPlotFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _settings = New System.Windows.Forms.TextBox()
        _settings.Multiline = True
        _settings.ScrollBars = System.Windows.Forms.ScrollBars.Both
        _settings.Size = New System.Drawing.Size(480, 240)
        ' Each caller fills one of the two; the form is disposed after every use.
        _settings.Text = If(PlotIn.InString IsNot Nothing, PlotIn.InString, GSPlot.InString)
        panel.Controls.Add(_settings)
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        GSPlot.InString = _settings.Text
        PlotIn.InString = _settings.Text
        Cancelled = False
    End Sub
End Class
End Namespace
