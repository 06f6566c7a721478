Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BigPicFrm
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
        Me.PicBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicBox1
        '
        Me.PicBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox1.Location = New System.Drawing.Point(0, 0)
        Me.PicBox1.Name = "PicBox1"
        Me.PicBox1.Size = New System.Drawing.Size(600, 450)
        Me.PicBox1.TabIndex = 0
        Me.PicBox1.TabStop = False
        '
        'BigPicFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 450)
        Me.Controls.Add(Me.PicBox1)
        Me.Name = "BigPicFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PicBox1 As System.Windows.Forms.PictureBox

End Class
End Namespace
