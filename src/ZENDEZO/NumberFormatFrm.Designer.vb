Namespace ZENDEZO
    Partial Public NotInheritable Class NumberFormatFrm
        Inherits System.Windows.Forms.Form

        'Required by the Windows Form Designer
        Private _components As System.ComponentModel.Container

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Me._panelDataNoneNum = New RenlevoControls.PanelNC()
        Me._labelDataNum = New RenlevoControls.LabelNC()
        Me._labelNoneNum = New RenlevoControls.LabelNC()
        Me._panelDataNoneDate = New RenlevoControls.PanelNC()
        Me._labelNoneDate = New RenlevoControls.LabelNC()
        Me._labelDataDate = New RenlevoControls.LabelNC()
            Me._components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NumberFormatFrm))
            Me.ErrorLabel = New RenlevoControls.LabelNC
            Me.TitleLine = New RenlevoControls.HeadingLine
            Me.StatusLabel = New RenlevoControls.LabelNC
            Me.TitleUnderline = New RenlevoControls.HeadingUnderline
            Me.HelpLabel = New RenlevoControls.LabelNC
            Me.CaptionLabel = New RenlevoControls.LabelNC
            Me.RightPanel = New RenlevoControls.PanelNC
            Me.DecimalsTextBox = New RenlevoControls.TextBoxNC
            Me.GroupLabel = New RenlevoControls.LabelNC
            Me.FormatListBox = New RenlevoControls.ListBoxNC
            Me.DescriptionLabel = New RenlevoControls.LabelNC
            Me.PrefixLabel = New RenlevoControls.LabelNC
            Me.SuffixLabel = New RenlevoControls.LabelNC
            Me.NegativeCheckBox = New RenlevoControls.CheckBoxNC
            Me.ExampleLabel = New RenlevoControls.LabelNC
            Me.DecimalCheckBox = New RenlevoControls.CheckBoxNC
            Me.NoteLabel = New RenlevoControls.LabelNC
            Me.ZeroCheckBox = New RenlevoControls.CheckBoxNC
            Me.MinusLabel = New RenlevoControls.LabelNC
            Me.PositiveLabel = New RenlevoControls.LabelNC
            Me.HeaderLabel = New RenlevoControls.LabelNC
            Me.LeftPanel = New RenlevoControls.PanelNC
            Me.WarningLabel = New RenlevoControls.LabelNC
            Me.ResultListView = New System.Windows.Forms.ListView
            Me.MainPanel = New RenlevoControls.PanelNC
            Me.FixedRadioButton = New RenlevoControls.RadioButtonNC
            Me.SampleLabel = New RenlevoControls.LabelNC
            Me.ScientificRadioButton = New RenlevoControls.RadioButtonNC
            Me.SecondaryPanel = New RenlevoControls.PanelNC
            Me.DecimalSpinBox = New RenlevoControls.SpinBoxNC
            Me.PercentRadio = New RenlevoControls.RadioButtonNC
            Me.FractionRadio = New RenlevoControls.RadioButtonNC
            Me.UnitLabel = New RenlevoControls.LabelNC
            Me.SymbolListBox = New RenlevoControls.ListBoxNC
            Me.FooterPanel = New RenlevoControls.PanelNC
            Me.ThousandsCheckBox = New RenlevoControls.CheckBoxNC
            Me.PercentRadioButton = New RenlevoControls.RadioButtonNC
            Me.NegativeRadioButton = New RenlevoControls.RadioButtonNC
            Me.CurrencyComboBox = New RenlevoControls.ComboBoxNC
            Me.CurrencyLabel = New RenlevoControls.LabelNC
            Me.PreviewLabel = New RenlevoControls.LabelNC
            Me.ToolTip = New RenlevoControls.ToolTipNC
            Me.Button = New RenlevoControls.ButtonNC
            Me.DropDownButton = New RenlevoControls.DropDownButton
            Me.SecondButton = New RenlevoControls.ButtonNC
            Me.PresetListsDateButton = New RenlevoControls.DropDownButton
            Me.ButtonPanel = New RenlevoControls.PanelNC
            Me.OkButton = New RenlevoControls.ButtonNC
            Me.CancelButton = New RenlevoControls.ButtonNC
            Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder
            Me.ContentPanel = New RenlevoControls.PanelNC
            Me.MainTabs = New RenlevoControls.TabControlNC()
            Me.FirstTab = New System.Windows.Forms.TabPage()
            Me.SidePanel = New RenlevoControls.PanelNC
            Me.TopPanel = New RenlevoControls.PanelNC
            Me.SpinLabel = New RenlevoControls.LabelNC
            Me.StepLabel = New RenlevoControls.LabelNC
            Me.MinLabel = New RenlevoControls.LabelNC
            Me.MaxLabel = New RenlevoControls.LabelNC
            Me.NotePanel = New RenlevoControls.PanelNC
            Me.CommandPanel = New RenlevoControls.PanelNC
            Me.BorderPanel = New RenlevoControls.PanelBlueBorder()
            Me.Spread = New FarPoint.Win.Spread.FpSpread()
            Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.FirstMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SecondMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.ThirdMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.FourthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.FifthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.SixthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SheetView = New FarPoint.Win.Spread.SheetView()
            Me.Label = New RenlevoControls.LabelNC
            Me.ComboBox = New RenlevoControls.ComboBoxNC
            Me.DataNoneNumPanel = New RenlevoControls.PanelNC
            Me.NoneNumLabel = New RenlevoControls.LabelNC
            Me.DataNumLabel = New RenlevoControls.LabelNC
            Me.SettingsPanel = New RenlevoControls.PanelNC
            Me.GroupPanel = New RenlevoControls.PanelNC
            Me.RoundCheckBox = New RenlevoControls.CheckBoxNC
            Me.BottomPanel = New RenlevoControls.PanelNC
            Me.TitleLabel = New RenlevoControls.LabelNC
            Me.SecondTab = New System.Windows.Forms.TabPage()
            Me.ResultsPanel = New RenlevoControls.PanelNC
            Me.DetailPanel = New RenlevoControls.PanelNC
            Me.DateInfo3Label = New RenlevoControls.LabelNC
            Me.DateInfo2Label = New RenlevoControls.LabelNC
            Me.HeadingLine = New RenlevoControls.HeadingLine
            Me.ResultsCaptionLabel = New RenlevoControls.LabelNC
            Me.HintLabel = New RenlevoControls.LabelNC
            Me.ValueLabel = New RenlevoControls.LabelNC
            Me.ResultsUnitLabel = New RenlevoControls.LabelNC
            Me.ResultsErrorLabel = New RenlevoControls.LabelNC
            Me.SymbolLabel = New RenlevoControls.LabelNC
            Me.ResultsPrefixLabel = New RenlevoControls.LabelNC
            Me.ResultsSuffixLabel = New RenlevoControls.LabelNC
            Me.OutputPanel = New RenlevoControls.PanelNC
            Me.Panel = New RenlevoControls.PanelNC
            Me.SecondBorderPanel = New RenlevoControls.PanelBlueBorder()
            Me.SecondSpread = New FarPoint.Win.Spread.FpSpread()
            Me.SecondContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.SeventhMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EighthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ThirdSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.NinthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TenthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EleventhMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.FourthSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.TwelfthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SecondSheetView = New FarPoint.Win.Spread.SheetView()
            Me.SecondLabel = New RenlevoControls.LabelNC
            Me.SecondComboBox = New RenlevoControls.ComboBoxNC
            Me.DataNoneDatePanel = New RenlevoControls.PanelNC
            Me.NoneDateLabel = New RenlevoControls.LabelNC
            Me.DataDateLabel = New RenlevoControls.LabelNC
            Me.SeparatorLabel = New RenlevoControls.LabelNC
            Me.PrecisionListBox = New RenlevoControls.ListBoxNC
            Me.FormatPanel = New RenlevoControls.PanelNC
            Me.AmountTextBox = New RenlevoControls.TextBoxNC
            Me.RoundingLabel = New RenlevoControls.LabelNC
            Me.UnitListBox = New RenlevoControls.ListBoxNC
            Me.InputPanel = New RenlevoControls.PanelNC
            Me.ResultsSampleLabel = New RenlevoControls.LabelNC
            Me.ResultsExampleLabel = New RenlevoControls.LabelNC
            Me.HistoryListView = New System.Windows.Forms.ListView
            Me.HeadingUnderline = New RenlevoControls.HeadingUnderline
            Me.ResultsFooterPanel = New RenlevoControls.PanelNC
            Me.ResultsNoteLabel = New RenlevoControls.LabelNC
            Me.RightPanel.SuspendLayout()
            Me.LeftPanel.SuspendLayout()
            Me.MainPanel.SuspendLayout()
            Me.SecondaryPanel.SuspendLayout()
            CType(Me.DecimalSpinBox, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.FooterPanel.SuspendLayout()
            Me.ButtonPanel.SuspendLayout()
            Me.BlueBorderPanel.SuspendLayout()
            Me.ContentPanel.SuspendLayout()
            Me.MainTabs.SuspendLayout()
            Me.FirstTab.SuspendLayout()
            Me.SidePanel.SuspendLayout()
            Me.TopPanel.SuspendLayout()
            Me.NotePanel.SuspendLayout()
            Me.CommandPanel.SuspendLayout()
            Me.BorderPanel.SuspendLayout()
            CType(Me.Spread, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenu.SuspendLayout()
            CType(Me.SheetView, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.DataNoneNumPanel.SuspendLayout()
            Me.SettingsPanel.SuspendLayout()
            Me.GroupPanel.SuspendLayout()
            Me.BottomPanel.SuspendLayout()
            Me.SecondTab.SuspendLayout()
            Me.ResultsPanel.SuspendLayout()
            Me.DetailPanel.SuspendLayout()
            Me.OutputPanel.SuspendLayout()
            Me.Panel.SuspendLayout()
            Me.SecondBorderPanel.SuspendLayout()
            CType(Me.SecondSpread, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SecondContextMenu.SuspendLayout()
            CType(Me.SecondSheetView, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.DataNoneDatePanel.SuspendLayout()
            Me.FormatPanel.SuspendLayout()
            Me.InputPanel.SuspendLayout()
            Me.ResultsFooterPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'ErrorLabel
            '
            Me.ErrorLabel.AutoSize = True
            Me.ErrorLabel.Location = New System.Drawing.Point(144, 156)
            Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ErrorLabel.Name = "LabelNC1"
            Me.ErrorLabel.Size = New System.Drawing.Size(72, 16)
            Me.ErrorLabel.TabIndex = 80
            Me.ErrorLabel.Text = "(Low,High]"
            '
            'TitleLine
            '
            Me.TitleLine.Dock = System.Windows.Forms.DockStyle.Top
            Me.TitleLine.LabelText = "Groups"
            Me.TitleLine.Location = New System.Drawing.Point(8, 8)
            Me.TitleLine.Name = "HeadingLine_Groups"
            Me.TitleLine.Size = New System.Drawing.Size(1072, 16)
            Me.TitleLine.TabIndex = 78
            '
            'StatusLabel
            '
            Me.StatusLabel.AutoSize = True
            Me.StatusLabel.Location = New System.Drawing.Point(13, 156)
            Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.StatusLabel.Name = "LabelNC14"
            Me.StatusLabel.Size = New System.Drawing.Size(115, 16)
            Me.StatusLabel.TabIndex = 79
            Me.StatusLabel.Text = "Format Variable Rows"
            '
            'TitleUnderline
            '
            Me.TitleUnderline.Dock = System.Windows.Forms.DockStyle.Top
            Me.TitleUnderline.LabelText = "Groups Values Layout"
            Me.TitleUnderline.Location = New System.Drawing.Point(0, 52)
            Me.TitleUnderline.Name = "HeadingLine_Labels"
            Me.TitleUnderline.Size = New System.Drawing.Size(1088, 21)
            Me.TitleUnderline.TabIndex = 77
            '
            'HelpLabel
            '
            Me.HelpLabel.AutoSize = True
            Me.HelpLabel.Location = New System.Drawing.Point(186, 93)
            Me.HelpLabel.Name = "LabelNC4"
            Me.HelpLabel.Size = New System.Drawing.Size(32, 16)
            Me.HelpLabel.TabIndex = 77
            Me.HelpLabel.Text = "Data"
            '
            'CaptionLabel
            '
            Me.CaptionLabel.AutoSize = True
            Me.CaptionLabel.Location = New System.Drawing.Point(224, 93)
            Me.CaptionLabel.Name = "LabelNC5"
            Me.CaptionLabel.Size = New System.Drawing.Size(97, 16)
            Me.CaptionLabel.TabIndex = 70
            Me.CaptionLabel.Text = "Number Format"
            '
            'RightPanel
            '
            Me.RightPanel.AutoSize = True
            Me.RightPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.RightPanel.Controls.Add(Me.DecimalsTextBox)
            Me.RightPanel.Controls.Add(Me.GroupLabel)
            Me.RightPanel.Controls.Add(Me.FormatListBox)
            Me.RightPanel.Location = New System.Drawing.Point(591, 0)
            Me.RightPanel.Name = "PanelNC_Format_Title"
            Me.RightPanel.Size = New System.Drawing.Size(364, 221)
            Me.RightPanel.TabIndex = 6
            '
            'DecimalsTextBox
            '
            Me.DecimalsTextBox.Location = New System.Drawing.Point(0, 27)
            Me.DecimalsTextBox.Margin = New System.Windows.Forms.Padding(5)
            Me.DecimalsTextBox.Name = "txtDataFormat"
            Me.DecimalsTextBox.Size = New System.Drawing.Size(359, 24)
            Me.DecimalsTextBox.TabIndex = 1
            '
            'GroupLabel
            '
            Me.GroupLabel.AutoSize = True
            Me.GroupLabel.Location = New System.Drawing.Point(-3, 8)
            Me.GroupLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.GroupLabel.Name = "LabelNC6"
            Me.GroupLabel.Size = New System.Drawing.Size(41, 16)
            Me.GroupLabel.TabIndex = 73
            Me.GroupLabel.Text = "Name"
            '
            'FormatListBox
            '
            Me.FormatListBox.FormattingEnabled = True
            Me.FormatListBox.ItemHeight = 16
            Me.FormatListBox.Location = New System.Drawing.Point(0, 52)
            Me.FormatListBox.Margin = New System.Windows.Forms.Padding(5)
            Me.FormatListBox.Name = "lbFormatList"
            Me.FormatListBox.Size = New System.Drawing.Size(359, 164)
            Me.FormatListBox.TabIndex = 2
            '
            'DescriptionLabel
            '
            Me.DescriptionLabel.AutoSize = True
            Me.DescriptionLabel.Location = New System.Drawing.Point(144, 136)
            Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.DescriptionLabel.Name = "LabelNC7"
            Me.DescriptionLabel.Size = New System.Drawing.Size(78, 16)
            Me.DescriptionLabel.TabIndex = 76
            Me.DescriptionLabel.Text = "Format Type"
            '
            'PrefixLabel
            '
            Me.PrefixLabel.AutoSize = True
            Me.PrefixLabel.Location = New System.Drawing.Point(186, 41)
            Me.PrefixLabel.Name = "LabelNC8"
            Me.PrefixLabel.Size = New System.Drawing.Size(32, 16)
            Me.PrefixLabel.TabIndex = 65
            Me.PrefixLabel.Text = "Data"
            '
            'SuffixLabel
            '
            Me.SuffixLabel.AutoSize = True
            Me.SuffixLabel.Location = New System.Drawing.Point(186, 67)
            Me.SuffixLabel.Name = "LabelNC9"
            Me.SuffixLabel.Size = New System.Drawing.Size(32, 16)
            Me.SuffixLabel.TabIndex = 66
            Me.SuffixLabel.Text = "Data"
            '
            'NegativeCheckBox
            '
            Me.NegativeCheckBox.AutoSize = True
            Me.NegativeCheckBox.Location = New System.Drawing.Point(0, 31)
            Me.NegativeCheckBox.Margin = New System.Windows.Forms.Padding(5)
            Me.NegativeCheckBox.Name = "ckYOffset"
            Me.NegativeCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 3, 5)
            Me.NegativeCheckBox.Size = New System.Drawing.Size(125, 28)
            Me.NegativeCheckBox.TabIndex = 3
            Me.NegativeCheckBox.Text = "Y^2 after Decimal"
            Me.NegativeCheckBox.UseVisualStyleBackColor = True
            '
            'ExampleLabel
            '
            Me.ExampleLabel.AutoSize = True
            Me.ExampleLabel.Location = New System.Drawing.Point(224, 41)
            Me.ExampleLabel.Name = "LabelNC10"
            Me.ExampleLabel.Size = New System.Drawing.Size(79, 16)
            Me.ExampleLabel.TabIndex = 63
            Me.ExampleLabel.Text = "When Empty"
            '
            'DecimalCheckBox
            '
            Me.DecimalCheckBox.AutoSize = True
            Me.DecimalCheckBox.Location = New System.Drawing.Point(0, 4)
            Me.DecimalCheckBox.Margin = New System.Windows.Forms.Padding(5)
            Me.DecimalCheckBox.Name = "ckNotZero"
            Me.DecimalCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 3, 5)
            Me.DecimalCheckBox.Size = New System.Drawing.Size(199, 28)
            Me.DecimalCheckBox.TabIndex = 1
            Me.DecimalCheckBox.Text = "Not Zero (since .gt. -1)"
            Me.DecimalCheckBox.UseVisualStyleBackColor = True
            '
            'NoteLabel
            '
            Me.NoteLabel.AutoSize = True
            Me.NoteLabel.Location = New System.Drawing.Point(224, 67)
            Me.NoteLabel.Name = "LabelNC11"
            Me.NoteLabel.Size = New System.Drawing.Size(76, 16)
            Me.NoteLabel.TabIndex = 64
            Me.NoteLabel.Text = "In Scientific"
            '
            'ZeroCheckBox
            '
            Me.ZeroCheckBox.AutoSize = True
            Me.ZeroCheckBox.Location = New System.Drawing.Point(209, 4)
            Me.ZeroCheckBox.Margin = New System.Windows.Forms.Padding(5)
            Me.ZeroCheckBox.Name = "ckSignificant"
            Me.ZeroCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 3, 5)
            Me.ZeroCheckBox.Size = New System.Drawing.Size(121, 28)
            Me.ZeroCheckBox.TabIndex = 2
            Me.ZeroCheckBox.Text = "Significant Digits"
            Me.ZeroCheckBox.UseVisualStyleBackColor = True
            '
            'MinusLabel
            '
            Me.MinusLabel.AutoSize = True
            Me.MinusLabel.Location = New System.Drawing.Point(13, 41)
            Me.MinusLabel.Name = "LabelNC16"
            Me.MinusLabel.Size = New System.Drawing.Size(56, 16)
            Me.MinusLabel.TabIndex = 68
            Me.MinusLabel.Text = "FORMAT"
            '
            'PositiveLabel
            '
            Me.PositiveLabel.AutoSize = True
            Me.PositiveLabel.Location = New System.Drawing.Point(81, 41)
            Me.PositiveLabel.Name = "LabelNC17"
            Me.PositiveLabel.Size = New System.Drawing.Size(63, 16)
            Me.PositiveLabel.TabIndex = 67
            Me.PositiveLabel.Text = "ft_example"
            '
            'HeaderLabel
            '
            Me.HeaderLabel.AutoSize = True
            Me.HeaderLabel.Location = New System.Drawing.Point(13, 136)
            Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.HeaderLabel.Name = "LabelNC20"
            Me.HeaderLabel.Size = New System.Drawing.Size(121, 16)
            Me.HeaderLabel.TabIndex = 65
            Me.HeaderLabel.Text = "Format Variable Cols"
            '
            'LeftPanel
            '
            Me.LeftPanel.AutoSize = True
            Me.LeftPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.LeftPanel.Controls.Add(Me.WarningLabel)
            Me.LeftPanel.Controls.Add(Me.ResultListView)
            Me.LeftPanel.Location = New System.Drawing.Point(635, 0)
            Me.LeftPanel.Name = "PanelNC_YArbitrary"
            Me.LeftPanel.Size = New System.Drawing.Size(362, 226)
            Me.LeftPanel.TabIndex = 7
            '
            'WarningLabel
            '
            Me.WarningLabel.AutoSize = True
            Me.WarningLabel.Location = New System.Drawing.Point(-3, 8)
            Me.WarningLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.WarningLabel.Name = "LabelNC22"
            Me.WarningLabel.Size = New System.Drawing.Size(41, 16)
            Me.WarningLabel.TabIndex = 71
            Me.WarningLabel.Text = "Name"
            '
            'ResultListView
            '
            Me.ResultListView.Font = New System.Drawing.Font("Courier New", 8.0!)
            Me.ResultListView.FullRowSelect = True
            Me.ResultListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            Me.ResultListView.HideSelection = False
            Me.ResultListView.Location = New System.Drawing.Point(0, 27)
            Me.ResultListView.MultiSelect = False
            Me.ResultListView.Name = "lvYArbitrary"
            Me.ResultListView.Size = New System.Drawing.Size(359, 196)
            Me.ResultListView.TabIndex = 83
            Me.ResultListView.UseCompatibleStateImageBehavior = False
            Me.ResultListView.View = System.Windows.Forms.View.Details
            '
            'MainPanel
            '
            Me.MainPanel.AutoSize = True
            Me.MainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.MainPanel.Controls.Add(Me.FixedRadioButton)
            Me.MainPanel.Controls.Add(Me.SampleLabel)
            Me.MainPanel.Controls.Add(Me.ScientificRadioButton)
            Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.MainPanel.Location = New System.Drawing.Point(0, 56)
            Me.MainPanel.Name = "PanelNC_YSymmetric"
            Me.MainPanel.Size = New System.Drawing.Size(415, 54)
            Me.MainPanel.TabIndex = 3
            '
            'FixedRadioButton
            '
            Me.FixedRadioButton.AutoSize = True
            Me.FixedRadioButton.Checked = True
            Me.FixedRadioButton.Location = New System.Drawing.Point(117, 5)
            Me.FixedRadioButton.Margin = New System.Windows.Forms.Padding(5)
            Me.FixedRadioButton.Name = "rdYSymmetric"
            Me.FixedRadioButton.Size = New System.Drawing.Size(142, 20)
            Me.FixedRadioButton.TabIndex = 1
            Me.FixedRadioButton.TabStop = True
            Me.FixedRadioButton.Text = "Y^2 Symmetric (Trim)"
            Me.FixedRadioButton.UseVisualStyleBackColor = True
            '
            'SampleLabel
            '
            Me.SampleLabel.AutoSize = True
            Me.SampleLabel.Location = New System.Drawing.Point(-3, 7)
            Me.SampleLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.SampleLabel.Name = "LabelNC24"
            Me.SampleLabel.Size = New System.Drawing.Size(117, 16)
            Me.SampleLabel.TabIndex = 55
            Me.SampleLabel.Text = "Y^2 Symmetric Numbers"
            '
            'ScientificRadioButton
            '
            Me.ScientificRadioButton.AutoSize = True
            Me.ScientificRadioButton.Location = New System.Drawing.Point(117, 29)
            Me.ScientificRadioButton.Margin = New System.Windows.Forms.Padding(5)
            Me.ScientificRadioButton.Name = "rdYArbitrary"
            Me.ScientificRadioButton.Size = New System.Drawing.Size(155, 20)
            Me.ScientificRadioButton.TabIndex = 2
            Me.ScientificRadioButton.Text = "Y^2 Arbitrary (Don't Trim)"
            Me.ScientificRadioButton.UseVisualStyleBackColor = True
            '
            'SecondaryPanel
            '
            Me.SecondaryPanel.Controls.Add(Me.DecimalSpinBox)
            Me.SecondaryPanel.Controls.Add(Me.PercentRadio)
            Me.SecondaryPanel.Controls.Add(Me.FractionRadio)
            Me.SecondaryPanel.Controls.Add(Me.UnitLabel)
            Me.SecondaryPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.SecondaryPanel.Location = New System.Drawing.Point(0, 0)
            Me.SecondaryPanel.Name = "PanelNC_YUserDefined"
            Me.SecondaryPanel.Size = New System.Drawing.Size(415, 56)
            Me.SecondaryPanel.TabIndex = 2
            '
            'DecimalSpinBox
            '
            Me.DecimalSpinBox.Location = New System.Drawing.Point(256, 27)
            Me.DecimalSpinBox.Margin = New System.Windows.Forms.Padding(5)
            Me.DecimalSpinBox.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
            Me.DecimalSpinBox.Name = "SpinBoxNC_NumAfter"
            Me.DecimalSpinBox.Size = New System.Drawing.Size(47, 24)
            Me.DecimalSpinBox.TabIndex = 3
            Me.DecimalSpinBox.Value = New Decimal(New Integer() {2, 0, 0, 0})
            '
            'PercentRadio
            '
            Me.PercentRadio.AutoSize = True
            Me.PercentRadio.Location = New System.Drawing.Point(182, 28)
            Me.PercentRadio.Margin = New System.Windows.Forms.Padding(5)
            Me.PercentRadio.Name = "rdYUserDefined"
            Me.PercentRadio.Size = New System.Drawing.Size(72, 20)
            Me.PercentRadio.TabIndex = 2
            Me.PercentRadio.Text = "Specify:"
            Me.PercentRadio.UseVisualStyleBackColor = True
            '
            'FractionRadio
            '
            Me.FractionRadio.AutoSize = True
            Me.FractionRadio.Checked = True
            Me.FractionRadio.Location = New System.Drawing.Point(117, 27)
            Me.FractionRadio.Margin = New System.Windows.Forms.Padding(5)
            Me.FractionRadio.Name = "rdYCurrent"
            Me.FractionRadio.Size = New System.Drawing.Size(55, 20)
            Me.FractionRadio.TabIndex = 1
            Me.FractionRadio.TabStop = True
            Me.FractionRadio.Text = "Yes"
            Me.FractionRadio.UseVisualStyleBackColor = True
            '
            'UnitLabel
            '
            Me.UnitLabel.AutoSize = True
            Me.UnitLabel.Location = New System.Drawing.Point(-3, 29)
            Me.UnitLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.UnitLabel.Name = "LabelNC25"
            Me.UnitLabel.Size = New System.Drawing.Size(98, 16)
            Me.UnitLabel.TabIndex = 39
            Me.UnitLabel.Text = "Digits after Y^2"
            '
            'SymbolListBox
            '
            Me.SymbolListBox.FormattingEnabled = True
            Me.SymbolListBox.ItemHeight = 16
            Me.SymbolListBox.Location = New System.Drawing.Point(8, 27)
            Me.SymbolListBox.Margin = New System.Windows.Forms.Padding(0, 0, 0, 20)
            Me.SymbolListBox.Name = "lbAddedCharacters"
            Me.SymbolListBox.Size = New System.Drawing.Size(149, 196)
            Me.SymbolListBox.TabIndex = 1
            '
            'FooterPanel
            '
            Me.FooterPanel.AutoSize = True
            Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.FooterPanel.Controls.Add(Me.ThousandsCheckBox)
            Me.FooterPanel.Controls.Add(Me.PercentRadioButton)
            Me.FooterPanel.Controls.Add(Me.NegativeRadioButton)
            Me.FooterPanel.Controls.Add(Me.CurrencyComboBox)
            Me.FooterPanel.Controls.Add(Me.CurrencyLabel)
            Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.FooterPanel.Location = New System.Drawing.Point(0, 174)
            Me.FooterPanel.Name = "PanelNC_Characters"
            Me.FooterPanel.Size = New System.Drawing.Size(415, 84)
            Me.FooterPanel.TabIndex = 5
            '
            'ThousandsCheckBox
            '
            Me.ThousandsCheckBox.AutoSize = True
            Me.ThousandsCheckBox.Location = New System.Drawing.Point(209, 6)
            Me.ThousandsCheckBox.Margin = New System.Windows.Forms.Padding(5)
            Me.ThousandsCheckBox.Name = "ckAddedCharacters"
            Me.ThousandsCheckBox.Size = New System.Drawing.Size(102, 20)
            Me.ThousandsCheckBox.TabIndex = 2
            Me.ThousandsCheckBox.Text = "Use $ Always"
            Me.ThousandsCheckBox.UseVisualStyleBackColor = True
            '
            'PercentRadioButton
            '
            Me.PercentRadioButton.AutoSize = True
            Me.PercentRadioButton.Location = New System.Drawing.Point(117, 59)
            Me.PercentRadioButton.Margin = New System.Windows.Forms.Padding(5)
            Me.PercentRadioButton.Name = "rdCharDollarBefore"
            Me.PercentRadioButton.Size = New System.Drawing.Size(106, 20)
            Me.PercentRadioButton.TabIndex = 4
            Me.PercentRadioButton.Text = "Before Digits"
            Me.PercentRadioButton.UseVisualStyleBackColor = True
            '
            'NegativeRadioButton
            '
            Me.NegativeRadioButton.AutoSize = True
            Me.NegativeRadioButton.Checked = True
            Me.NegativeRadioButton.Location = New System.Drawing.Point(117, 35)
            Me.NegativeRadioButton.Margin = New System.Windows.Forms.Padding(5)
            Me.NegativeRadioButton.Name = "rdCharDollarAfter"
            Me.NegativeRadioButton.Size = New System.Drawing.Size(115, 20)
            Me.NegativeRadioButton.TabIndex = 3
            Me.NegativeRadioButton.TabStop = True
            Me.NegativeRadioButton.Text = "After Minus Sign"
            Me.NegativeRadioButton.UseVisualStyleBackColor = True
            '
            'CurrencyComboBox
            '
            Me.CurrencyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CurrencyComboBox.Location = New System.Drawing.Point(117, 4)
            Me.CurrencyComboBox.Margin = New System.Windows.Forms.Padding(5)
            Me.CurrencyComboBox.Name = "ComboBoxNC2"
            Me.CurrencyComboBox.Size = New System.Drawing.Size(71, 24)
            Me.CurrencyComboBox.TabIndex = 1
            '
            'CurrencyLabel
            '
            Me.CurrencyLabel.AutoSize = True
            Me.CurrencyLabel.Location = New System.Drawing.Point(-3, 7)
            Me.CurrencyLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.CurrencyLabel.Name = "LabelNC2"
            Me.CurrencyLabel.Size = New System.Drawing.Size(110, 16)
            Me.CurrencyLabel.TabIndex = 56
            Me.CurrencyLabel.Text = "& (after Minus Sign)"
            '
            'PreviewLabel
            '
            Me.PreviewLabel.AutoSize = True
            Me.PreviewLabel.Location = New System.Drawing.Point(5, 8)
            Me.PreviewLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.PreviewLabel.Name = "LabelNC52"
            Me.PreviewLabel.Size = New System.Drawing.Size(86, 16)
            Me.PreviewLabel.TabIndex = 37
            Me.PreviewLabel.Text = "Current Format"
            '
            'Button
            '
            Me.Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.Button.Enabled = False
            Me.Button.Image = Global.Reporting.ImageResources.Variable_Selection_Button
            Me.Button.Location = New System.Drawing.Point(298, 26)
            Me.Button.Name = "btnEditDataFormat"
            Me.Button.Size = New System.Drawing.Size(26, 26)
            Me.Button.TabIndex = 83
            Me.ToolTip.SetToolTip(Me.Button, "Right click on name in list to edit value.")
            Me.Button.UseVisualStyleBackColor = True
            '
            'DropDownButton
            '
            Me.DropDownButton.BackColor = System.Drawing.Color.Transparent
            Me.DropDownButton.ButtonCount = 9
            Me.DropDownButton.ButtonHeight = 0
            Me.DropDownButton.ButtonTextColor = System.Drawing.SystemColors.ControlText
            Me.DropDownButton.ButtonTextString = "ABC#1234"
            Me.DropDownButton.ButtonWidth = 0
            Me.DropDownButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.DropDownButton.FlatAppearance.BorderSize = 0
            Me.DropDownButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
            Me.DropDownButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
            Me.DropDownButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.DropDownButton.Image = Global.Reporting.ImageResources.QuickStart
            Me.DropDownButton.Location = New System.Drawing.Point(324, 26)
            Me.DropDownButton.Name = "ddbAddFormat"
            Me.DropDownButton.popupHelper = Nothing
            Me.DropDownButton.Size = New System.Drawing.Size(36, 26)
            Me.DropDownButton.TabIndex = 83
            Me.DropDownButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.ToolTip.SetToolTip(Me.DropDownButton, "Create a new format from the current format.")
            Me.DropDownButton.UseVisualStyleBackColor = True
            '
            'SecondButton
            '
            Me.SecondButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.SecondButton.Enabled = False
            Me.SecondButton.Image = Global.Reporting.ImageResources.Variable_Selection_Button
            Me.SecondButton.Location = New System.Drawing.Point(298, 26)
            Me.SecondButton.Name = "btnEditAddNSize"
            Me.SecondButton.Size = New System.Drawing.Size(26, 26)
            Me.SecondButton.TabIndex = 83
            Me.ToolTip.SetToolTip(Me.SecondButton, "Right click on name in list to edit value.")
            Me.SecondButton.UseVisualStyleBackColor = True
            '
            'PresetListsDateButton
            '
            Me.PresetListsDateButton.BackColor = System.Drawing.Color.Transparent
            Me.PresetListsDateButton.ButtonCount = 9
            Me.PresetListsDateButton.ButtonHeight = 0
            Me.PresetListsDateButton.ButtonTextColor = System.Drawing.SystemColors.ControlText
            Me.PresetListsDateButton.ButtonTextString = "ABC#1234"
            Me.PresetListsDateButton.ButtonWidth = 0
            Me.PresetListsDateButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.PresetListsDateButton.FlatAppearance.BorderSize = 0
            Me.PresetListsDateButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
            Me.PresetListsDateButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
            Me.PresetListsDateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.PresetListsDateButton.Image = Global.Reporting.ImageResources.QuickStart
            Me.PresetListsDateButton.Location = New System.Drawing.Point(324, 26)
            Me.PresetListsDateButton.Name = "ddbEditFormat"
            Me.PresetListsDateButton.popupHelper = Nothing
            Me.PresetListsDateButton.Size = New System.Drawing.Size(36, 26)
            Me.PresetListsDateButton.TabIndex = 84
            Me.PresetListsDateButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.ToolTip.SetToolTip(Me.PresetListsDateButton, "Create a new format from the current format.")
            Me.PresetListsDateButton.UseVisualStyleBackColor = True
            '
            'ButtonPanel
            '
            Me.ButtonPanel.Controls.Add(Me.OkButton)
            Me.ButtonPanel.Controls.Add(Me.CancelButton)
            Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.ButtonPanel.Location = New System.Drawing.Point(5, 952)
            Me.ButtonPanel.Name = "PanelNC28"
            Me.ButtonPanel.Size = New System.Drawing.Size(1138, 45)
            Me.ButtonPanel.TabIndex = 2
            '
            'OkButton
            '
            Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.OkButton.Location = New System.Drawing.Point(1038, 5)
            Me.OkButton.Margin = New System.Windows.Forms.Padding(5)
            Me.OkButton.Name = "btnRemove"
            Me.OkButton.Size = New System.Drawing.Size(100, 35)
            Me.OkButton.TabIndex = 101
            Me.OkButton.Text = "Remove Null"
            Me.OkButton.UseVisualStyleBackColor = True
            '
            'CancelButton
            '
            Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.CancelButton.Location = New System.Drawing.Point(933, 5)
            Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
            Me.CancelButton.Name = "btnRestoreDefaults"
            Me.CancelButton.Size = New System.Drawing.Size(100, 35)
            Me.CancelButton.TabIndex = 100
            Me.CancelButton.Text = "Restore Defaults"
            Me.CancelButton.UseVisualStyleBackColor = True
            '
            'BlueBorderPanel
            '
            Me.BlueBorderPanel.Controls.Add(Me.ContentPanel)
            Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
            Me.BlueBorderPanel.Name = "PanelBlueBorder7"
            Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
            Me.BlueBorderPanel.Size = New System.Drawing.Size(1138, 947)
            Me.BlueBorderPanel.TabIndex = 1
            '
            'ContentPanel
            '
            Me.ContentPanel.BackColor = System.Drawing.Color.White
            Me.ContentPanel.Controls.Add(Me.MainTabs)
            Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ContentPanel.Location = New System.Drawing.Point(1, 1)
            Me.ContentPanel.Name = "panelNC1"
            Me.ContentPanel.Padding = New System.Windows.Forms.Padding(10)
            Me.ContentPanel.Size = New System.Drawing.Size(1136, 945)
            Me.ContentPanel.TabIndex = 0
            '
            'MainTabs
            '
            Me.MainTabs.Controls.Add(Me.FirstTab)
            Me.MainTabs.Controls.Add(Me.SecondTab)
            Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
            Me.MainTabs.Location = New System.Drawing.Point(10, 10)
            Me.MainTabs.Name = "tabDesign"
            Me.MainTabs.SelectedIndex = 0
            Me.MainTabs.Size = New System.Drawing.Size(1116, 925)
            Me.MainTabs.TabIndex = 1
            '
            'FirstTab
            '
            Me.FirstTab.Controls.Add(Me.SidePanel)
            Me.FirstTab.Location = New System.Drawing.Point(4, 25)
            Me.FirstTab.Name = "tabPageDefinition"
            Me.FirstTab.Padding = New System.Windows.Forms.Padding(10)
            Me.FirstTab.Size = New System.Drawing.Size(1108, 896)
            Me.FirstTab.TabIndex = 0
            Me.FirstTab.Text = "Definition"
            Me.FirstTab.UseVisualStyleBackColor = True
            '
            'SidePanel
            '
            Me.SidePanel.Controls.Add(Me.TopPanel)
            Me.SidePanel.Controls.Add(Me.NotePanel)
            Me.SidePanel.Controls.Add(Me.TitleUnderline)
            Me.SidePanel.Controls.Add(Me.BottomPanel)
            Me.SidePanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.SidePanel.Location = New System.Drawing.Point(10, 10)
            Me.SidePanel.Name = "PanelNC2"
            Me.SidePanel.Size = New System.Drawing.Size(1088, 876)
            Me.SidePanel.TabIndex = 81
            '
            'TopPanel
            '
            Me.TopPanel.AutoSize = True
            Me.TopPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.TopPanel.Controls.Add(Me.SpinLabel)
            Me.TopPanel.Controls.Add(Me.StepLabel)
            Me.TopPanel.Controls.Add(Me.MinLabel)
            Me.TopPanel.Controls.Add(Me.MaxLabel)
            Me.TopPanel.Controls.Add(Me.TitleLine)
            Me.TopPanel.Controls.Add(Me.PositiveLabel)
            Me.TopPanel.Controls.Add(Me.SuffixLabel)
            Me.TopPanel.Controls.Add(Me.PrefixLabel)
            Me.TopPanel.Controls.Add(Me.ErrorLabel)
            Me.TopPanel.Controls.Add(Me.HeaderLabel)
            Me.TopPanel.Controls.Add(Me.CaptionLabel)
            Me.TopPanel.Controls.Add(Me.NoteLabel)
            Me.TopPanel.Controls.Add(Me.HelpLabel)
            Me.TopPanel.Controls.Add(Me.DescriptionLabel)
            Me.TopPanel.Controls.Add(Me.MinusLabel)
            Me.TopPanel.Controls.Add(Me.StatusLabel)
            Me.TopPanel.Controls.Add(Me.ExampleLabel)
            Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.TopPanel.Location = New System.Drawing.Point(0, 305)
            Me.TopPanel.Name = "PanelNC27"
            Me.TopPanel.Padding = New System.Windows.Forms.Padding(8)
            Me.TopPanel.Size = New System.Drawing.Size(1088, 185)
            Me.TopPanel.TabIndex = 82
            '
            'SpinLabel
            '
            Me.SpinLabel.AutoSize = True
            Me.SpinLabel.Location = New System.Drawing.Point(81, 93)
            Me.SpinLabel.Name = "LabelNC1_FormatName"
            Me.SpinLabel.Size = New System.Drawing.Size(26, 16)
            Me.SpinLabel.TabIndex = 83
            Me.SpinLabel.Text = "Col"
            '
            'StepLabel
            '
            Me.StepLabel.AutoSize = True
            Me.StepLabel.Location = New System.Drawing.Point(13, 93)
            Me.StepLabel.Name = "LabelNC8_AliasName"
            Me.StepLabel.Size = New System.Drawing.Size(39, 16)
            Me.StepLabel.TabIndex = 84
            Me.StepLabel.Text = "Alias:"
            '
            'MinLabel
            '
            Me.MinLabel.AutoSize = True
            Me.MinLabel.Location = New System.Drawing.Point(81, 67)
            Me.MinLabel.Name = "LabelNC19_SymbolicName"
            Me.MinLabel.Size = New System.Drawing.Size(60, 16)
            Me.MinLabel.TabIndex = 81
            Me.MinLabel.Text = "Current"
            '
            'MaxLabel
            '
            Me.MaxLabel.AutoSize = True
            Me.MaxLabel.Location = New System.Drawing.Point(13, 67)
            Me.MaxLabel.Name = "LabelNC11_Layout"
            Me.MaxLabel.Size = New System.Drawing.Size(62, 16)
            Me.MaxLabel.TabIndex = 82
            Me.MaxLabel.Text = "Symbolic"
            '
            'NotePanel
            '
            Me.NotePanel.Controls.Add(Me.CommandPanel)
            Me.NotePanel.Controls.Add(Me.DataNoneNumPanel)
            Me.NotePanel.Controls.Add(Me.LeftPanel)
            Me.NotePanel.Controls.Add(Me.RightPanel)
            Me.NotePanel.Controls.Add(Me.PreviewLabel)
            Me.NotePanel.Controls.Add(Me.SymbolListBox)
            Me.NotePanel.Controls.Add(Me.SettingsPanel)
            Me.NotePanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.NotePanel.Location = New System.Drawing.Point(0, 73)
            Me.NotePanel.Name = "PanelNC_Definition"
            Me.NotePanel.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
            Me.NotePanel.Size = New System.Drawing.Size(1088, 232)
            Me.NotePanel.TabIndex = 81
            '
            'CommandPanel
            '
            Me.CommandPanel.AutoSize = True
            Me.CommandPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.CommandPanel.Controls.Add(Me.Button)
            Me.CommandPanel.Controls.Add(Me.DropDownButton)
            Me.CommandPanel.Controls.Add(Me.BorderPanel)
            Me.CommandPanel.Controls.Add(Me.Label)
            Me.CommandPanel.Controls.Add(Me.ComboBox)
            Me.CommandPanel.Location = New System.Drawing.Point(718, 0)
            Me.CommandPanel.Name = "PanelNC1_Definition"
            Me.CommandPanel.Padding = New System.Windows.Forms.Padding(22, 0, 3, 0)
            Me.CommandPanel.Size = New System.Drawing.Size(366, 226)
            Me.CommandPanel.TabIndex = 82
            '
            'BorderPanel
            '
            Me.BorderPanel.Controls.Add(Me.Spread)
            Me.BorderPanel.Dock = System.Windows.Forms.DockStyle.None
            Me.BorderPanel.Location = New System.Drawing.Point(0, 53)
            Me.BorderPanel.Name = "PanelBlueBorder1_Definition"
            Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
            Me.BorderPanel.Size = New System.Drawing.Size(359, 170)
            Me.BorderPanel.TabIndex = 2
            '
            'Spread
            '
            Me.Spread.AccessibleDescription = ""
            Me.Spread.AllowUserZoom = False
            Me.Spread.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.Spread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.Spread.ContextMenuStrip = Me.ContextMenu
            Me.Spread.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Spread.Location = New System.Drawing.Point(1, 1)
            Me.Spread.Name = "FPSpread_Definition"
            Me.Spread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.Spread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView})
            Me.Spread.Size = New System.Drawing.Size(357, 168)
            Me.Spread.TabIndex = 2
            '
            'ContextMenu
            '
            Me.ContextMenu.Font = New System.Drawing.Font("Tahoma", 9.0!)
            Me.ContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
            Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirstMenuItem, Me.SecondMenuItem, Me.FirstSeparator, Me.ThirdMenuItem, Me.FourthMenuItem, Me.FifthMenuItem, Me.SecondSeparator, Me.SixthMenuItem})
            Me.ContextMenu.Name = "ContextMenuStrip87"
            Me.ContextMenu.ShowImageMargin = False
            Me.ContextMenu.Size = New System.Drawing.Size(139, 148)
            '
            'FirstMenuItem
            '
            Me.FirstMenuItem.Name = "rightClickUndo_Definition"
            Me.FirstMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
            Me.FirstMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.FirstMenuItem.Text = "&Undo"
            '
            'SecondMenuItem
            '
            Me.SecondMenuItem.Name = "rightClickRedo_Definition"
            Me.SecondMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
            Me.SecondMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.SecondMenuItem.Text = "&Redo"
            '
            'FirstSeparator
            '
            Me.FirstSeparator.Name = "rightClickSeparator1_Definition"
            Me.FirstSeparator.Size = New System.Drawing.Size(135, 6)
            '
            'ThirdMenuItem
            '
            Me.ThirdMenuItem.Name = "rightClickCut_Definition"
            Me.ThirdMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
            Me.ThirdMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.ThirdMenuItem.Text = "C&ut"
            '
            'FourthMenuItem
            '
            Me.FourthMenuItem.Name = "rightClickCopy_Definition"
            Me.FourthMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
            Me.FourthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.FourthMenuItem.Text = "&Copy"
            '
            'FifthMenuItem
            '
            Me.FifthMenuItem.Name = "rightClickPaste_Definition"
            Me.FifthMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
            Me.FifthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.FifthMenuItem.Text = "&Paste"
            '
            'SecondSeparator
            '
            Me.SecondSeparator.Name = "rightClickSeparator2_Definition"
            Me.SecondSeparator.Size = New System.Drawing.Size(135, 6)
            '
            'SixthMenuItem
            '
            Me.SixthMenuItem.Name = "rightClickHelp"
            Me.SixthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.SixthMenuItem.Text = "Help"
            '
            'SheetView
            '
            Me.SheetView.Reset()
            Me.SheetView.SheetName = "Sheet1"
            Me.SheetView.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
            Me.SheetView.ColumnCount = 2
            Me.SheetView.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
            Me.SheetView.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefault"
            Me.SheetView.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
            Me.SheetView.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.DefaultStyle.Parent = "DataAreaDefault"
            Me.SheetView.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
            Me.SheetView.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
            Me.SheetView.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.GrayAreaBackColor = System.Drawing.Color.Gray
            Me.SheetView.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
            Me.SheetView.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SheetView.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SheetView.SheetCornerStyle.Parent = "CornerDefault"
            Me.SheetView.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SheetView.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
            '
            'Label
            '
            Me.Label.AutoSize = True
            Me.Label.Location = New System.Drawing.Point(-3, 8)
            Me.Label.Margin = New System.Windows.Forms.Padding(5)
            Me.Label.Name = "LabelNC3"
            Me.Label.Size = New System.Drawing.Size(74, 16)
            Me.Label.TabIndex = 72
            Me.Label.Text = "Name"
            '
            'ComboBox
            '
            Me.ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.ComboBox.Location = New System.Drawing.Point(0, 27)
            Me.ComboBox.Margin = New System.Windows.Forms.Padding(5)
            Me.ComboBox.Name = "cmbInputColumn"
            Me.ComboBox.Size = New System.Drawing.Size(297, 24)
            Me.ComboBox.TabIndex = 41
            '
            'DataNoneNumPanel
            '
            Me.DataNoneNumPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.DataNoneNumPanel.Controls.Add(Me.NoneNumLabel)
            Me.DataNoneNumPanel.Controls.Add(Me.DataNumLabel)
            Me.DataNoneNumPanel.Location = New System.Drawing.Point(675, 0)
            Me.DataNoneNumPanel.Name = "PanelNC91"
            Me.DataNoneNumPanel.Size = New System.Drawing.Size(366, 226)
            Me.DataNoneNumPanel.TabIndex = 83
            '
            'NoneNumLabel
            '
            Me.NoneNumLabel.AutoSize = True
            Me.NoneNumLabel.Location = New System.Drawing.Point(-3, 172)
            Me.NoneNumLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.NoneNumLabel.MaximumSize = New System.Drawing.Size(366, 0)
            Me.NoneNumLabel.Name = "LabelNC4_ShowValues"
            Me.NoneNumLabel.Size = New System.Drawing.Size(319, 32)
            Me.NoneNumLabel.TabIndex = 72
            Me.NoneNumLabel.Text = "(These format results are shared with the data viewer, the data filter, and the d" & _
                "ata cleaner.)"
            '
            'DataNumLabel
            '
            Me.DataNumLabel.AutoSize = True
            Me.DataNumLabel.Location = New System.Drawing.Point(-3, 29)
            Me.DataNumLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.DataNumLabel.MaximumSize = New System.Drawing.Size(366, 0)
            Me.DataNumLabel.Name = "LabelNC5_FormatExample"
            Me.DataNumLabel.Size = New System.Drawing.Size(362, 112)
            Me.DataNumLabel.TabIndex = 71
            Me.DataNumLabel.Text = resources.GetString("LabelNC5_FormatExample.Text")
            '
            'SettingsPanel
            '
            Me.SettingsPanel.Controls.Add(Me.FooterPanel)
            Me.SettingsPanel.Controls.Add(Me.GroupPanel)
            Me.SettingsPanel.Controls.Add(Me.MainPanel)
            Me.SettingsPanel.Controls.Add(Me.SecondaryPanel)
            Me.SettingsPanel.Location = New System.Drawing.Point(168, 0)
            Me.SettingsPanel.Name = "PanelNC_ShowValues"
            Me.SettingsPanel.Size = New System.Drawing.Size(415, 289)
            Me.SettingsPanel.TabIndex = 75
            '
            'GroupPanel
            '
            Me.GroupPanel.AutoSize = True
            Me.GroupPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.GroupPanel.Controls.Add(Me.RoundCheckBox)
            Me.GroupPanel.Controls.Add(Me.NegativeCheckBox)
            Me.GroupPanel.Controls.Add(Me.ZeroCheckBox)
            Me.GroupPanel.Controls.Add(Me.DecimalCheckBox)
            Me.GroupPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.GroupPanel.Location = New System.Drawing.Point(0, 110)
            Me.GroupPanel.Name = "PanelNC_FormatExample"
            Me.GroupPanel.Size = New System.Drawing.Size(415, 64)
            Me.GroupPanel.TabIndex = 4
            '
            'RoundCheckBox
            '
            Me.RoundCheckBox.AutoSize = True
            Me.RoundCheckBox.Location = New System.Drawing.Point(209, 31)
            Me.RoundCheckBox.Margin = New System.Windows.Forms.Padding(5)
            Me.RoundCheckBox.Name = "CheckBoxNC_ShowDataSeparately"
            Me.RoundCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 3, 5)
            Me.RoundCheckBox.Size = New System.Drawing.Size(165, 28)
            Me.RoundCheckBox.TabIndex = 4
            Me.RoundCheckBox.Text = "Show Data Separately"
            Me.RoundCheckBox.UseVisualStyleBackColor = True
            '
            'BottomPanel
            '
            Me.BottomPanel.AutoSize = True
            Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.BottomPanel.Controls.Add(Me.TitleLabel)
            Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.BottomPanel.Location = New System.Drawing.Point(0, 0)
            Me.BottomPanel.Name = "PanelNC10"
            Me.BottomPanel.Size = New System.Drawing.Size(1088, 52)
            Me.BottomPanel.TabIndex = 1
            '
            'TitleLabel
            '
            Me.TitleLabel.AutoSize = True
            Me.TitleLabel.Location = New System.Drawing.Point(-3, 0)
            Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 20)
            Me.TitleLabel.MaximumSize = New System.Drawing.Size(500, 0)
            Me.TitleLabel.Name = "LabelNC6_Validation"
            Me.TitleLabel.Size = New System.Drawing.Size(481, 32)
            Me.TitleLabel.TabIndex = 66
            Me.TitleLabel.Text = "Select a number format from the list, or change the current format and save it " & _
                "under a new name."
            '
            'SecondTab
            '
            Me.SecondTab.Controls.Add(Me.ResultsPanel)
            Me.SecondTab.Location = New System.Drawing.Point(4, 25)
            Me.SecondTab.Name = "tabPageResults"
            Me.SecondTab.Padding = New System.Windows.Forms.Padding(10)
            Me.SecondTab.Size = New System.Drawing.Size(1108, 896)
            Me.SecondTab.TabIndex = 1
            Me.SecondTab.Text = "Results"
            Me.SecondTab.UseVisualStyleBackColor = True
            '
            'ResultsPanel
            '
            Me.ResultsPanel.Controls.Add(Me.DetailPanel)
            Me.ResultsPanel.Controls.Add(Me.OutputPanel)
            Me.ResultsPanel.Controls.Add(Me.HeadingUnderline)
            Me.ResultsPanel.Controls.Add(Me.ResultsFooterPanel)
            Me.ResultsPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ResultsPanel.Location = New System.Drawing.Point(10, 10)
            Me.ResultsPanel.Name = "PanelNC9"
            Me.ResultsPanel.Size = New System.Drawing.Size(1088, 876)
            Me.ResultsPanel.TabIndex = 82
            '
            'DetailPanel
            '
            Me.DetailPanel.AutoSize = True
            Me.DetailPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.DetailPanel.Controls.Add(Me.DateInfo3Label)
            Me.DetailPanel.Controls.Add(Me.DateInfo2Label)
            Me.DetailPanel.Controls.Add(Me.HeadingLine)
            Me.DetailPanel.Controls.Add(Me.ResultsCaptionLabel)
            Me.DetailPanel.Controls.Add(Me.HintLabel)
            Me.DetailPanel.Controls.Add(Me.ValueLabel)
            Me.DetailPanel.Controls.Add(Me.ResultsUnitLabel)
            Me.DetailPanel.Controls.Add(Me.ResultsErrorLabel)
            Me.DetailPanel.Controls.Add(Me.SymbolLabel)
            Me.DetailPanel.Controls.Add(Me.ResultsPrefixLabel)
            Me.DetailPanel.Controls.Add(Me.ResultsSuffixLabel)
            Me.DetailPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.DetailPanel.Location = New System.Drawing.Point(0, 305)
            Me.DetailPanel.Name = "PanelNC12"
            Me.DetailPanel.Padding = New System.Windows.Forms.Padding(8)
            Me.DetailPanel.Size = New System.Drawing.Size(1088, 185)
            Me.DetailPanel.TabIndex = 82
            '
            'DateInfo3Label
            '
            Me.DateInfo3Label.AutoSize = True
            Me.DateInfo3Label.Location = New System.Drawing.Point(13, 93)
            Me.DateInfo3Label.Name = "LabelNC18"
            Me.DateInfo3Label.Size = New System.Drawing.Size(41, 16)
            Me.DateInfo3Label.TabIndex = 86
            Me.DateInfo3Label.Text = "Col"
            '
            'DateInfo2Label
            '
            Me.DateInfo2Label.AutoSize = True
            Me.DateInfo2Label.Location = New System.Drawing.Point(13, 67)
            Me.DateInfo2Label.Name = "LabelNC19"
            Me.DateInfo2Label.Size = New System.Drawing.Size(41, 16)
            Me.DateInfo2Label.TabIndex = 85
            Me.DateInfo2Label.Text = "Alias:"
            '
            'HeadingLine
            '
            Me.HeadingLine.Dock = System.Windows.Forms.DockStyle.Top
            Me.HeadingLine.LabelText = "Groups"
            Me.HeadingLine.Location = New System.Drawing.Point(8, 8)
            Me.HeadingLine.Name = "HeadingLine4"
            Me.HeadingLine.Size = New System.Drawing.Size(1072, 16)
            Me.HeadingLine.TabIndex = 78
            '
            'ResultsCaptionLabel
            '
            Me.ResultsCaptionLabel.AutoSize = True
            Me.ResultsCaptionLabel.Location = New System.Drawing.Point(94, 41)
            Me.ResultsCaptionLabel.Name = "LabelNC20_ResultsOrganization"
            Me.ResultsCaptionLabel.Size = New System.Drawing.Size(34, 16)
            Me.ResultsCaptionLabel.TabIndex = 67
            Me.ResultsCaptionLabel.Text = "Orig"
            '
            'HintLabel
            '
            Me.HintLabel.AutoSize = True
            Me.HintLabel.Location = New System.Drawing.Point(243, 41)
            Me.HintLabel.Name = "LabelNC21_ResultsLayout"
            Me.HintLabel.Size = New System.Drawing.Size(32, 16)
            Me.HintLabel.TabIndex = 65
            Me.HintLabel.Text = "Data"
            '
            'ValueLabel
            '
            Me.ValueLabel.AutoSize = True
            Me.ValueLabel.Location = New System.Drawing.Point(144, 156)
            Me.ValueLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ValueLabel.Name = "LabelNC_SymbolicName"
            Me.ValueLabel.Size = New System.Drawing.Size(72, 16)
            Me.ValueLabel.TabIndex = 80
            Me.ValueLabel.Text = "(Low,High]"
            '
            'ResultsUnitLabel
            '
            Me.ResultsUnitLabel.AutoSize = True
            Me.ResultsUnitLabel.Location = New System.Drawing.Point(13, 136)
            Me.ResultsUnitLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ResultsUnitLabel.Name = "ResultsUnitLabel"
            Me.ResultsUnitLabel.Size = New System.Drawing.Size(121, 16)
            Me.ResultsUnitLabel.TabIndex = 65
            Me.ResultsUnitLabel.Text = "Format Variable Cols"
            '
            'ResultsErrorLabel
            '
            Me.ResultsErrorLabel.AutoSize = True
            Me.ResultsErrorLabel.Location = New System.Drawing.Point(144, 136)
            Me.ResultsErrorLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ResultsErrorLabel.Name = "LabelNC_FormatName"
            Me.ResultsErrorLabel.Size = New System.Drawing.Size(78, 16)
            Me.ResultsErrorLabel.TabIndex = 76
            Me.ResultsErrorLabel.Text = "Format Type"
            '
            'SymbolLabel
            '
            Me.SymbolLabel.AutoSize = True
            Me.SymbolLabel.Location = New System.Drawing.Point(13, 41)
            Me.SymbolLabel.Name = "SymbolLabel"
            Me.SymbolLabel.Size = New System.Drawing.Size(75, 16)
            Me.SymbolLabel.TabIndex = 68
            Me.SymbolLabel.Text = "Symbol"
            '
            'ResultsPrefixLabel
            '
            Me.ResultsPrefixLabel.AutoSize = True
            Me.ResultsPrefixLabel.Location = New System.Drawing.Point(13, 156)
            Me.ResultsPrefixLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ResultsPrefixLabel.Name = "LabelNC_AliasName"
            Me.ResultsPrefixLabel.Size = New System.Drawing.Size(115, 16)
            Me.ResultsPrefixLabel.TabIndex = 79
            Me.ResultsPrefixLabel.Text = "Format Variable Rows"
            '
            'ResultsSuffixLabel
            '
            Me.ResultsSuffixLabel.AutoSize = True
            Me.ResultsSuffixLabel.Location = New System.Drawing.Point(281, 41)
            Me.ResultsSuffixLabel.Name = "LabelNC22_ResultsFormat"
            Me.ResultsSuffixLabel.Size = New System.Drawing.Size(97, 16)
            Me.ResultsSuffixLabel.TabIndex = 63
            Me.ResultsSuffixLabel.Text = "Data"
            '
            'OutputPanel
            '
            Me.OutputPanel.Controls.Add(Me.Panel)
            Me.OutputPanel.Controls.Add(Me.DataNoneDatePanel)
            Me.OutputPanel.Controls.Add(Me.SeparatorLabel)
            Me.OutputPanel.Controls.Add(Me.PrecisionListBox)
            Me.OutputPanel.Controls.Add(Me.FormatPanel)
            Me.OutputPanel.Controls.Add(Me.InputPanel)
            Me.OutputPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.OutputPanel.Location = New System.Drawing.Point(0, 73)
            Me.OutputPanel.Name = "OutputPanel"
            Me.OutputPanel.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
            Me.OutputPanel.Size = New System.Drawing.Size(1088, 232)
            Me.OutputPanel.TabIndex = 81
            '
            'Panel
            '
            Me.Panel.AutoSize = True
            Me.Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.Panel.Controls.Add(Me.PresetListsDateButton)
            Me.Panel.Controls.Add(Me.SecondButton)
            Me.Panel.Controls.Add(Me.SecondBorderPanel)
            Me.Panel.Controls.Add(Me.SecondLabel)
            Me.Panel.Controls.Add(Me.SecondComboBox)
            Me.Panel.Location = New System.Drawing.Point(700, 4)
            Me.Panel.Name = "PanelNC_Results"
            Me.Panel.Padding = New System.Windows.Forms.Padding(22, 0, 3, 0)
            Me.Panel.Size = New System.Drawing.Size(366, 226)
            Me.Panel.TabIndex = 83
            '
            'SecondBorderPanel
            '
            Me.SecondBorderPanel.Controls.Add(Me.SecondSpread)
            Me.SecondBorderPanel.Dock = System.Windows.Forms.DockStyle.None
            Me.SecondBorderPanel.Location = New System.Drawing.Point(0, 53)
            Me.SecondBorderPanel.Name = "PanelBlueBorder4_Design_Example"
            Me.SecondBorderPanel.Padding = New System.Windows.Forms.Padding(1)
            Me.SecondBorderPanel.Size = New System.Drawing.Size(359, 170)
            Me.SecondBorderPanel.TabIndex = 2
            '
            'SecondSpread
            '
            Me.SecondSpread.AccessibleDescription = ""
            Me.SecondSpread.AllowUserZoom = False
            Me.SecondSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.SecondSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.SecondSpread.ContextMenuStrip = Me.SecondContextMenu
            Me.SecondSpread.Dock = System.Windows.Forms.DockStyle.Fill
            Me.SecondSpread.Location = New System.Drawing.Point(1, 1)
            Me.SecondSpread.Name = "FPSpread_Results"
            Me.SecondSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.SecondSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SecondSheetView})
            Me.SecondSpread.Size = New System.Drawing.Size(357, 168)
            Me.SecondSpread.TabIndex = 2
            '
            'SecondContextMenu
            '
            Me.SecondContextMenu.Font = New System.Drawing.Font("Tahoma", 9.0!)
            Me.SecondContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
            Me.SecondContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeventhMenuItem, Me.EighthMenuItem, Me.ThirdSeparator, Me.NinthMenuItem, Me.TenthMenuItem, Me.EleventhMenuItem, Me.FourthSeparator, Me.TwelfthMenuItem})
            Me.SecondContextMenu.Name = "ContextMenuStrip87"
            Me.SecondContextMenu.ShowImageMargin = False
            Me.SecondContextMenu.Size = New System.Drawing.Size(139, 148)
            '
            'SeventhMenuItem
            '
            Me.SeventhMenuItem.Name = "rightClickUndo_Results"
            Me.SeventhMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
            Me.SeventhMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.SeventhMenuItem.Text = "&Undo"
            '
            'EighthMenuItem
            '
            Me.EighthMenuItem.Name = "rightClickRedo_Results"
            Me.EighthMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
            Me.EighthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.EighthMenuItem.Text = "&Redo"
            '
            'ThirdSeparator
            '
            Me.ThirdSeparator.Name = "rightClickSeparator1T"
            Me.ThirdSeparator.Size = New System.Drawing.Size(135, 6)
            '
            'NinthMenuItem
            '
            Me.NinthMenuItem.Name = "rightClickCutT"
            Me.NinthMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
            Me.NinthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.NinthMenuItem.Text = "C&ut"
            '
            'TenthMenuItem
            '
            Me.TenthMenuItem.Name = "rightClickCopyT"
            Me.TenthMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
            Me.TenthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.TenthMenuItem.Text = "&Copy"
            '
            'EleventhMenuItem
            '
            Me.EleventhMenuItem.Name = "rightClickPasteT"
            Me.EleventhMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
            Me.EleventhMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.EleventhMenuItem.Text = "&Paste"
            '
            'FourthSeparator
            '
            Me.FourthSeparator.Name = "rightClickSeparator2T"
            Me.FourthSeparator.Size = New System.Drawing.Size(135, 6)
            '
            'TwelfthMenuItem
            '
            Me.TwelfthMenuItem.Name = "rightClickHelpT"
            Me.TwelfthMenuItem.Size = New System.Drawing.Size(138, 22)
            Me.TwelfthMenuItem.Text = "Help"
            '
            'SecondSheetView
            '
            Me.SecondSheetView.Reset()
            Me.SecondSheetView.SheetName = "Sheet1"
            Me.SecondSheetView.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
            Me.SecondSheetView.ColumnCount = 2
            Me.SecondSheetView.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
            Me.SecondSheetView.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefault"
            Me.SecondSheetView.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
            Me.SecondSheetView.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.DefaultStyle.Parent = "DataAreaDefault"
            Me.SecondSheetView.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
            Me.SecondSheetView.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
            Me.SecondSheetView.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.GrayAreaBackColor = System.Drawing.Color.Gray
            Me.SecondSheetView.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
            Me.SecondSheetView.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
            Me.SecondSheetView.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
            Me.SecondSheetView.SheetCornerStyle.Parent = "CornerDefault"
            Me.SecondSheetView.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
            Me.SecondSheetView.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
            '
            'SecondLabel
            '
            Me.SecondLabel.AutoSize = True
            Me.SecondLabel.Location = New System.Drawing.Point(-3, 8)
            Me.SecondLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.SecondLabel.Name = "SecondLabel"
            Me.SecondLabel.Size = New System.Drawing.Size(41, 16)
            Me.SecondLabel.TabIndex = 72
            Me.SecondLabel.Text = "Name"
            '
            'SecondComboBox
            '
            Me.SecondComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.SecondComboBox.Location = New System.Drawing.Point(0, 27)
            Me.SecondComboBox.Margin = New System.Windows.Forms.Padding(5)
            Me.SecondComboBox.Name = "cmbResultColumn"
            Me.SecondComboBox.Size = New System.Drawing.Size(297, 24)
            Me.SecondComboBox.TabIndex = 41
            '
            'DataNoneDatePanel
            '
            Me.DataNoneDatePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.DataNoneDatePanel.Controls.Add(Me.NoneDateLabel)
            Me.DataNoneDatePanel.Controls.Add(Me.DataDateLabel)
            Me.DataNoneDatePanel.Location = New System.Drawing.Point(541, 3)
            Me.DataNoneDatePanel.Name = "PanelNC11"
            Me.DataNoneDatePanel.Size = New System.Drawing.Size(366, 226)
            Me.DataNoneDatePanel.TabIndex = 84
            '
            'NoneDateLabel
            '
            Me.NoneDateLabel.AutoSize = True
            Me.NoneDateLabel.Location = New System.Drawing.Point(-3, 172)
            Me.NoneDateLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.NoneDateLabel.MaximumSize = New System.Drawing.Size(366, 0)
            Me.NoneDateLabel.Name = "HeadingUnderline2_ShowValues"
            Me.NoneDateLabel.Size = New System.Drawing.Size(319, 32)
            Me.NoneDateLabel.TabIndex = 72
            Me.NoneDateLabel.Text = "(These format results are shared with the data viewer, the data filter, and the d" & _
                "ata cleaner.)"
            '
            'DataDateLabel
            '
            Me.DataDateLabel.AutoSize = True
            Me.DataDateLabel.Location = New System.Drawing.Point(-3, 29)
            Me.DataDateLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.DataDateLabel.MaximumSize = New System.Drawing.Size(366, 0)
            Me.DataDateLabel.Name = "HeadingUnderline3_FormatExample"
            Me.DataDateLabel.Size = New System.Drawing.Size(357, 112)
            Me.DataDateLabel.TabIndex = 71
            Me.DataDateLabel.Text = resources.GetString("HeadingUnderline3_FormatExample.Text")
            '
            'SeparatorLabel
            '
            Me.SeparatorLabel.AutoSize = True
            Me.SeparatorLabel.Location = New System.Drawing.Point(5, 8)
            Me.SeparatorLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.SeparatorLabel.Name = "LabelNC46"
            Me.SeparatorLabel.Size = New System.Drawing.Size(86, 16)
            Me.SeparatorLabel.TabIndex = 37
            Me.SeparatorLabel.Text = "Current Format"
            '
            'PrecisionListBox
            '
            Me.PrecisionListBox.FormattingEnabled = True
            Me.PrecisionListBox.ItemHeight = 16
            Me.PrecisionListBox.Location = New System.Drawing.Point(8, 27)
            Me.PrecisionListBox.Margin = New System.Windows.Forms.Padding(0, 0, 0, 20)
            Me.PrecisionListBox.Name = "PrecisionListBox"
            Me.PrecisionListBox.Size = New System.Drawing.Size(149, 196)
            Me.PrecisionListBox.TabIndex = 1
            '
            'FormatPanel
            '
            Me.FormatPanel.AutoSize = True
            Me.FormatPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.FormatPanel.Controls.Add(Me.AmountTextBox)
            Me.FormatPanel.Controls.Add(Me.RoundingLabel)
            Me.FormatPanel.Controls.Add(Me.UnitListBox)
            Me.FormatPanel.Location = New System.Drawing.Point(388, 0)
            Me.FormatPanel.Name = "PanelNC_ResultsShowValues"
            Me.FormatPanel.Size = New System.Drawing.Size(364, 221)
            Me.FormatPanel.TabIndex = 3
            '
            'AmountTextBox
            '
            Me.AmountTextBox.Location = New System.Drawing.Point(0, 27)
            Me.AmountTextBox.Margin = New System.Windows.Forms.Padding(5)
            Me.AmountTextBox.Name = "AmountTextBox"
            Me.AmountTextBox.Size = New System.Drawing.Size(359, 24)
            Me.AmountTextBox.TabIndex = 1
            '
            'RoundingLabel
            '
            Me.RoundingLabel.AutoSize = True
            Me.RoundingLabel.Location = New System.Drawing.Point(-3, 8)
            Me.RoundingLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.RoundingLabel.Name = "RoundingLabel"
            Me.RoundingLabel.Size = New System.Drawing.Size(41, 16)
            Me.RoundingLabel.TabIndex = 73
            Me.RoundingLabel.Text = "Name"
            '
            'UnitListBox
            '
            Me.UnitListBox.FormattingEnabled = True
            Me.UnitListBox.ItemHeight = 16
            Me.UnitListBox.Location = New System.Drawing.Point(0, 52)
            Me.UnitListBox.Margin = New System.Windows.Forms.Padding(5)
            Me.UnitListBox.Name = "UnitListBox"
            Me.UnitListBox.Size = New System.Drawing.Size(359, 164)
            Me.UnitListBox.TabIndex = 2
            '
            'InputPanel
            '
            Me.InputPanel.AutoSize = True
            Me.InputPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.InputPanel.Controls.Add(Me.ResultsSampleLabel)
            Me.InputPanel.Controls.Add(Me.ResultsExampleLabel)
            Me.InputPanel.Controls.Add(Me.HistoryListView)
            Me.InputPanel.Location = New System.Drawing.Point(168, 0)
            Me.InputPanel.Name = "InputPanel"
            Me.InputPanel.Size = New System.Drawing.Size(369, 231)
            Me.InputPanel.TabIndex = 2
            '
            'ResultsSampleLabel
            '
            Me.ResultsSampleLabel.AutoSize = True
            Me.ResultsSampleLabel.Location = New System.Drawing.Point(-3, 194)
            Me.ResultsSampleLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ResultsSampleLabel.MaximumSize = New System.Drawing.Size(370, 0)
            Me.ResultsSampleLabel.Name = "ResultsSampleLabel"
            Me.ResultsSampleLabel.Size = New System.Drawing.Size(367, 32)
            Me.ResultsSampleLabel.TabIndex = 75
            Me.ResultsSampleLabel.Text = "(Select a name in the list to show its format.)"
            '
            'ResultsExampleLabel
            '
            Me.ResultsExampleLabel.AutoSize = True
            Me.ResultsExampleLabel.Location = New System.Drawing.Point(-3, 8)
            Me.ResultsExampleLabel.Margin = New System.Windows.Forms.Padding(5)
            Me.ResultsExampleLabel.Name = "ResultsExampleLabel"
            Me.ResultsExampleLabel.Size = New System.Drawing.Size(41, 16)
            Me.ResultsExampleLabel.TabIndex = 71
            Me.ResultsExampleLabel.Text = "Name"
            '
            'HistoryListView
            '
            Me.HistoryListView.Font = New System.Drawing.Font("Courier New", 8.0!)
            Me.HistoryListView.FullRowSelect = True
            Me.HistoryListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            Me.HistoryListView.HideSelection = False
            Me.HistoryListView.Location = New System.Drawing.Point(0, 27)
            Me.HistoryListView.MultiSelect = False
            Me.HistoryListView.Name = "HistoryListView"
            Me.HistoryListView.Size = New System.Drawing.Size(359, 164)
            Me.HistoryListView.TabIndex = 83
            Me.HistoryListView.UseCompatibleStateImageBehavior = False
            Me.HistoryListView.View = System.Windows.Forms.View.Details
            '
            'HeadingUnderline
            '
            Me.HeadingUnderline.Dock = System.Windows.Forms.DockStyle.Top
            Me.HeadingUnderline.LabelText = "Results Layout"
            Me.HeadingUnderline.Location = New System.Drawing.Point(0, 52)
            Me.HeadingUnderline.Name = "HeadingUnderline"
            Me.HeadingUnderline.Size = New System.Drawing.Size(1088, 21)
            Me.HeadingUnderline.TabIndex = 77
            '
            'ResultsFooterPanel
            '
            Me.ResultsFooterPanel.AutoSize = True
            Me.ResultsFooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.ResultsFooterPanel.Controls.Add(Me.ResultsNoteLabel)
            Me.ResultsFooterPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.ResultsFooterPanel.Location = New System.Drawing.Point(0, 0)
            Me.ResultsFooterPanel.Name = "PanelNC18"
            Me.ResultsFooterPanel.Size = New System.Drawing.Size(1088, 52)
            Me.ResultsFooterPanel.TabIndex = 78
            '
            'ResultsNoteLabel
            '
            Me.ResultsNoteLabel.AutoSize = True
            Me.ResultsNoteLabel.Location = New System.Drawing.Point(-3, 0)
            Me.ResultsNoteLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 20)
            Me.ResultsNoteLabel.MaximumSize = New System.Drawing.Size(500, 0)
            Me.ResultsNoteLabel.Name = "HeadingUnderline_ResultsLabel"
            Me.ResultsNoteLabel.Size = New System.Drawing.Size(481, 32)
            Me.ResultsNoteLabel.TabIndex = 66
            Me.ResultsNoteLabel.Text = "The following variables may be grouped. If a grouping variable is specified, a se" & _
                "parate result will be calculated for each unique value of that variable (o" & _
                "ften the subject/treatment/experiment)."
            '
            'NumberFormatFrm
            '
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            Me.BackColor = System.Drawing.Color.WhiteSmoke
            Me.ClientSize = New System.Drawing.Size(1148, 997)
            Me.Controls.Add(Me.BlueBorderPanel)
            Me.Controls.Add(Me.ButtonPanel)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "NumberFormatFrm"
            Me.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Number Format Manager"
            Me.RightPanel.ResumeLayout(False)
            Me.RightPanel.PerformLayout()
            Me.LeftPanel.ResumeLayout(False)
            Me.LeftPanel.PerformLayout()
            Me.MainPanel.ResumeLayout(False)
            Me.MainPanel.PerformLayout()
            Me.SecondaryPanel.ResumeLayout(False)
            Me.SecondaryPanel.PerformLayout()
            CType(Me.DecimalSpinBox, System.ComponentModel.ISupportInitialize).EndInit()
            Me.FooterPanel.ResumeLayout(False)
            Me.FooterPanel.PerformLayout()
            Me.ButtonPanel.ResumeLayout(False)
            Me.BlueBorderPanel.ResumeLayout(False)
            Me.ContentPanel.ResumeLayout(False)
            Me.MainTabs.ResumeLayout(False)
            Me.FirstTab.ResumeLayout(False)
            Me.SidePanel.ResumeLayout(False)
            Me.SidePanel.PerformLayout()
            Me.TopPanel.ResumeLayout(False)
            Me.TopPanel.PerformLayout()
            Me.NotePanel.ResumeLayout(False)
            Me.NotePanel.PerformLayout()
            Me.CommandPanel.ResumeLayout(False)
            Me.CommandPanel.PerformLayout()
            Me.BorderPanel.ResumeLayout(False)
            CType(Me.Spread, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenu.ResumeLayout(False)
            CType(Me.SheetView, System.ComponentModel.ISupportInitialize).EndInit()
            Me.DataNoneNumPanel.ResumeLayout(False)
            Me.DataNoneNumPanel.PerformLayout()
            Me.SettingsPanel.ResumeLayout(False)
            Me.SettingsPanel.PerformLayout()
            Me.GroupPanel.ResumeLayout(False)
            Me.GroupPanel.PerformLayout()
            Me.BottomPanel.ResumeLayout(False)
            Me.BottomPanel.PerformLayout()
            Me.SecondTab.ResumeLayout(False)
            Me.ResultsPanel.ResumeLayout(False)
            Me.ResultsPanel.PerformLayout()
            Me.DetailPanel.ResumeLayout(False)
            Me.DetailPanel.PerformLayout()
            Me.OutputPanel.ResumeLayout(False)
            Me.OutputPanel.PerformLayout()
            Me.Panel.ResumeLayout(False)
            Me.Panel.PerformLayout()
            Me.SecondBorderPanel.ResumeLayout(False)
            CType(Me.SecondSpread, System.ComponentModel.ISupportInitialize).EndInit()
            Me.SecondContextMenu.ResumeLayout(False)
            CType(Me.SecondSheetView, System.ComponentModel.ISupportInitialize).EndInit()
            Me.DataNoneDatePanel.ResumeLayout(False)
            Me.DataNoneDatePanel.PerformLayout()
            Me.FormatPanel.ResumeLayout(False)
            Me.FormatPanel.PerformLayout()
            Me.InputPanel.ResumeLayout(False)
            Me.InputPanel.PerformLayout()
            Me.ResultsFooterPanel.ResumeLayout(False)
            Me.ResultsFooterPanel.PerformLayout()
        '
        '_panelDataNoneNum
        '
        Me._panelDataNoneNum.Name = "_panelDataNoneNum"
        Me.Controls.Add(Me._panelDataNoneNum)
        '
        '_labelDataNum
        '
        Me._labelDataNum.Name = "_labelDataNum"
        Me.Controls.Add(Me._labelDataNum)
        '
        '_labelNoneNum
        '
        Me._labelNoneNum.Name = "_labelNoneNum"
        Me.Controls.Add(Me._labelNoneNum)
        '
        '_panelDataNoneDate
        '
        Me._panelDataNoneDate.Name = "_panelDataNoneDate"
        Me.Controls.Add(Me._panelDataNoneDate)
        '
        '_labelNoneDate
        '
        Me._labelNoneDate.Name = "_labelNoneDate"
        Me.Controls.Add(Me._labelNoneDate)
        '
        '_labelDataDate
        '
        Me._labelDataDate.Name = "_labelDataDate"
        Me.Controls.Add(Me._labelDataDate)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents ErrorLabel As RenlevoControls.LabelNC
        Friend WithEvents TitleLine As RenlevoControls.HeadingLine
        Friend WithEvents StatusLabel As RenlevoControls.LabelNC
        Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
        Friend WithEvents HelpLabel As RenlevoControls.LabelNC
        Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
        Friend WithEvents RightPanel As RenlevoControls.PanelNC
        Friend WithEvents DecimalsTextBox As RenlevoControls.TextBoxNC
        Friend WithEvents GroupLabel As RenlevoControls.LabelNC
        Friend WithEvents FormatListBox As RenlevoControls.ListBoxNC
        Friend WithEvents DescriptionLabel As RenlevoControls.LabelNC
        Friend WithEvents PrefixLabel As RenlevoControls.LabelNC
        Friend WithEvents SuffixLabel As RenlevoControls.LabelNC
        Friend WithEvents NegativeCheckBox As RenlevoControls.CheckBoxNC
        Friend WithEvents ExampleLabel As RenlevoControls.LabelNC
        Friend WithEvents DecimalCheckBox As RenlevoControls.CheckBoxNC
        Friend WithEvents NoteLabel As RenlevoControls.LabelNC
        Friend WithEvents ZeroCheckBox As RenlevoControls.CheckBoxNC
        Friend WithEvents MinusLabel As RenlevoControls.LabelNC
        Friend WithEvents PositiveLabel As RenlevoControls.LabelNC
        Friend WithEvents HeaderLabel As RenlevoControls.LabelNC
        Friend WithEvents LeftPanel As RenlevoControls.PanelNC
        Friend WithEvents WarningLabel As RenlevoControls.LabelNC
        Friend WithEvents ResultListView As System.Windows.Forms.ListView
        Friend WithEvents MainPanel As RenlevoControls.PanelNC
        Friend WithEvents FixedRadioButton As RenlevoControls.RadioButtonNC
        Friend WithEvents SampleLabel As RenlevoControls.LabelNC
        Friend WithEvents ScientificRadioButton As RenlevoControls.RadioButtonNC
        Friend WithEvents SecondaryPanel As RenlevoControls.PanelNC
        Friend WithEvents DecimalSpinBox As RenlevoControls.SpinBoxNC
        Friend WithEvents PercentRadio As RenlevoControls.RadioButtonNC
        Friend WithEvents FractionRadio As RenlevoControls.RadioButtonNC
        Friend WithEvents UnitLabel As RenlevoControls.LabelNC
        Friend WithEvents SymbolListBox As RenlevoControls.ListBoxNC
        Friend WithEvents FooterPanel As RenlevoControls.PanelNC
        Friend WithEvents ThousandsCheckBox As RenlevoControls.CheckBoxNC
        Friend WithEvents PercentRadioButton As RenlevoControls.RadioButtonNC
        Friend WithEvents NegativeRadioButton As RenlevoControls.RadioButtonNC
        Friend WithEvents CurrencyComboBox As RenlevoControls.ComboBoxNC
        Friend WithEvents CurrencyLabel As RenlevoControls.LabelNC
        Friend WithEvents PreviewLabel As RenlevoControls.LabelNC
        Friend WithEvents ToolTip As RenlevoControls.ToolTipNC
        Friend WithEvents Button As RenlevoControls.ButtonNC
        Friend WithEvents DropDownButton As RenlevoControls.DropDownButton
        Friend WithEvents SecondButton As RenlevoControls.ButtonNC
        Friend WithEvents PresetListsDateButton As RenlevoControls.DropDownButton
        Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
        Friend WithEvents OkButton As RenlevoControls.ButtonNC
        Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
        Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
        Friend WithEvents ContentPanel As RenlevoControls.PanelNC
        Friend WithEvents MainTabs As RenlevoControls.TabControlNC
        Friend WithEvents FirstTab As System.Windows.Forms.TabPage
        Friend WithEvents SidePanel As RenlevoControls.PanelNC
        Friend WithEvents TopPanel As RenlevoControls.PanelNC
        Friend WithEvents SpinLabel As RenlevoControls.LabelNC
        Friend WithEvents StepLabel As RenlevoControls.LabelNC
        Friend WithEvents MinLabel As RenlevoControls.LabelNC
        Friend WithEvents MaxLabel As RenlevoControls.LabelNC
        Friend WithEvents NotePanel As RenlevoControls.PanelNC
        Friend WithEvents CommandPanel As RenlevoControls.PanelNC
        Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
        Friend WithEvents Spread As FarPoint.Win.Spread.FpSpread
        Friend Shadows WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents FirstMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SecondMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ThirdMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FourthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FifthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents SixthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SheetView As FarPoint.Win.Spread.SheetView
        Friend WithEvents Label As RenlevoControls.LabelNC
        Friend WithEvents ComboBox As RenlevoControls.ComboBoxNC
        Friend WithEvents DataNoneNumPanel As RenlevoControls.PanelNC
        Friend WithEvents NoneNumLabel As RenlevoControls.LabelNC
        Friend WithEvents DataNumLabel As RenlevoControls.LabelNC
        Friend WithEvents SettingsPanel As RenlevoControls.PanelNC
        Friend WithEvents GroupPanel As RenlevoControls.PanelNC
        Friend WithEvents RoundCheckBox As RenlevoControls.CheckBoxNC
        Friend WithEvents BottomPanel As RenlevoControls.PanelNC
        Friend WithEvents TitleLabel As RenlevoControls.LabelNC
        Friend WithEvents SecondTab As System.Windows.Forms.TabPage
        Friend WithEvents ResultsPanel As RenlevoControls.PanelNC
        Friend WithEvents DetailPanel As RenlevoControls.PanelNC
        Friend WithEvents DateInfo3Label As RenlevoControls.LabelNC
        Friend WithEvents DateInfo2Label As RenlevoControls.LabelNC
        Friend WithEvents HeadingLine As RenlevoControls.HeadingLine
        Friend WithEvents ResultsCaptionLabel As RenlevoControls.LabelNC
        Friend WithEvents HintLabel As RenlevoControls.LabelNC
        Friend WithEvents ValueLabel As RenlevoControls.LabelNC
        Friend WithEvents ResultsUnitLabel As RenlevoControls.LabelNC
        Friend WithEvents ResultsErrorLabel As RenlevoControls.LabelNC
        Friend WithEvents SymbolLabel As RenlevoControls.LabelNC
        Friend WithEvents ResultsPrefixLabel As RenlevoControls.LabelNC
        Friend WithEvents ResultsSuffixLabel As RenlevoControls.LabelNC
        Friend WithEvents OutputPanel As RenlevoControls.PanelNC
        Friend WithEvents Panel As RenlevoControls.PanelNC
        Friend WithEvents SecondBorderPanel As RenlevoControls.PanelBlueBorder
        Friend WithEvents SecondSpread As FarPoint.Win.Spread.FpSpread
        Friend WithEvents SecondContextMenu As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents SeventhMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents EighthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ThirdSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents NinthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TenthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents EleventhMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FourthSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents TwelfthMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SecondSheetView As FarPoint.Win.Spread.SheetView
        Friend WithEvents SecondLabel As RenlevoControls.LabelNC
        Friend WithEvents SecondComboBox As RenlevoControls.ComboBoxNC
        Friend WithEvents DataNoneDatePanel As RenlevoControls.PanelNC
        Friend WithEvents NoneDateLabel As RenlevoControls.LabelNC
        Friend WithEvents DataDateLabel As RenlevoControls.LabelNC
        Friend WithEvents SeparatorLabel As RenlevoControls.LabelNC
        Friend WithEvents PrecisionListBox As RenlevoControls.ListBoxNC
        Friend WithEvents FormatPanel As RenlevoControls.PanelNC
        Friend WithEvents AmountTextBox As RenlevoControls.TextBoxNC
        Friend WithEvents RoundingLabel As RenlevoControls.LabelNC
        Friend WithEvents UnitListBox As RenlevoControls.ListBoxNC
        Friend WithEvents InputPanel As RenlevoControls.PanelNC
        Friend WithEvents ResultsSampleLabel As RenlevoControls.LabelNC
        Friend WithEvents ResultsExampleLabel As RenlevoControls.LabelNC
        Friend WithEvents HistoryListView As System.Windows.Forms.ListView
        Friend WithEvents HeadingUnderline As RenlevoControls.HeadingUnderline
        Friend WithEvents ResultsFooterPanel As RenlevoControls.PanelNC
        Friend WithEvents ResultsNoteLabel As RenlevoControls.LabelNC
    End Class
End Namespace
