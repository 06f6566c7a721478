Namespace ZENDEZO
''' <summary>
''' The histogram axis tick editor: HistogramAxis.ShowAxisEditor (the histogram dialog's axis button)
''' hands it the two axes and the bin label skip settings in the wrk fields, shows it, and takes
''' them back unless Cancelled. It is not in the first commit; this is its plainest form, written
''' from that caller: a box for each of the four skip settings, with OK and Cancel. The axes go
''' back as they came.
''' </summary>
Partial Public NotInheritable Class TicksHistoFrm
    Inherits System.Windows.Forms.Form

    Friend wrkTitle As String
    Friend wrkAxs1 As Reporting.LegendStructures.AxisParmsType
    Friend wrkAxs2 As Reporting.LegendStructures.AxisParmsType
    Friend wrkSide As Integer
    Friend wrkDirection As Integer
    Friend wrkBinBndSkipType As Integer
    Friend wrkBinBndSkipCount As Integer
    Friend wrkBinMidSkipType As Integer
    Friend wrkBinMidSkipCount As Integer
    Friend HistoSubType As Integer
    Friend Cancelled As Boolean = True

    Private _bndType, _bndCount, _midType, _midCount As System.Windows.Forms.NumericUpDown

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "TicksHistoFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If wrkTitle IsNot Nothing Then Text = wrkTitle
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        _bndType = PlainDialogLayout.AddNumber(panel, "BinBndSkipType", wrkBinBndSkipType, 0, 100)
        _bndCount = PlainDialogLayout.AddNumber(panel, "BinBndSkipCount", wrkBinBndSkipCount, 0, 10000)
        _midType = PlainDialogLayout.AddNumber(panel, "BinMidSkipType", wrkBinMidSkipType, 0, 100)
        _midCount = PlainDialogLayout.AddNumber(panel, "BinMidSkipCount", wrkBinMidSkipCount, 0, 10000)
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        wrkBinBndSkipType = CInt(_bndType.Value)
        wrkBinBndSkipCount = CInt(_bndCount.Value)
        wrkBinMidSkipType = CInt(_midType.Value)
        wrkBinMidSkipCount = CInt(_midCount.Value)
        Cancelled = False
    End Sub
End Class
End Namespace
