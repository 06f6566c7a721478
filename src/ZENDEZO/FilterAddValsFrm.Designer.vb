Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterAddValsFrm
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
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.FilterTextBox = New RenlevoControls.TextBoxNC()
        Me.DescriptionLabel = New RenlevoControls.LabelNC()
        Me.NavButtonsPanel = New System.Windows.Forms.Panel()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.FormBackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.NcPanel.SuspendLayout()
        Me.NavButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.FormBackPanel.Controls.Add(Me.NavButtonsPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack1"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(351, 411)
        Me.FormBackPanel.TabIndex = 1
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.NcPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(341, 361)
        Me.BlueBorderPanel.TabIndex = 124
        '
        'NcPanel
        '
        Me.NcPanel.BackColor = System.Drawing.Color.White
        Me.NcPanel.Controls.Add(Me.HintLabel)
        Me.NcPanel.Controls.Add(Me.FilterTextBox)
        Me.NcPanel.Controls.Add(Me.DescriptionLabel)
        Me.NcPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcPanel.Location = New System.Drawing.Point(1, 1)
        Me.NcPanel.Name = "PanelNC1"
        Me.NcPanel.Size = New System.Drawing.Size(339, 359)
        Me.NcPanel.TabIndex = 0
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.Color.Gray
        Me.HintLabel.Location = New System.Drawing.Point(7, 336)
        Me.HintLabel.Name = "LabelNC2"
        Me.HintLabel.Size = New System.Drawing.Size(248, 16)
        Me.HintLabel.TabIndex = 166
        Me.HintLabel.Text = "For Text Entries, Use Double Quotes ("" "")."
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(10, 29)
        Me.FilterTextBox.Multiline = True
        Me.FilterTextBox.Name = "TextBoxNC1"
        Me.FilterTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FilterTextBox.Size = New System.Drawing.Size(318, 304)
        Me.FilterTextBox.TabIndex = 1
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(7, 10)
        Me.DescriptionLabel.Name = "LabelNC1"
        Me.DescriptionLabel.Size = New System.Drawing.Size(308, 16)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.Text = "Enter One Filter Value on Each Line of Text Below."
        '
        'NavButtonsPanel
        '
        Me.NavButtonsPanel.Controls.Add(Me.CancelButton)
        Me.NavButtonsPanel.Controls.Add(Me.OkButton)
        Me.NavButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NavButtonsPanel.Location = New System.Drawing.Point(5, 366)
        Me.NavButtonsPanel.Name = "NavButtonsPanel"
        Me.NavButtonsPanel.Size = New System.Drawing.Size(341, 45)
        Me.NavButtonsPanel.TabIndex = 123
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(241, 5)
        Me.CancelButton.Name = "Btn_Cancel"
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 121
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(136, 5)
        Me.OkButton.Name = "Btn_OK"
        Me.OkButton.Size = New System.Drawing.Size(100, 35)
        Me.OkButton.TabIndex = 120
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'FilterAddValsFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(351, 411)
        Me.Controls.Add(Me.FormBackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterAddValsFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Apply Filter Values"
        Me.FormBackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.NcPanel.ResumeLayout(False)
        Me.NcPanel.PerformLayout()
        Me.NavButtonsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents NavButtonsPanel As System.Windows.Forms.Panel
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanel As RenlevoControls.PanelNC
    Friend WithEvents FilterTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents DescriptionLabel As RenlevoControls.LabelNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
End Class
End Namespace
