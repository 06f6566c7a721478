Imports RenlevoControls

Namespace ZENDEZO
Partial Class ToolbarPopupFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.Panel_Close = New RenlevoControls.PanelNC()
        Me.Panel_Filter = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Btn_Close = New RenlevoControls.ButtonNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Btn_EditFilter = New RenlevoControls.ButtonNC()
        Me.CheckBox_FilterActive = New RenlevoControls.CheckBoxNC()
        Me.CheckBox_FilterHideRows = New RenlevoControls.CheckBoxNC()
        Me.Panel_GroupBy = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.CheckBox_GroupByActive = New RenlevoControls.CheckBoxNC()
        Me.Btn_EditGroupBy = New RenlevoControls.ButtonNC()
        Me.Panel_ReportOptions = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.CheckBox_OutputProcSettings = New RenlevoControls.CheckBoxNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.DropDown_ValueLabels = New RenlevoControls.ComboBoxNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.DropDown_VariableNames = New RenlevoControls.ComboBoxNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.Label_FilterStatement = New RenlevoControls.LabelNC()
        Me.Label_FilterTitle = New RenlevoControls.LabelNC()
        Me.Label_Result = New RenlevoControls.LabelNC()
        Me.Label_GroupByColumns = New RenlevoControls.LabelNC()
        Me.Label_GroupByTitle = New RenlevoControls.LabelNC()
        Me.Panel_Transformation = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.Btn_Transformation = New RenlevoControls.ButtonNC()
        Me.Btn_IfThenTransformation = New RenlevoControls.ButtonNC()
        Me.Btn_RecodeTransformation = New RenlevoControls.ButtonNC()
        Me.CheckBox_AutoRecalc = New RenlevoControls.CheckBoxNC()
        Me.Btn_RecalcAllTransformations = New RenlevoControls.ButtonNC()
        Me.PanelHeadingUnderlineTop2 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop1 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop3 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop4 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop6 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop5 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop9 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Btn_AllReportOptions = New RenlevoControls.ButtonNC()
        Me.PanelHeadingUnderlineTop8 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.CheckBox_AutosaveProcSettings = New RenlevoControls.CheckBoxNC()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.Spin_FooterFontSize = New RenlevoControls.SpinBoxNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.Spin_ReportFontSize = New RenlevoControls.SpinBoxNC()
        Me.CheckBox_PageBreaks = New RenlevoControls.CheckBoxNC()
        Me.ComboBox_FontName = New RenlevoControls.ComboBoxNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.DropDown_PageOrientation = New RenlevoControls.ComboBoxNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me._formBackPanel = New RenlevoControls.PanelFormBack()
        Me._closePanel = New RenlevoControls.PanelNC()
        Me._filterPanel = New RenlevoControls.PanelBlueBorder()
        Me._firstContentPanel = New RenlevoControls.PanelNC()
        Me._closeButton = New RenlevoControls.ButtonNC()
        Me._secondBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me._editFilterButton = New RenlevoControls.ButtonNC()
        Me._filterActiveCheck = New RenlevoControls.CheckBoxNC()
        Me._filterHideRowsCheck = New RenlevoControls.CheckBoxNC()
        Me._groupByPanel = New RenlevoControls.PanelBlueBorder()
        Me._secondContentPanel = New RenlevoControls.PanelNC()
        Me._groupByActiveCheck = New RenlevoControls.CheckBoxNC()
        Me._editGroupByButton = New RenlevoControls.ButtonNC()
        Me._reportOptionsPanel = New RenlevoControls.PanelBlueBorder()
        Me._thirdContentPanel = New RenlevoControls.PanelNC()
        Me._outputProcCheck = New RenlevoControls.CheckBoxNC()
        Me._valueLabelsCombo = New RenlevoControls.ComboBoxNC()
        Me._thirtyLabel = New RenlevoControls.LabelNC()
        Me._variableNamesCombo = New RenlevoControls.ComboBoxNC()
        Me._toolTip = New System.Windows.Forms.ToolTip()
        Me._filterStatementLabel = New RenlevoControls.LabelNC()
        Me._filterTitleLabel = New RenlevoControls.LabelNC()
        Me._resultLabel = New RenlevoControls.LabelNC()
        Me._groupByColumnsLabel = New RenlevoControls.LabelNC()
        Me._groupByTitleLabel = New RenlevoControls.LabelNC()
        Me._transformationPanel = New RenlevoControls.PanelBlueBorder()
        Me._fifthContentPanel = New RenlevoControls.PanelNC()
        Me._transformationButton = New RenlevoControls.ButtonNC()
        Me._ifThenButton = New RenlevoControls.ButtonNC()
        Me._recodeButton = New RenlevoControls.ButtonNC()
        Me._autoRecalcCheck = New RenlevoControls.CheckBoxNC()
        Me._recalcAllButton = New RenlevoControls.ButtonNC()
        Me._secondHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._firstHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._thirdHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._fourthHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._sixthHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._fifthHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._ninthHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._allReportOptionsButton = New RenlevoControls.ButtonNC()
        Me._eighthHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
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
        'PanelFormBack1
        '
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.Controls.Add(Me.PanelFormBack1)
        '
        'Panel_Close
        '
        Me.Panel_Close.Name = "Panel_Close"
        Me.Controls.Add(Me.Panel_Close)
        '
        'Panel_Filter
        '
        Me.Panel_Filter.Name = "Panel_Filter"
        Me.Controls.Add(Me.Panel_Filter)
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        Me.Controls.Add(Me.PanelNC1)
        '
        'Btn_Close
        '
        Me.Btn_Close.Name = "Btn_Close"
        Me.Controls.Add(Me.Btn_Close)
        '
        'PanelBlueBorder2
        '
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Controls.Add(Me.PanelBlueBorder2)
        '
        'Btn_EditFilter
        '
        Me.Btn_EditFilter.Name = "Btn_EditFilter"
        Me.Controls.Add(Me.Btn_EditFilter)
        '
        'CheckBox_FilterActive
        '
        Me.CheckBox_FilterActive.Name = "CheckBox_FilterActive"
        Me.Controls.Add(Me.CheckBox_FilterActive)
        '
        'CheckBox_FilterHideRows
        '
        Me.CheckBox_FilterHideRows.Name = "CheckBox_FilterHideRows"
        Me.Controls.Add(Me.CheckBox_FilterHideRows)
        '
        'Panel_GroupBy
        '
        Me.Panel_GroupBy.Name = "Panel_GroupBy"
        Me.Controls.Add(Me.Panel_GroupBy)
        '
        'PanelNC2
        '
        Me.PanelNC2.Name = "PanelNC2"
        Me.Controls.Add(Me.PanelNC2)
        '
        'CheckBox_GroupByActive
        '
        Me.CheckBox_GroupByActive.Name = "CheckBox_GroupByActive"
        Me.Controls.Add(Me.CheckBox_GroupByActive)
        '
        'Btn_EditGroupBy
        '
        Me.Btn_EditGroupBy.Name = "Btn_EditGroupBy"
        Me.Controls.Add(Me.Btn_EditGroupBy)
        '
        'Panel_ReportOptions
        '
        Me.Panel_ReportOptions.Name = "Panel_ReportOptions"
        Me.Controls.Add(Me.Panel_ReportOptions)
        '
        'PanelNC3
        '
        Me.PanelNC3.Name = "PanelNC3"
        Me.Controls.Add(Me.PanelNC3)
        '
        'CheckBox_OutputProcSettings
        '
        Me.CheckBox_OutputProcSettings.Name = "CheckBox_OutputProcSettings"
        Me.Controls.Add(Me.CheckBox_OutputProcSettings)
        '
        'LabelNC2
        '
        Me.LabelNC2.Name = "LabelNC2"
        Me.Controls.Add(Me.LabelNC2)
        '
        'DropDown_ValueLabels
        '
        Me.DropDown_ValueLabels.Name = "DropDown_ValueLabels"
        Me.Controls.Add(Me.DropDown_ValueLabels)
        '
        'LabelNC30
        '
        Me.LabelNC30.Name = "LabelNC30"
        Me.Controls.Add(Me.LabelNC30)
        '
        'DropDown_VariableNames
        '
        Me.DropDown_VariableNames.Name = "DropDown_VariableNames"
        Me.Controls.Add(Me.DropDown_VariableNames)
        '
        'Label_FilterStatement
        '
        Me.Label_FilterStatement.Name = "Label_FilterStatement"
        Me.Controls.Add(Me.Label_FilterStatement)
        '
        'Label_FilterTitle
        '
        Me.Label_FilterTitle.Name = "Label_FilterTitle"
        Me.Controls.Add(Me.Label_FilterTitle)
        '
        'Label_Result
        '
        Me.Label_Result.Name = "Label_Result"
        Me.Controls.Add(Me.Label_Result)
        '
        'Label_GroupByColumns
        '
        Me.Label_GroupByColumns.Name = "Label_GroupByColumns"
        Me.Controls.Add(Me.Label_GroupByColumns)
        '
        'Label_GroupByTitle
        '
        Me.Label_GroupByTitle.Name = "Label_GroupByTitle"
        Me.Controls.Add(Me.Label_GroupByTitle)
        '
        'Panel_Transformation
        '
        Me.Panel_Transformation.Name = "Panel_Transformation"
        Me.Controls.Add(Me.Panel_Transformation)
        '
        'PanelNC5
        '
        Me.PanelNC5.Name = "PanelNC5"
        Me.Controls.Add(Me.PanelNC5)
        '
        'Btn_Transformation
        '
        Me.Btn_Transformation.Name = "Btn_Transformation"
        Me.Controls.Add(Me.Btn_Transformation)
        '
        'Btn_IfThenTransformation
        '
        Me.Btn_IfThenTransformation.Name = "Btn_IfThenTransformation"
        Me.Controls.Add(Me.Btn_IfThenTransformation)
        '
        'Btn_RecodeTransformation
        '
        Me.Btn_RecodeTransformation.Name = "Btn_RecodeTransformation"
        Me.Controls.Add(Me.Btn_RecodeTransformation)
        '
        'CheckBox_AutoRecalc
        '
        Me.CheckBox_AutoRecalc.Name = "CheckBox_AutoRecalc"
        Me.Controls.Add(Me.CheckBox_AutoRecalc)
        '
        'Btn_RecalcAllTransformations
        '
        Me.Btn_RecalcAllTransformations.Name = "Btn_RecalcAllTransformations"
        Me.Controls.Add(Me.Btn_RecalcAllTransformations)
        '
        'PanelHeadingUnderlineTop2
        '
        Me.PanelHeadingUnderlineTop2.Name = "PanelHeadingUnderlineTop2"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop2)
        '
        'PanelHeadingUnderlineTop1
        '
        Me.PanelHeadingUnderlineTop1.Name = "PanelHeadingUnderlineTop1"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop1)
        '
        'PanelHeadingUnderlineTop3
        '
        Me.PanelHeadingUnderlineTop3.Name = "PanelHeadingUnderlineTop3"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop3)
        '
        'PanelHeadingUnderlineTop4
        '
        Me.PanelHeadingUnderlineTop4.Name = "PanelHeadingUnderlineTop4"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop4)
        '
        'PanelHeadingUnderlineTop6
        '
        Me.PanelHeadingUnderlineTop6.Name = "PanelHeadingUnderlineTop6"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop6)
        '
        'PanelHeadingUnderlineTop5
        '
        Me.PanelHeadingUnderlineTop5.Name = "PanelHeadingUnderlineTop5"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop5)
        '
        'PanelHeadingUnderlineTop9
        '
        Me.PanelHeadingUnderlineTop9.Name = "PanelHeadingUnderlineTop9"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop9)
        '
        'Btn_AllReportOptions
        '
        Me.Btn_AllReportOptions.Name = "Btn_AllReportOptions"
        Me.Controls.Add(Me.Btn_AllReportOptions)
        '
        'PanelHeadingUnderlineTop8
        '
        Me.PanelHeadingUnderlineTop8.Name = "PanelHeadingUnderlineTop8"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop8)
        '
        'HeadingLine1
        '
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.Controls.Add(Me.HeadingLine1)
        '
        'CheckBox_AutosaveProcSettings
        '
        Me.CheckBox_AutosaveProcSettings.Name = "CheckBox_AutosaveProcSettings"
        Me.Controls.Add(Me.CheckBox_AutosaveProcSettings)
        '
        'HeadingLine4
        '
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.Controls.Add(Me.HeadingLine4)
        '
        'HeadingLine3
        '
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.Controls.Add(Me.HeadingLine3)
        '
        'Spin_FooterFontSize
        '
        Me.Spin_FooterFontSize.Name = "Spin_FooterFontSize"
        Me.Controls.Add(Me.Spin_FooterFontSize)
        '
        'LabelNC1
        '
        Me.LabelNC1.Name = "LabelNC1"
        Me.Controls.Add(Me.LabelNC1)
        '
        'HeadingLine2
        '
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.Controls.Add(Me.HeadingLine2)
        '
        'Spin_ReportFontSize
        '
        Me.Spin_ReportFontSize.Name = "Spin_ReportFontSize"
        Me.Controls.Add(Me.Spin_ReportFontSize)
        '
        'CheckBox_PageBreaks
        '
        Me.CheckBox_PageBreaks.Name = "CheckBox_PageBreaks"
        Me.Controls.Add(Me.CheckBox_PageBreaks)
        '
        'ComboBox_FontName
        '
        Me.ComboBox_FontName.Name = "ComboBox_FontName"
        Me.Controls.Add(Me.ComboBox_FontName)
        '
        'LabelNC3
        '
        Me.LabelNC3.Name = "LabelNC3"
        Me.Controls.Add(Me.LabelNC3)
        '
        'LabelNC4
        '
        Me.LabelNC4.Name = "LabelNC4"
        Me.Controls.Add(Me.LabelNC4)
        '
        'DropDown_PageOrientation
        '
        Me.DropDown_PageOrientation.Name = "DropDown_PageOrientation"
        Me.Controls.Add(Me.DropDown_PageOrientation)
        '
        'LabelNC17
        '
        Me.LabelNC17.Name = "LabelNC17"
        Me.Controls.Add(Me.LabelNC17)
        '
        '_formBackPanel
        '
        Me._formBackPanel.Name = "_formBackPanel"
        Me.Controls.Add(Me._formBackPanel)
        '
        '_closePanel
        '
        Me._closePanel.Name = "_closePanel"
        Me.Controls.Add(Me._closePanel)
        '
        '_filterPanel
        '
        Me._filterPanel.Name = "_filterPanel"
        Me.Controls.Add(Me._filterPanel)
        '
        '_firstContentPanel
        '
        Me._firstContentPanel.Name = "_firstContentPanel"
        Me.Controls.Add(Me._firstContentPanel)
        '
        '_closeButton
        '
        Me._closeButton.Name = "_closeButton"
        Me.Controls.Add(Me._closeButton)
        '
        '_secondBorderPanel
        '
        Me._secondBorderPanel.Name = "_secondBorderPanel"
        Me.Controls.Add(Me._secondBorderPanel)
        '
        '_editFilterButton
        '
        Me._editFilterButton.Name = "_editFilterButton"
        Me.Controls.Add(Me._editFilterButton)
        '
        '_filterActiveCheck
        '
        Me._filterActiveCheck.Name = "_filterActiveCheck"
        Me.Controls.Add(Me._filterActiveCheck)
        '
        '_filterHideRowsCheck
        '
        Me._filterHideRowsCheck.Name = "_filterHideRowsCheck"
        Me.Controls.Add(Me._filterHideRowsCheck)
        '
        '_groupByPanel
        '
        Me._groupByPanel.Name = "_groupByPanel"
        Me.Controls.Add(Me._groupByPanel)
        '
        '_secondContentPanel
        '
        Me._secondContentPanel.Name = "_secondContentPanel"
        Me.Controls.Add(Me._secondContentPanel)
        '
        '_groupByActiveCheck
        '
        Me._groupByActiveCheck.Name = "_groupByActiveCheck"
        Me.Controls.Add(Me._groupByActiveCheck)
        '
        '_editGroupByButton
        '
        Me._editGroupByButton.Name = "_editGroupByButton"
        Me.Controls.Add(Me._editGroupByButton)
        '
        '_reportOptionsPanel
        '
        Me._reportOptionsPanel.Name = "_reportOptionsPanel"
        Me.Controls.Add(Me._reportOptionsPanel)
        '
        '_thirdContentPanel
        '
        Me._thirdContentPanel.Name = "_thirdContentPanel"
        Me.Controls.Add(Me._thirdContentPanel)
        '
        '_outputProcCheck
        '
        Me._outputProcCheck.Name = "_outputProcCheck"
        Me.Controls.Add(Me._outputProcCheck)
        '
        '
        Me.Controls.Add(Me.SecondLabel)
        '
        '_valueLabelsCombo
        '
        Me._valueLabelsCombo.Name = "_valueLabelsCombo"
        Me.Controls.Add(Me._valueLabelsCombo)
        '
        '_thirtyLabel
        '
        Me._thirtyLabel.Name = "_thirtyLabel"
        Me.Controls.Add(Me._thirtyLabel)
        '
        '_variableNamesCombo
        '
        Me._variableNamesCombo.Name = "_variableNamesCombo"
        Me.Controls.Add(Me._variableNamesCombo)
        '
        '_filterStatementLabel
        '
        Me._filterStatementLabel.Name = "_filterStatementLabel"
        Me.Controls.Add(Me._filterStatementLabel)
        '
        '_filterTitleLabel
        '
        Me._filterTitleLabel.Name = "_filterTitleLabel"
        Me.Controls.Add(Me._filterTitleLabel)
        '
        '_resultLabel
        '
        Me._resultLabel.Name = "_resultLabel"
        Me.Controls.Add(Me._resultLabel)
        '
        '_groupByColumnsLabel
        '
        Me._groupByColumnsLabel.Name = "_groupByColumnsLabel"
        Me.Controls.Add(Me._groupByColumnsLabel)
        '
        '_groupByTitleLabel
        '
        Me._groupByTitleLabel.Name = "_groupByTitleLabel"
        Me.Controls.Add(Me._groupByTitleLabel)
        '
        '_transformationPanel
        '
        Me._transformationPanel.Name = "_transformationPanel"
        Me.Controls.Add(Me._transformationPanel)
        '
        '_fifthContentPanel
        '
        Me._fifthContentPanel.Name = "_fifthContentPanel"
        Me.Controls.Add(Me._fifthContentPanel)
        '
        '_transformationButton
        '
        Me._transformationButton.Name = "_transformationButton"
        Me.Controls.Add(Me._transformationButton)
        '
        '_ifThenButton
        '
        Me._ifThenButton.Name = "_ifThenButton"
        Me.Controls.Add(Me._ifThenButton)
        '
        '_recodeButton
        '
        Me._recodeButton.Name = "_recodeButton"
        Me.Controls.Add(Me._recodeButton)
        '
        '_autoRecalcCheck
        '
        Me._autoRecalcCheck.Name = "_autoRecalcCheck"
        Me.Controls.Add(Me._autoRecalcCheck)
        '
        '_recalcAllButton
        '
        Me._recalcAllButton.Name = "_recalcAllButton"
        Me.Controls.Add(Me._recalcAllButton)
        '
        '_secondHeadingPanel
        '
        Me._secondHeadingPanel.Name = "_secondHeadingPanel"
        Me.Controls.Add(Me._secondHeadingPanel)
        '
        '_firstHeadingPanel
        '
        Me._firstHeadingPanel.Name = "_firstHeadingPanel"
        Me.Controls.Add(Me._firstHeadingPanel)
        '
        '_thirdHeadingPanel
        '
        Me._thirdHeadingPanel.Name = "_thirdHeadingPanel"
        Me.Controls.Add(Me._thirdHeadingPanel)
        '
        '_fourthHeadingPanel
        '
        Me._fourthHeadingPanel.Name = "_fourthHeadingPanel"
        Me.Controls.Add(Me._fourthHeadingPanel)
        '
        '_sixthHeadingPanel
        '
        Me._sixthHeadingPanel.Name = "_sixthHeadingPanel"
        Me.Controls.Add(Me._sixthHeadingPanel)
        '
        '_fifthHeadingPanel
        '
        Me._fifthHeadingPanel.Name = "_fifthHeadingPanel"
        Me.Controls.Add(Me._fifthHeadingPanel)
        '
        '_ninthHeadingPanel
        '
        Me._ninthHeadingPanel.Name = "_ninthHeadingPanel"
        Me.Controls.Add(Me._ninthHeadingPanel)
        '
        '_allReportOptionsButton
        '
        Me._allReportOptionsButton.Name = "_allReportOptionsButton"
        Me.Controls.Add(Me._allReportOptionsButton)
        '
        '_eighthHeadingPanel
        '
        Me._eighthHeadingPanel.Name = "_eighthHeadingPanel"
        Me.Controls.Add(Me._eighthHeadingPanel)
        '
        '
        Me.Controls.Add(Me.FirstHeadingLine)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents ToolTipHint As RenlevoControls.ToolTipNC
    Friend WithEvents SizeCombo As ComboBoxNC
    Friend WithEvents ThemeCombo As ComboBoxNC
    Friend WithEvents OptionCheck As CheckBoxNC
    Friend WithEvents HeaderPanel As PanelNC
    Friend WithEvents FormBackdrop As PanelFormBack
    Friend WithEvents LeftBorderPanel As PanelBlueBorder
    Friend WithEvents ErrorLabel As LabelNC
    Friend WithEvents CancelButton As ButtonNC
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
