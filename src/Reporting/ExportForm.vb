' Lays out a fixed-size dialog of top-docked option panels above a bottom button row whose
' rightmost button returns Cancel; all visible text comes from StringTable.
Namespace Reporting
Partial Friend NotInheritable Class ExportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MissingIndicator = New RenlevoControls.ComboBoxNC()
        Me.TextBetween = New RenlevoControls.ComboBoxNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.SeventhComboBox = New RenlevoControls.ComboBoxNC()
        Me.CheckExportVarNames = New System.Windows.Forms.CheckBox()
        Me.DetailLabel = New RenlevoControls.LabelNC()
        Me.IndexComboBox = New RenlevoControls.ComboBoxNC()
        Me.IndexLabel = New RenlevoControls.LabelNC()
        Me.CategoryComboBox = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderlinePanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.FifthComboBox = New RenlevoControls.ComboBoxNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.SixthComboBox = New RenlevoControls.ComboBoxNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.FirstComboBox = New RenlevoControls.ComboBoxNC()
        Me.SecondComboBox = New RenlevoControls.ComboBoxNC()
        Me.ThirdComboBox = New RenlevoControls.ComboBoxNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.FourthComboBox = New RenlevoControls.ComboBoxNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ErrorLabel = New RenlevoControls.LabelNC()
        Me.InputTextBox = New RenlevoControls.TextBoxNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.CounterLabel = New RenlevoControls.LabelNC()
        Me.SecondaryRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TertiaryRadioButton = New RenlevoControls.RadioButtonNC()
        Me.PrimaryRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SearchTextBox = New RenlevoControls.TextBoxNC()
        Me.RbOther = New RenlevoControls.RadioButtonNC()
        Me.RbTab = New RenlevoControls.RadioButtonNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.FormBackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.TopLabelPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.FormBackPanel.Controls.Add(Me.MainPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = StringTable.ReadString(384635)
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(658, 823)
        Me.FormBackPanel.TabIndex = 0
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.TopLabelPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = StringTable.ReadString(211)
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(648, 773)
        Me.BlueBorderPanel.TabIndex = 1
        '
        'TopLabelPanel
        '
        Me.TopLabelPanel.Controls.Add(Me.FooterPanel)
        Me.TopLabelPanel.Controls.Add(Me.HeadingUnderlinePanel)
        Me.TopLabelPanel.Controls.Add(Me.SidePanel)
        Me.TopLabelPanel.Controls.Add(Me.ContentPanel)
        Me.TopLabelPanel.Controls.Add(Me.ToolbarPanel)
        Me.TopLabelPanel.Controls.Add(Me.ButtonPanel)
        Me.TopLabelPanel.LabelText = StringTable.ReadString(363527)
        Me.TopLabelPanel.Location = New System.Drawing.Point(1, 1)
        Me.TopLabelPanel.Margin = New System.Windows.Forms.Padding(8)
        Me.TopLabelPanel.Name = StringTable.ReadString(196805)
        Me.TopLabelPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.TopLabelPanel.Size = New System.Drawing.Size(646, 771)
        Me.TopLabelPanel.TabIndex = 116
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.FooterLabel)
        Me.FooterPanel.Controls.Add(Me.SeventhComboBox)
        Me.FooterPanel.Controls.Add(Me.CheckExportVarNames)
        Me.FooterPanel.Controls.Add(Me.DetailLabel)
        Me.FooterPanel.Controls.Add(Me.IndexComboBox)
        Me.FooterPanel.Controls.Add(Me.IndexLabel)
        Me.FooterPanel.Controls.Add(Me.CategoryComboBox)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(11, 605)
        Me.FooterPanel.Name = StringTable.ReadString(384676)
        Me.FooterPanel.Size = New System.Drawing.Size(624, 145)
        Me.FooterPanel.TabIndex = 6
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(5, 40)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FooterLabel.Name = StringTable.ReadString(45678)
        Me.FooterLabel.Size = New System.Drawing.Size(176, 16)
        Me.FooterLabel.TabIndex = 21
        Me.FooterLabel.Text = StringTable.ReadString(384705)
        '
        'SeventhComboBox
        '
        Me.SeventhComboBox.FormattingEnabled = True
        Me.SeventhComboBox.Items.AddRange(New Object() {StringTable.ReadString(65128), StringTable.ReadString(20647), StringTable.ReadString(93026), StringTable.ReadString(99049), StringTable.ReadString(6028), StringTable.ReadString(6104), StringTable.ReadString(18565), StringTable.ReadString(27532)})
        Me.SeventhComboBox.Location = New System.Drawing.Point(232, 105)
        Me.SeventhComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SeventhComboBox.Name = StringTable.ReadString(384764)
        Me.SeventhComboBox.Size = New System.Drawing.Size(127, 24)
        Me.SeventhComboBox.TabIndex = 4
        Me.SeventhComboBox.Text = StringTable.ReadString(65128)
        '
        'CheckExportVarNames
        '
        Me.CheckExportVarNames.AutoSize = True
        Me.CheckExportVarNames.Checked = True
        Me.CheckExportVarNames.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckExportVarNames.Location = New System.Drawing.Point(8, 6)
        Me.CheckExportVarNames.Name = StringTable.ReadString(384787)
        Me.CheckExportVarNames.Size = New System.Drawing.Size(156, 20)
        Me.CheckExportVarNames.TabIndex = 1
        Me.CheckExportVarNames.Text = StringTable.ReadString(384834)
        Me.CheckExportVarNames.UseVisualStyleBackColor = True
        '
        'DetailLabel
        '
        Me.DetailLabel.AutoSize = True
        Me.DetailLabel.Location = New System.Drawing.Point(5, 74)
        Me.DetailLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DetailLabel.Name = StringTable.ReadString(45790)
        Me.DetailLabel.Size = New System.Drawing.Size(180, 16)
        Me.DetailLabel.TabIndex = 23
        Me.DetailLabel.Text = StringTable.ReadString(384875)
        '
        'IndexComboBox
        '
        Me.IndexComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IndexComboBox.FormattingEnabled = True
        Me.IndexComboBox.Items.AddRange(New Object() {StringTable.ReadString(384934), StringTable.ReadString(382016), StringTable.ReadString(384949), StringTable.ReadString(384968), StringTable.ReadString(384975)})
        Me.IndexComboBox.Location = New System.Drawing.Point(232, 37)
        Me.IndexComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.IndexComboBox.Name = StringTable.ReadString(384984)
        Me.IndexComboBox.Size = New System.Drawing.Size(127, 24)
        Me.IndexComboBox.TabIndex = 2
        '
        'IndexLabel
        '
        Me.IndexLabel.AutoSize = True
        Me.IndexLabel.Location = New System.Drawing.Point(5, 108)
        Me.IndexLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.IndexLabel.Name = StringTable.ReadString(11189)
        Me.IndexLabel.Size = New System.Drawing.Size(189, 16)
        Me.IndexLabel.TabIndex = 25
        Me.IndexLabel.Text = StringTable.ReadString(385017)
        '
        'CategoryComboBox
        '
        Me.CategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryComboBox.FormattingEnabled = True
        Me.CategoryComboBox.Items.AddRange(New Object() {StringTable.ReadString(384934), StringTable.ReadString(385080), StringTable.ReadString(385107)})
        Me.CategoryComboBox.Location = New System.Drawing.Point(232, 71)
        Me.CategoryComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CategoryComboBox.Name = StringTable.ReadString(385134)
        Me.CategoryComboBox.Size = New System.Drawing.Size(127, 24)
        Me.CategoryComboBox.TabIndex = 3
        '
        'HeadingUnderlinePanel
        '
        Me.HeadingUnderlinePanel.BackColor = System.Drawing.Color.Transparent
        Me.HeadingUnderlinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlinePanel.LabelText = StringTable.ReadString(385157)
        Me.HeadingUnderlinePanel.Location = New System.Drawing.Point(11, 580)
        Me.HeadingUnderlinePanel.Name = StringTable.ReadString(385194)
        Me.HeadingUnderlinePanel.Size = New System.Drawing.Size(624, 25)
        Me.HeadingUnderlinePanel.TabIndex = 5
        '
        'SidePanel
        '
        Me.SidePanel.Controls.Add(Me.HintLabel)
        Me.SidePanel.Controls.Add(Me.FifthComboBox)
        Me.SidePanel.Controls.Add(Me.CaptionLabel)
        Me.SidePanel.Controls.Add(Me.SixthComboBox)
        Me.SidePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SidePanel.Location = New System.Drawing.Point(11, 495)
        Me.SidePanel.Name = StringTable.ReadString(385217)
        Me.SidePanel.Size = New System.Drawing.Size(624, 85)
        Me.SidePanel.TabIndex = 4
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(-3, 7)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.HintLabel.Name = StringTable.ReadString(45444)
        Me.HintLabel.Size = New System.Drawing.Size(162, 16)
        Me.HintLabel.TabIndex = 0
        Me.HintLabel.Text = StringTable.ReadString(385250)
        '
        'FifthComboBox
        '
        Me.FifthComboBox.FormattingEnabled = True
        Me.FifthComboBox.Items.AddRange(New Object() {StringTable.ReadString(65128), StringTable.ReadString(201744), StringTable.ReadString(290802), StringTable.ReadString(385303), StringTable.ReadString(385320)})
        Me.FifthComboBox.Location = New System.Drawing.Point(197, 38)
        Me.FifthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FifthComboBox.Name = StringTable.ReadString(385329)
        Me.FifthComboBox.Size = New System.Drawing.Size(127, 24)
        Me.FifthComboBox.TabIndex = 2
        Me.FifthComboBox.Text = StringTable.ReadString(65128)
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(-3, 41)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CaptionLabel.Name = StringTable.ReadString(45480)
        Me.CaptionLabel.Size = New System.Drawing.Size(142, 16)
        Me.CaptionLabel.TabIndex = 2
        Me.CaptionLabel.Text = StringTable.ReadString(385354)
        '
        'SixthComboBox
        '
        Me.SixthComboBox.FormattingEnabled = True
        Me.SixthComboBox.Items.AddRange(New Object() {StringTable.ReadString(28406), StringTable.ReadString(20632), StringTable.ReadString(20638), StringTable.ReadString(28409), StringTable.ReadString(20641), StringTable.ReadString(28412), StringTable.ReadString(28415), StringTable.ReadString(20644), StringTable.ReadString(93013), StringTable.ReadString(20647), StringTable.ReadString(93021), StringTable.ReadString(5938)})
        Me.SixthComboBox.Location = New System.Drawing.Point(197, 4)
        Me.SixthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SixthComboBox.Name = StringTable.ReadString(385397)
        Me.SixthComboBox.Size = New System.Drawing.Size(127, 24)
        Me.SixthComboBox.TabIndex = 1
        Me.SixthComboBox.Text = StringTable.ReadString(93021)
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.TitleLabel)
        Me.ContentPanel.Controls.Add(Me.SubtitleLabel)
        Me.ContentPanel.Controls.Add(Me.FirstComboBox)
        Me.ContentPanel.Controls.Add(Me.SecondComboBox)
        Me.ContentPanel.Controls.Add(Me.ThirdComboBox)
        Me.ContentPanel.Controls.Add(Me.NoteLabel)
        Me.ContentPanel.Controls.Add(Me.StatusLabel)
        Me.ContentPanel.Controls.Add(Me.FourthComboBox)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ContentPanel.Location = New System.Drawing.Point(11, 343)
        Me.ContentPanel.Name = StringTable.ReadString(385422)
        Me.ContentPanel.Size = New System.Drawing.Size(624, 152)
        Me.ContentPanel.TabIndex = 3
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(-3, 7)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = StringTable.ReadString(11902)
        Me.TitleLabel.Size = New System.Drawing.Size(222, 16)
        Me.TitleLabel.TabIndex = 4
        Me.TitleLabel.Text = StringTable.ReadString(385435)
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Location = New System.Drawing.Point(-3, 109)
        Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SubtitleLabel.Name = StringTable.ReadString(11573)
        Me.SubtitleLabel.Size = New System.Drawing.Size(144, 16)
        Me.SubtitleLabel.TabIndex = 10
        Me.SubtitleLabel.Text = StringTable.ReadString(385504)
        '
        'FirstComboBox
        '
        Me.FirstComboBox.FormattingEnabled = True
        Me.FirstComboBox.Items.AddRange(New Object() {StringTable.ReadString(20647), StringTable.ReadString(93016), StringTable.ReadString(93021), StringTable.ReadString(91966), StringTable.ReadString(92501), StringTable.ReadString(94097), StringTable.ReadString(93026), StringTable.ReadString(166157), StringTable.ReadString(5938)})
        Me.FirstComboBox.Location = New System.Drawing.Point(258, 38)
        Me.FirstComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstComboBox.Name = StringTable.ReadString(385555)
        Me.FirstComboBox.Size = New System.Drawing.Size(127, 24)
        Me.FirstComboBox.TabIndex = 2
        Me.FirstComboBox.Text = StringTable.ReadString(20647)
        '
        'SecondComboBox
        '
        Me.SecondComboBox.FormattingEnabled = True
        Me.SecondComboBox.Items.AddRange(New Object() {StringTable.ReadString(5922), StringTable.ReadString(28406), StringTable.ReadString(20632), StringTable.ReadString(20641), StringTable.ReadString(20647), StringTable.ReadString(93021), StringTable.ReadString(5938), StringTable.ReadString(6104), StringTable.ReadString(6155), StringTable.ReadString(6215), StringTable.ReadString(6315), StringTable.ReadString(6363), StringTable.ReadString(371963)})
        Me.SecondComboBox.Location = New System.Drawing.Point(258, 5)
        Me.SecondComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondComboBox.Name = StringTable.ReadString(385588)
        Me.SecondComboBox.Size = New System.Drawing.Size(127, 24)
        Me.SecondComboBox.TabIndex = 1
        Me.SecondComboBox.Text = StringTable.ReadString(20647)
        '
        'ThirdComboBox
        '
        Me.ThirdComboBox.FormattingEnabled = True
        Me.ThirdComboBox.Items.AddRange(New Object() {StringTable.ReadString(20647), StringTable.ReadString(93021), StringTable.ReadString(91966), StringTable.ReadString(92501), StringTable.ReadString(5938), StringTable.ReadString(6104), StringTable.ReadString(6155), StringTable.ReadString(40897)})
        Me.ThirdComboBox.Location = New System.Drawing.Point(258, 106)
        Me.ThirdComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdComboBox.Name = StringTable.ReadString(385613)
        Me.ThirdComboBox.Size = New System.Drawing.Size(127, 24)
        Me.ThirdComboBox.TabIndex = 4
        Me.ThirdComboBox.Text = StringTable.ReadString(91966)
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(-3, 75)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.NoteLabel.Name = StringTable.ReadString(14598)
        Me.NoteLabel.Size = New System.Drawing.Size(172, 16)
        Me.NoteLabel.TabIndex = 6
        Me.NoteLabel.Text = StringTable.ReadString(385646)
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(-3, 41)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusLabel.Name = StringTable.ReadString(14530)
        Me.StatusLabel.Size = New System.Drawing.Size(111, 16)
        Me.StatusLabel.TabIndex = 8
        Me.StatusLabel.Text = StringTable.ReadString(385705)
        '
        'FourthComboBox
        '
        Me.FourthComboBox.FormattingEnabled = True
        Me.FourthComboBox.Items.AddRange(New Object() {StringTable.ReadString(5922), StringTable.ReadString(28406), StringTable.ReadString(20632), StringTable.ReadString(20641), StringTable.ReadString(20647), StringTable.ReadString(93021), StringTable.ReadString(5938), StringTable.ReadString(6104), StringTable.ReadString(6155), StringTable.ReadString(6215), StringTable.ReadString(6315), StringTable.ReadString(6363), StringTable.ReadString(371963)})
        Me.FourthComboBox.Location = New System.Drawing.Point(258, 72)
        Me.FourthComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FourthComboBox.Name = StringTable.ReadString(385744)
        Me.FourthComboBox.Size = New System.Drawing.Size(127, 24)
        Me.FourthComboBox.TabIndex = 3
        Me.FourthComboBox.Text = StringTable.ReadString(20641)
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.BackColor = System.Drawing.Color.Transparent
        Me.ToolbarPanel.Controls.Add(Me.ErrorLabel)
        Me.ToolbarPanel.Controls.Add(Me.InputTextBox)
        Me.ToolbarPanel.Controls.Add(Me.ValueLabel)
        Me.ToolbarPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarPanel.Location = New System.Drawing.Point(11, 165)
        Me.ToolbarPanel.Name = StringTable.ReadString(385773)
        Me.ToolbarPanel.Size = New System.Drawing.Size(624, 178)
        Me.ToolbarPanel.TabIndex = 2
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(-3, 0)
        Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ErrorLabel.Name = StringTable.ReadString(41785)
        Me.ErrorLabel.Size = New System.Drawing.Size(318, 16)
        Me.ErrorLabel.TabIndex = 18
        Me.ErrorLabel.Text = StringTable.ReadString(385802)
        '
        'InputTextBox
        '
        Me.InputTextBox.Location = New System.Drawing.Point(0, 20)
        Me.InputTextBox.Margin = New System.Windows.Forms.Padding(5)
        Me.InputTextBox.Multiline = True
        Me.InputTextBox.Name = StringTable.ReadString(385917)
        Me.InputTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.InputTextBox.Size = New System.Drawing.Size(611, 80)
        Me.InputTextBox.TabIndex = 1
        Me.InputTextBox.Text = StringTable.ReadString(385932)
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(-3, 110)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ValueLabel.MaximumSize = New System.Drawing.Size(605, 0)
        Me.ValueLabel.MinimumSize = New System.Drawing.Size(605, 0)
        Me.ValueLabel.Name = StringTable.ReadString(385963)
        Me.ValueLabel.Size = New System.Drawing.Size(605, 16)
        Me.ValueLabel.TabIndex = 104
        Me.ValueLabel.Text = StringTable.ReadString(385998)
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.Color.Transparent
        Me.ButtonPanel.Controls.Add(Me.CounterLabel)
        Me.ButtonPanel.Controls.Add(Me.SecondaryRadioButton)
        Me.ButtonPanel.Controls.Add(Me.TertiaryRadioButton)
        Me.ButtonPanel.Controls.Add(Me.PrimaryRadioButton)
        Me.ButtonPanel.Controls.Add(Me.SearchTextBox)
        Me.ButtonPanel.Controls.Add(Me.RbOther)
        Me.ButtonPanel.Controls.Add(Me.RbTab)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonPanel.Location = New System.Drawing.Point(11, 44)
        Me.ButtonPanel.Name = StringTable.ReadString(386057)
        Me.ButtonPanel.Size = New System.Drawing.Size(624, 121)
        Me.ButtonPanel.TabIndex = 1
        '
        'CounterLabel
        '
        Me.CounterLabel.AutoSize = True
        Me.CounterLabel.Location = New System.Drawing.Point(-3, 0)
        Me.CounterLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CounterLabel.Name = StringTable.ReadString(45712)
        Me.CounterLabel.Size = New System.Drawing.Size(414, 16)
        Me.CounterLabel.TabIndex = 101
        Me.CounterLabel.Text = StringTable.ReadString(386084)
        '
        'SecondaryRadioButton
        '
        Me.SecondaryRadioButton.AutoSize = True
        Me.SecondaryRadioButton.Checked = True
        Me.SecondaryRadioButton.Location = New System.Drawing.Point(20, 26)
        Me.SecondaryRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondaryRadioButton.Name = StringTable.ReadString(386234)
        Me.SecondaryRadioButton.Size = New System.Drawing.Size(73, 20)
        Me.SecondaryRadioButton.TabIndex = 1
        Me.SecondaryRadioButton.TabStop = True
        Me.SecondaryRadioButton.Text = StringTable.ReadString(386251)
        Me.SecondaryRadioButton.UseVisualStyleBackColor = True
        '
        'TertiaryRadioButton
        '
        Me.TertiaryRadioButton.AutoSize = True
        Me.TertiaryRadioButton.Location = New System.Drawing.Point(123, 26)
        Me.TertiaryRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.TertiaryRadioButton.Name = StringTable.ReadString(386264)
        Me.TertiaryRadioButton.Size = New System.Drawing.Size(88, 20)
        Me.TertiaryRadioButton.TabIndex = 4
        Me.TertiaryRadioButton.Text = StringTable.ReadString(386289)
        Me.TertiaryRadioButton.UseVisualStyleBackColor = True
        '
        'PrimaryRadioButton
        '
        Me.PrimaryRadioButton.AutoSize = True
        Me.PrimaryRadioButton.Location = New System.Drawing.Point(20, 80)
        Me.PrimaryRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrimaryRadioButton.Name = StringTable.ReadString(386310)
        Me.PrimaryRadioButton.Size = New System.Drawing.Size(64, 20)
        Me.PrimaryRadioButton.TabIndex = 3
        Me.PrimaryRadioButton.Text = StringTable.ReadString(386327)
        Me.PrimaryRadioButton.UseVisualStyleBackColor = True
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(199, 52)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SearchTextBox.MaxLength = 1
        Me.SearchTextBox.Name = StringTable.ReadString(386340)
        Me.SearchTextBox.Size = New System.Drawing.Size(49, 24)
        Me.SearchTextBox.TabIndex = 6
        '
        'RbOther
        '
        Me.RbOther.AutoSize = True
        Me.RbOther.Location = New System.Drawing.Point(123, 53)
        Me.RbOther.Margin = New System.Windows.Forms.Padding(5)
        Me.RbOther.Name = StringTable.ReadString(386369)
        Me.RbOther.Size = New System.Drawing.Size(66, 20)
        Me.RbOther.TabIndex = 5
        Me.RbOther.Text = StringTable.ReadString(386386)
        Me.RbOther.UseVisualStyleBackColor = True
        '
        'RbTab
        '
        Me.RbTab.AutoSize = True
        Me.RbTab.Location = New System.Drawing.Point(20, 53)
        Me.RbTab.Margin = New System.Windows.Forms.Padding(5)
        Me.RbTab.Name = StringTable.ReadString(386401)
        Me.RbTab.Size = New System.Drawing.Size(51, 20)
        Me.RbTab.TabIndex = 2
        Me.RbTab.Text = StringTable.ReadString(386414)
        Me.RbTab.UseVisualStyleBackColor = True
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.PrimaryButton)
        Me.MainPanel.Controls.Add(Me.SecondaryButton)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainPanel.Location = New System.Drawing.Point(5, 778)
        Me.MainPanel.Name = StringTable.ReadString(44220)
        Me.MainPanel.Size = New System.Drawing.Size(648, 45)
        Me.MainPanel.TabIndex = 2
        '
        'PrimaryButton
        '
        Me.PrimaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrimaryButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrimaryButton.Location = New System.Drawing.Point(548, 5)
        Me.PrimaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrimaryButton.Name = StringTable.ReadString(5790)
        Me.PrimaryButton.Size = New System.Drawing.Size(100, 35)
        Me.PrimaryButton.TabIndex = 2
        Me.PrimaryButton.Text = StringTable.ReadString(44481)
        Me.PrimaryButton.UseVisualStyleBackColor = True
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecondaryButton.Location = New System.Drawing.Point(443, 5)
        Me.SecondaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondaryButton.Name = StringTable.ReadString(207485)
        Me.SecondaryButton.Size = New System.Drawing.Size(100, 35)
        Me.SecondaryButton.TabIndex = 1
        Me.SecondaryButton.Text = StringTable.ReadString(44516)
        Me.SecondaryButton.UseVisualStyleBackColor = True
        '
        'ExportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.PrimaryButton
        Me.ClientSize = New System.Drawing.Size(658, 823)
        Me.Controls.Add(Me.FormBackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.ReadString(386423)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.ReadString(386440)
        Me.FormBackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.TopLabelPanel.ResumeLayout(False)
        Me.TopLabelPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ToolbarPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        '
        'MissingIndicator
        '
        Me.MissingIndicator.Name = "MissingIndicator"
        Me.Controls.Add(Me.MissingIndicator)
        '
        'TextBetween
        '
        Me.TextBetween.Name = "TextBetween"
        Me.Controls.Add(Me.TextBetween)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Starts checked in the designer.
    ''' </summary>
    Friend WithEvents CheckExportVarNames As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Shares a row with SearchTextBox, which accepts at most one character.
    ''' </summary>
    Friend WithEvents RbOther As RenlevoControls.RadioButtonNC
    Friend WithEvents RbTab As RenlevoControls.RadioButtonNC

End Class
End Namespace
