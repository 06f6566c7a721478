Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class FileChoiceDialog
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
        Me.SecondChoiceRadio = New RenlevoControls.RadioButtonNC()
        Me.FirstChoiceRadio = New RenlevoControls.RadioButtonNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.QuestionLabel = New RenlevoControls.LabelNC()
        Me.SecondChoiceLabel = New RenlevoControls.LabelNC()
        Me.FirstChoiceLabel = New RenlevoControls.LabelNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.AlwaysCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ButtonsPanel = New RenlevoControls.PanelNC()
        Me.CancelBtn = New RenlevoControls.ButtonNC()
        Me.OkBtn = New RenlevoControls.ButtonNC()
        Me.FormBackPanel.SuspendLayout
        Me.BlueBorderPanel.SuspendLayout
        Me.ContentPanel.SuspendLayout
        Me.ButtonsPanel.SuspendLayout
        Me.SuspendLayout
        '
        'SecondChoiceRadio
        '
        Me.SecondChoiceRadio.AutoSize = true
        Me.SecondChoiceRadio.Font = New System.Drawing.Font("Arial", 7.6!, System.Drawing.FontStyle.Bold)
        Me.SecondChoiceRadio.Location = New System.Drawing.Point(34, 117)
        Me.SecondChoiceRadio.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondChoiceRadio.Name = "RB_Choice2"
        Me.SecondChoiceRadio.Size = New System.Drawing.Size(122, 20)
        Me.SecondChoiceRadio.TabIndex = 1
        Me.SecondChoiceRadio.Text = "No button and Cancel"
        Me.SecondChoiceRadio.UseVisualStyleBackColor = true
        '
        'FirstChoiceRadio
        '
        Me.FirstChoiceRadio.AutoSize = true
        Me.FirstChoiceRadio.Checked = true
        Me.FirstChoiceRadio.Font = New System.Drawing.Font("Arial", 7.6!, System.Drawing.FontStyle.Bold)
        Me.FirstChoiceRadio.Location = New System.Drawing.Point(34, 60)
        Me.FirstChoiceRadio.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstChoiceRadio.Name = "RB_Choice1"
        Me.FirstChoiceRadio.Size = New System.Drawing.Size(111, 20)
        Me.FirstChoiceRadio.TabIndex = 0
        Me.FirstChoiceRadio.TabStop = true
        Me.FirstChoiceRadio.Text = "Yes and No button"
        Me.FirstChoiceRadio.UseVisualStyleBackColor = true
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.FormBackPanel.Controls.Add(Me.ButtonsPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack1"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(780, 315)
        Me.FormBackPanel.TabIndex = 3
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.ContentPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(10, 10)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(760, 260)
        Me.BlueBorderPanel.TabIndex = 122
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.Controls.Add(Me.QuestionLabel)
        Me.ContentPanel.Controls.Add(Me.SecondChoiceLabel)
        Me.ContentPanel.Controls.Add(Me.FirstChoiceLabel)
        Me.ContentPanel.Controls.Add(Me.HintLabel)
        Me.ContentPanel.Controls.Add(Me.AlwaysCheckBox)
        Me.ContentPanel.Controls.Add(Me.SecondChoiceRadio)
        Me.ContentPanel.Controls.Add(Me.FirstChoiceRadio)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(1, 1)
        Me.ContentPanel.Name = "PanelNC1"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.ContentPanel.Size = New System.Drawing.Size(758, 258)
        Me.ContentPanel.TabIndex = 0
        '
        'QuestionLabel
        '
        Me.QuestionLabel.AutoSize = true
        Me.QuestionLabel.Font = New System.Drawing.Font("Arial", 7.6!, System.Drawing.FontStyle.Bold)
        Me.QuestionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(21,Byte),Integer), CType(CType(110,Byte),Integer))
        Me.QuestionLabel.Location = New System.Drawing.Point(18, 24)
        Me.QuestionLabel.Name = "Label_Question"
        Me.QuestionLabel.Size = New System.Drawing.Size(481, 16)
        Me.QuestionLabel.TabIndex = 8
        Me.QuestionLabel.Text = "Do you want to update the following table?"
        '
        'SecondChoiceLabel
        '
        Me.SecondChoiceLabel.AutoSize = true
        Me.SecondChoiceLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SecondChoiceLabel.Location = New System.Drawing.Point(53, 142)
        Me.SecondChoiceLabel.Name = "Label_Choice2"
        Me.SecondChoiceLabel.Size = New System.Drawing.Size(257, 16)
        Me.SecondChoiceLabel.TabIndex = 7
        Me.SecondChoiceLabel.Text = "Change Choice2."
        '
        'FirstChoiceLabel
        '
        Me.FirstChoiceLabel.AutoSize = true
        Me.FirstChoiceLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FirstChoiceLabel.Location = New System.Drawing.Point(53, 85)
        Me.FirstChoiceLabel.Name = "Label_Choice1"
        Me.FirstChoiceLabel.Size = New System.Drawing.Size(642, 16)
        Me.FirstChoiceLabel.TabIndex = 6
        Me.FirstChoiceLabel.Text = "The following files can be updated by running the alterations in this dialogue."
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = true
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(52, 214)
        Me.HintLabel.Name = "LabelNC1"
        Me.HintLabel.Size = New System.Drawing.Size(507, 16)
        Me.HintLabel.TabIndex = 5
        Me.HintLabel.Text = "Do you want to run all other operations without confirmation about updating this "& _ 
    "table?"
        '
        'AlwaysCheckBox
        '
        Me.AlwaysCheckBox.AutoSize = true
        Me.AlwaysCheckBox.Location = New System.Drawing.Point(34, 191)
        Me.AlwaysCheckBox.Name = "CheckBox_Always"
        Me.AlwaysCheckBox.Size = New System.Drawing.Size(609, 20)
        Me.AlwaysCheckBox.TabIndex = 4
        Me.AlwaysCheckBox.Text = "Do not ask again. Automatically update this table during this run state. "& Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"   - This choice wil"& _ 
    "l automatically update this table during the run state of the code." &Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"   - If this chos"& _ 
    "en, every new request to update a table will"& Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"      automatically update the file"
        Me.AlwaysCheckBox.UseVisualStyleBackColor = true
        '
        'ButtonsPanel
        '
        Me.ButtonsPanel.Controls.Add(Me.CancelBtn)
        Me.ButtonsPanel.Controls.Add(Me.OkBtn)
        Me.ButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPanel.Location = New System.Drawing.Point(10, 270)
        Me.ButtonsPanel.Name = "Panel_Buttons"
        Me.ButtonsPanel.Size = New System.Drawing.Size(760, 45)
        Me.ButtonsPanel.TabIndex = 121
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(661, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelBtn.Name = "Btn_Cancel"
        Me.CancelBtn.Size = New System.Drawing.Size(100, 35)
        Me.CancelBtn.TabIndex = 28
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = true
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.Location = New System.Drawing.Point(555, 5)
        Me.OkBtn.Margin = New System.Windows.Forms.Padding(5)
        Me.OkBtn.Name = "Btn_OK"
        Me.OkBtn.Size = New System.Drawing.Size(100, 35)
        Me.OkBtn.TabIndex = 27
        Me.OkBtn.Text = "OK"
        Me.OkBtn.UseVisualStyleBackColor = true
        '
        'FileChoiceDialog
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(780, 315)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(260, 38)
        Me.Name = "Dialog_Choice"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dialog_Choice"
        Me.FormBackPanel.ResumeLayout(false)
        Me.BlueBorderPanel.ResumeLayout(false)
        Me.ContentPanel.ResumeLayout(false)
        Me.ContentPanel.PerformLayout
        Me.ButtonsPanel.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents ButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents FirstChoiceRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondChoiceRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents CancelBtn As RenlevoControls.ButtonNC
    Friend WithEvents OkBtn As RenlevoControls.ButtonNC
    Friend WithEvents AlwaysCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents FirstChoiceLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondChoiceLabel As RenlevoControls.LabelNC
    Friend WithEvents QuestionLabel As RenlevoControls.LabelNC
End Class
End Namespace
