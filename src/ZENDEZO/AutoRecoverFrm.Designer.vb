Namespace ZENDEZO


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AutoRecoverFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder_ListBox = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.CheckedListBox_AutoRecover = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.Btn_Recover = New RenlevoControls.ButtonNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.Panel_Title = New RenlevoControls.PanelNC()
        Me.Label_Title = New RenlevoControls.LabelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PictureBoxNC1 = New RenlevoControls.PictureBoxNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Btn_Close = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelNC3.SuspendLayout()
        Me.PanelBlueBorder_ListBox.SuspendLayout()
        Me.PanelNC4.SuspendLayout()
        Me.PanelNC6.SuspendLayout()
        Me.PanelNC5.SuspendLayout()
        Me.Panel_Title.SuspendLayout()
        Me.PanelNC2.SuspendLayout()
        CType(Me.PictureBoxNC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNC1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelNC3)
        Me.PanelFormBack1.Controls.Add(Me.PanelNC2)
        Me.PanelFormBack1.Controls.Add(Me.PanelNC1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(902, 533)
        Me.PanelFormBack1.TabIndex = 19
        '
        'PanelNC3
        '
        Me.PanelNC3.Controls.Add(Me.PanelBlueBorder_ListBox)
        Me.PanelNC3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC3.Location = New System.Drawing.Point(60, 5)
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC3.Padding = New System.Windows.Forms.Padding(0, 10, 10, 0)
        Me.PanelNC3.Size = New System.Drawing.Size(837, 473)
        Me.PanelNC3.TabIndex = 1
        '
        'PanelBlueBorder_ListBox
        '
        Me.PanelBlueBorder_ListBox.Controls.Add(Me.PanelNC4)
        Me.PanelBlueBorder_ListBox.Controls.Add(Me.PanelNC5)
        Me.PanelBlueBorder_ListBox.Controls.Add(Me.Panel_Title)
        Me.PanelBlueBorder_ListBox.Location = New System.Drawing.Point(0, 10)
        Me.PanelBlueBorder_ListBox.Name = "PanelBlueBorder_ListBox"
        Me.PanelBlueBorder_ListBox.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder_ListBox.Size = New System.Drawing.Size(827, 463)
        Me.PanelBlueBorder_ListBox.TabIndex = 25
        '
        'PanelNC4
        '
        Me.PanelNC4.BackColor = System.Drawing.Color.White
        Me.PanelNC4.Controls.Add(Me.CheckedListBox_AutoRecover)
        Me.PanelNC4.Controls.Add(Me.PanelNC6)
        Me.PanelNC4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC4.Location = New System.Drawing.Point(1, 62)
        Me.PanelNC4.Name = "PanelNC4"
        Me.PanelNC4.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.PanelNC4.Size = New System.Drawing.Size(825, 400)
        Me.PanelNC4.TabIndex = 0
        '
        'CheckedListBox_AutoRecover
        '
        Me.CheckedListBox_AutoRecover.BackColor = System.Drawing.Color.White
        Me.CheckedListBox_AutoRecover.CheckOnClick = True
        Me.CheckedListBox_AutoRecover.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBox_AutoRecover.Font = New System.Drawing.Font("Consolas", 7.6!)
        Me.CheckedListBox_AutoRecover.IntegralHeight = False
        Me.CheckedListBox_AutoRecover.Location = New System.Drawing.Point(10, 0)
        Me.CheckedListBox_AutoRecover.Name = "CheckedListBox_AutoRecover"
        Me.CheckedListBox_AutoRecover.Size = New System.Drawing.Size(805, 344)
        Me.CheckedListBox_AutoRecover.TabIndex = 3
        Me.CheckedListBox_AutoRecover.Tag = ""
        '
        'PanelNC6
        '
        Me.PanelNC6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNC6.BackColor = System.Drawing.Color.White
        Me.PanelNC6.Controls.Add(Me.Btn_Recover)
        Me.PanelNC6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelNC6.Location = New System.Drawing.Point(10, 344)
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC6.Size = New System.Drawing.Size(805, 46)
        Me.PanelNC6.TabIndex = 4
        '
        'Btn_Recover
        '
        Me.Btn_Recover.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Recover.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Btn_Recover.Location = New System.Drawing.Point(331, 9)
        Me.Btn_Recover.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Btn_Recover.Name = "Btn_Recover"
        Me.Btn_Recover.Size = New System.Drawing.Size(191, 35)
        Me.Btn_Recover.TabIndex = 5
        Me.Btn_Recover.Text = "Recover Program/Data"
        Me.Btn_Recover.UseVisualStyleBackColor = True
        '
        'PanelNC5
        '
        Me.PanelNC5.AutoSize = True
        Me.PanelNC5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNC5.BackColor = System.Drawing.Color.White
        Me.PanelNC5.Controls.Add(Me.LabelNC2)
        Me.PanelNC5.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNC5.Location = New System.Drawing.Point(1, 35)
        Me.PanelNC5.Name = "PanelNC5"
        Me.PanelNC5.Size = New System.Drawing.Size(825, 27)
        Me.PanelNC5.TabIndex = 127
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Location = New System.Drawing.Point(7, 6)
        Me.LabelNC2.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(464, 16)
        Me.LabelNC2.TabIndex = 1282
        Me.LabelNC2.Text = "Select the items to recover:"
        '
        'Panel_Title
        '
        Me.Panel_Title.AutoSize = True
        Me.Panel_Title.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Title.BackColor = System.Drawing.Color.White
        Me.Panel_Title.Controls.Add(Me.Label_Title)
        Me.Panel_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Title.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Title.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel_Title.Name = "Panel_Title"
        Me.Panel_Title.Size = New System.Drawing.Size(825, 34)
        Me.Panel_Title.TabIndex = 126
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = True
        Me.Label_Title.Font = New System.Drawing.Font("Consolas", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label_Title.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Title.Location = New System.Drawing.Point(6, 10)
        Me.Label_Title.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(390, 21)
        Me.Label_Title.TabIndex = 152
        Me.Label_Title.Text = "Title "
        '
        'PanelNC2
        '
        Me.PanelNC2.Controls.Add(Me.PictureBoxNC1)
        Me.PanelNC2.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelNC2.Location = New System.Drawing.Point(5, 5)
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC2.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC2.Size = New System.Drawing.Size(55, 473)
        Me.PanelNC2.TabIndex = 10
        '
        'PictureBoxNC1
        '
        Me.PictureBoxNC1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBoxNC1.Image = Global.Reporting.ImageResources.AutoRecover
        Me.PictureBoxNC1.Location = New System.Drawing.Point(10, 10)
        Me.PictureBoxNC1.Margin = New System.Windows.Forms.Padding(10)
        Me.PictureBoxNC1.Name = "PictureBoxNC1"
        Me.PictureBoxNC1.Size = New System.Drawing.Size(35, 35)
        Me.PictureBoxNC1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxNC1.TabIndex = 8
        Me.PictureBoxNC1.TabStop = False
        '
        'PanelNC1
        '
        Me.PanelNC1.Controls.Add(Me.Btn_Close)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelNC1.Location = New System.Drawing.Point(5, 478)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(892, 55)
        Me.PanelNC1.TabIndex = 2
        '
        'Btn_Close
        '
        Me.Btn_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Location = New System.Drawing.Point(783, 10)
        Me.Btn_Close.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Close.TabIndex = 497
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'AutoRecoverFrm
        '
        Me.AcceptButton = Me.Btn_Recover
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(902, 533)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoRecoverFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Recover Old RENLEVO Data"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelNC3.ResumeLayout(False)
        Me.PanelBlueBorder_ListBox.ResumeLayout(False)
        Me.PanelBlueBorder_ListBox.PerformLayout()
        Me.PanelNC4.ResumeLayout(False)
        Me.PanelNC6.ResumeLayout(False)
        Me.PanelNC5.ResumeLayout(False)
        Me.PanelNC5.PerformLayout()
        Me.Panel_Title.ResumeLayout(False)
        Me.Panel_Title.PerformLayout()
        Me.PanelNC2.ResumeLayout(False)
        CType(Me.PictureBoxNC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNC1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Close As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Recover As RenlevoControls.ButtonNC
    Friend WithEvents PictureBoxNC1 As RenlevoControls.PictureBoxNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder_ListBox As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents CheckedListBox_AutoRecover As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel_Title As RenlevoControls.PanelNC
    Friend WithEvents Label_Title As RenlevoControls.LabelNC
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
End Class
End Namespace
