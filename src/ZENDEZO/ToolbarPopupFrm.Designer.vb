Imports RenlevoControls

Namespace ZENDEZO
Partial Class ToolbarPopupFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.FormBackdrop = New PanelFormBack()
        Me.BottomBorderPanel = New PanelBlueBorder()
        Me.IconPanel = New PanelNC()
        Me.HeadingUnderlineTop = New PanelHeadingUnderlineTop()
        Me.ApplyButton = New ButtonNC()
        Me.HelpCheck = New CheckBoxNC()
        Me.HeadingUnderlineLeft = New PanelHeadingUnderlineTop()
        Me.OpenButton = New ButtonNC()
        Me.ExportButton = New ButtonNC()
        Me.BrowseButton = New ButtonNC()
        Me.RightBorderPanel = New PanelBlueBorder()
        Me.MainContentPanel = New PanelNC()
        Me.HeadingUnderlineShadow = New PanelHeadingUnderlineTop()
        Me.ConfirmButton = New ButtonNC()
        Me.HeadingUnderlineGlow = New PanelHeadingUnderlineTop()
        Me.HeadingRule = New HeadingLine()
        Me.TitleLabel = New LabelNC()
        Me.SubtitleLabel = New LabelNC()
        Me.SizeCombo = New ComboBoxNC()
        Me.OptionCheck = New CheckBoxNC()
        Me.ThemeCombo = New ComboBoxNC()
        Me.FirstCheckBox = New CheckBoxNC()
        Me.FirstHeadingLine = New HeadingLine()
        Me.SecondHeadingLine = New HeadingLine()
        Me.FirstSpinBox = New SpinBoxNC()
        Me.FirstLabel = New LabelNC()
        Me.ThirdHeadingLine = New HeadingLine()
        Me.SecondSpinBox = New SpinBoxNC()
        Me.SecondCheckBox = New CheckBoxNC()
        Me.FirstComboBox = New ComboBoxNC()
        Me.SecondLabel = New LabelNC()
        Me.ThirdLabel = New LabelNC()
        Me.SecondComboBox = New ComboBoxNC()
        Me.FourthLabel = New LabelNC()
        Me.TopBorderPanel = New PanelBlueBorder()
        Me.FooterPanel = New PanelNC()
        Me.HeadingUnderlineRight = New PanelHeadingUnderlineTop()
        Me.AllPagesCheck = New CheckBoxNC()
        Me.HeadingUnderlineBottom = New PanelHeadingUnderlineTop()
        Me.DateLabel = New LabelNC()
        Me.CopyrightLabel = New LabelNC()
        Me.ResetButton = New ButtonNC()
        Me.BorderPanel = New PanelBlueBorder()
        Me.BodyPanel = New PanelNC()
        Me.HeadingUnderlineMiddle = New PanelHeadingUnderlineTop()
        Me.VersionLabel = New LabelNC()
        Me.ShowPagesCheck = New CheckBoxNC()
        Me.PrintCheck = New CheckBoxNC()
        Me.HeadingUnderlineAccent = New PanelHeadingUnderlineTop()
        Me.CancelButton = New ButtonNC()
        Me.StatusLabel = New LabelNC()
        Me.ErrorLabel = New LabelNC()
        Me.HeaderPanel = New PanelNC()
        Me.SaveButton = New ButtonNC()
        Me.LeftBorderPanel = New PanelBlueBorder()
        Me.ToolTipHint = New System.Windows.Forms.ToolTip(Me._components)
        Me.FormBackdrop.SuspendLayout()
        Me.BottomBorderPanel.SuspendLayout()
        Me.IconPanel.SuspendLayout()
        Me.HeadingUnderlineTop.SuspendLayout()
        Me.HeadingUnderlineLeft.SuspendLayout()
        Me.RightBorderPanel.SuspendLayout()
        Me.MainContentPanel.SuspendLayout()
        Me.HeadingUnderlineShadow.SuspendLayout()
        Me.HeadingUnderlineGlow.SuspendLayout()
        CType(Me.FirstSpinBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondSpinBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopBorderPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.HeadingUnderlineRight.SuspendLayout()
        Me.HeadingUnderlineBottom.SuspendLayout()
        Me.BorderPanel.SuspendLayout()
        Me.BodyPanel.SuspendLayout()
        Me.HeadingUnderlineMiddle.SuspendLayout()
        Me.HeadingUnderlineAccent.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.LeftBorderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackdrop
        '
        Me.FormBackdrop.Controls.Add(Me.BottomBorderPanel)
        Me.FormBackdrop.Controls.Add(Me.RightBorderPanel)
        Me.FormBackdrop.Controls.Add(Me.TopBorderPanel)
        Me.FormBackdrop.Controls.Add(Me.BorderPanel)
        Me.FormBackdrop.Controls.Add(Me.HeaderPanel)
        Me.FormBackdrop.Location = New System.Drawing.Point(1, 1)
        Me.FormBackdrop.Name = "FormBackdrop"
        Me.FormBackdrop.Padding = New System.Windows.Forms.Padding(5)
        Me.FormBackdrop.Size = New System.Drawing.Size(398, 1497)
        Me.FormBackdrop.TabIndex = 3
        '
        'BottomBorderPanel
        '
        Me.BottomBorderPanel.AutoSize = True
        Me.BottomBorderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomBorderPanel.Controls.Add(Me.IconPanel)
        Me.BottomBorderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomBorderPanel.Location = New System.Drawing.Point(5, 1095)
        Me.BottomBorderPanel.Name = "BottomBorderPanel"
        Me.BottomBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BottomBorderPanel.Size = New System.Drawing.Size(388, 364)
        Me.BottomBorderPanel.TabIndex = 1
        '
        'IconPanel
        '
        Me.IconPanel.AutoSize = True
        Me.IconPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.IconPanel.BackColor = System.Drawing.Color.White
        Me.IconPanel.Controls.Add(Me.HeadingUnderlineTop)
        Me.IconPanel.Controls.Add(Me.HeadingUnderlineLeft)
        Me.IconPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IconPanel.Location = New System.Drawing.Point(1, 1)
        Me.IconPanel.Name = "IconPanel"
        Me.IconPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.IconPanel.Size = New System.Drawing.Size(386, 362)
        Me.IconPanel.TabIndex = 0
        '
        'HeadingUnderlineTop
        '
        Me.HeadingUnderlineTop.AutoSize = True
        Me.HeadingUnderlineTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineTop.Controls.Add(Me.ApplyButton)
        Me.HeadingUnderlineTop.Controls.Add(Me.HelpCheck)
        Me.HeadingUnderlineTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineTop.LabelText = "Basic Commands for Editing (Use these basic commands for editing)"
        Me.HeadingUnderlineTop.Location = New System.Drawing.Point(10, 230)
        Me.HeadingUnderlineTop.Name = "HeadingUnderlineTop"
        Me.HeadingUnderlineTop.Size = New System.Drawing.Size(366, 122)
        Me.HeadingUnderlineTop.TabIndex = 2
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Image = Global.Reporting.ImageResources.Data_RecalcAll
        Me.ApplyButton.Location = New System.Drawing.Point(10, 67)
        Me.ApplyButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(346, 45)
        Me.ApplyButton.TabIndex = 5
        Me.ApplyButton.Text = "Recalculate Everything"
        Me.ApplyButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ApplyButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipHint.SetToolTip(Me.ApplyButton, "To recalculate all output tables and plots at once, click here.")
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'HelpCheck
        '
        Me.HelpCheck.AutoSize = True
        Me.HelpCheck.Location = New System.Drawing.Point(11, 33)
        Me.HelpCheck.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.HelpCheck.Name = "HelpCheck"
        Me.HelpCheck.Size = New System.Drawing.Size(223, 20)
        Me.HelpCheck.TabIndex = 4
        Me.HelpCheck.Tag = ""
        Me.HelpCheck.Text = "Enable output of entire Overview section"
        Me.ToolTipHint.SetToolTip(Me.HelpCheck, "Turn on/off output of the entire section including analysis notes.")
        Me.HelpCheck.UseVisualStyleBackColor = True
        '
        'HeadingUnderlineLeft
        '
        Me.HeadingUnderlineLeft.AutoSize = True
        Me.HeadingUnderlineLeft.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineLeft.Controls.Add(Me.OpenButton)
        Me.HeadingUnderlineLeft.Controls.Add(Me.ExportButton)
        Me.HeadingUnderlineLeft.Controls.Add(Me.BrowseButton)
        Me.HeadingUnderlineLeft.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineLeft.LabelText = "Procedure Settings (Settings for analysis templates)"
        Me.HeadingUnderlineLeft.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlineLeft.Name = "HeadingUnderlineLeft"
        Me.HeadingUnderlineLeft.Size = New System.Drawing.Size(366, 220)
        Me.HeadingUnderlineLeft.TabIndex = 1
        '
        'OpenButton
        '
        Me.OpenButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpenButton.Image = Global.Reporting.ImageResources.Data_Transformation
        Me.OpenButton.Location = New System.Drawing.Point(10, 33)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(346, 45)
        Me.OpenButton.TabIndex = 1
        Me.OpenButton.Text = "Transform / Paste Special"
        Me.OpenButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OpenButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipHint.SetToolTip(Me.OpenButton, "Use  Paste Special to transform data.")
        Me.OpenButton.UseVisualStyleBackColor = True
        '
        'ExportButton
        '
        Me.ExportButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportButton.Location = New System.Drawing.Point(10, 104)
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Size = New System.Drawing.Size(346, 45)
        Me.ExportButton.TabIndex = 2
        Me.ExportButton.Text = "Paste Values"
        Me.ToolTipHint.SetToolTip(Me.ExportButton, "Paste number-only values.")
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(10, 155)
        Me.BrowseButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(346, 45)
        Me.BrowseButton.TabIndex = 3
        Me.BrowseButton.Text = "Transfer Data to Analysis"
        Me.ToolTipHint.SetToolTip(Me.BrowseButton, "Click here to transfer the data to your analysis.")
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'RightBorderPanel
        '
        Me.RightBorderPanel.AutoSize = True
        Me.RightBorderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RightBorderPanel.Controls.Add(Me.MainContentPanel)
        Me.RightBorderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RightBorderPanel.Location = New System.Drawing.Point(5, 540)
        Me.RightBorderPanel.Name = "RightBorderPanel"
        Me.RightBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.RightBorderPanel.Size = New System.Drawing.Size(388, 555)
        Me.RightBorderPanel.TabIndex = 1
        '
        'MainContentPanel
        '
        Me.MainContentPanel.AutoSize = True
        Me.MainContentPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainContentPanel.BackColor = System.Drawing.Color.White
        Me.MainContentPanel.Controls.Add(Me.HeadingUnderlineShadow)
        Me.MainContentPanel.Controls.Add(Me.HeadingUnderlineGlow)
        Me.MainContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainContentPanel.Location = New System.Drawing.Point(1, 1)
        Me.MainContentPanel.Name = "MainContentPanel"
        Me.MainContentPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.MainContentPanel.Size = New System.Drawing.Size(386, 553)
        Me.MainContentPanel.TabIndex = 0
        '
        'HeadingUnderlineShadow
        '
        Me.HeadingUnderlineShadow.AutoSize = True
        Me.HeadingUnderlineShadow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineShadow.Controls.Add(Me.ConfirmButton)
        Me.HeadingUnderlineShadow.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineShadow.LabelText = "Analysis Options"
        Me.HeadingUnderlineShadow.Location = New System.Drawing.Point(10, 470)
        Me.HeadingUnderlineShadow.Name = "HeadingUnderlineShadow"
        Me.HeadingUnderlineShadow.Size = New System.Drawing.Size(366, 73)
        Me.HeadingUnderlineShadow.TabIndex = 5
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.Image = Global.Reporting.ImageResources.Options
        Me.ConfirmButton.Location = New System.Drawing.Point(10, 28)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.Size = New System.Drawing.Size(346, 40)
        Me.ConfirmButton.TabIndex = 1
        Me.ConfirmButton.Text = "Analysis Defaults and Configuration"
        Me.ConfirmButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ConfirmButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipHint.SetToolTip(Me.ConfirmButton, "Opens a dialog for setting various defaults and special options.")
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'HeadingUnderlineGlow
        '
        Me.HeadingUnderlineGlow.AutoSize = True
        Me.HeadingUnderlineGlow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineGlow.Controls.Add(Me.HeadingRule)
        Me.HeadingUnderlineGlow.Controls.Add(Me.TitleLabel)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SubtitleLabel)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SizeCombo)
        Me.HeadingUnderlineGlow.Controls.Add(Me.OptionCheck)
        Me.HeadingUnderlineGlow.Controls.Add(Me.ThemeCombo)
        Me.HeadingUnderlineGlow.Controls.Add(Me.FirstCheckBox)
        Me.HeadingUnderlineGlow.Controls.Add(Me.FirstHeadingLine)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SecondHeadingLine)
        Me.HeadingUnderlineGlow.Controls.Add(Me.FirstSpinBox)
        Me.HeadingUnderlineGlow.Controls.Add(Me.FirstLabel)
        Me.HeadingUnderlineGlow.Controls.Add(Me.ThirdHeadingLine)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SecondSpinBox)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SecondCheckBox)
        Me.HeadingUnderlineGlow.Controls.Add(Me.FirstComboBox)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SecondLabel)
        Me.HeadingUnderlineGlow.Controls.Add(Me.ThirdLabel)
        Me.HeadingUnderlineGlow.Controls.Add(Me.SecondComboBox)
        Me.HeadingUnderlineGlow.Controls.Add(Me.FourthLabel)
        Me.HeadingUnderlineGlow.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineGlow.LabelText = "Output Default Settings (These settings can be overridden in individual analyses" &
    ")"
        Me.HeadingUnderlineGlow.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlineGlow.Name = "HeadingUnderlineGlow"
        Me.HeadingUnderlineGlow.Size = New System.Drawing.Size(366, 460)
        Me.HeadingUnderlineGlow.TabIndex = 4
        '
        'HeadingRule
        '
        Me.HeadingRule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeadingRule.LabelText = "Statistical Precision Options"
        Me.HeadingRule.Location = New System.Drawing.Point(5, 28)
        Me.HeadingRule.Name = "HeadingRule"
        Me.HeadingRule.Size = New System.Drawing.Size(356, 16)
        Me.HeadingRule.TabIndex = 1330
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(8, 90)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(79, 16)
        Me.TitleLabel.TabIndex = 1312
        Me.TitleLabel.Text = "Sig. Digits for"
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Location = New System.Drawing.Point(8, 59)
        Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitleLabel.Size = New System.Drawing.Size(100, 16)
        Me.SubtitleLabel.TabIndex = 1310
        Me.SubtitleLabel.Text = "Default Numbers"
        '
        'SizeCombo
        '
        Me.SizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SizeCombo.FormattingEnabled = True
        Me.SizeCombo.Location = New System.Drawing.Point(133, 56)
        Me.SizeCombo.Margin = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.SizeCombo.Name = "SizeCombo"
        Me.SizeCombo.Size = New System.Drawing.Size(192, 24)
        Me.SizeCombo.TabIndex = 1
        Me.SizeCombo.Tag = ""
        Me.ToolTipHint.SetToolTip(Me.SizeCombo, "Set the length on a stat by stat basis.")
        '
        'OptionCheck
        '
        Me.OptionCheck.AutoSize = True
        Me.OptionCheck.Location = New System.Drawing.Point(11, 394)
        Me.OptionCheck.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.OptionCheck.Name = "OptionCheck"
        Me.OptionCheck.Size = New System.Drawing.Size(260, 20)
        Me.OptionCheck.TabIndex = 16
        Me.OptionCheck.Tag = ""
        Me.OptionCheck.Text = "Text outputs have rounded values"
        Me.ToolTipHint.SetToolTip(Me.OptionCheck, "When outputing text with numbers, should the numbers be rounded?")
        Me.OptionCheck.UseVisualStyleBackColor = True
        '
        'ThemeCombo
        '
        Me.ThemeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThemeCombo.FormattingEnabled = True
        Me.ThemeCombo.Location = New System.Drawing.Point(133, 87)
        Me.ThemeCombo.Margin = New System.Windows.Forms.Padding(5, 5, 0, 15)
        Me.ThemeCombo.Name = "ThemeCombo"
        Me.ThemeCombo.Size = New System.Drawing.Size(192, 24)
        Me.ThemeCombo.TabIndex = 2
        Me.ThemeCombo.Tag = ""
        Me.ToolTipHint.SetToolTip(Me.ThemeCombo, "Default Numbers")
        '
        'FirstCheckBox
        '
        Me.FirstCheckBox.AutoSize = True
        Me.FirstCheckBox.Location = New System.Drawing.Point(11, 420)
        Me.FirstCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.FirstCheckBox.Name = "FirstCheckBox"
        Me.FirstCheckBox.Size = New System.Drawing.Size(277, 20)
        Me.FirstCheckBox.TabIndex = 17
        Me.FirstCheckBox.Tag = ""
        Me.FirstCheckBox.Text = "Text outputs have scientific notation"
        Me.ToolTipHint.SetToolTip(Me.FirstCheckBox, "When outputing text with numbers, should the numbers be output as scientific numb" &
    "ers in E format or f format?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "")
        Me.FirstCheckBox.UseVisualStyleBackColor = True
        '
        'FirstHeadingLine
        '
        Me.FirstHeadingLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FirstHeadingLine.LabelText = "Rounding Options"
        Me.FirstHeadingLine.Location = New System.Drawing.Point(5, 363)
        Me.FirstHeadingLine.Name = "FirstHeadingLine"
        Me.FirstHeadingLine.Size = New System.Drawing.Size(356, 16)
        Me.FirstHeadingLine.TabIndex = 1329
        '
        'SecondHeadingLine
        '
        Me.SecondHeadingLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecondHeadingLine.LabelText = "Analysis Summary Options"
        Me.SecondHeadingLine.Location = New System.Drawing.Point(5, 230)
        Me.SecondHeadingLine.Name = "SecondHeadingLine"
        Me.SecondHeadingLine.Size = New System.Drawing.Size(356, 16)
        Me.SecondHeadingLine.TabIndex = 81
        '
        'FirstSpinBox
        '
        Me.FirstSpinBox.Location = New System.Drawing.Point(133, 321)
        Me.FirstSpinBox.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.FirstSpinBox.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.FirstSpinBox.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.FirstSpinBox.Name = "FirstSpinBox"
        Me.FirstSpinBox.Size = New System.Drawing.Size(44, 24)
        Me.FirstSpinBox.TabIndex = 12
        Me.ToolTipHint.SetToolTip(Me.FirstSpinBox, "Default length for three and four decimal results (e.g. p-values).")
        Me.FirstSpinBox.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'FirstLabel
        '
        Me.FirstLabel.AutoSize = True
        Me.FirstLabel.Location = New System.Drawing.Point(8, 323)
        Me.FirstLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstLabel.Name = "FirstLabel"
        Me.FirstLabel.Size = New System.Drawing.Size(120, 16)
        Me.FirstLabel.TabIndex = 1328
        Me.FirstLabel.Text = "p-value Decimals"
        '
        'ThirdHeadingLine
        '
        Me.ThirdHeadingLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ThirdHeadingLine.LabelText = "Defaults for results-only output"
        Me.ThirdHeadingLine.Location = New System.Drawing.Point(5, 128)
        Me.ThirdHeadingLine.Name = "ThirdHeadingLine"
        Me.ThirdHeadingLine.Size = New System.Drawing.Size(356, 16)
        Me.ThirdHeadingLine.TabIndex = 79
        '
        'SecondSpinBox
        '
        Me.SecondSpinBox.Location = New System.Drawing.Point(133, 290)
        Me.SecondSpinBox.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.SecondSpinBox.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.SecondSpinBox.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.SecondSpinBox.Name = "SecondSpinBox"
        Me.SecondSpinBox.Size = New System.Drawing.Size(44, 24)
        Me.SecondSpinBox.TabIndex = 11
        Me.ToolTipHint.SetToolTip(Me.SecondSpinBox, "Default length for three and four decimal results (e.g. p-values).")
        Me.SecondSpinBox.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'SecondCheckBox
        '
        Me.SecondCheckBox.AutoSize = True
        Me.SecondCheckBox.Location = New System.Drawing.Point(11, 192)
        Me.SecondCheckBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.SecondCheckBox.Name = "SecondCheckBox"
        Me.SecondCheckBox.Size = New System.Drawing.Size(137, 20)
        Me.SecondCheckBox.TabIndex = 6
        Me.SecondCheckBox.Tag = ""
        Me.SecondCheckBox.Text = "P-value Use Phrase"
        Me.ToolTipHint.SetToolTip(Me.SecondCheckBox, "Use ““<0.0001”” in place of ““0.0000””")
        Me.SecondCheckBox.UseVisualStyleBackColor = True
        '
        'FirstComboBox
        '
        Me.FirstComboBox.DropDownHeight = 249
        Me.FirstComboBox.FormattingEnabled = True
        Me.FirstComboBox.IntegralHeight = False
        Me.FirstComboBox.Location = New System.Drawing.Point(133, 258)
        Me.FirstComboBox.Name = "FirstComboBox"
        Me.FirstComboBox.Size = New System.Drawing.Size(218, 24)
        Me.FirstComboBox.TabIndex = 10
        Me.FirstComboBox.Text = "Arial"
        Me.ToolTipHint.SetToolTip(Me.FirstComboBox, "Default SFS numbers")
        '
        'SecondLabel
        '
        Me.SecondLabel.AutoSize = True
        Me.SecondLabel.Location = New System.Drawing.Point(8, 261)
        Me.SecondLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondLabel.Name = "SecondLabel"
        Me.SecondLabel.Size = New System.Drawing.Size(117, 16)
        Me.SecondLabel.TabIndex = 1283
        Me.SecondLabel.Text = "Default SFS value"
        '
        'ThirdLabel
        '
        Me.ThirdLabel.AutoSize = True
        Me.ThirdLabel.Location = New System.Drawing.Point(8, 292)
        Me.ThirdLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdLabel.Name = "ThirdLabel"
        Me.ThirdLabel.Size = New System.Drawing.Size(108, 16)
        Me.ThirdLabel.TabIndex = 1
        Me.ThirdLabel.Text = "Default Decimals"
        '
        'SecondComboBox
        '
        Me.SecondComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecondComboBox.FormattingEnabled = True
        Me.SecondComboBox.Location = New System.Drawing.Point(133, 156)
        Me.SecondComboBox.Margin = New System.Windows.Forms.Padding(5, 5, 0, 15)
        Me.SecondComboBox.Name = "SecondComboBox"
        Me.SecondComboBox.Size = New System.Drawing.Size(96, 24)
        Me.SecondComboBox.TabIndex = 5
        Me.SecondComboBox.Tag = ""
        Me.ToolTipHint.SetToolTip(Me.SecondComboBox, "Default SFS or decimal number format in text output tables.")
        '
        'FourthLabel
        '
        Me.FourthLabel.AutoSize = True
        Me.FourthLabel.Location = New System.Drawing.Point(8, 159)
        Me.FourthLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FourthLabel.Name = "FourthLabel"
        Me.FourthLabel.Size = New System.Drawing.Size(108, 16)
        Me.FourthLabel.TabIndex = 1
        Me.FourthLabel.Text = "Default SFS type"
        '
        'TopBorderPanel
        '
        Me.TopBorderPanel.AutoSize = True
        Me.TopBorderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TopBorderPanel.Controls.Add(Me.FooterPanel)
        Me.TopBorderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopBorderPanel.Location = New System.Drawing.Point(5, 304)
        Me.TopBorderPanel.Name = "TopBorderPanel"
        Me.TopBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.TopBorderPanel.Size = New System.Drawing.Size(388, 236)
        Me.TopBorderPanel.TabIndex = 1
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.BackColor = System.Drawing.Color.White
        Me.FooterPanel.Controls.Add(Me.HeadingUnderlineRight)
        Me.FooterPanel.Controls.Add(Me.HeadingUnderlineBottom)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterPanel.Location = New System.Drawing.Point(1, 1)
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.FooterPanel.Size = New System.Drawing.Size(386, 234)
        Me.FooterPanel.TabIndex = 0
        '
        'HeadingUnderlineRight
        '
        Me.HeadingUnderlineRight.AutoSize = True
        Me.HeadingUnderlineRight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineRight.Controls.Add(Me.AllPagesCheck)
        Me.HeadingUnderlineRight.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineRight.LabelText = "Multiple Results Output Settings"
        Me.HeadingUnderlineRight.Location = New System.Drawing.Point(10, 161)
        Me.HeadingUnderlineRight.Name = "HeadingUnderlineRight"
        Me.HeadingUnderlineRight.Size = New System.Drawing.Size(366, 63)
        Me.HeadingUnderlineRight.TabIndex = 2
        '
        'AllPagesCheck
        '
        Me.AllPagesCheck.AutoSize = True
        Me.AllPagesCheck.Checked = True
        Me.AllPagesCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AllPagesCheck.Location = New System.Drawing.Point(11, 33)
        Me.AllPagesCheck.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.AllPagesCheck.Name = "AllPagesCheck"
        Me.AllPagesCheck.Size = New System.Drawing.Size(119, 20)
        Me.AllPagesCheck.TabIndex = 6
        Me.AllPagesCheck.Text = "Partial Model Predictors"
        Me.ToolTipHint.SetToolTip(Me.AllPagesCheck, "Allows outputting intermediate mathematical results in models as done in Minitab")
        Me.AllPagesCheck.UseVisualStyleBackColor = True
        '
        'HeadingUnderlineBottom
        '
        Me.HeadingUnderlineBottom.AutoSize = True
        Me.HeadingUnderlineBottom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineBottom.Controls.Add(Me.DateLabel)
        Me.HeadingUnderlineBottom.Controls.Add(Me.CopyrightLabel)
        Me.HeadingUnderlineBottom.Controls.Add(Me.ResetButton)
        Me.HeadingUnderlineBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineBottom.LabelText = "Defining Rounding Rules (Use these commands as needed to change rounding options)"
        Me.HeadingUnderlineBottom.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlineBottom.Name = "HeadingUnderlineBottom"
        Me.HeadingUnderlineBottom.Size = New System.Drawing.Size(366, 151)
        Me.HeadingUnderlineBottom.TabIndex = 1
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.DateLabel.Location = New System.Drawing.Point(8, 94)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(170, 16)
        Me.DateLabel.TabIndex = 1287
        Me.DateLabel.Text = "Minimum SFS Variance (%)"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.CopyrightLabel.Location = New System.Drawing.Point(8, 115)
        Me.CopyrightLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(189, 16)
        Me.CopyrightLabel.TabIndex = 1288
        Me.CopyrightLabel.Text = "Minimum Decimals Variance (%)"
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.Image = Global.Reporting.ImageResources.Data_GroupBy_Large
        Me.ResetButton.Location = New System.Drawing.Point(10, 33)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(346, 45)
        Me.ResetButton.TabIndex = 2
        Me.ResetButton.Text = "Change Rounding Precision "
        Me.ResetButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ResetButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipHint.SetToolTip(Me.ResetButton, "To pick which value variables to round, select Round > User-Specified option in t" &
    "he Analysis Defaults & Configuration window.")
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'BorderPanel
        '
        Me.BorderPanel.AutoSize = True
        Me.BorderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderPanel.Controls.Add(Me.BodyPanel)
        Me.BorderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BorderPanel.Name = "BorderPanel"
        Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BorderPanel.Size = New System.Drawing.Size(388, 299)
        Me.BorderPanel.TabIndex = 1
        '
        'BodyPanel
        '
        Me.BodyPanel.AutoSize = True
        Me.BodyPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BodyPanel.BackColor = System.Drawing.Color.White
        Me.BodyPanel.Controls.Add(Me.HeadingUnderlineMiddle)
        Me.BodyPanel.Controls.Add(Me.HeadingUnderlineAccent)
        Me.BodyPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BodyPanel.Location = New System.Drawing.Point(1, 1)
        Me.BodyPanel.Name = "BodyPanel"
        Me.BodyPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.BodyPanel.Size = New System.Drawing.Size(386, 297)
        Me.BodyPanel.TabIndex = 0
        '
        'HeadingUnderlineMiddle
        '
        Me.HeadingUnderlineMiddle.AutoSize = True
        Me.HeadingUnderlineMiddle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineMiddle.Controls.Add(Me.VersionLabel)
        Me.HeadingUnderlineMiddle.Controls.Add(Me.ShowPagesCheck)
        Me.HeadingUnderlineMiddle.Controls.Add(Me.PrintCheck)
        Me.HeadingUnderlineMiddle.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineMiddle.LabelText = "P-value Settings"
        Me.HeadingUnderlineMiddle.Location = New System.Drawing.Point(10, 161)
        Me.HeadingUnderlineMiddle.Name = "HeadingUnderlineMiddle"
        Me.HeadingUnderlineMiddle.Size = New System.Drawing.Size(366, 126)
        Me.HeadingUnderlineMiddle.TabIndex = 2
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.VersionLabel.Location = New System.Drawing.Point(8, 95)
        Me.VersionLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(53, 16)
        Me.VersionLabel.TabIndex = 1286
        Me.VersionLabel.Text = "Phrases"
        '
        'ShowPagesCheck
        '
        Me.ShowPagesCheck.AutoSize = True
        Me.ShowPagesCheck.Checked = True
        Me.ShowPagesCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowPagesCheck.Location = New System.Drawing.Point(11, 33)
        Me.ShowPagesCheck.Name = "ShowPagesCheck"
        Me.ShowPagesCheck.Size = New System.Drawing.Size(97, 20)
        Me.ShowPagesCheck.TabIndex = 6
        Me.ShowPagesCheck.Text = "Scientific \ Plus"
        Me.ToolTipHint.SetToolTip(Me.ShowPagesCheck, "Output 1.23+ instead of 1.23*10-2 or 1.23e-2")
        Me.ShowPagesCheck.UseVisualStyleBackColor = True
        '
        'PrintCheck
        '
        Me.PrintCheck.AutoSize = True
        Me.PrintCheck.Checked = True
        Me.PrintCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCheck.Location = New System.Drawing.Point(11, 59)
        Me.PrintCheck.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.PrintCheck.Name = "PrintCheck"
        Me.PrintCheck.Size = New System.Drawing.Size(137, 20)
        Me.PrintCheck.TabIndex = 7
        Me.PrintCheck.Text = "P-value Text Phrase"
        Me.ToolTipHint.SetToolTip(Me.PrintCheck, "Transform 0.123 into a larger human-compatible figure (such as .12)")
        Me.PrintCheck.UseVisualStyleBackColor = True
        '
        'HeadingUnderlineAccent
        '
        Me.HeadingUnderlineAccent.AutoSize = True
        Me.HeadingUnderlineAccent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadingUnderlineAccent.Controls.Add(Me.CancelButton)
        Me.HeadingUnderlineAccent.Controls.Add(Me.StatusLabel)
        Me.HeadingUnderlineAccent.Controls.Add(Me.ErrorLabel)
        Me.HeadingUnderlineAccent.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlineAccent.LabelText = "Statistical Power Scenarios"
        Me.HeadingUnderlineAccent.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlineAccent.Name = "HeadingUnderlineAccent"
        Me.HeadingUnderlineAccent.Size = New System.Drawing.Size(366, 151)
        Me.HeadingUnderlineAccent.TabIndex = 1
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Image = Global.Reporting.ImageResources.Data_Filter_Large
        Me.CancelButton.Location = New System.Drawing.Point(10, 33)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(346, 45)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = "Defaults Configuration Window"
        Me.CancelButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipHint.SetToolTip(Me.CancelButton, "Click to set default group commands.")
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.StatusLabel.Location = New System.Drawing.Point(8, 94)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(89, 16)
        Me.StatusLabel.TabIndex = 1284
        Me.StatusLabel.Text = "No previous Power, Medians"
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ErrorLabel.Location = New System.Drawing.Point(8, 115)
        Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(215, 16)
        Me.ErrorLabel.TabIndex = 1285
        Me.ErrorLabel.Text = "Previous Power, Medians Set"
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.SaveButton)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HeaderPanel.Location = New System.Drawing.Point(5, 1463)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(388, 29)
        Me.HeaderPanel.TabIndex = 121
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SaveButton.Location = New System.Drawing.Point(314, 4)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 26)
        Me.SaveButton.TabIndex = 27
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'LeftBorderPanel
        '
        Me.LeftBorderPanel.Controls.Add(Me.FormBackdrop)
        Me.LeftBorderPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftBorderPanel.Name = "LeftBorderPanel"
        Me.LeftBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.LeftBorderPanel.Size = New System.Drawing.Size(400, 1499)
        Me.LeftBorderPanel.TabIndex = 123
        '
        'ToolTipHint
        '
        Me.ToolTipHint.BackColor = System.Drawing.Color.Transparent
        Me.ToolTipHint.ForeColor = System.Drawing.Color.Transparent
        '
        'ToolbarPopupFrm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(400, 1499)
        Me.Controls.Add(Me.LeftBorderPanel)
        Me.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ToolbarPopupFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Popup Toolbar and Guide"
        Me.FormBackdrop.ResumeLayout(False)
        Me.FormBackdrop.PerformLayout()
        Me.BottomBorderPanel.ResumeLayout(False)
        Me.BottomBorderPanel.PerformLayout()
        Me.IconPanel.ResumeLayout(False)
        Me.IconPanel.PerformLayout()
        Me.HeadingUnderlineTop.ResumeLayout(False)
        Me.HeadingUnderlineTop.PerformLayout()
        Me.HeadingUnderlineLeft.ResumeLayout(False)
        Me.HeadingUnderlineLeft.PerformLayout()
        Me.RightBorderPanel.ResumeLayout(False)
        Me.RightBorderPanel.PerformLayout()
        Me.MainContentPanel.ResumeLayout(False)
        Me.MainContentPanel.PerformLayout()
        Me.HeadingUnderlineShadow.ResumeLayout(False)
        Me.HeadingUnderlineShadow.PerformLayout()
        Me.HeadingUnderlineGlow.ResumeLayout(False)
        Me.HeadingUnderlineGlow.PerformLayout()
        CType(Me.FirstSpinBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondSpinBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopBorderPanel.ResumeLayout(False)
        Me.TopBorderPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.HeadingUnderlineRight.ResumeLayout(False)
        Me.HeadingUnderlineRight.PerformLayout()
        Me.HeadingUnderlineBottom.ResumeLayout(False)
        Me.HeadingUnderlineBottom.PerformLayout()
        Me.BorderPanel.ResumeLayout(False)
        Me.BorderPanel.PerformLayout()
        Me.BodyPanel.ResumeLayout(False)
        Me.BodyPanel.PerformLayout()
        Me.HeadingUnderlineMiddle.ResumeLayout(False)
        Me.HeadingUnderlineMiddle.PerformLayout()
        Me.HeadingUnderlineAccent.ResumeLayout(False)
        Me.HeadingUnderlineAccent.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.LeftBorderPanel.ResumeLayout(False)
        '
        '
        Me.Controls.Add(Me.SecondLabel)
        '
        '
        Me.Controls.Add(Me.FirstHeadingLine)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents ToolTipHint As System.Windows.Forms.ToolTip
    Friend WithEvents SizeCombo As ComboBoxNC
    Friend WithEvents ThemeCombo As ComboBoxNC
    Friend WithEvents OptionCheck As CheckBoxNC
    Friend WithEvents HeaderPanel As PanelNC
    Friend WithEvents FormBackdrop As PanelFormBack
    Friend WithEvents LeftBorderPanel As PanelBlueBorder
    Friend WithEvents ErrorLabel As LabelNC
    Friend Shadows WithEvents CancelButton As ButtonNC
    Friend WithEvents VersionLabel As LabelNC
    Friend WithEvents BorderPanel As PanelBlueBorder
    Friend WithEvents CopyrightLabel As LabelNC
    Friend WithEvents ResetButton As ButtonNC
    Friend WithEvents TopBorderPanel As PanelBlueBorder
    Friend WithEvents RightBorderPanel As PanelBlueBorder
    Friend WithEvents BottomBorderPanel As PanelBlueBorder
    Friend WithEvents PrintCheck As CheckBoxNC
    Friend WithEvents ShowPagesCheck As CheckBoxNC
    Friend WithEvents ApplyButton As ButtonNC
    Friend WithEvents IconPanel As PanelNC
    Friend WithEvents HeadingUnderlineTop As PanelHeadingUnderlineTop
    Friend WithEvents HelpCheck As CheckBoxNC
    Friend WithEvents HeadingUnderlineLeft As PanelHeadingUnderlineTop
    Friend WithEvents OpenButton As ButtonNC
    Friend WithEvents ExportButton As ButtonNC
    Friend WithEvents BrowseButton As ButtonNC
    Friend WithEvents MainContentPanel As PanelNC
    Friend WithEvents HeadingUnderlineShadow As PanelHeadingUnderlineTop
    Friend WithEvents ConfirmButton As ButtonNC
    Friend WithEvents HeadingUnderlineGlow As PanelHeadingUnderlineTop
    Friend WithEvents HeadingRule As HeadingLine
    Friend WithEvents TitleLabel As LabelNC
    Friend WithEvents SubtitleLabel As LabelNC
    Friend WithEvents FooterPanel As PanelNC
    Friend WithEvents HeadingUnderlineRight As PanelHeadingUnderlineTop
    Friend WithEvents AllPagesCheck As CheckBoxNC
    Friend WithEvents HeadingUnderlineBottom As PanelHeadingUnderlineTop
    Friend WithEvents DateLabel As LabelNC
    Friend WithEvents BodyPanel As PanelNC
    Friend WithEvents HeadingUnderlineMiddle As PanelHeadingUnderlineTop
    Friend WithEvents HeadingUnderlineAccent As PanelHeadingUnderlineTop
    Friend WithEvents StatusLabel As LabelNC
    Friend WithEvents SaveButton As ButtonNC
End Class
End Namespace
