Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.ThirdComboBox = New RenlevoControls.ComboBoxNC()
        Me.SeventhComboBox = New RenlevoControls.ComboBoxNC()
        Me.FifthComboBox = New RenlevoControls.ComboBoxNC()
        Me.HeaderLabel = New RenlevoControls.LabelNC()
        Me.SecondComboBox = New RenlevoControls.ComboBoxNC()
        Me.FourthComboBox = New RenlevoControls.ComboBoxNC()
        Me.SixthComboBox = New RenlevoControls.ComboBoxNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.FirstComboBox = New RenlevoControls.ComboBoxNC()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SubtitleLabel2 = New RenlevoControls.LabelNC()
        Me.ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        Me.BackPanel = New RenlevoControls.PanelFormBack()
        Me.BorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.TopUnderline = New RenlevoControls.HeadingUnderline()
        Me.ValueLabel2 = New RenlevoControls.LabelNC()
        Me.FifthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ColumnCombo = New RenlevoControls.ComboBoxNC()
        Me.FourthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TitleLabel2 = New RenlevoControls.LabelNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.NinthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SixthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.UnitLabel2 = New RenlevoControls.LabelNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel2 = New RenlevoControls.PanelNC()
        Me.CaptionLabel2 = New RenlevoControls.LabelNC()
        Me.ContentPanel2 = New RenlevoControls.PanelNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.NoteLabel2 = New RenlevoControls.LabelNC()
        Me.MonthCombo = New RenlevoControls.ComboBoxNC()
        Me.TotalLabel = New RenlevoControls.LabelNC()
        Me.YearCombo = New RenlevoControls.ComboBoxNC()
        Me.IncludeHeaders = New RenlevoControls.CheckBoxNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.ThirdRadio = New RenlevoControls.RadioButtonNC()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.UnitLabel = New RenlevoControls.LabelNC()
        Me.FilterCombo = New RenlevoControls.ComboBoxNC()
        Me.RangeCombo = New RenlevoControls.ComboBoxNC()
        Me.DateLabel = New RenlevoControls.LabelNC()
        Me.FourthRadio = New RenlevoControls.RadioButtonNC()
        Me.SidePanel2 = New RenlevoControls.PanelNC()
        Me.TenthComboBox = New RenlevoControls.ComboBoxNC()
        Me.EleventhComboBox = New RenlevoControls.ComboBoxNC()
        Me.ErrorLabel = New RenlevoControls.LabelNC()
        Me.WarningLabel = New RenlevoControls.LabelNC()
        Me.TwelfthComboBox = New RenlevoControls.ComboBoxNC()
        Me.EighthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SeventhRadioButton = New RenlevoControls.RadioButtonNC()
        Me.PreviewLabel = New RenlevoControls.LabelNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.DetailLabel = New RenlevoControls.LabelNC()
        Me.StatusLabel2 = New RenlevoControls.LabelNC()
        Me.HintLabel2 = New RenlevoControls.LabelNC()
        Me.EighthComboBox = New RenlevoControls.ComboBoxNC()
        Me.GroupPanel = New RenlevoControls.PanelNC()
        Me.NinthComboBox = New RenlevoControls.ComboBoxNC()
        Me.CommentLabel = New RenlevoControls.LabelNC()
        Me.DividerLine = New RenlevoControls.HeadingLine()
        Me.HeaderPanel2 = New RenlevoControls.PanelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.ErrorLabel2 = New RenlevoControls.LabelNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.BottomUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondRadio = New RenlevoControls.RadioButtonNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.SearchWatermarkBox = New RenlevoControls.TextBoxWatermarkNC()
        Me.MiddleUnderline = New RenlevoControls.HeadingUnderline()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.BackPanel.SuspendLayout()
        Me.BorderPanel.SuspendLayout()
        Me.TopLabelPanel.SuspendLayout()
        Me.GridPanel.SuspendLayout()
        Me.FooterPanel2.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SidePanel2.SuspendLayout()
        Me.HeaderPanel2.SuspendLayout()
        Me.GroupPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrimaryButton
        '
        Me.PrimaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrimaryButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrimaryButton.Location = New System.Drawing.Point(432, 5)
        Me.PrimaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrimaryButton.Name = "btnCancel"
        Me.PrimaryButton.Size = New System.Drawing.Size(100, 35)
        Me.PrimaryButton.TabIndex = 2
        Me.PrimaryButton.Text = "Cancel"
        Me.PrimaryButton.UseVisualStyleBackColor = True
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecondaryButton.Location = New System.Drawing.Point(327, 5)
        Me.SecondaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondaryButton.Name = "btnOK"
        Me.SecondaryButton.Size = New System.Drawing.Size(100, 35)
        Me.SecondaryButton.TabIndex = 1
        Me.SecondaryButton.Text = "OK"
        Me.SecondaryButton.UseVisualStyleBackColor = True
        '
        'ThirdComboBox
        '
        Me.ThirdComboBox.FormattingEnabled = True
        Me.ThirdComboBox.Location = New System.Drawing.Point(130, 2)
        Me.ThirdComboBox.Margin = New System.Windows.Forms.Padding(5, 5, 5, 13)
        Me.ThirdComboBox.Name = "cboProcedure"
        Me.ThirdComboBox.Size = New System.Drawing.Size(54, 24)
        Me.ThirdComboBox.TabIndex = 1
        Me.ThirdComboBox.Text = "A"
        '
        'SeventhComboBox
        '
        Me.SeventhComboBox.FormattingEnabled = True
        Me.SeventhComboBox.Location = New System.Drawing.Point(69, 7)
        Me.SeventhComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SeventhComboBox.Name = "cboChangesPlotType"
        Me.SeventhComboBox.Size = New System.Drawing.Size(88, 24)
        Me.SeventhComboBox.TabIndex = 1
        Me.SeventhComboBox.Text = "A"
        '
        'FifthComboBox
        '
        Me.FifthComboBox.FormattingEnabled = True
        Me.FifthComboBox.Location = New System.Drawing.Point(251, 115)
        Me.FifthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FifthComboBox.Name = "cboPlotChangeTime"
        Me.FifthComboBox.Size = New System.Drawing.Size(146, 24)
        Me.FifthComboBox.TabIndex = 11
        Me.FifthComboBox.Text = "Last Time Period"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(10, 5)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.HeaderLabel.Name = "LabelNC3"
        Me.HeaderLabel.Size = New System.Drawing.Size(113, 16)
        Me.HeaderLabel.TabIndex = 30
        Me.HeaderLabel.Text = "Spread Time Axis"
        '
        'SecondComboBox
        '
        Me.SecondComboBox.FormattingEnabled = True
        Me.SecondComboBox.Location = New System.Drawing.Point(192, 35)
        Me.SecondComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondComboBox.Name = "cboSpreadAxisDirection"
        Me.SecondComboBox.Size = New System.Drawing.Size(258, 24)
        Me.SecondComboBox.TabIndex = 5
        Me.SecondComboBox.Text = "Vertical Indivisual Marks"
        '
        'FourthComboBox
        '
        Me.FourthComboBox.FormattingEnabled = True
        Me.FourthComboBox.Location = New System.Drawing.Point(325, 7)
        Me.FourthComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.FourthComboBox.Name = "cboSpreadChange"
        Me.FourthComboBox.Size = New System.Drawing.Size(88, 24)
        Me.FourthComboBox.TabIndex = 3
        Me.FourthComboBox.Text = "A"
        '
        'SixthComboBox
        '
        Me.SixthComboBox.FormattingEnabled = True
        Me.SixthComboBox.Location = New System.Drawing.Point(251, 85)
        Me.SixthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SixthComboBox.Name = "cboLiveBrandName"
        Me.SixthComboBox.Size = New System.Drawing.Size(146, 24)
        Me.SixthComboBox.TabIndex = 10
        Me.SixthComboBox.Text = "W"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(5, 29)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = "LabelNC4"
        Me.TitleLabel.Size = New System.Drawing.Size(67, 16)
        Me.TitleLabel.TabIndex = 32
        Me.TitleLabel.Text = "Spread Y"
        '
        'FirstComboBox
        '
        Me.FirstComboBox.FormattingEnabled = True
        Me.FirstComboBox.Location = New System.Drawing.Point(86, 26)
        Me.FirstComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstComboBox.Name = "cboSpreadVariable"
        Me.FirstComboBox.Size = New System.Drawing.Size(88, 24)
        Me.FirstComboBox.TabIndex = 1
        Me.FirstComboBox.Text = "A"
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Location = New System.Drawing.Point(29, 85)
        Me.FirstRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstRadioButton.Name = "radSpreadTime"
        Me.FirstRadioButton.Size = New System.Drawing.Size(116, 20)
        Me.FirstRadioButton.TabIndex = 2
        Me.FirstRadioButton.TabStop = True
        Me.FirstRadioButton.Text = "Speaard v. Time"
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.Checked = True
        Me.SecondRadioButton.Location = New System.Drawing.Point(29, 55)
        Me.SecondRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondRadioButton.Name = "radSpreadChange"
        Me.SecondRadioButton.Size = New System.Drawing.Size(100, 20)
        Me.SecondRadioButton.TabIndex = 1
        Me.SecondRadioButton.TabStop = True
        Me.SecondRadioButton.Text = "Spread V. Y"
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Location = New System.Drawing.Point(5, 29)
        Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SubtitleLabel.Name = "LabelNC2"
        Me.SubtitleLabel.Size = New System.Drawing.Size(179, 16)
        Me.SubtitleLabel.TabIndex = 101
        Me.SubtitleLabel.Text = "Display for Specific Live Brand Name:"
        '
        'ThirdRadioButton
        '
        Me.ThirdRadioButton.AutoSize = True
        Me.ThirdRadioButton.Location = New System.Drawing.Point(29, 115)
        Me.ThirdRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdRadioButton.Name = "radLiveBrandName"
        Me.ThirdRadioButton.Size = New System.Drawing.Size(146, 20)
        Me.ThirdRadioButton.TabIndex = 3
        Me.ThirdRadioButton.TabStop = True
        Me.ThirdRadioButton.Text = "Live Brand Name"
        Me.ThirdRadioButton.UseVisualStyleBackColor = True
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.BorderPanel)
        Me.BackPanel.Controls.Add(Me.ContentPanel)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = "PanelFormBack1"
        Me.BackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.BackPanel.Size = New System.Drawing.Size(542, 980)
        Me.BackPanel.TabIndex = 118
        '
        'BorderPanel
        '
        Me.BorderPanel.Controls.Add(Me.TopLabelPanel)
        Me.BorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BorderPanel.Name = "PanelBlueBorder2"
        Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BorderPanel.Size = New System.Drawing.Size(532, 930)
        Me.BorderPanel.TabIndex = 1
        '
        'TopLabelPanel
        '
        Me.TopLabelPanel.Controls.Add(Me.ExportButton)
        Me.TopLabelPanel.Controls.Add(Me.GridPanel)
        Me.TopLabelPanel.Controls.Add(Me.FooterPanel2)
        Me.TopLabelPanel.Controls.Add(Me.HeaderPanel)
        Me.TopLabelPanel.Controls.Add(Me.SidePanel)
        Me.TopLabelPanel.LabelText = "Chart Group"
        Me.TopLabelPanel.Location = New System.Drawing.Point(1, 1)
        Me.TopLabelPanel.Name = "panMain"
        Me.TopLabelPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.TopLabelPanel.Size = New System.Drawing.Size(530, 928)
        Me.TopLabelPanel.TabIndex = 123
        '
        'ExportButton
        '
        Me.ExportButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportButton.BackColor = System.Drawing.Color.Transparent
        Me.ExportButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExportButton.FlatAppearance.BorderSize = 0
        Me.ExportButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ExportButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ExportButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExportButton.Font = New System.Drawing.Font("Open Sans", 6.2!)
        Me.ExportButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.ExportButton.Image = Global.Reporting.ImageResources.Video_Small
        Me.ExportButton.Location = New System.Drawing.Point(503, 1)
        Me.ExportButton.Name = "btnVideo"
        Me.ExportButton.Size = New System.Drawing.Size(26, 26)
        Me.ExportButton.TabIndex = 212
        Me.ExportButton.TabStop = False
        Me.ExportButton.Tag = ""
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'GridPanel
        '
        Me.GridPanel.AutoSize = True
        Me.GridPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GridPanel.Controls.Add(Me.TopUnderline)
        Me.GridPanel.Controls.Add(Me.TitleLabel)
        Me.GridPanel.Controls.Add(Me.ValueLabel2)
        Me.GridPanel.Controls.Add(Me.FifthRadioButton)
        Me.GridPanel.Controls.Add(Me.ColumnCombo)
        Me.GridPanel.Controls.Add(Me.FirstComboBox)
        Me.GridPanel.Controls.Add(Me.FourthRadioButton)
        Me.GridPanel.Controls.Add(Me.TitleLabel2)
        Me.GridPanel.Controls.Add(Me.NoteLabel)
        Me.GridPanel.Controls.Add(Me.FifthComboBox)
        Me.GridPanel.Controls.Add(Me.SixthComboBox)
        Me.GridPanel.Controls.Add(Me.NinthRadioButton)
        Me.GridPanel.Controls.Add(Me.SixthRadioButton)
        Me.GridPanel.Controls.Add(Me.UnitLabel)
        Me.GridPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridPanel.Location = New System.Drawing.Point(11, 718)
        Me.GridPanel.Name = "panOptionsOuter"
        Me.GridPanel.Size = New System.Drawing.Size(508, 201)
        Me.GridPanel.TabIndex = 4
        '
        'TopUnderline
        '
        Me.TopUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopUnderline.LabelText = "Individual Changes Plots"
        Me.TopUnderline.Location = New System.Drawing.Point(0, 0)
        Me.TopUnderline.Name = "headIndividualChangesPlots"
        Me.TopUnderline.Size = New System.Drawing.Size(508, 21)
        Me.TopUnderline.TabIndex = 107
        '
        'ValueLabel2
        '
        Me.ValueLabel2.AutoSize = True
        Me.ValueLabel2.Location = New System.Drawing.Point(228, 88)
        Me.ValueLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.ValueLabel2.Name = "lblIndividualPlotsLiveBrandAxisText"
        Me.ValueLabel2.Size = New System.Drawing.Size(17, 16)
        Me.ValueLabel2.TabIndex = 104
        Me.ValueLabel2.Text = "W"
        '
        'FifthRadioButton
        '
        Me.FifthRadioButton.AutoSize = True
        Me.FifthRadioButton.Checked = True
        Me.FifthRadioButton.Location = New System.Drawing.Point(29, 86)
        Me.FifthRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FifthRadioButton.Name = "lblIndividualPlotsChangeAxisText"
        Me.FifthRadioButton.Size = New System.Drawing.Size(158, 20)
        Me.FifthRadioButton.TabIndex = 2
        Me.FifthRadioButton.TabStop = True
        Me.FifthRadioButton.Text = "All Live Brand Names"
        Me.FifthRadioButton.UseVisualStyleBackColor = True
        '
        'ColumnCombo
        '
        Me.ColumnCombo.FormattingEnabled = True
        Me.ColumnCombo.Location = New System.Drawing.Point(251, 145)
        Me.ColumnCombo.Margin = New System.Windows.Forms.Padding(5)
        Me.ColumnCombo.Name = "cboIndividualChangesPlotType"
        Me.ColumnCombo.Size = New System.Drawing.Size(146, 24)
        Me.ColumnCombo.TabIndex = 12
        Me.ColumnCombo.Text = "A"
        '
        'FourthRadioButton
        '
        Me.FourthRadioButton.AutoSize = True
        Me.FourthRadioButton.Location = New System.Drawing.Point(29, 176)
        Me.FourthRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FourthRadioButton.Name = "radIndividualIndividually"
        Me.FourthRadioButton.Size = New System.Drawing.Size(162, 20)
        Me.FourthRadioButton.TabIndex = 5
        Me.FourthRadioButton.Text = "Each Brand Associattions"
        Me.FourthRadioButton.UseVisualStyleBackColor = True
        '
        'TitleLabel2
        '
        Me.TitleLabel2.AutoSize = True
        Me.TitleLabel2.Location = New System.Drawing.Point(228, 148)
        Me.TitleLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel2.Name = "LabelNC7"
        Me.TitleLabel2.Size = New System.Drawing.Size(17, 16)
        Me.TitleLabel2.TabIndex = 106
        Me.TitleLabel2.Text = "W"
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(5, 60)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.NoteLabel.Name = "lblIndividualAllAt"
        Me.NoteLabel.Size = New System.Drawing.Size(113, 16)
        Me.NoteLabel.TabIndex = 102
        Me.NoteLabel.Text = "All Live Brand Names"
        '
        'NinthRadioButton
        '
        Me.NinthRadioButton.AutoSize = True
        Me.NinthRadioButton.Location = New System.Drawing.Point(29, 146)
        Me.NinthRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.NinthRadioButton.Name = "lblIndividualLabels"
        Me.NinthRadioButton.Size = New System.Drawing.Size(199, 20)
        Me.NinthRadioButton.TabIndex = 4
        Me.NinthRadioButton.Text = "Several Associattions at Specific Label"
        Me.NinthRadioButton.UseVisualStyleBackColor = True
        '
        'SixthRadioButton
        '
        Me.SixthRadioButton.AutoSize = True
        Me.SixthRadioButton.Location = New System.Drawing.Point(29, 116)
        Me.SixthRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SixthRadioButton.Name = "radIndividualAll"
        Me.SixthRadioButton.Size = New System.Drawing.Size(115, 20)
        Me.SixthRadioButton.TabIndex = 3
        Me.SixthRadioButton.Text = "All Associations"
        Me.SixthRadioButton.UseVisualStyleBackColor = True
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Location = New System.Drawing.Point(228, 118)
        Me.UnitLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.UnitLabel.Name = "UnitLabel"
        Me.UnitLabel.Size = New System.Drawing.Size(17, 16)
        Me.UnitLabel.TabIndex = 103
        Me.UnitLabel.Text = "W"
        '
        'FooterPanel2
        '
        Me.FooterPanel2.AutoSize = True
        Me.FooterPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel2.Controls.Add(Me.FooterPanel)
        Me.FooterPanel2.Controls.Add(Me.ContentPanel2)
        Me.FooterPanel2.Controls.Add(Me.SidePanel2)
        Me.FooterPanel2.Controls.Add(Me.HeaderPanel2)
        Me.FooterPanel2.Controls.Add(Me.GroupPanel)
        Me.FooterPanel2.Controls.Add(Me.DividerLine)
        Me.FooterPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel2.Location = New System.Drawing.Point(11, 344)
        Me.FooterPanel2.Name = "panIndividualChangesPlots"
        Me.FooterPanel2.Padding = New System.Windows.Forms.Padding(29, 0, 0, 0)
        Me.FooterPanel2.Size = New System.Drawing.Size(508, 374)
        Me.FooterPanel2.TabIndex = 3
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.Controls.Add(Me.HeaderLabel)
        Me.FooterPanel.Controls.Add(Me.ThirdComboBox)
        Me.FooterPanel.Controls.Add(Me.CaptionLabel2)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(29, 335)
        Me.FooterPanel.Name = "panSpreadChangesPlot"
        Me.FooterPanel.Size = New System.Drawing.Size(479, 39)
        Me.FooterPanel.TabIndex = 5
        '
        'CaptionLabel2
        '
        Me.CaptionLabel2.AutoSize = True
        Me.CaptionLabel2.Location = New System.Drawing.Point(192, 5)
        Me.CaptionLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.CaptionLabel2.Name = "lblChangeValuesAt"
        Me.CaptionLabel2.Size = New System.Drawing.Size(260, 16)
        Me.CaptionLabel2.TabIndex = 103
        Me.CaptionLabel2.Text = "Display for Specific Live Brand Name at Spread:"
        '
        'ContentPanel2
        '
        Me.ContentPanel2.AutoSize = True
        Me.ContentPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ContentPanel2.Controls.Add(Me.MainPanel)
        Me.ContentPanel2.Controls.Add(Me.IncludeHeaders)
        Me.ContentPanel2.Controls.Add(Me.ValueLabel)
        Me.ContentPanel2.Controls.Add(Me.ThirdRadio)
        Me.ContentPanel2.Controls.Add(Me.ButtonPanel)
        Me.ContentPanel2.Controls.Add(Me.FourthRadio)
        Me.ContentPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ContentPanel2.Location = New System.Drawing.Point(29, 197)
        Me.ContentPanel2.Name = "ContentPanel2"
        Me.ContentPanel2.Size = New System.Drawing.Size(479, 138)
        Me.ContentPanel2.TabIndex = 4
        '
        'MainPanel
        '
        Me.MainPanel.AutoSize = True
        Me.MainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainPanel.Controls.Add(Me.NoteLabel2)
        Me.MainPanel.Controls.Add(Me.MonthCombo)
        Me.MainPanel.Controls.Add(Me.TotalLabel)
        Me.MainPanel.Controls.Add(Me.YearCombo)
        Me.MainPanel.Location = New System.Drawing.Point(137, 61)
        Me.MainPanel.Name = "radIndividualSpecific"
        Me.MainPanel.Size = New System.Drawing.Size(321, 32)
        Me.MainPanel.TabIndex = 4
        '
        'NoteLabel2
        '
        Me.NoteLabel2.AutoSize = True
        Me.NoteLabel2.Location = New System.Drawing.Point(169, 7)
        Me.NoteLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.NoteLabel2.Name = "LabelNC6"
        Me.NoteLabel2.Size = New System.Drawing.Size(65, 16)
        Me.NoteLabel2.TabIndex = 28
        Me.NoteLabel2.Text = "plot type"
        '
        'MonthCombo
        '
        Me.MonthCombo.FormattingEnabled = True
        Me.MonthCombo.Location = New System.Drawing.Point(71, 3)
        Me.MonthCombo.Name = "cboBoldSpecificLiveBrandName"
        Me.MonthCombo.Size = New System.Drawing.Size(79, 24)
        Me.MonthCombo.TabIndex = 1
        Me.MonthCombo.Text = "W"
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Location = New System.Drawing.Point(4, 7)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TotalLabel.Name = "panIndividualLabels"
        Me.TotalLabel.Size = New System.Drawing.Size(44, 16)
        Me.TotalLabel.TabIndex = 26
        Me.TotalLabel.Text = "Display"
        '
        'YearCombo
        '
        Me.YearCombo.FormattingEnabled = True
        Me.YearCombo.Location = New System.Drawing.Point(239, 5)
        Me.YearCombo.Name = "cboBoldSpecificChangeSpreadVariable"
        Me.YearCombo.Size = New System.Drawing.Size(79, 24)
        Me.YearCombo.TabIndex = 2
        Me.YearCombo.Text = "A"
        '
        'IncludeHeaders
        '
        Me.IncludeHeaders.AutoSize = True
        Me.IncludeHeaders.Location = New System.Drawing.Point(13, 103)
        Me.IncludeHeaders.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.IncludeHeaders.Name = "chkIndCheckLabel"
        Me.IncludeHeaders.Size = New System.Drawing.Size(282, 20)
        Me.IncludeHeaders.TabIndex = 128
        Me.IncludeHeaders.Text = "Add a check to a label at specific inidcies?"
        Me.IncludeHeaders.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.IncludeHeaders.UseVisualStyleBackColor = True
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(10, 10)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ValueLabel.Name = "LabelNC8"
        Me.ValueLabel.Size = New System.Drawing.Size(177, 16)
        Me.ValueLabel.TabIndex = 102
        Me.ValueLabel.Text = "Display for All Live Brand Names"
        '
        'ThirdRadio
        '
        Me.ThirdRadio.AutoSize = True
        Me.ThirdRadio.Location = New System.Drawing.Point(34, 66)
        Me.ThirdRadio.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdRadio.Name = "radIndividualLabels"
        Me.ThirdRadio.Size = New System.Drawing.Size(70, 20)
        Me.ThirdRadio.TabIndex = 2
        Me.ThirdRadio.Text = "Changes"
        Me.ThirdRadio.UseVisualStyleBackColor = True
        '
        'ButtonPanel
        '
        Me.ButtonPanel.AutoSize = True
        Me.ButtonPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPanel.Controls.Add(Me.UnitLabel2)
        Me.ButtonPanel.Controls.Add(Me.FilterCombo)
        Me.ButtonPanel.Controls.Add(Me.RangeCombo)
        Me.ButtonPanel.Controls.Add(Me.DateLabel)
        Me.ButtonPanel.Location = New System.Drawing.Point(137, 33)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(321, 29)
        Me.ButtonPanel.TabIndex = 3
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(169, 5)
        Me.UnitLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.UnitLabel2.Name = "labelNC18"
        Me.UnitLabel2.Size = New System.Drawing.Size(68, 16)
        Me.UnitLabel2.TabIndex = 24
        Me.UnitLabel2.Text = "values"
        '
        'FilterCombo
        '
        Me.FilterCombo.FormattingEnabled = True
        Me.FilterCombo.Location = New System.Drawing.Point(71, 2)
        Me.FilterCombo.Name = "FilterCombo"
        Me.FilterCombo.Size = New System.Drawing.Size(79, 24)
        Me.FilterCombo.TabIndex = 1
        Me.FilterCombo.Text = "W"
        '
        'RangeCombo
        '
        Me.RangeCombo.FormattingEnabled = True
        Me.RangeCombo.Location = New System.Drawing.Point(239, 2)
        Me.RangeCombo.Name = "RangeCombo"
        Me.RangeCombo.Size = New System.Drawing.Size(79, 24)
        Me.RangeCombo.TabIndex = 2
        Me.RangeCombo.Text = "A"
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(4, 5)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DateLabel.Name = "lblBoldCalledLabel"
        Me.DateLabel.Size = New System.Drawing.Size(65, 16)
        Me.DateLabel.TabIndex = 22
        Me.DateLabel.Text = "called the"
        '
        'FourthRadio
        '
        Me.FourthRadio.AutoSize = True
        Me.FourthRadio.Checked = True
        Me.FourthRadio.Location = New System.Drawing.Point(34, 36)
        Me.FourthRadio.Margin = New System.Windows.Forms.Padding(5)
        Me.FourthRadio.Name = "radSeveralBrandImageChanges"
        Me.FourthRadio.Size = New System.Drawing.Size(74, 20)
        Me.FourthRadio.TabIndex = 1
        Me.FourthRadio.TabStop = True
        Me.FourthRadio.Text = "Changes"
        Me.FourthRadio.UseVisualStyleBackColor = True
        '
        'SidePanel2
        '
        Me.SidePanel2.AutoSize = True
        Me.SidePanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SidePanel2.Controls.Add(Me.TenthComboBox)
        Me.SidePanel2.Controls.Add(Me.EleventhComboBox)
        Me.SidePanel2.Controls.Add(Me.ErrorLabel)
        Me.SidePanel2.Controls.Add(Me.WarningLabel)
        Me.SidePanel2.Controls.Add(Me.TwelfthComboBox)
        Me.SidePanel2.Controls.Add(Me.EighthRadioButton)
        Me.SidePanel2.Controls.Add(Me.SeventhRadioButton)
        Me.SidePanel2.Controls.Add(Me.PreviewLabel)
        Me.SidePanel2.Controls.Add(Me.SecondComboBox)
        Me.SidePanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.SidePanel2.Location = New System.Drawing.Point(29, 98)
        Me.SidePanel2.Name = "panSpreadChange"
        Me.SidePanel2.Size = New System.Drawing.Size(479, 99)
        Me.SidePanel2.TabIndex = 3
        '
        'TenthComboBox
        '
        Me.TenthComboBox.FormattingEnabled = True
        Me.TenthComboBox.Location = New System.Drawing.Point(192, 65)
        Me.TenthComboBox.Margin = New System.Windows.Forms.Padding(5, 5, 5, 10)
        Me.TenthComboBox.Name = "cboChangeValuesPlotType"
        Me.TenthComboBox.Size = New System.Drawing.Size(60, 24)
        Me.TenthComboBox.TabIndex = 6
        Me.TenthComboBox.Text = "A"
        '
        'EleventhComboBox
        '
        Me.EleventhComboBox.FormattingEnabled = True
        Me.EleventhComboBox.Location = New System.Drawing.Point(290, 65)
        Me.EleventhComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.EleventhComboBox.Name = "cboChangeValuesSpreadAxis"
        Me.EleventhComboBox.Size = New System.Drawing.Size(60, 24)
        Me.EleventhComboBox.TabIndex = 7
        Me.EleventhComboBox.Text = "B"
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(359, 68)
        Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ErrorLabel.Name = "lblChangeValuesLiveBrandText"
        Me.ErrorLabel.Size = New System.Drawing.Size(21, 16)
        Me.ErrorLabel.TabIndex = 18
        Me.ErrorLabel.Text = "Live"
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.Location = New System.Drawing.Point(261, 68)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.WarningLabel.Name = "LabelNC5"
        Me.WarningLabel.Size = New System.Drawing.Size(19, 16)
        Me.WarningLabel.TabIndex = 16
        Me.WarningLabel.Text = "for"
        '
        'TwelfthComboBox
        '
        Me.TwelfthComboBox.FormattingEnabled = True
        Me.TwelfthComboBox.Location = New System.Drawing.Point(390, 65)
        Me.TwelfthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TwelfthComboBox.Name = "cboChangeValuesSpreadChange"
        Me.TwelfthComboBox.Size = New System.Drawing.Size(60, 24)
        Me.TwelfthComboBox.TabIndex = 8
        Me.TwelfthComboBox.Text = "A"
        '
        'EighthRadioButton
        '
        Me.EighthRadioButton.AutoSize = True
        Me.EighthRadioButton.Location = New System.Drawing.Point(34, 66)
        Me.EighthRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.EighthRadioButton.Name = "radChangeValues"
        Me.EighthRadioButton.Size = New System.Drawing.Size(141, 20)
        Me.EighthRadioButton.TabIndex = 2
        Me.EighthRadioButton.Text = "Chage V."
        Me.EighthRadioButton.UseVisualStyleBackColor = True
        '
        'SeventhRadioButton
        '
        Me.SeventhRadioButton.AutoSize = True
        Me.SeventhRadioButton.Checked = True
        Me.SeventhRadioButton.Location = New System.Drawing.Point(34, 36)
        Me.SeventhRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SeventhRadioButton.Name = "SeventhRadioButton"
        Me.SeventhRadioButton.Size = New System.Drawing.Size(150, 20)
        Me.SeventhRadioButton.TabIndex = 1
        Me.SeventhRadioButton.TabStop = True
        Me.SeventhRadioButton.Text = ""
        Me.SeventhRadioButton.UseVisualStyleBackColor = True
        '
        'PreviewLabel
        '
        Me.PreviewLabel.AutoSize = True
        Me.PreviewLabel.Location = New System.Drawing.Point(10, 10)
        Me.PreviewLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.PreviewLabel.Name = "LabelNC1"
        Me.PreviewLabel.Size = New System.Drawing.Size(111, 16)
        Me.PreviewLabel.TabIndex = 102
        Me.PreviewLabel.Text = "Display for All Live Brand Names"
        '
        'HeaderPanel2
        '
        Me.HeaderPanel2.AutoSize = True
        Me.HeaderPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeaderPanel2.Controls.Add(Me.DetailLabel)
        Me.HeaderPanel2.Controls.Add(Me.FourthComboBox)
        Me.HeaderPanel2.Controls.Add(Me.SeventhComboBox)
        Me.HeaderPanel2.Controls.Add(Me.StatusLabel)
        Me.HeaderPanel2.Controls.Add(Me.HintLabel2)
        Me.HeaderPanel2.Controls.Add(Me.EighthComboBox)
        Me.HeaderPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel2.Location = New System.Drawing.Point(29, 57)
        Me.HeaderPanel2.Name = "panBold"
        Me.HeaderPanel2.Size = New System.Drawing.Size(479, 41)
        Me.HeaderPanel2.TabIndex = 2
        '
        'DetailLabel
        '
        Me.DetailLabel.AutoSize = True
        Me.DetailLabel.Location = New System.Drawing.Point(167, 10)
        Me.DetailLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DetailLabel.Name = "lblChangeValuesBrandName"
        Me.DetailLabel.Size = New System.Drawing.Size(19, 16)
        Me.DetailLabel.TabIndex = 8
        Me.DetailLabel.Text = "for"
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(10, 10)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusLabel.Name = "LabelNC9"
        Me.StatusLabel.Size = New System.Drawing.Size(49, 16)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = "Actual"
        '
        'HintLabel2
        '
        Me.HintLabel2.AutoSize = True
        Me.HintLabel2.Location = New System.Drawing.Point(294, 10)
        Me.HintLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.HintLabel2.Name = "HintLabel2"
        Me.HintLabel2.Size = New System.Drawing.Size(21, 16)
        Me.HintLabel2.TabIndex = 10
        Me.HintLabel2.Text = "Live"
        '
        'EighthComboBox
        '
        Me.EighthComboBox.FormattingEnabled = True
        Me.EighthComboBox.Location = New System.Drawing.Point(196, 7)
        Me.EighthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.EighthComboBox.Name = "cboChangeValuesBrandName"
        Me.EighthComboBox.Size = New System.Drawing.Size(88, 24)
        Me.EighthComboBox.TabIndex = 2
        Me.EighthComboBox.Text = "Megaburger"
        '
        'GroupPanel
        '
        Me.GroupPanel.AutoSize = True
        Me.GroupPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupPanel.Controls.Add(Me.NinthComboBox)
        Me.GroupPanel.Controls.Add(Me.CommentLabel)
        Me.GroupPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupPanel.Location = New System.Drawing.Point(29, 16)
        Me.GroupPanel.Name = "panBetween2"
        Me.GroupPanel.Size = New System.Drawing.Size(479, 41)
        Me.GroupPanel.TabIndex = 1
        '
        'NinthComboBox
        '
        Me.NinthComboBox.FormattingEnabled = True
        Me.NinthComboBox.Location = New System.Drawing.Point(69, 7)
        Me.NinthComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.NinthComboBox.Name = "lblBoldActualChangeTitle"
        Me.NinthComboBox.Size = New System.Drawing.Size(216, 24)
        Me.NinthComboBox.TabIndex = 1
        Me.NinthComboBox.Text = "A"
        '
        'CommentLabel
        '
        Me.CommentLabel.AutoSize = True
        Me.CommentLabel.Location = New System.Drawing.Point(10, 10)
        Me.CommentLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CommentLabel.Name = "lblBoldActualTitle"
        Me.CommentLabel.Size = New System.Drawing.Size(45, 16)
        Me.CommentLabel.TabIndex = 4
        Me.CommentLabel.Text = "Actual"
        '
        'DividerLine
        '
        Me.DividerLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.DividerLine.LabelText = ""
        Me.DividerLine.LineStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.DividerLine.Location = New System.Drawing.Point(29, 0)
        Me.DividerLine.Name = "headBold"
        Me.DividerLine.Size = New System.Drawing.Size(479, 16)
        Me.DividerLine.TabIndex = 55
        '
        'HeaderPanel
        '
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeaderPanel.Controls.Add(Me.CloseButton)
        Me.HeaderPanel.Controls.Add(Me.StatusLabel2)
        Me.HeaderPanel.Controls.Add(Me.HintLabel)
        Me.HeaderPanel.Controls.Add(Me.ErrorLabel2)
        Me.HeaderPanel.Controls.Add(Me.CaptionLabel)
        Me.HeaderPanel.Controls.Add(Me.BottomUnderline)
        Me.HeaderPanel.Controls.Add(Me.SubtitleLabel)
        Me.HeaderPanel.Controls.Add(Me.ThirdRadioButton)
        Me.HeaderPanel.Controls.Add(Me.SecondRadio)
        Me.HeaderPanel.Controls.Add(Me.FirstRadioButton)
        Me.HeaderPanel.Controls.Add(Me.SecondRadioButton)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(11, 164)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(508, 180)
        Me.HeaderPanel.TabIndex = 2
        '
        'StatusLabel2
        '
        Me.StatusLabel2.AutoSize = True
        Me.StatusLabel2.Location = New System.Drawing.Point(200, 147)
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.Size = New System.Drawing.Size(124, 16)
        Me.StatusLabel2.TabIndex = 112
        Me.StatusLabel2.Text = ""
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(200, 117)
        Me.HintLabel.Name = "lblChangeValuesLabels"
        Me.HintLabel.Size = New System.Drawing.Size(253, 16)
        Me.HintLabel.TabIndex = 111
        Me.HintLabel.Text = "Actual and Change With Specific Letters or Label"
        '
        'ErrorLabel2
        '
        Me.ErrorLabel2.AutoSize = True
        Me.ErrorLabel2.Location = New System.Drawing.Point(200, 87)
        Me.ErrorLabel2.Name = "ErrorLabel2"
        Me.ErrorLabel2.Size = New System.Drawing.Size(245, 16)
        Me.ErrorLabel2.TabIndex = 110
        Me.ErrorLabel2.Text = ""
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(200, 57)
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.CaptionLabel.Size = New System.Drawing.Size(255, 16)
        Me.CaptionLabel.TabIndex = 109
        Me.CaptionLabel.Text = ""
        '
        'BottomUnderline
        '
        Me.BottomUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomUnderline.LabelText = "Display Specific Values"
        Me.BottomUnderline.Location = New System.Drawing.Point(0, 0)
        Me.BottomUnderline.Name = "headBoldSpecific"
        Me.BottomUnderline.Size = New System.Drawing.Size(508, 21)
        Me.BottomUnderline.TabIndex = 108
        '
        'SecondRadio
        '
        Me.SecondRadio.AutoSize = True
        Me.SecondRadio.Location = New System.Drawing.Point(29, 145)
        Me.SecondRadio.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.SecondRadio.Name = "radBoldSpecifyAt"
        Me.SecondRadio.Size = New System.Drawing.Size(131, 20)
        Me.SecondRadio.TabIndex = 4
        Me.SecondRadio.TabStop = True
        Me.SecondRadio.Text = "Specify a value at"
        Me.SecondRadio.UseVisualStyleBackColor = True
        '
        'SidePanel
        '
        Me.SidePanel.AutoSize = True
        Me.SidePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SidePanel.Controls.Add(Me.SaveButton)
        Me.SidePanel.Controls.Add(Me.SearchWatermarkBox)
        Me.SidePanel.Controls.Add(Me.MiddleUnderline)
        Me.SidePanel.Controls.Add(Me.SubtitleLabel2)
        Me.SidePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SidePanel.Location = New System.Drawing.Point(11, 54)
        Me.SidePanel.Name = "panBoldSpecify"
        Me.SidePanel.Size = New System.Drawing.Size(508, 110)
        Me.SidePanel.TabIndex = 1
        '
        'SaveButton
        '
        Me.SaveButton.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.SaveButton.Location = New System.Drawing.Point(460, 48)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SaveButton.Name = "btnVariableSelection"
        Me.SaveButton.Size = New System.Drawing.Size(26, 26)
        Me.SaveButton.TabIndex = 110
        Me.SaveButton.Tag = "Please Select A Group Variable from the Variable List on the Left then click Sele" &
    "ct Button."
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SearchWatermarkBox
        '
        Me.SearchWatermarkBox.Location = New System.Drawing.Point(8, 49)
        Me.SearchWatermarkBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.SearchWatermarkBox.Multiline = True
        Me.SearchWatermarkBox.Name = "txtSearchBox"
        Me.SearchWatermarkBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SearchWatermarkBox.Size = New System.Drawing.Size(448, 46)
        Me.SearchWatermarkBox.TabIndex = 109
        Me.SearchWatermarkBox.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.SearchWatermarkBox.WatermarkFont = Nothing
        Me.SearchWatermarkBox.WatermarkText = "You will not be able to select any group variables that exceed 20 levels."
        '
        'MiddleUnderline
        '
        Me.MiddleUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.MiddleUnderline.LabelText = "Legend Group Variable:"
        Me.MiddleUnderline.Location = New System.Drawing.Point(0, 0)
        Me.MiddleUnderline.Name = "headChartGroup"
        Me.MiddleUnderline.Size = New System.Drawing.Size(508, 21)
        Me.MiddleUnderline.TabIndex = 108
        '
        'SubtitleLabel2
        '
        Me.SubtitleLabel2.AutoSize = True
        Me.SubtitleLabel2.Location = New System.Drawing.Point(5, 29)
        Me.SubtitleLabel2.Margin = New System.Windows.Forms.Padding(5)
        Me.SubtitleLabel2.Name = "labelNC2"
        Me.SubtitleLabel2.Size = New System.Drawing.Size(136, 16)
        Me.SubtitleLabel2.TabIndex = 101
        Me.SubtitleLabel2.Text = "Plot one vairable versus"
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.PrimaryButton)
        Me.ContentPanel.Controls.Add(Me.SecondaryButton)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ContentPanel.Location = New System.Drawing.Point(5, 935)
        Me.ContentPanel.Name = "pnlButtons"
        Me.ContentPanel.Size = New System.Drawing.Size(532, 45)
        Me.ContentPanel.TabIndex = 2
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(445, 21)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CloseButton.Name = "btnOK2"
        Me.CloseButton.Size = New System.Drawing.Size(62, 26)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = "OK"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SpreadFillDataFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.PrimaryButton
        Me.ClientSize = New System.Drawing.Size(542, 980)
        Me.Controls.Add(Me.BackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpreadFillDataFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Brand Image Studies"
        Me.BackPanel.ResumeLayout(False)
        Me.BorderPanel.ResumeLayout(False)
        Me.TopLabelPanel.ResumeLayout(False)
        Me.TopLabelPanel.PerformLayout()
        Me.GridPanel.ResumeLayout(False)
        Me.GridPanel.PerformLayout()
        Me.FooterPanel2.ResumeLayout(False)
        Me.FooterPanel2.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        Me.ContentPanel2.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.SidePanel2.ResumeLayout(False)
        Me.SidePanel2.PerformLayout()
        Me.HeaderPanel2.ResumeLayout(False)
        Me.HeaderPanel2.PerformLayout()
        Me.GroupPanel.ResumeLayout(False)
        Me.GroupPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents ThirdComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SeventhComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FifthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents HeaderLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FourthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SixthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents FirstComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SubtitleLabel2 As RenlevoControls.LabelNC
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents BackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents GridPanel As RenlevoControls.PanelNC
    Friend WithEvents TopUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents ValueLabel2 As RenlevoControls.LabelNC
    Friend WithEvents FifthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ColumnCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents FourthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TitleLabel2 As RenlevoControls.LabelNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents NinthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SixthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents UnitLabel2 As RenlevoControls.LabelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel2 As RenlevoControls.PanelNC
    Friend WithEvents CaptionLabel2 As RenlevoControls.LabelNC
    Friend WithEvents ContentPanel2 As RenlevoControls.PanelNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents NoteLabel2 As RenlevoControls.LabelNC
    Friend WithEvents MonthCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents TotalLabel As RenlevoControls.LabelNC
    Friend WithEvents YearCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents IncludeHeaders As RenlevoControls.CheckBoxNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents ThirdRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
    Friend WithEvents UnitLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents RangeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents DateLabel As RenlevoControls.LabelNC
    Friend WithEvents FourthRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents SidePanel2 As RenlevoControls.PanelNC
    Friend WithEvents TenthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents EleventhComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ErrorLabel As RenlevoControls.LabelNC
    Friend WithEvents WarningLabel As RenlevoControls.LabelNC
    Friend WithEvents TwelfthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents EighthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SeventhRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents PreviewLabel As RenlevoControls.LabelNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents DetailLabel As RenlevoControls.LabelNC
    Friend WithEvents StatusLabel2 As RenlevoControls.LabelNC
    Friend WithEvents HintLabel2 As RenlevoControls.LabelNC
    Friend WithEvents EighthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents GroupPanel As RenlevoControls.PanelNC
    Friend WithEvents NinthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents CommentLabel As RenlevoControls.LabelNC
    Friend WithEvents DividerLine As RenlevoControls.HeadingLine
    Friend WithEvents HeaderPanel2 As RenlevoControls.PanelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents ErrorLabel2 As RenlevoControls.LabelNC
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents BottomUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents SearchWatermarkBox As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents MiddleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
End Class
End Namespace
