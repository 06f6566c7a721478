Namespace ZENDEZO
Partial Class SpreadUnStackDataFrm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.BackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel2 = New RenlevoControls.PanelBlueBorder()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.BtnHelp = New RenlevoControls.ButtonOrange()
        Me.BtnReset = New RenlevoControls.ButtonNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.CheckBoxRemoveMissingVals = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxRenameColumns = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxLabelOrderType = New RenlevoControls.ComboBoxNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.ComboBoxDataOrderType = New RenlevoControls.ComboBoxNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.SearchTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.CheckBoxWriteNotes = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.PanelLabelColumns = New RenlevoControls.PanelNC()
        Me.TimestampLabel = New RenlevoControls.LabelNC()
        Me.EmailTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.BtnLabelColumns = New RenlevoControls.ButtonNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.WarningLabel = New RenlevoControls.LabelNC()
        Me.NameTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.ApplyButton2 = New RenlevoControls.ButtonNC()
        Me.MainPanel2 = New RenlevoControls.PanelNC()
        Me.ErrorLabel = New RenlevoControls.LabelNC()
        Me.QuantitySpinBox = New RenlevoControls.SpinBoxNC()
        Me.SummaryLabel = New RenlevoControls.LabelNC()
        Me.FilterPanel = New RenlevoControls.PanelNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.FilterTextBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.ResetButton2 = New RenlevoControls.ButtonNC()
        Me.SubtitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.HeaderUnderline = New RenlevoControls.HeadingUnderline()
        Me.PanelExRowByRow = New RenlevoControls.PanelNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.CountLabel = New RenlevoControls.LabelNC()
        Me.DescriptionLabel = New RenlevoControls.LabelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.PanelExColByCol = New RenlevoControls.PanelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.PanelExByGroup = New RenlevoControls.PanelNC()
        Me.LegendLabel = New RenlevoControls.LabelNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.TotalLabel = New RenlevoControls.LabelNC()
        Me.DateLabel = New RenlevoControls.LabelNC()
        Me.PathLabel = New RenlevoControls.LabelNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.BackPanel.SuspendLayout()
        Me.BlueBorderPanel2.SuspendLayout()
        Me.TopLabelPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.PanelLabelColumns.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        Me.MainPanel2.SuspendLayout()
        CType(Me.QuantitySpinBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.PanelExRowByRow.SuspendLayout()
        Me.PanelExColByCol.SuspendLayout()
        Me.PanelExByGroup.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrimaryButton
        '
        Me.PrimaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrimaryButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrimaryButton.Location = New System.Drawing.Point(366, 5)
        Me.PrimaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrimaryButton.Name = Reporting.ResourceStrings.GetString(1538)
        Me.PrimaryButton.Size = New System.Drawing.Size(100, 35)
        Me.PrimaryButton.TabIndex = 2
        Me.PrimaryButton.Text = Reporting.ResourceStrings.GetString(1564)
        Me.PrimaryButton.UseVisualStyleBackColor = True
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecondaryButton.Location = New System.Drawing.Point(261, 5)
        Me.SecondaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondaryButton.Name = Reporting.ResourceStrings.GetString(453937)
        Me.SecondaryButton.Size = New System.Drawing.Size(100, 35)
        Me.SecondaryButton.TabIndex = 1
        Me.SecondaryButton.Text = Reporting.ResourceStrings.GetString(473935)
        Me.SecondaryButton.UseVisualStyleBackColor = True
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.BlueBorderPanel2)
        Me.BackPanel.Controls.Add(Me.ContentPanel)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = Reporting.ResourceStrings.GetString(182)
        Me.BackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.BackPanel.Size = New System.Drawing.Size(476, 702)
        Me.BackPanel.TabIndex = 118
        '
        'BlueBorderPanel2
        '
        Me.BlueBorderPanel2.Controls.Add(Me.TopLabelPanel)
        Me.BlueBorderPanel2.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel2.Name = Reporting.ResourceStrings.GetString(211)
        Me.BlueBorderPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel2.Size = New System.Drawing.Size(466, 652)
        Me.BlueBorderPanel2.TabIndex = 1
        '
        'TopLabelPanel
        '
        Me.TopLabelPanel.Controls.Add(Me.BtnHelp)
        Me.TopLabelPanel.Controls.Add(Me.BtnReset)
        Me.TopLabelPanel.Controls.Add(Me.FooterPanel)
        Me.TopLabelPanel.Controls.Add(Me.SidePanel)
        Me.TopLabelPanel.Controls.Add(Me.HeaderPanel)
        Me.TopLabelPanel.LabelText = Reporting.ResourceStrings.GetString(473952)
        Me.TopLabelPanel.Location = New System.Drawing.Point(1, 1)
        Me.TopLabelPanel.Name = Reporting.ResourceStrings.GetString(372684)
        Me.TopLabelPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.TopLabelPanel.Size = New System.Drawing.Size(464, 650)
        Me.TopLabelPanel.TabIndex = 123
        '
        'BtnHelp
        '
        Me.BtnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHelp.BackColor = System.Drawing.Color.Transparent
        Me.BtnHelp.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnHelp.FlatAppearance.BorderSize = 0
        Me.BtnHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.BtnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.BtnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHelp.Font = New System.Drawing.Font(Reporting.ResourceStrings.GetString(261), 6.2!)
        Me.BtnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.BtnHelp.Image = Reporting.ImageResources.Help_Small
        Me.BtnHelp.Location = New System.Drawing.Point(437, 1)
        Me.BtnHelp.Name = Reporting.ResourceStrings.GetString(45400)
        Me.BtnHelp.Size = New System.Drawing.Size(26, 26)
        Me.BtnHelp.TabIndex = 211
        Me.BtnHelp.TabStop = False
        Me.BtnHelp.Tag = ""
        Me.BtnHelp.UseVisualStyleBackColor = True
        '
        'BtnReset
        '
        Me.BtnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnReset.Location = New System.Drawing.Point(365, 34)
        Me.BtnReset.Margin = New System.Windows.Forms.Padding(5)
        Me.BtnReset.Name = Reporting.ResourceStrings.GetString(383925)
        Me.BtnReset.Size = New System.Drawing.Size(88, 26)
        Me.BtnReset.TabIndex = 5
        Me.BtnReset.Text = Reporting.ResourceStrings.GetString(454042)
        Me.BtnReset.UseVisualStyleBackColor = True
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.Controls.Add(Me.CheckBoxRemoveMissingVals)
        Me.FooterPanel.Controls.Add(Me.CheckBoxRenameColumns)
        Me.FooterPanel.Controls.Add(Me.ComboBoxLabelOrderType)
        Me.FooterPanel.Controls.Add(Me.LabelNC19)
        Me.FooterPanel.Controls.Add(Me.ComboBoxDataOrderType)
        Me.FooterPanel.Controls.Add(Me.LabelNC18)
        Me.FooterPanel.Controls.Add(Me.CancelButton)
        Me.FooterPanel.Controls.Add(Me.SearchTextBox)
        Me.FooterPanel.Controls.Add(Me.TitleUnderline)
        Me.FooterPanel.Controls.Add(Me.TitleLabel)
        Me.FooterPanel.Controls.Add(Me.CheckBoxWriteNotes)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(11, 410)
        Me.FooterPanel.Name = Reporting.ResourceStrings.GetString(454063)
        Me.FooterPanel.Size = New System.Drawing.Size(442, 229)
        Me.FooterPanel.TabIndex = 3
        '
        'CheckBoxRemoveMissingVals
        '
        Me.CheckBoxRemoveMissingVals.AutoSize = True
        Me.CheckBoxRemoveMissingVals.Location = New System.Drawing.Point(8, 206)
        Me.CheckBoxRemoveMissingVals.Name = Reporting.ResourceStrings.GetString(471169)
        Me.CheckBoxRemoveMissingVals.Size = New System.Drawing.Size(163, 20)
        Me.CheckBoxRemoveMissingVals.TabIndex = 7
        Me.CheckBoxRemoveMissingVals.Text = Reporting.ResourceStrings.GetString(471222)
        Me.CheckBoxRemoveMissingVals.UseVisualStyleBackColor = True
        '
        'CheckBoxRenameColumns
        '
        Me.CheckBoxRenameColumns.AutoSize = True
        Me.CheckBoxRenameColumns.Checked = True
        Me.CheckBoxRenameColumns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxRenameColumns.Location = New System.Drawing.Point(8, 154)
        Me.CheckBoxRenameColumns.Name = Reporting.ResourceStrings.GetString(454102)
        Me.CheckBoxRenameColumns.Size = New System.Drawing.Size(332, 20)
        Me.CheckBoxRenameColumns.TabIndex = 5
        Me.CheckBoxRenameColumns.Text = Reporting.ResourceStrings.GetString(454147)
        Me.CheckBoxRenameColumns.UseVisualStyleBackColor = True
        '
        'ComboBoxLabelOrderType
        '
        Me.ComboBoxLabelOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLabelOrderType.FormattingEnabled = True
        Me.ComboBoxLabelOrderType.Items.AddRange(New Object() {Reporting.ResourceStrings.GetString(473977), Reporting.ResourceStrings.GetString(474062)})
        Me.ComboBoxLabelOrderType.Location = New System.Drawing.Point(93, 117)
        Me.ComboBoxLabelOrderType.Name = Reporting.ResourceStrings.GetString(470992)
        Me.ComboBoxLabelOrderType.Size = New System.Drawing.Size(308, 24)
        Me.ComboBoxLabelOrderType.TabIndex = 4
        '
        'LabelNC19
        '
        Me.LabelNC19.AutoSize = True
        Me.LabelNC19.Location = New System.Drawing.Point(5, 90)
        Me.LabelNC19.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC19.Name = Reporting.ResourceStrings.GetString(23146)
        Me.LabelNC19.Size = New System.Drawing.Size(76, 16)
        Me.LabelNC19.TabIndex = 113
        Me.LabelNC19.Text = Reporting.ResourceStrings.GetString(474145)
        '
        'ComboBoxDataOrderType
        '
        Me.ComboBoxDataOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDataOrderType.FormattingEnabled = True
        Me.ComboBoxDataOrderType.Items.AddRange(New Object() {Reporting.ResourceStrings.GetString(474168), Reporting.ResourceStrings.GetString(474255)})
        Me.ComboBoxDataOrderType.Location = New System.Drawing.Point(93, 87)
        Me.ComboBoxDataOrderType.Name = Reporting.ResourceStrings.GetString(474342)
        Me.ComboBoxDataOrderType.Size = New System.Drawing.Size(308, 24)
        Me.ComboBoxDataOrderType.TabIndex = 3
        '
        'LabelNC18
        '
        Me.LabelNC18.AutoSize = True
        Me.LabelNC18.Location = New System.Drawing.Point(5, 120)
        Me.LabelNC18.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC18.Name = Reporting.ResourceStrings.GetString(20731)
        Me.LabelNC18.Size = New System.Drawing.Size(80, 16)
        Me.LabelNC18.TabIndex = 111
        Me.LabelNC18.Text = Reporting.ResourceStrings.GetString(471039)
        '
        'CancelButton
        '
        Me.CancelButton.Image = Reporting.ImageResources.Variable_Selection_Button
        Me.CancelButton.Location = New System.Drawing.Point(404, 48)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CancelButton.Name = Reporting.ResourceStrings.GetString(454248)
        Me.CancelButton.Size = New System.Drawing.Size(26, 26)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Tag = Reporting.ResourceStrings.GetString(429237)
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(8, 49)
        Me.SearchTextBox.Name = Reporting.ResourceStrings.GetString(454285)
        Me.SearchTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SearchTextBox.Size = New System.Drawing.Size(393, 24)
        Me.SearchTextBox.TabIndex = 1
        Me.SearchTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.SearchTextBox.WatermarkFont = Nothing
        Me.SearchTextBox.WatermarkText = Reporting.ResourceStrings.GetString(454330)
        '
        'TitleUnderline
        '
        Me.TitleUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitleUnderline.LabelText = Reporting.ResourceStrings.GetString(123600)
        Me.TitleUnderline.Location = New System.Drawing.Point(0, 0)
        Me.TitleUnderline.Name = Reporting.ResourceStrings.GetString(13710)
        Me.TitleUnderline.Size = New System.Drawing.Size(442, 21)
        Me.TitleUnderline.TabIndex = 108
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(5, 29)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = Reporting.ResourceStrings.GetString(454367)
        Me.TitleLabel.Size = New System.Drawing.Size(353, 16)
        Me.TitleLabel.TabIndex = 101
        Me.TitleLabel.Text = Reporting.ResourceStrings.GetString(474387)
        '
        'CheckBoxWriteNotes
        '
        Me.CheckBoxWriteNotes.AutoSize = True
        Me.CheckBoxWriteNotes.Checked = True
        Me.CheckBoxWriteNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWriteNotes.Location = New System.Drawing.Point(8, 180)
        Me.CheckBoxWriteNotes.Name = Reporting.ResourceStrings.GetString(454511)
        Me.CheckBoxWriteNotes.Size = New System.Drawing.Size(253, 20)
        Me.CheckBoxWriteNotes.TabIndex = 6
        Me.CheckBoxWriteNotes.Text = Reporting.ResourceStrings.GetString(454550)
        Me.CheckBoxWriteNotes.UseVisualStyleBackColor = True
        '
        'SidePanel
        '
        Me.SidePanel.AutoSize = True
        Me.SidePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SidePanel.Controls.Add(Me.PanelLabelColumns)
        Me.SidePanel.Controls.Add(Me.ToolbarPanel)
        Me.SidePanel.Controls.Add(Me.MainPanel2)
        Me.SidePanel.Controls.Add(Me.FilterPanel)
        Me.SidePanel.Controls.Add(Me.SubtitleUnderline)
        Me.SidePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SidePanel.Location = New System.Drawing.Point(11, 167)
        Me.SidePanel.Name = Reporting.ResourceStrings.GetString(454629)
        Me.SidePanel.Size = New System.Drawing.Size(442, 243)
        Me.SidePanel.TabIndex = 2
        '
        'PanelLabelColumns
        '
        Me.PanelLabelColumns.AutoSize = True
        Me.PanelLabelColumns.Controls.Add(Me.TimestampLabel)
        Me.PanelLabelColumns.Controls.Add(Me.EmailTextBox)
        Me.PanelLabelColumns.Controls.Add(Me.BtnLabelColumns)
        Me.PanelLabelColumns.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLabelColumns.Location = New System.Drawing.Point(0, 171)
        Me.PanelLabelColumns.Name = Reporting.ResourceStrings.GetString(474504)
        Me.PanelLabelColumns.Size = New System.Drawing.Size(442, 72)
        Me.PanelLabelColumns.TabIndex = 4
        '
        'TimestampLabel
        '
        Me.TimestampLabel.AutoSize = True
        Me.TimestampLabel.Location = New System.Drawing.Point(5, 13)
        Me.TimestampLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TimestampLabel.Name = Reporting.ResourceStrings.GetString(23260)
        Me.TimestampLabel.Size = New System.Drawing.Size(96, 16)
        Me.TimestampLabel.TabIndex = 125
        Me.TimestampLabel.Text = Reporting.ResourceStrings.GetString(471646)
        '
        'EmailTextBox
        '
        Me.EmailTextBox.Location = New System.Drawing.Point(8, 33)
        Me.EmailTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.EmailTextBox.Multiline = True
        Me.EmailTextBox.Name = Reporting.ResourceStrings.GetString(471524)
        Me.EmailTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EmailTextBox.Size = New System.Drawing.Size(393, 24)
        Me.EmailTextBox.TabIndex = 1
        Me.EmailTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.EmailTextBox.WatermarkFont = Nothing
        Me.EmailTextBox.WatermarkText = Reporting.ResourceStrings.GetString(471565)
        '
        'BtnLabelColumns
        '
        Me.BtnLabelColumns.Image = Reporting.ImageResources.Variable_Selection_Button
        Me.BtnLabelColumns.Location = New System.Drawing.Point(404, 32)
        Me.BtnLabelColumns.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.BtnLabelColumns.Name = Reporting.ResourceStrings.GetString(474541)
        Me.BtnLabelColumns.Size = New System.Drawing.Size(26, 26)
        Me.BtnLabelColumns.TabIndex = 2
        Me.BtnLabelColumns.Tag = Reporting.ResourceStrings.GetString(429237)
        Me.BtnLabelColumns.UseVisualStyleBackColor = True
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.AutoSize = True
        Me.ToolbarPanel.Controls.Add(Me.WarningLabel)
        Me.ToolbarPanel.Controls.Add(Me.NameTextBox)
        Me.ToolbarPanel.Controls.Add(Me.ApplyButton2)
        Me.ToolbarPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarPanel.Location = New System.Drawing.Point(0, 116)
        Me.ToolbarPanel.Name = Reporting.ResourceStrings.GetString(474574)
        Me.ToolbarPanel.Size = New System.Drawing.Size(442, 55)
        Me.ToolbarPanel.TabIndex = 3
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.Location = New System.Drawing.Point(5, 8)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.WarningLabel.Name = Reporting.ResourceStrings.GetString(23364)
        Me.WarningLabel.Size = New System.Drawing.Size(153, 16)
        Me.WarningLabel.TabIndex = 120
        Me.WarningLabel.Text = Reporting.ResourceStrings.GetString(474617)
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(8, 28)
        Me.NameTextBox.Multiline = True
        Me.NameTextBox.Name = Reporting.ResourceStrings.GetString(474664)
        Me.NameTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NameTextBox.Size = New System.Drawing.Size(393, 24)
        Me.NameTextBox.TabIndex = 1
        Me.NameTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.NameTextBox.WatermarkFont = Nothing
        Me.NameTextBox.WatermarkText = Reporting.ResourceStrings.GetString(461426)
        '
        'ApplyButton2
        '
        Me.ApplyButton2.Image = Reporting.ImageResources.Variable_Selection_Button
        Me.ApplyButton2.Location = New System.Drawing.Point(404, 27)
        Me.ApplyButton2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ApplyButton2.Name = Reporting.ResourceStrings.GetString(474711)
        Me.ApplyButton2.Size = New System.Drawing.Size(26, 26)
        Me.ApplyButton2.TabIndex = 2
        Me.ApplyButton2.Tag = Reporting.ResourceStrings.GetString(429237)
        Me.ApplyButton2.UseVisualStyleBackColor = True
        '
        'MainPanel2
        '
        Me.MainPanel2.AutoSize = True
        Me.MainPanel2.Controls.Add(Me.ErrorLabel)
        Me.MainPanel2.Controls.Add(Me.QuantitySpinBox)
        Me.MainPanel2.Controls.Add(Me.SummaryLabel)
        Me.MainPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainPanel2.Location = New System.Drawing.Point(0, 76)
        Me.MainPanel2.Name = Reporting.ResourceStrings.GetString(474750)
        Me.MainPanel2.Size = New System.Drawing.Size(442, 40)
        Me.MainPanel2.TabIndex = 2
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(5, 13)
        Me.ErrorLabel.Name = Reporting.ResourceStrings.GetString(470)
        Me.ErrorLabel.Size = New System.Drawing.Size(182, 16)
        Me.ErrorLabel.TabIndex = 121
        Me.ErrorLabel.Text = Reporting.ResourceStrings.GetString(474793)
        '
        'QuantitySpinBox
        '
        Me.QuantitySpinBox.Location = New System.Drawing.Point(193, 11)
        Me.QuantitySpinBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.QuantitySpinBox.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.QuantitySpinBox.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.QuantitySpinBox.Name = Reporting.ResourceStrings.GetString(474852)
        Me.QuantitySpinBox.Size = New System.Drawing.Size(52, 24)
        Me.QuantitySpinBox.TabIndex = 1
        Me.QuantitySpinBox.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'SummaryLabel
        '
        Me.SummaryLabel.AutoSize = True
        Me.SummaryLabel.Location = New System.Drawing.Point(254, 13)
        Me.SummaryLabel.Name = Reporting.ResourceStrings.GetString(19658)
        Me.SummaryLabel.Size = New System.Drawing.Size(103, 16)
        Me.SummaryLabel.TabIndex = 123
        Me.SummaryLabel.Text = Reporting.ResourceStrings.GetString(474901)
        '
        'FilterPanel
        '
        Me.FilterPanel.AutoSize = True
        Me.FilterPanel.Controls.Add(Me.HintLabel)
        Me.FilterPanel.Controls.Add(Me.FilterTextBox)
        Me.FilterPanel.Controls.Add(Me.ResetButton2)
        Me.FilterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FilterPanel.Location = New System.Drawing.Point(0, 21)
        Me.FilterPanel.Name = Reporting.ResourceStrings.GetString(474934)
        Me.FilterPanel.Size = New System.Drawing.Size(442, 55)
        Me.FilterPanel.TabIndex = 1
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(5, 8)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.HintLabel.Name = Reporting.ResourceStrings.GetString(506)
        Me.HintLabel.Size = New System.Drawing.Size(155, 16)
        Me.HintLabel.TabIndex = 117
        Me.HintLabel.Text = Reporting.ResourceStrings.GetString(474971)
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(8, 28)
        Me.FilterTextBox.Multiline = True
        Me.FilterTextBox.Name = Reporting.ResourceStrings.GetString(475020)
        Me.FilterTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FilterTextBox.Size = New System.Drawing.Size(393, 24)
        Me.FilterTextBox.TabIndex = 1
        Me.FilterTextBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.FilterTextBox.WatermarkFont = Nothing
        Me.FilterTextBox.WatermarkText = Reporting.ResourceStrings.GetString(461426)
        '
        'ResetButton2
        '
        Me.ResetButton2.Image = Reporting.ImageResources.Variable_Selection_Button
        Me.ResetButton2.Location = New System.Drawing.Point(404, 27)
        Me.ResetButton2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ResetButton2.Name = Reporting.ResourceStrings.GetString(475065)
        Me.ResetButton2.Size = New System.Drawing.Size(26, 26)
        Me.ResetButton2.TabIndex = 2
        Me.ResetButton2.Tag = Reporting.ResourceStrings.GetString(429237)
        Me.ResetButton2.UseVisualStyleBackColor = True
        '
        'SubtitleUnderline
        '
        Me.SubtitleUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubtitleUnderline.LabelText = Reporting.ResourceStrings.GetString(475102)
        Me.SubtitleUnderline.Location = New System.Drawing.Point(0, 0)
        Me.SubtitleUnderline.Name = Reporting.ResourceStrings.GetString(23310)
        Me.SubtitleUnderline.Size = New System.Drawing.Size(442, 21)
        Me.SubtitleUnderline.TabIndex = 116
        '
        'HeaderPanel
        '
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeaderPanel.Controls.Add(Me.ThirdRadioButton)
        Me.HeaderPanel.Controls.Add(Me.FirstRadioButton)
        Me.HeaderPanel.Controls.Add(Me.SecondRadioButton)
        Me.HeaderPanel.Controls.Add(Me.HeaderUnderline)
        Me.HeaderPanel.Controls.Add(Me.PanelExRowByRow)
        Me.HeaderPanel.Controls.Add(Me.PanelExColByCol)
        Me.HeaderPanel.Controls.Add(Me.PanelExByGroup)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(11, 44)
        Me.HeaderPanel.Name = Reporting.ResourceStrings.GetString(170028)
        Me.HeaderPanel.Size = New System.Drawing.Size(442, 123)
        Me.HeaderPanel.TabIndex = 1
        '
        'ThirdRadioButton
        '
        Me.ThirdRadioButton.AutoSize = True
        Me.ThirdRadioButton.Location = New System.Drawing.Point(8, 29)
        Me.ThirdRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdRadioButton.Name = Reporting.ResourceStrings.GetString(475151)
        Me.ThirdRadioButton.Size = New System.Drawing.Size(234, 20)
        Me.ThirdRadioButton.TabIndex = 119
        Me.ThirdRadioButton.Text = Reporting.ResourceStrings.GetString(475186)
        Me.ThirdRadioButton.UseVisualStyleBackColor = True
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Location = New System.Drawing.Point(8, 57)
        Me.FirstRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstRadioButton.Name = Reporting.ResourceStrings.GetString(475255)
        Me.FirstRadioButton.Size = New System.Drawing.Size(214, 20)
        Me.FirstRadioButton.TabIndex = 2
        Me.FirstRadioButton.Text = Reporting.ResourceStrings.GetString(475286)
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.Location = New System.Drawing.Point(8, 85)
        Me.SecondRadioButton.Margin = New System.Windows.Forms.Padding(5, 5, 5, 18)
        Me.SecondRadioButton.Name = Reporting.ResourceStrings.GetString(475345)
        Me.SecondRadioButton.Size = New System.Drawing.Size(178, 20)
        Me.SecondRadioButton.TabIndex = 1
        Me.SecondRadioButton.Text = Reporting.ResourceStrings.GetString(475376)
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'HeaderUnderline
        '
        Me.HeaderUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderUnderline.LabelText = Reporting.ResourceStrings.GetString(455684)
        Me.HeaderUnderline.Location = New System.Drawing.Point(0, 0)
        Me.HeaderUnderline.Name = Reporting.ResourceStrings.GetString(39576)
        Me.HeaderUnderline.Size = New System.Drawing.Size(442, 21)
        Me.HeaderUnderline.TabIndex = 118
        '
        'PanelExRowByRow
        '
        Me.PanelExRowByRow.AutoSize = True
        Me.PanelExRowByRow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelExRowByRow.Controls.Add(Me.ValueLabel)
        Me.PanelExRowByRow.Controls.Add(Me.CountLabel)
        Me.PanelExRowByRow.Controls.Add(Me.DescriptionLabel)
        Me.PanelExRowByRow.Controls.Add(Me.StatusLabel)
        Me.PanelExRowByRow.Location = New System.Drawing.Point(251, 31)
        Me.PanelExRowByRow.Name = Reporting.ResourceStrings.GetString(471948)
        Me.PanelExRowByRow.Size = New System.Drawing.Size(163, 83)
        Me.PanelExRowByRow.TabIndex = 126
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.ForeColor = System.Drawing.Color.Purple
        Me.ValueLabel.Location = New System.Drawing.Point(7, 28)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ValueLabel.Name = Reporting.ResourceStrings.GetString(2868)
        Me.ValueLabel.Size = New System.Drawing.Size(61, 16)
        Me.ValueLabel.TabIndex = 105
        Me.ValueLabel.Text = Reporting.ResourceStrings.GetString(471981)
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.ForeColor = System.Drawing.Color.Purple
        Me.CountLabel.Location = New System.Drawing.Point(132, 20)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CountLabel.Name = Reporting.ResourceStrings.GetString(5757)
        Me.CountLabel.Size = New System.Drawing.Size(26, 32)
        Me.CountLabel.TabIndex = 102
        Me.CountLabel.Text = Reporting.ResourceStrings.GetString(471998)
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.Purple
        Me.DescriptionLabel.Location = New System.Drawing.Point(103, 28)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DescriptionLabel.Name = Reporting.ResourceStrings.GetString(2925)
        Me.DescriptionLabel.Size = New System.Drawing.Size(19, 16)
        Me.DescriptionLabel.TabIndex = 103
        Me.DescriptionLabel.Text = Reporting.ResourceStrings.GetString(306652)
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.ForeColor = System.Drawing.Color.Purple
        Me.StatusLabel.Location = New System.Drawing.Point(78, 4)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.StatusLabel.Name = Reporting.ResourceStrings.GetString(475423)
        Me.StatusLabel.Size = New System.Drawing.Size(15, 64)
        Me.StatusLabel.TabIndex = 104
        Me.StatusLabel.Text = Reporting.ResourceStrings.GetString(472015)
        '
        'PanelExColByCol
        '
        Me.PanelExColByCol.AutoSize = True
        Me.PanelExColByCol.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelExColByCol.Controls.Add(Me.LabelNC20)
        Me.PanelExColByCol.Controls.Add(Me.LabelNC21)
        Me.PanelExColByCol.Controls.Add(Me.LabelNC22)
        Me.PanelExColByCol.Controls.Add(Me.LabelNC23)
        Me.PanelExColByCol.Location = New System.Drawing.Point(251, 31)
        Me.PanelExColByCol.Name = Reporting.ResourceStrings.GetString(472036)
        Me.PanelExColByCol.Size = New System.Drawing.Size(163, 83)
        Me.PanelExColByCol.TabIndex = 127
        '
        'LabelNC20
        '
        Me.LabelNC20.AutoSize = True
        Me.LabelNC20.ForeColor = System.Drawing.Color.Purple
        Me.LabelNC20.Location = New System.Drawing.Point(7, 28)
        Me.LabelNC20.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC20.Name = Reporting.ResourceStrings.GetString(22174)
        Me.LabelNC20.Size = New System.Drawing.Size(61, 16)
        Me.LabelNC20.TabIndex = 105
        Me.LabelNC20.Text = Reporting.ResourceStrings.GetString(471981)
        '
        'LabelNC21
        '
        Me.LabelNC21.AutoSize = True
        Me.LabelNC21.ForeColor = System.Drawing.Color.Purple
        Me.LabelNC21.Location = New System.Drawing.Point(132, 20)
        Me.LabelNC21.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC21.Name = Reporting.ResourceStrings.GetString(22322)
        Me.LabelNC21.Size = New System.Drawing.Size(26, 32)
        Me.LabelNC21.TabIndex = 102
        Me.LabelNC21.Text = Reporting.ResourceStrings.GetString(475452)
        '
        'LabelNC22
        '
        Me.LabelNC22.AutoSize = True
        Me.LabelNC22.ForeColor = System.Drawing.Color.Purple
        Me.LabelNC22.Location = New System.Drawing.Point(103, 28)
        Me.LabelNC22.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC22.Name = Reporting.ResourceStrings.GetString(37269)
        Me.LabelNC22.Size = New System.Drawing.Size(19, 16)
        Me.LabelNC22.TabIndex = 103
        Me.LabelNC22.Text = Reporting.ResourceStrings.GetString(306652)
        '
        'LabelNC23
        '
        Me.LabelNC23.AutoSize = True
        Me.LabelNC23.ForeColor = System.Drawing.Color.Purple
        Me.LabelNC23.Location = New System.Drawing.Point(78, 4)
        Me.LabelNC23.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.LabelNC23.Name = Reporting.ResourceStrings.GetString(37205)
        Me.LabelNC23.Size = New System.Drawing.Size(15, 64)
        Me.LabelNC23.TabIndex = 104
        Me.LabelNC23.Text = Reporting.ResourceStrings.GetString(472015)
        '
        'PanelExByGroup
        '
        Me.PanelExByGroup.AutoSize = True
        Me.PanelExByGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelExByGroup.Controls.Add(Me.LegendLabel)
        Me.PanelExByGroup.Controls.Add(Me.NoteLabel)
        Me.PanelExByGroup.Controls.Add(Me.TotalLabel)
        Me.PanelExByGroup.Controls.Add(Me.DateLabel)
        Me.PanelExByGroup.Controls.Add(Me.PathLabel)
        Me.PanelExByGroup.Location = New System.Drawing.Point(251, 31)
        Me.PanelExByGroup.Name = Reporting.ResourceStrings.GetString(475469)
        Me.PanelExByGroup.Size = New System.Drawing.Size(180, 83)
        Me.PanelExByGroup.TabIndex = 125
        '
        'LegendLabel
        '
        Me.LegendLabel.AutoSize = True
        Me.LegendLabel.ForeColor = System.Drawing.Color.Purple
        Me.LegendLabel.Location = New System.Drawing.Point(7, 28)
        Me.LegendLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.LegendLabel.Name = Reporting.ResourceStrings.GetString(1577)
        Me.LegendLabel.Size = New System.Drawing.Size(61, 16)
        Me.LegendLabel.TabIndex = 123
        Me.LegendLabel.Text = Reporting.ResourceStrings.GetString(471981)
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.ForeColor = System.Drawing.Color.Purple
        Me.NoteLabel.Location = New System.Drawing.Point(93, 4)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.NoteLabel.Name = Reporting.ResourceStrings.GetString(37487)
        Me.NoteLabel.Size = New System.Drawing.Size(15, 64)
        Me.NoteLabel.TabIndex = 124
        Me.NoteLabel.Text = Reporting.ResourceStrings.GetString(472015)
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.ForeColor = System.Drawing.Color.Purple
        Me.TotalLabel.Location = New System.Drawing.Point(147, 4)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TotalLabel.Name = Reporting.ResourceStrings.GetString(23345)
        Me.TotalLabel.Size = New System.Drawing.Size(28, 64)
        Me.TotalLabel.TabIndex = 120
        Me.TotalLabel.Text = Reporting.ResourceStrings.GetString(475500)
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.ForeColor = System.Drawing.Color.Purple
        Me.DateLabel.Location = New System.Drawing.Point(118, 28)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DateLabel.Name = Reporting.ResourceStrings.GetString(38822)
        Me.DateLabel.Size = New System.Drawing.Size(19, 16)
        Me.DateLabel.TabIndex = 121
        Me.DateLabel.Text = Reporting.ResourceStrings.GetString(306652)
        '
        'PathLabel
        '
        Me.PathLabel.AutoSize = True
        Me.PathLabel.ForeColor = System.Drawing.Color.Purple
        Me.PathLabel.Location = New System.Drawing.Point(78, 4)
        Me.PathLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.PathLabel.Name = Reporting.ResourceStrings.GetString(2945)
        Me.PathLabel.Size = New System.Drawing.Size(16, 64)
        Me.PathLabel.TabIndex = 122
        Me.PathLabel.Text = Reporting.ResourceStrings.GetString(475539)
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.PrimaryButton)
        Me.ContentPanel.Controls.Add(Me.SecondaryButton)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ContentPanel.Location = New System.Drawing.Point(5, 657)
        Me.ContentPanel.Name = Reporting.ResourceStrings.GetString(1508)
        Me.ContentPanel.Size = New System.Drawing.Size(466, 45)
        Me.ContentPanel.TabIndex = 2
        '
        'SpreadUnStackDataFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        MyBase.CancelButton = Me.PrimaryButton
        Me.ClientSize = New System.Drawing.Size(476, 702)
        Me.Controls.Add(Me.BackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = Reporting.ResourceStrings.GetString(475560)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Reporting.ResourceStrings.GetString(473952)
        Me.BackPanel.ResumeLayout(False)
        Me.BlueBorderPanel2.ResumeLayout(False)
        Me.TopLabelPanel.ResumeLayout(False)
        Me.TopLabelPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.PanelLabelColumns.ResumeLayout(False)
        Me.PanelLabelColumns.PerformLayout()
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ToolbarPanel.PerformLayout()
        Me.MainPanel2.ResumeLayout(False)
        Me.MainPanel2.PerformLayout()
        CType(Me.QuantitySpinBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.PanelExRowByRow.ResumeLayout(False)
        Me.PanelExRowByRow.PerformLayout()
        Me.PanelExColByCol.ResumeLayout(False)
        Me.PanelExColByCol.PerformLayout()
        Me.PanelExByGroup.ResumeLayout(False)
        Me.PanelExByGroup.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        ' The button beside the label columns' box, which the rest of the form calls CloseButton2.
        Me.CloseButton2 = Me.BtnLabelColumns
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
