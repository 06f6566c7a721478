Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExitWindowFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_Output = New RenlevoControls.ButtonNC()
        Me.Btn_Exit = New RenlevoControls.ButtonNC()
        Me.Btn_Hide = New RenlevoControls.ButtonNC()
        Me.SuspendLayout()
        '
        'Btn_Output
        '
        Me.Btn_Output.Location = New System.Drawing.Point(12, 12)
        Me.Btn_Output.Name = "Btn_Output"
        Me.Btn_Output.Size = New System.Drawing.Size(110, 28)
        Me.Btn_Output.TabIndex = 0
        '
        'Btn_Exit
        '
        Me.Btn_Exit.Location = New System.Drawing.Point(128, 12)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.Size = New System.Drawing.Size(110, 28)
        Me.Btn_Exit.TabIndex = 1
        '
        'Btn_Hide
        '
        Me.Btn_Hide.Location = New System.Drawing.Point(244, 12)
        Me.Btn_Hide.Name = "Btn_Hide"
        Me.Btn_Hide.Size = New System.Drawing.Size(110, 28)
        Me.Btn_Hide.TabIndex = 2
        '
        'ExitWindowFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 52)
        Me.Controls.Add(Me.Btn_Output)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Btn_Hide)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExitWindowFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Btn_Output As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Exit As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Hide As RenlevoControls.ButtonNC
End Class
End Namespace
