Namespace ZENDEZO
''' <summary>
''' The save line dialog: the 3D line style dialog's save button (LineDefaultStyle3DFrm) hands it
''' the highlighted line as CurrentStyle and shows it. It is not in the first commit; this is its
''' plainest form, written from that caller and from the save symbol dialog beside it: a box for
''' the slot of the stock line styles (GlobalSettings.YAxisOptions.PrimaryItems, the styles the
''' preset buttons load through PlotRenderer3.LoadLinePresetLimited), and OK stores the line there.
''' </summary>
Partial Public NotInheritable Class SaveLineFrm
    Inherits System.Windows.Forms.Form

    Friend CurrentStyle As Reporting.LegendStructures.LineStructure

    Private _slot As System.Windows.Forms.NumericUpDown

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "SaveLineFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        Dim lines() As Reporting.LegendStructures.LineStructure = Reporting.GlobalSettings.YAxisOptions.PrimaryItems
        If lines IsNot Nothing AndAlso lines.GetUpperBound(0) >= 1 Then
            _slot = PlainDialogLayout.AddNumber(panel, "PrimaryItems", 1, 1, lines.GetUpperBound(0))
        End If
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        If _slot Is Nothing Then Exit Sub
        Reporting.GlobalSettings.YAxisOptions.PrimaryItems(CInt(_slot.Value)) = CType(CurrentStyle.Clone(), Reporting.LegendStructures.LineStructure)
    End Sub
End Class
End Namespace
