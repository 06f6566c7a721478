Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SpreadCreateContrastFrm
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
        Me.Btn_Close = New RenlevoControls.ButtonNC()
        Me.Btn_Apply = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Title = New RenlevoControls.PanelLabelTop()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_Reset = New RenlevoControls.ButtonNC()
        Me.Panel_ResultColumns = New RenlevoControls.PanelNC()
        Me.CheckBox_RenameColumns = New RenlevoControls.CheckBoxNC()
        Me.Btn_FirstResultVar = New RenlevoControls.ButtonNC()
        Me.TextBox_FirstResultVar = New RenlevoControls.TextBoxWatermarkNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.Label_FirstResultVar = New RenlevoControls.LabelNC()
        Me.CheckBox_WriteNotes = New RenlevoControls.CheckBoxNC()
        Me.Panel_UnstackingOptions = New RenlevoControls.PanelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.TextBox_DataColumn = New RenlevoControls.TextBoxWatermarkNC()
        Me.Btn_DataColumns = New RenlevoControls.ButtonNC()
        Me.Panel_Type = New RenlevoControls.PanelNC()
        Me.Label_RefValue = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.TextBox_RefValue = New RenlevoControls.TextBoxNC()
        Me.DropDownBox_ContrastType = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.Panel_Title.SuspendLayout()
        Me.Panel_ResultColumns.SuspendLayout()
        Me.Panel_UnstackingOptions.SuspendLayout()
        Me.Panel_Type.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Close
        '
        Me.Btn_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Location = New System.Drawing.Point(287, 5)
        Me.Btn_Close.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Close.TabIndex = 2
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Btn_Apply
        '
        Me.Btn_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Apply.Location = New System.Drawing.Point(145, 5)
        Me.Btn_Apply.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Apply.Name = "Btn_Apply"
        Me.Btn_Apply.Size = New System.Drawing.Size(137, 35)
        Me.Btn_Apply.TabIndex = 1
        Me.Btn_Apply.Text = "Create Contrast"
        Me.Btn_Apply.UseVisualStyleBackColor = True
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.Panel1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(397, 527)
        Me.PanelFormBack1.TabIndex = 118
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.Panel_Title)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(387, 477)
        Me.PanelBlueBorder1.TabIndex = 1
        '
        'Panel_Title
        '
        Me.Panel_Title.Controls.Add(Me.Btn_Help)
        Me.Panel_Title.Controls.Add(Me.Btn_Reset)
        Me.Panel_Title.Controls.Add(Me.Panel_ResultColumns)
        Me.Panel_Title.Controls.Add(Me.Panel_UnstackingOptions)
        Me.Panel_Title.Controls.Add(Me.Panel_Type)
        Me.Panel_Title.LabelText = "Create Contrast"
        Me.Panel_Title.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Title.Name = "Panel_Title"
        Me.Panel_Title.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.Panel_Title.Size = New System.Drawing.Size(385, 475)
        Me.Panel_Title.TabIndex = 123
        '
        'Btn_Help
        '
        Me.Btn_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Help.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_Help.FlatAppearance.BorderSize = 0
        Me.Btn_Help.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Help.Font = New System.Drawing.Font("Tahoma", 6.2!)
        Me.Btn_Help.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.Btn_Help.Image = Global.Reporting.ImageResources.Help_Small
        Me.Btn_Help.Location = New System.Drawing.Point(358, 1)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(26, 26)
        Me.Btn_Help.TabIndex = 211
        Me.Btn_Help.TabStop = False
        Me.Btn_Help.Tag = ""
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Reset
        '
        Me.Btn_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Reset.Location = New System.Drawing.Point(286, 34)
        Me.Btn_Reset.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Reset.Name = "Btn_Reset"
        Me.Btn_Reset.Size = New System.Drawing.Size(88, 26)
        Me.Btn_Reset.TabIndex = 5
        Me.Btn_Reset.Text = "Reset"
        Me.Btn_Reset.UseVisualStyleBackColor = True
        '
        'Panel_ResultColumns
        '
        Me.Panel_ResultColumns.AutoSize = True
        Me.Panel_ResultColumns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_ResultColumns.Controls.Add(Me.CheckBox_RenameColumns)
        Me.Panel_ResultColumns.Controls.Add(Me.Btn_FirstResultVar)
        Me.Panel_ResultColumns.Controls.Add(Me.TextBox_FirstResultVar)
        Me.Panel_ResultColumns.Controls.Add(Me.HeadingUnderline1)
        Me.Panel_ResultColumns.Controls.Add(Me.Label_FirstResultVar)
        Me.Panel_ResultColumns.Controls.Add(Me.CheckBox_WriteNotes)
        Me.Panel_ResultColumns.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_ResultColumns.Location = New System.Drawing.Point(11, 272)
        Me.Panel_ResultColumns.Name = "Panel_ResultColumns"
        Me.Panel_ResultColumns.Size = New System.Drawing.Size(363, 133)
        Me.Panel_ResultColumns.TabIndex = 3
        '
        'CheckBox_RenameColumns
        '
        Me.CheckBox_RenameColumns.AutoSize = True
        Me.CheckBox_RenameColumns.Checked = True
        Me.CheckBox_RenameColumns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RenameColumns.Location = New System.Drawing.Point(8, 84)
        Me.CheckBox_RenameColumns.Name = "CheckBox_RenameColumns"
        Me.CheckBox_RenameColumns.Size = New System.Drawing.Size(332, 20)
        Me.CheckBox_RenameColumns.TabIndex = 5
        Me.CheckBox_RenameColumns.Text = "Rename contrast column to show each pair being compared?"
        Me.CheckBox_RenameColumns.UseVisualStyleBackColor = True
        '
        'Btn_FirstResultVar
        '
        Me.Btn_FirstResultVar.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.Btn_FirstResultVar.Location = New System.Drawing.Point(312, 48)
        Me.Btn_FirstResultVar.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Btn_FirstResultVar.Name = "Btn_FirstResultVar"
        Me.Btn_FirstResultVar.Size = New System.Drawing.Size(26, 26)
        Me.Btn_FirstResultVar.TabIndex = 2
        Me.Btn_FirstResultVar.Tag = Global.Reporting.StringTable.ReadString(429237)
        Me.Btn_FirstResultVar.UseVisualStyleBackColor = True
        '
        'TextBox_FirstResultVar
        '
        Me.TextBox_FirstResultVar.Location = New System.Drawing.Point(8, 49)
        Me.TextBox_FirstResultVar.Name = "TextBox_FirstResultVar"
        Me.TextBox_FirstResultVar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_FirstResultVar.Size = New System.Drawing.Size(300, 24)
        Me.TextBox_FirstResultVar.TabIndex = 1
        Me.TextBox_FirstResultVar.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.TextBox_FirstResultVar.WatermarkFont = Nothing
        Me.TextBox_FirstResultVar.WatermarkText = Global.Reporting.StringTable.ReadString(454330)
        '
        'HeadingUnderline1
        '
        Me.HeadingUnderline1.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline1.LabelText = "Select data column:"
        Me.HeadingUnderline1.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline1.Size = New System.Drawing.Size(363, 21)
        Me.HeadingUnderline1.TabIndex = 108
        '
        'Label_FirstResultVar
        '
        Me.Label_FirstResultVar.AutoSize = True
        Me.Label_FirstResultVar.Location = New System.Drawing.Point(5, 29)
        Me.Label_FirstResultVar.Margin = New System.Windows.Forms.Padding(5)
        Me.Label_FirstResultVar.Name = "Label_FirstResultVar"
        Me.Label_FirstResultVar.Size = New System.Drawing.Size(305, 16)
        Me.Label_FirstResultVar.TabIndex = 101
        Me.Label_FirstResultVar.Text = "First variable in consecutive data columns:"
        '
        'CheckBox_WriteNotes
        '
        Me.CheckBox_WriteNotes.AutoSize = True
        Me.CheckBox_WriteNotes.Checked = True
        Me.CheckBox_WriteNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_WriteNotes.Location = New System.Drawing.Point(8, 110)
        Me.CheckBox_WriteNotes.Name = "CheckBox_WriteNotes"
        Me.CheckBox_WriteNotes.Size = New System.Drawing.Size(253, 20)
        Me.CheckBox_WriteNotes.TabIndex = 6
        Me.CheckBox_WriteNotes.Text = "Write notes about unstacked columns?"
        Me.CheckBox_WriteNotes.UseVisualStyleBackColor = True
        '
        'Panel_UnstackingOptions
        '
        Me.Panel_UnstackingOptions.AutoSize = True
        Me.Panel_UnstackingOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_UnstackingOptions.Controls.Add(Me.LabelNC1)
        Me.Panel_UnstackingOptions.Controls.Add(Me.HeadingUnderline2)
        Me.Panel_UnstackingOptions.Controls.Add(Me.TextBox_DataColumn)
        Me.Panel_UnstackingOptions.Controls.Add(Me.Btn_DataColumns)
        Me.Panel_UnstackingOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_UnstackingOptions.Location = New System.Drawing.Point(11, 184)
        Me.Panel_UnstackingOptions.Name = "Panel_UnstackingOptions"
        Me.Panel_UnstackingOptions.Size = New System.Drawing.Size(363, 88)
        Me.Panel_UnstackingOptions.TabIndex = 2
        '
        'LabelNC1
        '
        Me.LabelNC1.AutoSize = True
        Me.LabelNC1.Location = New System.Drawing.Point(5, 29)
        Me.LabelNC1.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC1.Size = New System.Drawing.Size(197, 16)
        Me.LabelNC1.TabIndex = 117
        Me.LabelNC1.Text = "Select consecutive data columns:"
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline2.LabelText = "Directly alter data:"
        Me.HeadingUnderline2.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline2.Size = New System.Drawing.Size(363, 21)
        Me.HeadingUnderline2.TabIndex = 116
        '
        'TextBox_DataColumn
        '
        Me.TextBox_DataColumn.Location = New System.Drawing.Point(8, 49)
        Me.TextBox_DataColumn.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.TextBox_DataColumn.Name = "TextBox_DataColumn"
        Me.TextBox_DataColumn.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_DataColumn.Size = New System.Drawing.Size(300, 24)
        Me.TextBox_DataColumn.TabIndex = 1
        Me.TextBox_DataColumn.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.TextBox_DataColumn.WatermarkFont = Nothing
        Me.TextBox_DataColumn.WatermarkText = Global.Reporting.StringTable.ReadString(454330)
        '
        'Btn_DataColumns
        '
        Me.Btn_DataColumns.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.Btn_DataColumns.Location = New System.Drawing.Point(312, 48)
        Me.Btn_DataColumns.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Btn_DataColumns.Name = "Btn_DataColumns"
        Me.Btn_DataColumns.Size = New System.Drawing.Size(26, 26)
        Me.Btn_DataColumns.TabIndex = 2
        Me.Btn_DataColumns.Tag = Global.Reporting.StringTable.ReadString(429237)
        Me.Btn_DataColumns.UseVisualStyleBackColor = True
        '
        'Panel_Type
        '
        Me.Panel_Type.AutoSize = True
        Me.Panel_Type.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Type.Controls.Add(Me.Label_RefValue)
        Me.Panel_Type.Controls.Add(Me.LabelNC2)
        Me.Panel_Type.Controls.Add(Me.TextBox_RefValue)
        Me.Panel_Type.Controls.Add(Me.DropDownBox_ContrastType)
        Me.Panel_Type.Controls.Add(Me.HeadingUnderline3)
        Me.Panel_Type.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Type.Location = New System.Drawing.Point(11, 44)
        Me.Panel_Type.Name = "Panel_Type"
        Me.Panel_Type.Size = New System.Drawing.Size(363, 140)
        Me.Panel_Type.TabIndex = 1
        '
        'Label_RefValue
        '
        Me.Label_RefValue.AutoSize = True
        Me.Label_RefValue.Location = New System.Drawing.Point(5, 81)
        Me.Label_RefValue.Margin = New System.Windows.Forms.Padding(5)
        Me.Label_RefValue.Name = "Label_RefValue"
        Me.Label_RefValue.Size = New System.Drawing.Size(107, 16)
        Me.Label_RefValue.TabIndex = 129
        Me.Label_RefValue.Text = "Reference value:"
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Location = New System.Drawing.Point(5, 29)
        Me.LabelNC2.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(222, 16)
        Me.LabelNC2.TabIndex = 127
        Me.LabelNC2.Text = Global.Reporting.StringTable.ReadString(454896)
        '
        'TextBox_RefValue
        '
        Me.TextBox_RefValue.Location = New System.Drawing.Point(8, 101)
        Me.TextBox_RefValue.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.TextBox_RefValue.Name = "TextBox_RefValue"
        Me.TextBox_RefValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_RefValue.Size = New System.Drawing.Size(176, 24)
        Me.TextBox_RefValue.TabIndex = 3
        '
        'DropDownBox_ContrastType
        '
        Me.DropDownBox_ContrastType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DropDownBox_ContrastType.FormattingEnabled = True
        Me.DropDownBox_ContrastType.Items.AddRange(New Object() {"Binary", "All Pairs", "Reference Value", "Polynomial", "Compare Average", "Compare Next", "Compare Prior", "Compare All Average", "Compare All Prior", "Compare First", "Compare Second", "Compare Third", "Compare Fourth", "Compare Fifth", "Compare Last"})
        Me.DropDownBox_ContrastType.Location = New System.Drawing.Point(8, 49)
        Me.DropDownBox_ContrastType.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.DropDownBox_ContrastType.Name = "DropDownBox_ContrastType"
        Me.DropDownBox_ContrastType.Size = New System.Drawing.Size(300, 24)
        Me.DropDownBox_ContrastType.TabIndex = 1
        '
        'HeadingUnderline3
        '
        Me.HeadingUnderline3.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline3.LabelText = "Contrast Type:"
        Me.HeadingUnderline3.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.HeadingUnderline3.Size = New System.Drawing.Size(363, 21)
        Me.HeadingUnderline3.TabIndex = 118
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Btn_Close)
        Me.Panel1.Controls.Add(Me.Btn_Apply)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 482)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(387, 45)
        Me.Panel1.TabIndex = 2
        '
        'SpreadCreateContrastFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(397, 527)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "SpreadCreateContrastFrm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Contrast"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.Panel_Title.ResumeLayout(False)
        Me.Panel_Title.PerformLayout()
        Me.Panel_ResultColumns.ResumeLayout(False)
        Me.Panel_ResultColumns.PerformLayout()
        Me.Panel_UnstackingOptions.ResumeLayout(False)
        Me.Panel_UnstackingOptions.PerformLayout()
        Me.Panel_Type.ResumeLayout(False)
        Me.Panel_Type.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Btn_Close As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Apply As RenlevoControls.ButtonNC
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Title As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel_UnstackingOptions As RenlevoControls.PanelNC
    Friend WithEvents Panel_ResultColumns As RenlevoControls.PanelNC
    Friend WithEvents Btn_FirstResultVar As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_FirstResultVar As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label_FirstResultVar As RenlevoControls.LabelNC
    Friend WithEvents Panel_Type As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_DataColumns As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_DataColumn As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckBox_RenameColumns As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Reset As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox_WriteNotes As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents DropDownBox_ContrastType As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox_RefValue As RenlevoControls.TextBoxNC
    Friend WithEvents Label_RefValue As RenlevoControls.LabelNC
End Class
End Namespace
