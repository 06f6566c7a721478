Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExampleLoadFrm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.SettingsListBox = New RenlevoControls.ListBoxNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.QuestionLabel = New RenlevoControls.LabelNC()
        Me.ButtonsPanel = New System.Windows.Forms.Panel()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.FormBackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.ButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.FormBackPanel.Controls.Add(Me.ButtonsPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack1"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(733, 418)
        Me.FormBackPanel.TabIndex = 4
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.ContentPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(723, 368)
        Me.BlueBorderPanel.TabIndex = 0
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.Controls.Add(Me.SettingsListBox)
        Me.ContentPanel.Controls.Add(Me.HeaderPanel)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(1, 1)
        Me.ContentPanel.Name = "PanelNC1"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.ContentPanel.Size = New System.Drawing.Size(721, 366)
        Me.ContentPanel.TabIndex = 0
        '
        'SettingsListBox
        '
        Me.SettingsListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsListBox.FormattingEnabled = True
        Me.SettingsListBox.ItemHeight = 16
        Me.SettingsListBox.Location = New System.Drawing.Point(10, 31)
        Me.SettingsListBox.Name = "ListBox_SettingsFiles"
        Me.SettingsListBox.Size = New System.Drawing.Size(701, 325)
        Me.SettingsListBox.TabIndex = 1
        '
        'HeaderPanel
        '
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeaderPanel.Controls.Add(Me.QuestionLabel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(10, 5)
        Me.HeaderPanel.Name = "PanelNC2"
        Me.HeaderPanel.Size = New System.Drawing.Size(701, 26)
        Me.HeaderPanel.TabIndex = 3
        '
        'QuestionLabel
        '
        Me.QuestionLabel.AutoSize = True
        Me.QuestionLabel.Location = New System.Drawing.Point(-2, 5)
        Me.QuestionLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.QuestionLabel.Name = "Label_Question"
        Me.QuestionLabel.Size = New System.Drawing.Size(188, 16)
        Me.QuestionLabel.TabIndex = 2
        Me.QuestionLabel.Text = "Please Choose a Settings File"
        '
        'ButtonsPanel
        '
        Me.ButtonsPanel.Controls.Add(Me.CancelButton)
        Me.ButtonsPanel.Controls.Add(Me.OkButton)
        Me.ButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPanel.Location = New System.Drawing.Point(5, 373)
        Me.ButtonsPanel.Name = "Panel_Buttons"
        Me.ButtonsPanel.Size = New System.Drawing.Size(723, 45)
        Me.ButtonsPanel.TabIndex = 1
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(623, 5)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "Btn_Cancel"
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(518, 5)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(5)
        Me.OkButton.Name = "Btn_OK"
        Me.OkButton.Size = New System.Drawing.Size(100, 35)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'ExampleLoadFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(733, 418)
        Me.Controls.Add(Me.FormBackPanel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExampleLoadFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Load Example Settings"
        Me.FormBackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.ButtonsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents QuestionLabel As RenlevoControls.LabelNC
    Friend WithEvents ButtonsPanel As System.Windows.Forms.Panel
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents SettingsListBox As RenlevoControls.ListBoxNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
End Class
End Namespace
