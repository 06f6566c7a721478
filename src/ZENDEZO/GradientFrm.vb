Namespace ZENDEZO
''' <summary>
''' The gradient editor: PlotRenderer3.EditGradient (the contour, surface and double dendrogram
''' dialogs' gradient buttons) hands it a gradient in _gradient, shows it, and takes _gradient back
''' once _isActive is cleared. It is not in the first commit; this is its plainest form, written from
''' that caller: one colour swatch for each of the gradient's stops 1 to N, with OK and Cancel.
''' </summary>
Partial Public NotInheritable Class GradientFrm
    Inherits System.Windows.Forms.Form

    Friend _gradient As Reporting.LegendStructures.GradientStructure
    ''' <summary>The value EditGradient passes along with the gradient, kept as given.</summary>
    Friend _value1 As Integer
    ''' <summary>Only OK clears this; closing any other way leaves it True.</summary>
    Friend _isActive As Boolean = True

    Private _swatches As New System.Collections.Generic.List(Of System.Windows.Forms.Button)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "GradientFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim panel As System.Windows.Forms.FlowLayoutPanel = PlainDialogLayout.NewPanel(Me)
        If _gradient.Color IsNot Nothing Then
            For j As Integer = 1 To Math.Min(_gradient.N, _gradient.Color.GetUpperBound(0))
                _swatches.Add(PlainDialogLayout.AddColorButton(panel, "Color(" & j & ")", _gradient.Color(j)))
            Next
        End If
        PlainDialogLayout.AddOkCancel(Me, panel, AddressOf Accept)
    End Sub

    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs)
        For j As Integer = 1 To _swatches.Count
            _gradient.Color(j) = _swatches(j - 1).BackColor
        Next
        _isActive = False
    End Sub
End Class
End Namespace
