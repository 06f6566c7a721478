Namespace ZENDEZO
''' <summary>
''' The axis extension line editor: PlotFormFactory.ShowAxisExtendDialog (the axis extension buttons
''' of the contour, dendrogram and other plot dialogs) hands it the plot's layout in MetaData, shows
''' it, and takes MetaData back unless Cancelled. It is not in the first commit; this is its
''' plainest form, written from that caller: for each side, a box for whether its extension line is
''' drawn (iExtendActive) and one for its length (iExtend), with OK and Cancel.
''' </summary>
Partial Public NotInheritable Class AxisExtendFrm
    Inherits System.Windows.Forms.Form

    Friend MetaData As Reporting.LegendStructures.MetaType
    Friend AxisText As String
    Friend AxisId As Integer
    Friend Cancelled As Boolean = True

    Private _active As New System.Collections.Generic.List(Of System.Windows.Forms.NumericUpDown)
    Private _length As New System.Collections.Generic.List(Of System.Windows.Forms.NumericUpDown)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "AxisExtendFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If AxisText IsNot Nothing Then Text = AxisText
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        If MetaData.iExtendActive IsNot Nothing AndAlso MetaData.iExtend IsNot Nothing Then
            For i As Integer = 0 To Math.Min(MetaData.iExtendActive.GetUpperBound(0), MetaData.iExtend.GetUpperBound(0))
                _active.Add(PlainDialogLayout.AddNumber(panel, "iExtendActive(" & i & ")", MetaData.iExtendActive(i), 0, 1))
                _length.Add(PlainDialogLayout.AddNumber(panel, "iExtend(" & i & ")", MetaData.iExtend(i), 0, 10000))
            Next
        End If
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To _active.Count - 1
            MetaData.iExtendActive(i) = CInt(_active(i).Value)
            MetaData.iExtend(i) = CInt(_length(i).Value)
        Next
        Cancelled = False
    End Sub
End Class
End Namespace
