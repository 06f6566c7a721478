Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChoiceFrm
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
        Me.RB_Choice2 = New RenlevoControls.RadioButtonNC()
        Me.RB_Choice1 = New RenlevoControls.RadioButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Label_Question = New RenlevoControls.LabelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Label_Note = New RenlevoControls.LabelNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelNC1.SuspendLayout()
        Me.Panel_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'RB_Choice2
        '
        Me.RB_Choice2.AutoSize = True
        Me.RB_Choice2.Location = New System.Drawing.Point(30, 68)
        Me.RB_Choice2.Margin = New System.Windows.Forms.Padding(5)
        Me.RB_Choice2.Name = "RB_Choice2"
        Me.RB_Choice2.Size = New System.Drawing.Size(78, 20)
        Me.RB_Choice2.TabIndex = 1
        Me.RB_Choice2.Text = "Selection B"
        Me.RB_Choice2.UseVisualStyleBackColor = True
        '
        'RB_Choice1
        '
        Me.RB_Choice1.AutoSize = True
        Me.RB_Choice1.Checked = True
        Me.RB_Choice1.Location = New System.Drawing.Point(30, 38)
        Me.RB_Choice1.Margin = New System.Windows.Forms.Padding(5)
        Me.RB_Choice1.Name = "RB_Choice1"
        Me.RB_Choice1.Size = New System.Drawing.Size(78, 20)
        Me.RB_Choice1.TabIndex = 0
        Me.RB_Choice1.TabStop = True
        Me.RB_Choice1.Text = "Selection A"
        Me.RB_Choice1.UseVisualStyleBackColor = True
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.Panel_Buttons)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(325, 163)
        Me.PanelFormBack1.TabIndex = 3
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNC1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(315, 113)
        Me.PanelBlueBorder1.TabIndex = 122
        '
        'PanelNC1
        '
        Me.PanelNC1.BackColor = System.Drawing.Color.White
        Me.PanelNC1.Controls.Add(Me.Label_Note)
        Me.PanelNC1.Controls.Add(Me.Label_Question)
        Me.PanelNC1.Controls.Add(Me.RB_Choice2)
        Me.PanelNC1.Controls.Add(Me.RB_Choice1)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC1.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.PanelNC1.Size = New System.Drawing.Size(313, 111)
        Me.PanelNC1.TabIndex = 0
        '
        'Label_Question
        '
        Me.Label_Question.AutoSize = True
        Me.Label_Question.Font = New System.Drawing.Font("Segoe UI", 7.6!, System.Drawing.FontStyle.Bold)
        Me.Label_Question.Location = New System.Drawing.Point(12, 12)
        Me.Label_Question.Margin = New System.Windows.Forms.Padding(5)
        Me.Label_Question.Name = "Label_Question"
        Me.Label_Question.Size = New System.Drawing.Size(70, 16)
        Me.Label_Question.TabIndex = 2
        Me.Label_Question.Text = "Question ?"
        '
        'Panel_Buttons
        '
        Me.Panel_Buttons.Controls.Add(Me.Btn_Cancel)
        Me.Panel_Buttons.Controls.Add(Me.Btn_OK)
        Me.Panel_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Buttons.Location = New System.Drawing.Point(5, 118)
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Buttons.Size = New System.Drawing.Size(315, 45)
        Me.Panel_Buttons.TabIndex = 121
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(215, 5)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 28
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Btn_OK.Location = New System.Drawing.Point(109, 5)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 27
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Label_Note
        '
        Me.Label_Note.AutoSize = True
        Me.Label_Note.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label_Note.Location = New System.Drawing.Point(12, 103)
        Me.Label_Note.Margin = New System.Windows.Forms.Padding(5)
        Me.Label_Note.Name = "Label_Note"
        Me.Label_Note.Size = New System.Drawing.Size(34, 16)
        Me.Label_Note.TabIndex = 3
        Me.Label_Note.Text = "Note:"
        '
        'ChoiceFrm
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(325, 163)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(260, 38)
        Me.Name = "ChoiceFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form1"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelNC1.ResumeLayout(False)
        Me.PanelNC1.PerformLayout()
        Me.Panel_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents RB_Choice1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_Choice2 As RenlevoControls.RadioButtonNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents Label_Question As RenlevoControls.LabelNC
    Friend WithEvents Label_Note As RenlevoControls.LabelNC

    Friend ReadOnly Property FirstChoiceButton() As RenlevoControls.RadioButtonNC
        Get
            Return RB_Choice1
        End Get
    End Property
End Class
End Namespace
