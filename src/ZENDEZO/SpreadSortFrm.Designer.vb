Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpreadSortFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpreadSortFrm))
        Me.PanelButtons = New RenlevoControls.PanelNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.SortVar0ComboBox = New RenlevoControls.ComboBoxNC()
        Me.SortVar1ComboBox = New RenlevoControls.ComboBoxNC()
        Me.SortVar2ComboBox = New RenlevoControls.ComboBoxNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelLabelTop1 = New RenlevoControls.PanelLabelTop()
        Me.PanelNc4 = New RenlevoControls.PanelNC()
        Me.Var3DescendingRadio = New RenlevoControls.RadioButtonNC()
        Me.Var3AscendingRadio = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc3 = New RenlevoControls.PanelNC()
        Me.Var2DescendingRadio = New RenlevoControls.RadioButtonNC()
        Me.Var2AscendingRadio = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc2 = New RenlevoControls.PanelNC()
        Me.Var1DescendingRadio = New RenlevoControls.RadioButtonNC()
        Me.Var1AscendingRadio = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc3 = New RenlevoControls.LabelNC()
        Me.LabelNc2 = New RenlevoControls.LabelNC()
        Me.LabelNc1 = New RenlevoControls.LabelNC()
        Me.PanelNc1 = New RenlevoControls.PanelNC()
        Me.LabelNc4 = New RenlevoControls.LabelNC()
        Me.PanelButtons.SuspendLayout()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelLabelTop1.SuspendLayout()
        Me.PanelNc4.SuspendLayout()
        Me.PanelNc3.SuspendLayout()
        Me.PanelNc2.SuspendLayout()
        Me.PanelNc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButtons
        '
        Me.PanelButtons.Controls.Add(Me.CancelButton)
        Me.PanelButtons.Controls.Add(Me.OkButton)
        Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButtons.Location = New System.Drawing.Point(5, 363)
        Me.PanelButtons.Name = "Panel_Buttons"
        Me.PanelButtons.Size = New System.Drawing.Size(607, 45)
        Me.PanelButtons.TabIndex = 110
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(507, 5)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 7
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(402, 5)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(5)
        Me.OkButton.Name = "OKButton"
        Me.OkButton.Size = New System.Drawing.Size(100, 35)
        Me.OkButton.TabIndex = 6
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'SortVar0ComboBox
        '
        Me.SortVar0ComboBox.FormattingEnabled = True
        Me.SortVar0ComboBox.Location = New System.Drawing.Point(92, 29)
        Me.SortVar0ComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SortVar0ComboBox.Name = "SortVar0"
        Me.SortVar0ComboBox.Size = New System.Drawing.Size(266, 24)
        Me.SortVar0ComboBox.TabIndex = 0
        '
        'SortVar1ComboBox
        '
        Me.SortVar1ComboBox.FormattingEnabled = True
        Me.SortVar1ComboBox.Location = New System.Drawing.Point(92, 29)
        Me.SortVar1ComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SortVar1ComboBox.Name = "SortVar1"
        Me.SortVar1ComboBox.Size = New System.Drawing.Size(266, 24)
        Me.SortVar1ComboBox.TabIndex = 2
        '
        'SortVar2ComboBox
        '
        Me.SortVar2ComboBox.FormattingEnabled = True
        Me.SortVar2ComboBox.Location = New System.Drawing.Point(92, 29)
        Me.SortVar2ComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SortVar2ComboBox.Name = "SortVar2"
        Me.SortVar2ComboBox.Size = New System.Drawing.Size(266, 24)
        Me.SortVar2ComboBox.TabIndex = 4
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.PanelButtons)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(617, 408)
        Me.PanelFormBack1.TabIndex = 114
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelLabelTop1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(607, 358)
        Me.PanelBlueBorder1.TabIndex = 111
        '
        'PanelLabelTop1
        '
        Me.PanelLabelTop1.Controls.Add(Me.PanelNc4)
        Me.PanelLabelTop1.Controls.Add(Me.PanelNc3)
        Me.PanelLabelTop1.Controls.Add(Me.PanelNc2)
        Me.PanelLabelTop1.Controls.Add(Me.PanelNc1)
        Me.PanelLabelTop1.LabelText = "Sort Order"
        Me.PanelLabelTop1.Location = New System.Drawing.Point(1, 1)
        Me.PanelLabelTop1.Name = "PanelLabelTop1"
        Me.PanelLabelTop1.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelLabelTop1.Size = New System.Drawing.Size(605, 356)
        Me.PanelLabelTop1.TabIndex = 1
        '
        'PanelNc4
        '
        Me.PanelNc4.AutoSize = True
        Me.PanelNc4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNc4.Controls.Add(Me.Var3DescendingRadio)
        Me.PanelNc4.Controls.Add(Me.Var3AscendingRadio)
        Me.PanelNc4.Controls.Add(Me.LabelNc3)
        Me.PanelNc4.Controls.Add(Me.HeadingUnderline3)
        Me.PanelNc4.Controls.Add(Me.SortVar2ComboBox)
        Me.PanelNc4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNc4.Location = New System.Drawing.Point(11, 258)
        Me.PanelNc4.Name = "PanelNC4"
        Me.PanelNc4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelNc4.Size = New System.Drawing.Size(583, 68)
        Me.PanelNc4.TabIndex = 119
        '
        'Var3DescendingRadio
        '
        Me.Var3DescendingRadio.AutoSize = True
        Me.Var3DescendingRadio.Location = New System.Drawing.Point(460, 30)
        Me.Var3DescendingRadio.Name = "RB_Var3_Descending"
        Me.Var3DescendingRadio.Size = New System.Drawing.Size(94, 20)
        Me.Var3DescendingRadio.TabIndex = 119
        Me.Var3DescendingRadio.Text = "Descending"
        Me.Var3DescendingRadio.UseVisualStyleBackColor = True
        '
        'Var3AscendingRadio
        '
        Me.Var3AscendingRadio.AutoSize = True
        Me.Var3AscendingRadio.Checked = True
        Me.Var3AscendingRadio.Location = New System.Drawing.Point(368, 30)
        Me.Var3AscendingRadio.Name = "RB_Var3_Ascending"
        Me.Var3AscendingRadio.Size = New System.Drawing.Size(87, 20)
        Me.Var3AscendingRadio.TabIndex = 118
        Me.Var3AscendingRadio.TabStop = True
        Me.Var3AscendingRadio.Text = "Ascending"
        Me.Var3AscendingRadio.UseVisualStyleBackColor = True
        '
        'HeadingUnderline3
        '
        Me.HeadingUnderline3.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline3.LabelText = "then by"
        Me.HeadingUnderline3.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.HeadingUnderline3.Size = New System.Drawing.Size(583, 21)
        Me.HeadingUnderline3.TabIndex = 115
        '
        'PanelNc3
        '
        Me.PanelNc3.AutoSize = True
        Me.PanelNc3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNc3.Controls.Add(Me.Var2DescendingRadio)
        Me.PanelNc3.Controls.Add(Me.Var2AscendingRadio)
        Me.PanelNc3.Controls.Add(Me.LabelNc2)
        Me.PanelNc3.Controls.Add(Me.HeadingUnderline2)
        Me.PanelNc3.Controls.Add(Me.SortVar1ComboBox)
        Me.PanelNc3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNc3.Location = New System.Drawing.Point(11, 190)
        Me.PanelNc3.Name = "PanelNC3"
        Me.PanelNc3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelNc3.Size = New System.Drawing.Size(583, 68)
        Me.PanelNc3.TabIndex = 118
        '
        'Var2DescendingRadio
        '
        Me.Var2DescendingRadio.AutoSize = True
        Me.Var2DescendingRadio.Location = New System.Drawing.Point(460, 30)
        Me.Var2DescendingRadio.Name = "RB_Var2_Descending"
        Me.Var2DescendingRadio.Size = New System.Drawing.Size(94, 20)
        Me.Var2DescendingRadio.TabIndex = 119
        Me.Var2DescendingRadio.Text = "Descending"
        Me.Var2DescendingRadio.UseVisualStyleBackColor = True
        '
        'Var2AscendingRadio
        '
        Me.Var2AscendingRadio.AutoSize = True
        Me.Var2AscendingRadio.Checked = True
        Me.Var2AscendingRadio.Location = New System.Drawing.Point(368, 30)
        Me.Var2AscendingRadio.Name = "RB_Var2_Ascending"
        Me.Var2AscendingRadio.Size = New System.Drawing.Size(87, 20)
        Me.Var2AscendingRadio.TabIndex = 118
        Me.Var2AscendingRadio.TabStop = True
        Me.Var2AscendingRadio.Text = "Ascending"
        Me.Var2AscendingRadio.UseVisualStyleBackColor = True
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline2.LabelText = "then by"
        Me.HeadingUnderline2.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline2.Size = New System.Drawing.Size(583, 21)
        Me.HeadingUnderline2.TabIndex = 115
        '
        'PanelNc2
        '
        Me.PanelNc2.AutoSize = True
        Me.PanelNc2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNc2.Controls.Add(Me.Var1DescendingRadio)
        Me.PanelNc2.Controls.Add(Me.Var1AscendingRadio)
        Me.PanelNc2.Controls.Add(Me.LabelNc1)
        Me.PanelNc2.Controls.Add(Me.SortVar0ComboBox)
        Me.PanelNc2.Controls.Add(Me.HeadingUnderline1)
        Me.PanelNc2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNc2.Location = New System.Drawing.Point(11, 122)
        Me.PanelNc2.Name = "PanelNC2"
        Me.PanelNc2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelNc2.Size = New System.Drawing.Size(583, 68)
        Me.PanelNc2.TabIndex = 117
        '
        'Var1DescendingRadio
        '
        Me.Var1DescendingRadio.AutoSize = True
        Me.Var1DescendingRadio.Location = New System.Drawing.Point(460, 30)
        Me.Var1DescendingRadio.Name = "RB_Var1_Descending"
        Me.Var1DescendingRadio.Size = New System.Drawing.Size(94, 20)
        Me.Var1DescendingRadio.TabIndex = 117
        Me.Var1DescendingRadio.Text = "Descending"
        Me.Var1DescendingRadio.UseVisualStyleBackColor = True
        '
        'Var1AscendingRadio
        '
        Me.Var1AscendingRadio.AutoSize = True
        Me.Var1AscendingRadio.Checked = True
        Me.Var1AscendingRadio.Location = New System.Drawing.Point(368, 30)
        Me.Var1AscendingRadio.Name = "RB_Var1_Ascending"
        Me.Var1AscendingRadio.Size = New System.Drawing.Size(87, 20)
        Me.Var1AscendingRadio.TabIndex = 116
        Me.Var1AscendingRadio.TabStop = True
        Me.Var1AscendingRadio.Text = "Ascending"
        Me.Var1AscendingRadio.UseVisualStyleBackColor = True
        '
        'HeadingUnderline1
        '
        Me.HeadingUnderline1.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline1.LabelText = "then by"
        Me.HeadingUnderline1.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline1.Size = New System.Drawing.Size(583, 21)
        Me.HeadingUnderline1.TabIndex = 114
        '
        'LabelNc3
        '
        Me.LabelNc3.AutoSize = True
        Me.LabelNc3.Location = New System.Drawing.Point(7, 32)
        Me.LabelNc3.Name = "LabelNC3"
        Me.LabelNc3.Size = New System.Drawing.Size(67, 16)
        Me.LabelNc3.TabIndex = 116
        Me.LabelNc3.Text = "RENLEVO 2023"
        '
        'LabelNc2
        '
        Me.LabelNc2.AutoSize = True
        Me.LabelNc2.Location = New System.Drawing.Point(7, 32)
        Me.LabelNc2.Name = "LabelNC2"
        Me.LabelNc2.Size = New System.Drawing.Size(67, 16)
        Me.LabelNc2.TabIndex = 116
        Me.LabelNc2.Text = "RENLEVO 2023"
        '
        'LabelNc1
        '
        Me.LabelNc1.AutoSize = True
        Me.LabelNc1.Location = New System.Drawing.Point(7, 32)
        Me.LabelNc1.Name = "LabelNC1"
        Me.LabelNc1.Size = New System.Drawing.Size(67, 16)
        Me.LabelNc1.TabIndex = 115
        Me.LabelNc1.Text = "RENLEVO 2023"
        '
        'PanelNc1
        '
        Me.PanelNc1.AutoSize = True
        Me.PanelNc1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNc1.Controls.Add(Me.LabelNc4)
        Me.PanelNc1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNc1.Location = New System.Drawing.Point(11, 54)
        Me.PanelNc1.Name = "PanelNC1"
        Me.PanelNc1.Size = New System.Drawing.Size(583, 68)
        Me.PanelNc1.TabIndex = 120
        '
        'LabelNc4
        '
        Me.LabelNc4.AutoSize = True
        Me.LabelNc4.Location = New System.Drawing.Point(-3, 0)
        Me.LabelNc4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 20)
        Me.LabelNc4.MaximumSize = New System.Drawing.Size(583, 0)
        Me.LabelNc4.Name = "LabelNC4"
        Me.LabelNc4.Size = New System.Drawing.Size(581, 48)
        Me.LabelNc4.TabIndex = 0
        Me.LabelNc4.Text = resources.GetString("LabelNC4.Text")
        '
        'SpreadSortFrm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(617, 408)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpreadSortFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sort Order"
        Me.PanelButtons.ResumeLayout(False)
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelLabelTop1.ResumeLayout(False)
        Me.PanelLabelTop1.PerformLayout()
        Me.PanelNc4.ResumeLayout(False)
        Me.PanelNc4.PerformLayout()
        Me.PanelNc3.ResumeLayout(False)
        Me.PanelNc3.PerformLayout()
        Me.PanelNc2.ResumeLayout(False)
        Me.PanelNc2.PerformLayout()
        Me.PanelNc1.ResumeLayout(False)
        Me.PanelNc1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelButtons As RenlevoControls.PanelNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents SortVar0ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SortVar1ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SortVar2ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNc4 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc3 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc2 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc1 As RenlevoControls.LabelNC
    Friend WithEvents PanelLabelTop1 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc1 As RenlevoControls.PanelNC
    Friend WithEvents LabelNc4 As RenlevoControls.LabelNC
    Friend WithEvents Var3DescendingRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Var3AscendingRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Var2DescendingRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Var2AscendingRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Var1DescendingRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents Var1AscendingRadio As RenlevoControls.RadioButtonNC

    Friend Function cbo(ByVal index As Integer) As RenlevoControls.ComboBoxNC
        Return _comboBoxes(index)
    End Function
    Friend Function ckDesc(ByVal index As Integer) As RenlevoControls.RadioButtonNC
        Return _radioButtons(index)
    End Function
End Class
End Namespace
