Namespace ZENDEZO
''' <summary>
''' The axes dialog for the ticks, grids and scale of a pair of axes. AxisHelper.EditAxisGrids (the
''' plot forms' axes buttons) hands it the two axes in the wrk fields, shows it, and takes them back
''' unless Cancelled. It is not in the first commit; this is its plainest form, written from that
''' caller: for each axis a box for its major and minor ticks and grids and its log scale, with OK
''' and Cancel. Each change is shown at once on the plot form of FormType
''' (PlotFormFactory.CreateFormWithAxes).
''' </summary>
Partial Public NotInheritable Class TicksScaleNumberFrm
    Inherits System.Windows.Forms.Form

    Friend wrkTitle As String
    Friend wrkAxs1 As Reporting.LegendStructures.AxisParmsType
    Friend wrkAxs2 As Reporting.LegendStructures.AxisParmsType
    Friend wrkSingleAxis As Boolean
    Friend FormType As Integer
    Friend Cancelled As Boolean = True

    Private _boxes1(), _boxes2() As System.Windows.Forms.NumericUpDown
    Private _loaded As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "TicksScaleNumberFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If wrkTitle IsNot Nothing Then Text = wrkTitle
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _boxes1 = AddAxis(panel, "1.", wrkAxs1)
        If Not wrkSingleAxis Then _boxes2 = AddAxis(panel, "2.", wrkAxs2)
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
        _loaded = True
    End Sub

    Private Function AddAxis(ByVal panel As System.Windows.Forms.Control, ByVal prefix As String, ByVal axis As Reporting.LegendStructures.AxisParmsType) As System.Windows.Forms.NumericUpDown()
        Dim boxes() As System.Windows.Forms.NumericUpDown = {
            PlainDialogLayout.AddNumber(panel, prefix & "TickMajor.Active", axis.TickMajor.Active, 0, 1),
            PlainDialogLayout.AddNumber(panel, prefix & "TickMinor.Active", axis.TickMinor.Active, 0, 1),
            PlainDialogLayout.AddNumber(panel, prefix & "GridMajor.Active", axis.GridMajor.Active, 0, 1),
            PlainDialogLayout.AddNumber(panel, prefix & "GridMinor.Active", axis.GridMinor.Active, 0, 1),
            PlainDialogLayout.AddNumber(panel, prefix & "LogScaleActive", axis.LogScaleActive, 0, 1)}
        For Each box As System.Windows.Forms.NumericUpDown In boxes
            AddHandler box.ValueChanged, AddressOf HandleChange
        Next
        Return boxes
    End Function

    Private Sub ReadAxis(ByVal boxes() As System.Windows.Forms.NumericUpDown, ByRef axis As Reporting.LegendStructures.AxisParmsType)
        If boxes Is Nothing Then Exit Sub
        axis.TickMajor.Active = CInt(boxes(0).Value)
        axis.TickMinor.Active = CInt(boxes(1).Value)
        axis.GridMajor.Active = CInt(boxes(2).Value)
        axis.GridMinor.Active = CInt(boxes(3).Value)
        axis.LogScaleActive = CInt(boxes(4).Value)
    End Sub

    Private Sub HandleChange(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _loaded Then Exit Sub
        ReadAxis(_boxes1, wrkAxs1)
        ReadAxis(_boxes2, wrkAxs2)
        Reporting.PlotFormFactory.CreateFormWithAxes(True, CType(FormType, Enums._FormType), wrkAxs1, wrkAxs2)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        ReadAxis(_boxes1, wrkAxs1)
        ReadAxis(_boxes2, wrkAxs2)
        Cancelled = False
    End Sub
End Class
End Namespace
