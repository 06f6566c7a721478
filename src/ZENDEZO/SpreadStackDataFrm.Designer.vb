Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpreadStackDataFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.TitlePanel = New RenlevoControls.PanelLabelTop()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.ResultVarPanel = New RenlevoControls.PanelNC()
        Me.RenameColumnsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LabelOrderTypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.LabelOrderTypeLabel = New RenlevoControls.LabelNC()
        Me.SelectResultVarButton = New RenlevoControls.ButtonNC()
        Me.FirstResultVarTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.ResultVarHeading = New RenlevoControls.HeadingUnderline()
        Me.NumReplicatesSpinBox = New RenlevoControls.SpinBoxNC()
        Me.NumReplicatesLabel = New RenlevoControls.LabelNC()
        Me.RemoveMissingValsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ResultVarLabel = New RenlevoControls.LabelNC()
        Me.WriteNotesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.StackVarsPanel = New RenlevoControls.PanelNC()
        Me.StackColumnsTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.SelectInLabelVarsButton = New RenlevoControls.ButtonNC()
        Me.LabelColumnsTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.LabelColumnsLabel = New RenlevoControls.LabelNC()
        Me.StackVarsHeading = New RenlevoControls.HeadingUnderline()
        Me.SelectStackVarsButton = New RenlevoControls.ButtonNC()
        Me.StackVarsLabel = New RenlevoControls.LabelNC()
        Me.StoreColNamesAsLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TypePanel = New RenlevoControls.PanelNC()
        Me.ExRowByRowPanel = New RenlevoControls.PanelNC()
        Me.ExRowByRowTextLabel = New RenlevoControls.LabelNC()
        Me.ExRowByRowSeparatorLabel = New RenlevoControls.LabelNC()
        Me.ExRowByRowEndLabel = New RenlevoControls.LabelNC()
        Me.ExRowByRowNoteLabel = New RenlevoControls.LabelNC()
        Me.ExColByColPanel = New RenlevoControls.PanelNC()
        Me.ExColByColTextLabel = New RenlevoControls.LabelNC()
        Me.ExColByColSeparatorLabel = New RenlevoControls.LabelNC()
        Me.ExColByColEndLabel = New RenlevoControls.LabelNC()
        Me.ExColByColNoteLabel = New RenlevoControls.LabelNC()
        Me.StackRowsRadio = New RenlevoControls.RadioButtonNC()
        Me.TypeHeading = New RenlevoControls.HeadingUnderline()
        Me.StackColumnsRadio = New RenlevoControls.RadioButtonNC()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.FormBackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.TitlePanel.SuspendLayout()
        Me.ResultVarPanel.SuspendLayout()
        CType(Me.NumReplicatesSpinBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackVarsPanel.SuspendLayout()
        Me.TypePanel.SuspendLayout()
        Me.ExRowByRowPanel.SuspendLayout()
        Me.ExColByColPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(366, 5)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CloseButton.Name = "Btn_Close"
        Me.CloseButton.Size = New System.Drawing.Size(100, 35)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Location = New System.Drawing.Point(261, 5)
        Me.ApplyButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ApplyButton.Name = "Btn_Apply"
        Me.ApplyButton.Size = New System.Drawing.Size(100, 35)
        Me.ApplyButton.TabIndex = 1
        Me.ApplyButton.Text = "Run"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.FormBackPanel.Controls.Add(Me.ButtonPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack1"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(476, 641)
        Me.FormBackPanel.TabIndex = 118
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.TitlePanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(466, 591)
        Me.BlueBorderPanel.TabIndex = 1
        '
        'TitlePanel
        '
        Me.TitlePanel.Controls.Add(Me.HelpButton)
        Me.TitlePanel.Controls.Add(Me.ResetButton)
        Me.TitlePanel.Controls.Add(Me.ResultVarPanel)
        Me.TitlePanel.Controls.Add(Me.StackVarsPanel)
        Me.TitlePanel.Controls.Add(Me.TypePanel)
        Me.TitlePanel.LabelText = "Stack Raw Data"
        Me.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.TitlePanel.Name = "Panel_Title"
        Me.TitlePanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.TitlePanel.Size = New System.Drawing.Size(464, 589)
        Me.TitlePanel.TabIndex = 123
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.BackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HelpButton.FlatAppearance.BorderSize = 0
        Me.HelpButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpButton.Font = New System.Drawing.Font("Palatino Linotype", 6.2!)
        Me.HelpButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.HelpButton.Image = Global.Reporting.ImageResources.Help_Small
        Me.HelpButton.Location = New System.Drawing.Point(437, 1)
        Me.HelpButton.Name = "Btn_Help"
        Me.HelpButton.Size = New System.Drawing.Size(26, 26)
        Me.HelpButton.TabIndex = 212
        Me.HelpButton.TabStop = False
        Me.HelpButton.Tag = ""
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.Location = New System.Drawing.Point(365, 34)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ResetButton.Name = "Btn_Reset"
        Me.ResetButton.Size = New System.Drawing.Size(88, 26)
        Me.ResetButton.TabIndex = 4
        Me.ResetButton.Text = "Reset All"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'ResultVarPanel
        '
        Me.ResultVarPanel.AutoSize = True
        Me.ResultVarPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ResultVarPanel.Controls.Add(Me.RenameColumnsCheckBox)
        Me.ResultVarPanel.Controls.Add(Me.LabelOrderTypeComboBox)
        Me.ResultVarPanel.Controls.Add(Me.LabelOrderTypeLabel)
        Me.ResultVarPanel.Controls.Add(Me.SelectResultVarButton)
        Me.ResultVarPanel.Controls.Add(Me.FirstResultVarTextBox)
        Me.ResultVarPanel.Controls.Add(Me.ResultVarHeading)
        Me.ResultVarPanel.Controls.Add(Me.NumReplicatesSpinBox)
        Me.ResultVarPanel.Controls.Add(Me.NumReplicatesLabel)
        Me.ResultVarPanel.Controls.Add(Me.RemoveMissingValsCheckBox)
        Me.ResultVarPanel.Controls.Add(Me.ResultVarLabel)
        Me.ResultVarPanel.Controls.Add(Me.WriteNotesCheckBox)
        Me.ResultVarPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ResultVarPanel.Location = New System.Drawing.Point(11, 346)
        Me.ResultVarPanel.Name = "Panel_ResultVar"
        Me.ResultVarPanel.Size = New System.Drawing.Size(442, 229)
        Me.ResultVarPanel.TabIndex = 3
        '
        'RenameColumnsCheckBox
        '
        Me.RenameColumnsCheckBox.AutoSize = True
        Me.RenameColumnsCheckBox.Checked = True
        Me.RenameColumnsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RenameColumnsCheckBox.Location = New System.Drawing.Point(8, 154)
        Me.RenameColumnsCheckBox.Name = "CheckBox_RenameColumns"
        Me.RenameColumnsCheckBox.Size = New System.Drawing.Size(332, 20)
        Me.RenameColumnsCheckBox.TabIndex = 5
        Me.RenameColumnsCheckBox.Text = "When Multiple Columns, Rename Stack Var"
        Me.RenameColumnsCheckBox.UseVisualStyleBackColor = True
        '
        'LabelOrderTypeComboBox
        '
        Me.LabelOrderTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LabelOrderTypeComboBox.FormattingEnabled = True
        Me.LabelOrderTypeComboBox.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.LabelOrderTypeComboBox.Location = New System.Drawing.Point(93, 87)
        Me.LabelOrderTypeComboBox.Name = "ComboBox_LabelOrderType"
        Me.LabelOrderTypeComboBox.Size = New System.Drawing.Size(306, 24)
        Me.LabelOrderTypeComboBox.TabIndex = 3
        '
        'LabelOrderTypeLabel
        '
        Me.LabelOrderTypeLabel.AutoSize = True
        Me.LabelOrderTypeLabel.Location = New System.Drawing.Point(5, 90)
        Me.LabelOrderTypeLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelOrderTypeLabel.Name = "LabelNC4"
        Me.LabelOrderTypeLabel.Size = New System.Drawing.Size(80, 16)
        Me.LabelOrderTypeLabel.TabIndex = 109
        Me.LabelOrderTypeLabel.Text = "Label Order:"
        '
        'SelectResultVarButton
        '
        Me.SelectResultVarButton.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.SelectResultVarButton.Location = New System.Drawing.Point(402, 48)
        Me.SelectResultVarButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SelectResultVarButton.Name = "Btn_SelectResultVar"
        Me.SelectResultVarButton.Size = New System.Drawing.Size(26, 26)
        Me.SelectResultVarButton.TabIndex = 2
        Me.SelectResultVarButton.Tag = "VarListControl.VariableTypes.AllVariables"
        Me.SelectResultVarButton.UseVisualStyleBackColor = True
        '
        'FirstResultVarTextBox
        '
        Me.FirstResultVarTextBox.Location = New System.Drawing.Point(8, 49)
        Me.FirstResultVarTextBox.Name = "TextBox_FirstResultVar"
        Me.FirstResultVarTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FirstResultVarTextBox.Size = New System.Drawing.Size(391, 24)
        Me.FirstResultVarTextBox.TabIndex = 1
        Me.FirstResultVarTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.FirstResultVarTextBox.WatermarkFont = Nothing
        Me.FirstResultVarTextBox.WatermarkText = "Enter First Variable Name"
        '
        'ResultVarHeading
        '
        Me.ResultVarHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.ResultVarHeading.LabelText = "Result Column(s)"
        Me.ResultVarHeading.Location = New System.Drawing.Point(0, 0)
        Me.ResultVarHeading.Name = "HeadingUnderline1"
        Me.ResultVarHeading.Size = New System.Drawing.Size(442, 21)
        Me.ResultVarHeading.TabIndex = 108
        '
        'NumReplicatesSpinBox
        '
        Me.NumReplicatesSpinBox.Location = New System.Drawing.Point(93, 118)
        Me.NumReplicatesSpinBox.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumReplicatesSpinBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumReplicatesSpinBox.Name = "SpinBox_NumReplicates"
        Me.NumReplicatesSpinBox.Size = New System.Drawing.Size(62, 24)
        Me.NumReplicatesSpinBox.TabIndex = 4
        Me.NumReplicatesSpinBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumReplicatesLabel
        '
        Me.NumReplicatesLabel.AutoSize = True
        Me.NumReplicatesLabel.Location = New System.Drawing.Point(5, 120)
        Me.NumReplicatesLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.NumReplicatesLabel.Name = "LabelNC1"
        Me.NumReplicatesLabel.Size = New System.Drawing.Size(71, 16)
        Me.NumReplicatesLabel.TabIndex = 117
        Me.NumReplicatesLabel.Text = "# of Replicates"
        '
        'RemoveMissingValsCheckBox
        '
        Me.RemoveMissingValsCheckBox.AutoSize = True
        Me.RemoveMissingValsCheckBox.Location = New System.Drawing.Point(8, 206)
        Me.RemoveMissingValsCheckBox.Name = "CheckBox_RemoveMissingVals"
        Me.RemoveMissingValsCheckBox.Size = New System.Drawing.Size(163, 20)
        Me.RemoveMissingValsCheckBox.TabIndex = 7
        Me.RemoveMissingValsCheckBox.Text = "Remove Missing Values"
        Me.RemoveMissingValsCheckBox.UseVisualStyleBackColor = True
        '
        'ResultVarLabel
        '
        Me.ResultVarLabel.AutoSize = True
        Me.ResultVarLabel.Location = New System.Drawing.Point(5, 29)
        Me.ResultVarLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ResultVarLabel.Name = "Label_ResultVar"
        Me.ResultVarLabel.Size = New System.Drawing.Size(340, 16)
        Me.ResultVarLabel.TabIndex = 101
        Me.ResultVarLabel.Text = "First Result Var:"
        '
        'WriteNotesCheckBox
        '
        Me.WriteNotesCheckBox.AutoSize = True
        Me.WriteNotesCheckBox.Checked = True
        Me.WriteNotesCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WriteNotesCheckBox.Location = New System.Drawing.Point(8, 180)
        Me.WriteNotesCheckBox.Name = "CheckBox_WriteNotes"
        Me.WriteNotesCheckBox.Size = New System.Drawing.Size(253, 20)
        Me.WriteNotesCheckBox.TabIndex = 6
        Me.WriteNotesCheckBox.Text = "Write Notes to Output Window When Running"
        Me.WriteNotesCheckBox.UseVisualStyleBackColor = True
        '
        'StackVarsPanel
        '
        Me.StackVarsPanel.AutoSize = True
        Me.StackVarsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StackVarsPanel.Controls.Add(Me.StackColumnsTextBox)
        Me.StackVarsPanel.Controls.Add(Me.SelectInLabelVarsButton)
        Me.StackVarsPanel.Controls.Add(Me.LabelColumnsTextBox)
        Me.StackVarsPanel.Controls.Add(Me.LabelColumnsLabel)
        Me.StackVarsPanel.Controls.Add(Me.StackVarsHeading)
        Me.StackVarsPanel.Controls.Add(Me.SelectStackVarsButton)
        Me.StackVarsPanel.Controls.Add(Me.StackVarsLabel)
        Me.StackVarsPanel.Controls.Add(Me.StoreColNamesAsLabelsCheckBox)
        Me.StackVarsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StackVarsPanel.Location = New System.Drawing.Point(11, 139)
        Me.StackVarsPanel.Name = "Panel_StackVars"
        Me.StackVarsPanel.Size = New System.Drawing.Size(442, 207)
        Me.StackVarsPanel.TabIndex = 2
        '
        'StackColumnsTextBox
        '
        Me.StackColumnsTextBox.Location = New System.Drawing.Point(8, 49)
        Me.StackColumnsTextBox.Multiline = True
        Me.StackColumnsTextBox.Name = "TextBox_StackColumns"
        Me.StackColumnsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StackColumnsTextBox.Size = New System.Drawing.Size(391, 55)
        Me.StackColumnsTextBox.TabIndex = 123
        Me.StackColumnsTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.StackColumnsTextBox.WatermarkFont = Nothing
        Me.StackColumnsTextBox.WatermarkText = "Enter Column Names or Indices"
        '
        'SelectInLabelVarsButton
        '
        Me.SelectInLabelVarsButton.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.SelectInLabelVarsButton.Location = New System.Drawing.Point(402, 167)
        Me.SelectInLabelVarsButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SelectInLabelVarsButton.Name = "Btn_SelectInLabelVars"
        Me.SelectInLabelVarsButton.Size = New System.Drawing.Size(26, 26)
        Me.SelectInLabelVarsButton.TabIndex = 7
        Me.SelectInLabelVarsButton.Tag = "VarListControl.VariableTypes.AllVariables"
        Me.SelectInLabelVarsButton.UseVisualStyleBackColor = True
        '
        'LabelColumnsTextBox
        '
        Me.LabelColumnsTextBox.Location = New System.Drawing.Point(8, 168)
        Me.LabelColumnsTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.LabelColumnsTextBox.Multiline = True
        Me.LabelColumnsTextBox.Name = "TextBox_LabelColumns"
        Me.LabelColumnsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LabelColumnsTextBox.Size = New System.Drawing.Size(391, 24)
        Me.LabelColumnsTextBox.TabIndex = 6
        Me.LabelColumnsTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.LabelColumnsTextBox.WatermarkFont = Nothing
        Me.LabelColumnsTextBox.WatermarkText = "Enter Column Names or Indices"
        '
        'LabelColumnsLabel
        '
        Me.LabelColumnsLabel.AutoSize = True
        Me.LabelColumnsLabel.Location = New System.Drawing.Point(5, 148)
        Me.LabelColumnsLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelColumnsLabel.Name = "LabelNC3"
        Me.LabelColumnsLabel.Size = New System.Drawing.Size(96, 16)
        Me.LabelColumnsLabel.TabIndex = 122
        Me.LabelColumnsLabel.Text = "Use Following Columns as a Source for Labels of All Columns"
        '
        'StackVarsHeading
        '
        Me.StackVarsHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.StackVarsHeading.LabelText = "Stack Variables"
        Me.StackVarsHeading.Location = New System.Drawing.Point(0, 0)
        Me.StackVarsHeading.Name = "HeadingUnderline2"
        Me.StackVarsHeading.Size = New System.Drawing.Size(442, 21)
        Me.StackVarsHeading.TabIndex = 116
        '
        'SelectStackVarsButton
        '
        Me.SelectStackVarsButton.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.SelectStackVarsButton.Location = New System.Drawing.Point(402, 48)
        Me.SelectStackVarsButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SelectStackVarsButton.Name = "Btn_SelectStackVars"
        Me.SelectStackVarsButton.Size = New System.Drawing.Size(26, 26)
        Me.SelectStackVarsButton.TabIndex = 2
        Me.SelectStackVarsButton.Tag = "VarListControl.VariableTypes.AllVariables"
        Me.SelectStackVarsButton.UseVisualStyleBackColor = True
        '
        'StackVarsLabel
        '
        Me.StackVarsLabel.AutoSize = True
        Me.StackVarsLabel.Location = New System.Drawing.Point(5, 29)
        Me.StackVarsLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StackVarsLabel.Name = "LabelNC20"
        Me.StackVarsLabel.Size = New System.Drawing.Size(142, 16)
        Me.StackVarsLabel.TabIndex = 101
        Me.StackVarsLabel.Text = "Columns to Stack:"
        '
        'StoreColNamesAsLabelsCheckBox
        '
        Me.StoreColNamesAsLabelsCheckBox.AutoSize = True
        Me.StoreColNamesAsLabelsCheckBox.Checked = True
        Me.StoreColNamesAsLabelsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StoreColNamesAsLabelsCheckBox.Location = New System.Drawing.Point(8, 110)
        Me.StoreColNamesAsLabelsCheckBox.Name = "CheckBox_StoreColNamesAsLabels"
        Me.StoreColNamesAsLabelsCheckBox.Size = New System.Drawing.Size(274, 20)
        Me.StoreColNamesAsLabelsCheckBox.TabIndex = 8
        Me.StoreColNamesAsLabelsCheckBox.Text = "Use Column Names As Labels"
        Me.StoreColNamesAsLabelsCheckBox.UseVisualStyleBackColor = True
        '
        'TypePanel
        '
        Me.TypePanel.AutoSize = True
        Me.TypePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TypePanel.Controls.Add(Me.ExRowByRowPanel)
        Me.TypePanel.Controls.Add(Me.ExColByColPanel)
        Me.TypePanel.Controls.Add(Me.StackRowsRadio)
        Me.TypePanel.Controls.Add(Me.TypeHeading)
        Me.TypePanel.Controls.Add(Me.StackColumnsRadio)
        Me.TypePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TypePanel.Location = New System.Drawing.Point(11, 44)
        Me.TypePanel.Name = "Panel_Type"
        Me.TypePanel.Size = New System.Drawing.Size(442, 95)
        Me.TypePanel.TabIndex = 1
        '
        'ExRowByRowPanel
        '
        Me.ExRowByRowPanel.AutoSize = True
        Me.ExRowByRowPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExRowByRowPanel.Controls.Add(Me.ExRowByRowTextLabel)
        Me.ExRowByRowPanel.Controls.Add(Me.ExRowByRowSeparatorLabel)
        Me.ExRowByRowPanel.Controls.Add(Me.ExRowByRowEndLabel)
        Me.ExRowByRowPanel.Controls.Add(Me.ExRowByRowNoteLabel)
        Me.ExRowByRowPanel.Location = New System.Drawing.Point(224, 20)
        Me.ExRowByRowPanel.Name = "Panel_ExRowByRow"
        Me.ExRowByRowPanel.Size = New System.Drawing.Size(161, 72)
        Me.ExRowByRowPanel.TabIndex = 128
        '
        'ExRowByRowTextLabel
        '
        Me.ExRowByRowTextLabel.AutoSize = True
        Me.ExRowByRowTextLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExRowByRowTextLabel.Location = New System.Drawing.Point(5, 27)
        Me.ExRowByRowTextLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExRowByRowTextLabel.Name = "LabelNC5"
        Me.ExRowByRowTextLabel.Size = New System.Drawing.Size(61, 16)
        Me.ExRowByRowTextLabel.TabIndex = 111
        Me.ExRowByRowTextLabel.Text = "Column 1"
        '
        'ExRowByRowSeparatorLabel
        '
        Me.ExRowByRowSeparatorLabel.AutoSize = True
        Me.ExRowByRowSeparatorLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExRowByRowSeparatorLabel.Location = New System.Drawing.Point(112, 27)
        Me.ExRowByRowSeparatorLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExRowByRowSeparatorLabel.Name = "LabelNC6"
        Me.ExRowByRowSeparatorLabel.Size = New System.Drawing.Size(19, 16)
        Me.ExRowByRowSeparatorLabel.TabIndex = 110
        Me.ExRowByRowSeparatorLabel.Text = "Ws"
        '
        'ExRowByRowEndLabel
        '
        Me.ExRowByRowEndLabel.AutoSize = True
        Me.ExRowByRowEndLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExRowByRowEndLabel.Location = New System.Drawing.Point(76, 19)
        Me.ExRowByRowEndLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExRowByRowEndLabel.Name = "LabelNC8"
        Me.ExRowByRowEndLabel.Size = New System.Drawing.Size(26, 32)
        Me.ExRowByRowEndLabel.TabIndex = 109
        Me.ExRowByRowEndLabel.Text = " " & Global.Microsoft.VisualBasic.ChrW(8594) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  "
        '
        'ExRowByRowNoteLabel
        '
        Me.ExRowByRowNoteLabel.AutoSize = True
        Me.ExRowByRowNoteLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExRowByRowNoteLabel.Location = New System.Drawing.Point(141, 3)
        Me.ExRowByRowNoteLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExRowByRowNoteLabel.Name = "LabelNC9"
        Me.ExRowByRowNoteLabel.Size = New System.Drawing.Size(15, 64)
        Me.ExRowByRowNoteLabel.TabIndex = 112
        Me.ExRowByRowNoteLabel.Text = "X1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "X2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "..."
        '
        'ExColByColPanel
        '
        Me.ExColByColPanel.AutoSize = True
        Me.ExColByColPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExColByColPanel.Controls.Add(Me.ExColByColTextLabel)
        Me.ExColByColPanel.Controls.Add(Me.ExColByColSeparatorLabel)
        Me.ExColByColPanel.Controls.Add(Me.ExColByColEndLabel)
        Me.ExColByColPanel.Controls.Add(Me.ExColByColNoteLabel)
        Me.ExColByColPanel.Location = New System.Drawing.Point(224, 20)
        Me.ExColByColPanel.Name = "Panel_ExColByCol"
        Me.ExColByColPanel.Size = New System.Drawing.Size(161, 72)
        Me.ExColByColPanel.TabIndex = 127
        '
        'ExColByColTextLabel
        '
        Me.ExColByColTextLabel.AutoSize = True
        Me.ExColByColTextLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExColByColTextLabel.Location = New System.Drawing.Point(5, 27)
        Me.ExColByColTextLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExColByColTextLabel.Name = "LabelNC2"
        Me.ExColByColTextLabel.Size = New System.Drawing.Size(61, 16)
        Me.ExColByColTextLabel.TabIndex = 111
        Me.ExColByColTextLabel.Text = "Column 1"
        '
        'ExColByColSeparatorLabel
        '
        Me.ExColByColSeparatorLabel.AutoSize = True
        Me.ExColByColSeparatorLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExColByColSeparatorLabel.Location = New System.Drawing.Point(112, 27)
        Me.ExColByColSeparatorLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExColByColSeparatorLabel.Name = "LabelNC12"
        Me.ExColByColSeparatorLabel.Size = New System.Drawing.Size(19, 16)
        Me.ExColByColSeparatorLabel.TabIndex = 110
        Me.ExColByColSeparatorLabel.Text = "Ws"
        '
        'ExColByColEndLabel
        '
        Me.ExColByColEndLabel.AutoSize = True
        Me.ExColByColEndLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExColByColEndLabel.Location = New System.Drawing.Point(76, 19)
        Me.ExColByColEndLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExColByColEndLabel.Name = "LabelNC13"
        Me.ExColByColEndLabel.Size = New System.Drawing.Size(26, 32)
        Me.ExColByColEndLabel.TabIndex = 109
        Me.ExColByColEndLabel.Text = " " & Global.Microsoft.VisualBasic.ChrW(8594) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  "
        '
        'ExColByColNoteLabel
        '
        Me.ExColByColNoteLabel.AutoSize = True
        Me.ExColByColNoteLabel.ForeColor = System.Drawing.Color.Purple
        Me.ExColByColNoteLabel.Location = New System.Drawing.Point(141, 3)
        Me.ExColByColNoteLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ExColByColNoteLabel.Name = "LabelNC14"
        Me.ExColByColNoteLabel.Size = New System.Drawing.Size(15, 64)
        Me.ExColByColNoteLabel.TabIndex = 112
        Me.ExColByColNoteLabel.Text = "X1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "X2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "..."
        '
        'StackRowsRadio
        '
        Me.StackRowsRadio.AutoSize = True
        Me.StackRowsRadio.Location = New System.Drawing.Point(8, 57)
        Me.StackRowsRadio.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.StackRowsRadio.Name = "RB_StackRow"
        Me.StackRowsRadio.Size = New System.Drawing.Size(165, 20)
        Me.StackRowsRadio.TabIndex = 1
        Me.StackRowsRadio.Text = "Stack Multiple Row Variables"
        Me.StackRowsRadio.UseVisualStyleBackColor = True
        '
        'TypeHeading
        '
        Me.TypeHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.TypeHeading.LabelText = "Data Type"
        Me.TypeHeading.Location = New System.Drawing.Point(0, 0)
        Me.TypeHeading.Name = "HeadingUnderline3"
        Me.TypeHeading.Size = New System.Drawing.Size(442, 21)
        Me.TypeHeading.TabIndex = 117
        '
        'StackColumnsRadio
        '
        Me.StackColumnsRadio.AutoSize = True
        Me.StackColumnsRadio.Checked = True
        Me.StackColumnsRadio.Location = New System.Drawing.Point(8, 29)
        Me.StackColumnsRadio.Margin = New System.Windows.Forms.Padding(5)
        Me.StackColumnsRadio.Name = "RB_StackCol"
        Me.StackColumnsRadio.Size = New System.Drawing.Size(201, 20)
        Me.StackColumnsRadio.TabIndex = 2
        Me.StackColumnsRadio.TabStop = True
        Me.StackColumnsRadio.Text = "Stack Multiple Columns"
        Me.StackColumnsRadio.UseVisualStyleBackColor = True
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.ApplyButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(5, 596)
        Me.ButtonPanel.Name = "Panel1"
        Me.ButtonPanel.Size = New System.Drawing.Size(466, 45)
        Me.ButtonPanel.TabIndex = 2
        '
        'SpreadStackDataFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(476, 641)
        Me.Controls.Add(Me.FormBackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "SpreadStackDataFrm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stack Raw Data"
        Me.FormBackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.TitlePanel.ResumeLayout(False)
        Me.TitlePanel.PerformLayout()
        Me.ResultVarPanel.ResumeLayout(False)
        Me.ResultVarPanel.PerformLayout()
        CType(Me.NumReplicatesSpinBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackVarsPanel.ResumeLayout(False)
        Me.StackVarsPanel.PerformLayout()
        Me.TypePanel.ResumeLayout(False)
        Me.TypePanel.PerformLayout()
        Me.ExRowByRowPanel.ResumeLayout(False)
        Me.ExRowByRowPanel.PerformLayout()
        Me.ExColByColPanel.ResumeLayout(False)
        Me.ExColByColPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents TitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents StackVarsPanel As RenlevoControls.PanelNC
    Friend WithEvents StackVarsLabel As RenlevoControls.LabelNC
    Friend WithEvents SelectStackVarsButton As RenlevoControls.ButtonNC
    Friend WithEvents RemoveMissingValsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ResultVarPanel As RenlevoControls.PanelNC
    Friend WithEvents SelectResultVarButton As RenlevoControls.ButtonNC
    Friend WithEvents FirstResultVarTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents ResultVarHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents ResultVarLabel As RenlevoControls.LabelNC
    Friend WithEvents TypePanel As RenlevoControls.PanelNC
    Friend WithEvents StackColumnsRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents StackVarsHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents TypeHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents StackRowsRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents NumReplicatesLabel As RenlevoControls.LabelNC
    Friend WithEvents NumReplicatesSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents StoreColNamesAsLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SelectInLabelVarsButton As RenlevoControls.ButtonNC
    Friend WithEvents LabelColumnsTextBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents LabelColumnsLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelOrderTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelOrderTypeLabel As RenlevoControls.LabelNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ExColByColPanel As RenlevoControls.PanelNC
    Friend WithEvents ExColByColTextLabel As RenlevoControls.LabelNC
    Friend WithEvents ExColByColSeparatorLabel As RenlevoControls.LabelNC
    Friend WithEvents ExColByColEndLabel As RenlevoControls.LabelNC
    Friend WithEvents ExColByColNoteLabel As RenlevoControls.LabelNC
    Friend WithEvents ExRowByRowPanel As RenlevoControls.PanelNC
    Friend WithEvents ExRowByRowTextLabel As RenlevoControls.LabelNC
    Friend WithEvents ExRowByRowSeparatorLabel As RenlevoControls.LabelNC
    Friend WithEvents ExRowByRowEndLabel As RenlevoControls.LabelNC
    Friend WithEvents ExRowByRowNoteLabel As RenlevoControls.LabelNC
    Friend WithEvents RenameColumnsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents WriteNotesCheckBox As RenlevoControls.CheckBoxNC
    Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents StackColumnsTextBox As RenlevoControls.TextBoxWatermarkNC
End Class
End Namespace
