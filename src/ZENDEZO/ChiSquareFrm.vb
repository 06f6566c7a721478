Namespace ZENDEZO
''' <summary>
''' The chi-square window, procedure 138: RangeSolver opens it through AppHost, PanelFrm enables and
''' disables it with the other windows, MacroRunner.RunMacroCommand moves it, and Startup.ShutdownApplication closes
''' it when IsChiSquareOpen says it is open. It is not in the first commit; this is its plainest form,
''' written from those callers: an empty window that knows whether it is open.
''' </summary>
Partial Public NotInheritable Class ChiSquareFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>True from loading until the window closes.</summary>
    Friend IsChiSquareOpen As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Name = "ChiSquareFrm"
        Me.ResumeLayout(False)
    End Sub

    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsChiSquareOpen = True
    End Sub

    Private Sub HandleClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        IsChiSquareOpen = False
    End Sub
End Class
End Namespace
