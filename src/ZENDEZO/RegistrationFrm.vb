Namespace ZENDEZO
''' <summary>
''' The registration window of the licence check: Startup and ComplianceUpdater open it with
''' ShowRegistration while the licence is not an active trial or not registered, and PanelFrm opens
''' it with ShowPurchase after telling why. It is not in the first commit; this is its plainest
''' form, written from those callers: a modal dialog over the window that asked for it. It takes no
''' key and changes no licence state.
''' </summary>
Partial Public NotInheritable Class RegistrationFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(520, 360)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistrationFrm"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
    End Sub

    Public Sub ShowRegistration()
        ShowDialog()
    End Sub

    Public Sub ShowPurchase()
        ShowDialog()
    End Sub
End Class
End Namespace
