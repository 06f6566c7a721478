Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoteFrm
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
        Me.LabelNote = New RenlevoControls.LabelNC()
        Me.TextBoxNote = New RenlevoControls.TextBoxNC()
        Me.PanelButtons = New RenlevoControls.PanelNC()
        Me.ButtonCancel = New RenlevoControls.ButtonNC()
        Me.ButtonOk = New RenlevoControls.ButtonNC()
        Me.PanelBorder = New RenlevoControls.PanelBlueBorder()
        Me.PanelContent = New RenlevoControls.PanelNC()
        Me.PanelInfo = New RenlevoControls.PanelNC()
        Me.LabelInfo = New RenlevoControls.LabelNC()
        Me.PanelNoteLabel = New RenlevoControls.PanelNC()
        Me.PanelTitle = New RenlevoControls.PanelNC()
        Me.LabelTitle = New RenlevoControls.LabelNC()
        Me.PanelHeading = New RenlevoControls.PanelNC()
        Me.Underline = New RenlevoControls.HeadingUnderline()
        Me.PanelButtons.SuspendLayout()
        Me.PanelBorder.SuspendLayout()
        Me.PanelContent.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.PanelNoteLabel.SuspendLayout()
        Me.PanelTitle.SuspendLayout()
        Me.PanelHeading.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelNote
        '
        Me.LabelNote.AutoSize = True
        Me.LabelNote.Location = New System.Drawing.Point(-3, 0)
        Me.LabelNote.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNote.Name = "Label_Note"
        Me.LabelNote.Size = New System.Drawing.Size(39, 16)
        Me.LabelNote.TabIndex = 1
        Me.LabelNote.Text = "Note:"
        '
        'TextBoxNote
        '
        Me.TextBoxNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxNote.Location = New System.Drawing.Point(10, 57)
        Me.TextBoxNote.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBoxNote.Multiline = True
        Me.TextBoxNote.Name = "TextBox_Note"
        Me.TextBoxNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxNote.Size = New System.Drawing.Size(558, 281)
        Me.TextBoxNote.TabIndex = 2
        '
        'PanelButtons
        '
        Me.PanelButtons.Controls.Add(Me.ButtonCancel)
        Me.PanelButtons.Controls.Add(Me.ButtonOk)
        Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButtons.Location = New System.Drawing.Point(5, 443)
        Me.PanelButtons.Name = "Panel1"
        Me.PanelButtons.Size = New System.Drawing.Size(580, 45)
        Me.PanelButtons.TabIndex = 1
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(480, 5)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonCancel.Name = "Btn_Cancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(100, 35)
        Me.ButtonCancel.TabIndex = 101
        Me.ButtonCancel.Text = "Close"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.Location = New System.Drawing.Point(375, 5)
        Me.ButtonOk.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonOk.Name = "Btn_OK"
        Me.ButtonOk.Size = New System.Drawing.Size(100, 35)
        Me.ButtonOk.TabIndex = 100
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'PanelBorder
        '
        Me.PanelBorder.Controls.Add(Me.PanelContent)
        Me.PanelBorder.Controls.Add(Me.PanelTitle)
        Me.PanelBorder.Location = New System.Drawing.Point(5, 5)
        Me.PanelBorder.Name = "PanelBlueBorder1"
        Me.PanelBorder.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBorder.Size = New System.Drawing.Size(580, 438)
        Me.PanelBorder.TabIndex = 0
        '
        'PanelContent
        '
        Me.PanelContent.BackColor = System.Drawing.Color.White
        Me.PanelContent.Controls.Add(Me.TextBoxNote)
        Me.PanelContent.Controls.Add(Me.PanelInfo)
        Me.PanelContent.Controls.Add(Me.PanelNoteLabel)
        Me.PanelContent.Controls.Add(Me.PanelHeading)
        Me.PanelContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContent.Location = New System.Drawing.Point(1, 47)
        Me.PanelContent.Name = "PanelNC2"
        Me.PanelContent.Padding = New System.Windows.Forms.Padding(10, 6, 10, 10)
        Me.PanelContent.Size = New System.Drawing.Size(578, 390)
        Me.PanelContent.TabIndex = 0
        '
        'PanelInfo
        '
        Me.PanelInfo.AutoSize = True
        Me.PanelInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelInfo.Controls.Add(Me.LabelInfo)
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelInfo.Location = New System.Drawing.Point(10, 338)
        Me.PanelInfo.Name = "PanelNC3"
        Me.PanelInfo.Size = New System.Drawing.Size(558, 42)
        Me.PanelInfo.TabIndex = 5
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoSize = True
        Me.LabelInfo.Location = New System.Drawing.Point(-3, 5)
        Me.LabelInfo.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelInfo.MaximumSize = New System.Drawing.Size(612, 0)
        Me.LabelInfo.Name = "Label_Info"
        Me.LabelInfo.Size = New System.Drawing.Size(560, 32)
        Me.LabelInfo.TabIndex = 3
        Me.LabelInfo.Text = "Info"
        '
        'PanelNoteLabel
        '
        Me.PanelNoteLabel.AutoSize = True
        Me.PanelNoteLabel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNoteLabel.Controls.Add(Me.LabelNote)
        Me.PanelNoteLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNoteLabel.Location = New System.Drawing.Point(10, 36)
        Me.PanelNoteLabel.Name = "PanelNC1"
        Me.PanelNoteLabel.Size = New System.Drawing.Size(558, 21)
        Me.PanelNoteLabel.TabIndex = 4
        '
        'PanelTitle
        '
        Me.PanelTitle.AutoSize = True
        Me.PanelTitle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelTitle.BackColor = System.Drawing.Color.White
        Me.PanelTitle.Controls.Add(Me.LabelTitle)
        Me.PanelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitle.Location = New System.Drawing.Point(1, 1)
        Me.PanelTitle.Name = "Panel_Title"
        Me.PanelTitle.Size = New System.Drawing.Size(578, 46)
        Me.PanelTitle.TabIndex = 126
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelTitle.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelTitle.Location = New System.Drawing.Point(6, 10)
        Me.LabelTitle.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.LabelTitle.Name = "Label_Title"
        Me.LabelTitle.Size = New System.Drawing.Size(125, 21)
        Me.LabelTitle.TabIndex = 152
        Me.LabelTitle.Text = "Database Title"
        '
        'PanelHeading
        '
        Me.PanelHeading.BackColor = System.Drawing.Color.White
        Me.PanelHeading.Controls.Add(Me.Underline)
        Me.PanelHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeading.Location = New System.Drawing.Point(10, 6)
        Me.PanelHeading.Name = "PanelNC4"
        Me.PanelHeading.Size = New System.Drawing.Size(558, 30)
        Me.PanelHeading.TabIndex = 127
        '
        'Underline
        '
        Me.Underline.Dock = System.Windows.Forms.DockStyle.Top
        Me.Underline.LabelText = "Variable 1"
        Me.Underline.Location = New System.Drawing.Point(0, 0)
        Me.Underline.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Underline.Name = "HeadingUnderline_VarName"
        Me.Underline.Size = New System.Drawing.Size(558, 21)
        Me.Underline.TabIndex = 153
        '
        'NoteFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(590, 488)
        Me.Controls.Add(Me.PanelBorder)
        Me.Controls.Add(Me.PanelButtons)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(608, 270)
        Me.Name = "NoteFrm"
        Me.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Note"
        Me.PanelButtons.ResumeLayout(False)
        Me.PanelBorder.ResumeLayout(False)
        Me.PanelBorder.PerformLayout()
        Me.PanelContent.ResumeLayout(False)
        Me.PanelContent.PerformLayout()
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.PanelNoteLabel.ResumeLayout(False)
        Me.PanelNoteLabel.PerformLayout()
        Me.PanelTitle.ResumeLayout(False)
        Me.PanelTitle.PerformLayout()
        Me.PanelHeading.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelNote As RenlevoControls.LabelNC
    Friend WithEvents TextBoxNote As RenlevoControls.TextBoxNC
    Friend WithEvents PanelButtons As RenlevoControls.PanelNC
    Friend WithEvents ButtonCancel As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOk As RenlevoControls.ButtonNC
    Friend WithEvents PanelBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelContent As RenlevoControls.PanelNC
    Friend WithEvents LabelInfo As RenlevoControls.LabelNC
    Friend WithEvents PanelInfo As RenlevoControls.PanelNC
    Friend WithEvents PanelNoteLabel As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle As RenlevoControls.PanelNC
    Friend WithEvents LabelTitle As RenlevoControls.LabelNC
    Friend WithEvents PanelHeading As RenlevoControls.PanelNC
    Friend WithEvents Underline As RenlevoControls.HeadingUnderline
End Class
End Namespace
