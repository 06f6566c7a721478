Namespace ZENDEZO
Partial Class SpreadPageSetupFrm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpreadPageSetupFrm))
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.CancelButton2 = New RenlevoControls.ButtonNC()
        Me.SettingsTabs = New RenlevoControls.TabControlNC()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.SecondHeadingLine = New RenlevoControls.HeadingUnderline()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.Heading2 = New RenlevoControls.HeadingUnderline()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.ThumbnailPicture = New RenlevoControls.PictureBoxNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.PreviewPicture = New RenlevoControls.PictureBoxNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.Heading1 = New RenlevoControls.HeadingUnderline()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.Heading7 = New RenlevoControls.HeadingUnderline()
        Me.LayoutTab = New System.Windows.Forms.TabPage()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.PrevPageButton = New RenlevoControls.ButtonNC()
        Me.Heading3 = New RenlevoControls.HeadingUnderline()
        Me.PictureBox1 = New RenlevoControls.PictureBoxNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.Heading6 = New RenlevoControls.HeadingUnderline()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.MarginsTab = New System.Windows.Forms.TabPage()
        Me.PaperSizeLabel = New RenlevoControls.LabelNC()
        Me.OrientationCombo = New RenlevoControls.ComboBoxNC()
        Me.ErrorLabel = New RenlevoControls.LabelNC()
        Me.PaperSizeCombo = New RenlevoControls.ComboBoxNC()
        Me.NextPageButton = New RenlevoControls.ButtonNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.Heading5 = New RenlevoControls.HeadingUnderline()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.PreviewTab = New System.Windows.Forms.TabPage()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.HeadingLine = New RenlevoControls.HeadingUnderline()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.BackButton = New RenlevoControls.ButtonNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.StartPageSpin = New RenlevoControls.SpinBoxNC()
        Me.Heading4 = New RenlevoControls.HeadingUnderline()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.EndPageSpin = New RenlevoControls.SpinBoxNC()
        Me.MarginSpin = New RenlevoControls.SpinBoxNC()
        Me.CopiesSpin = New RenlevoControls.SpinBoxNC()
        Me.BackPanel = New RenlevoControls.PanelFormBack()
        Me.BorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.MainPanel.SuspendLayout()
        Me.SettingsTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        CType(Me.ThumbnailPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PreviewPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.LayoutTab.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MarginsTab.SuspendLayout()
        Me.PreviewTab.SuspendLayout()
        CType(Me.StartPageSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndPageSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarginSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CopiesSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackPanel.SuspendLayout()
        Me.BorderPanel.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.SaveButton)
        Me.MainPanel.Controls.Add(Me.CancelButton2)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainPanel.Location = New System.Drawing.Point(5, 555)
        Me.MainPanel.Name = "pnFootButtons"
        Me.MainPanel.Size = New System.Drawing.Size(486, 45)
        Me.MainPanel.TabIndex = 122
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveButton.Location = New System.Drawing.Point(386, 5)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SaveButton.Name = "btnOK"
        Me.SaveButton.Size = New System.Drawing.Size(100, 35)
        Me.SaveButton.TabIndex = 101
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelButton2
        '
        Me.CancelButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton2.Location = New System.Drawing.Point(281, 5)
        Me.CancelButton2.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton2.Name = "btnCancel"
        Me.CancelButton2.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton2.TabIndex = 100
        Me.CancelButton2.Text = "Cancel"
        Me.CancelButton2.UseVisualStyleBackColor = True
        '
        'SettingsTabs
        '
        Me.SettingsTabs.Controls.Add(Me.GeneralTab)
        Me.SettingsTabs.Controls.Add(Me.LayoutTab)
        Me.SettingsTabs.Controls.Add(Me.MarginsTab)
        Me.SettingsTabs.Controls.Add(Me.PreviewTab)
        Me.SettingsTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsTabs.Location = New System.Drawing.Point(10, 10)
        Me.SettingsTabs.Margin = New System.Windows.Forms.Padding(5)
        Me.SettingsTabs.Name = "tbFrame"
        Me.SettingsTabs.SelectedIndex = 0
        Me.SettingsTabs.Size = New System.Drawing.Size(464, 528)
        Me.SettingsTabs.TabIndex = 0
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.SecondHeadingLine)
        Me.GeneralTab.Controls.Add(Me.CancelButton)
        Me.GeneralTab.Controls.Add(Me.OkButton)
        Me.GeneralTab.Controls.Add(Me.Heading2)
        Me.GeneralTab.Controls.Add(Me.ContentPanel)
        Me.GeneralTab.Controls.Add(Me.Heading1)
        Me.GeneralTab.Controls.Add(Me.Label3)
        Me.GeneralTab.Controls.Add(Me.Label2)
        Me.GeneralTab.Controls.Add(Me.Label1)
        Me.GeneralTab.Controls.Add(Me.CheckBox2)
        Me.GeneralTab.Controls.Add(Me.CheckBox1)
        Me.GeneralTab.Controls.Add(Me.SpinBox3)
        Me.GeneralTab.Controls.Add(Me.Label10)
        Me.GeneralTab.Controls.Add(Me.SpinBox2)
        Me.GeneralTab.Controls.Add(Me.SpinBox1)
        Me.GeneralTab.Controls.Add(Me.ComboBox1)
        Me.GeneralTab.Controls.Add(Me.FooterPanel)
        Me.GeneralTab.Controls.Add(Me.HeaderPanel)
        Me.GeneralTab.Controls.Add(Me.Heading7)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 25)
        Me.GeneralTab.Name = "tbPage"
        Me.GeneralTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GeneralTab.Size = New System.Drawing.Size(456, 499)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = "Page"
        Me.GeneralTab.UseVisualStyleBackColor = True
        '
        'SecondHeadingLine
        '
        Me.SecondHeadingLine.LabelText = "Page Setup"
        Me.SecondHeadingLine.Location = New System.Drawing.Point(10, 285)
        Me.SecondHeadingLine.Name = "HeadingUnderline7"
        Me.SecondHeadingLine.Size = New System.Drawing.Size(438, 21)
        Me.SecondHeadingLine.TabIndex = 76
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(323, 456)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "btnFooterCustom"
        Me.CancelButton.Size = New System.Drawing.Size(125, 35)
        Me.CancelButton.TabIndex = 51
        Me.CancelButton.Text = "Custom Footer..."
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(192, 456)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(5)
        Me.OkButton.Name = "btnHeaderCustom"
        Me.OkButton.Size = New System.Drawing.Size(125, 35)
        Me.OkButton.TabIndex = 50
        Me.OkButton.Text = "Custom Header..."
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'Heading2
        '
        Me.Heading2.LabelText = "Paper"
        Me.Heading2.Location = New System.Drawing.Point(10, 15)
        Me.Heading2.Name = "HeadingUnderline3"
        Me.Heading2.Size = New System.Drawing.Size(438, 21)
        Me.Heading2.TabIndex = 24
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoSize = True
        Me.ContentPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ContentPanel.Controls.Add(Me.ThumbnailPicture)
        Me.ContentPanel.Controls.Add(Me.RadioButton2)
        Me.ContentPanel.Controls.Add(Me.PreviewPicture)
        Me.ContentPanel.Controls.Add(Me.RadioButton1)
        Me.ContentPanel.Location = New System.Drawing.Point(30, 45)
        Me.ContentPanel.Name = "PanelNC2"
        Me.ContentPanel.Size = New System.Drawing.Size(344, 60)
        Me.ContentPanel.TabIndex = 1
        Me.ContentPanel.TabStop = True
        '
        'ThumbnailPicture
        '
        Me.ThumbnailPicture.Image = CType(resources.GetObject("PictureBoxNC1.Image"), System.Drawing.Image)
        Me.ThumbnailPicture.Location = New System.Drawing.Point(171, 7)
        Me.ThumbnailPicture.Name = "PictureBoxNC1"
        Me.ThumbnailPicture.Size = New System.Drawing.Size(58, 43)
        Me.ThumbnailPicture.TabIndex = 75
        Me.ThumbnailPicture.TabStop = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(60, 20)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton2.Name = "rbLandscape"
        Me.RadioButton2.Size = New System.Drawing.Size(71, 20)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Portrait"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'PreviewPicture
        '
        Me.PreviewPicture.Image = CType(resources.GetObject("PictureBoxNC2.Image"), System.Drawing.Image)
        Me.PreviewPicture.Location = New System.Drawing.Point(0, 0)
        Me.PreviewPicture.Name = "PictureBoxNC2"
        Me.PreviewPicture.Size = New System.Drawing.Size(43, 57)
        Me.PreviewPicture.TabIndex = 74
        Me.PreviewPicture.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(250, 20)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton1.Name = "rbPortrait"
        Me.RadioButton1.Size = New System.Drawing.Size(89, 20)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "Landscape"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Heading1
        '
        Me.Heading1.LabelText = "Printer Paper"
        Me.Heading1.Location = New System.Drawing.Point(10, 125)
        Me.Heading1.Name = "HeadingUnderline1"
        Me.Heading1.Size = New System.Drawing.Size(438, 21)
        Me.Heading1.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 317)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "LabelNC1"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Print Area"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(183, 186)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "LabelNC2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Top Margin  (in)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(352, 186)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "LabelNC3"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Footer   (in)"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(30, 217)
        Me.CheckBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox2.Name = "cbHFDifferent"
        Me.CheckBox2.Size = New System.Drawing.Size(120, 20)
        Me.CheckBox2.TabIndex = 23
        Me.CheckBox2.Text = "Different Header/Footer"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(30, 247)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox1.Name = "cbFFDifferent"
        Me.CheckBox1.Size = New System.Drawing.Size(102, 20)
        Me.CheckBox1.TabIndex = 24
        Me.CheckBox1.Text = "Different First"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'SpinBox3
        '
        Me.SpinBox3.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SpinBox3.Location = New System.Drawing.Point(120, 153)
        Me.SpinBox3.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox3.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.SpinBox3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBox3.Name = "nbTop"
        Me.SpinBox3.Size = New System.Drawing.Size(53, 24)
        Me.SpinBox3.TabIndex = 20
        Me.SpinBox3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(183, 155)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "LabelNC6"
        Me.Label10.Size = New System.Drawing.Size(105, 16)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "% Normal Size"
        '
        'SpinBox2
        '
        Me.SpinBox2.Location = New System.Drawing.Point(120, 184)
        Me.SpinBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBox2.Name = "nbFooter"
        Me.SpinBox2.Size = New System.Drawing.Size(53, 24)
        Me.SpinBox2.TabIndex = 21
        Me.SpinBox2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SpinBox1
        '
        Me.SpinBox1.Location = New System.Drawing.Point(293, 184)
        Me.SpinBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBox1.Name = "nbRight"
        Me.SpinBox1.Size = New System.Drawing.Size(49, 24)
        Me.SpinBox1.TabIndex = 22
        Me.SpinBox1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(111, 314)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox1.Name = "cbPaper"
        Me.ComboBox1.Size = New System.Drawing.Size(328, 24)
        Me.ComboBox1.TabIndex = 30
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.Controls.Add(Me.RadioButton6)
        Me.FooterPanel.Controls.Add(Me.RadioButton5)
        Me.FooterPanel.Location = New System.Drawing.Point(30, 388)
        Me.FooterPanel.Name = "PanelNC1"
        Me.FooterPanel.Size = New System.Drawing.Size(215, 55)
        Me.FooterPanel.TabIndex = 40
        Me.FooterPanel.TabStop = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton6.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton6.Name = "rbDefault"
        Me.RadioButton6.Size = New System.Drawing.Size(210, 20)
        Me.RadioButton6.TabIndex = 41
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Default         Short Bond 8.5 x 11 in."
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(0, 30)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton5.Name = "rbCustom"
        Me.RadioButton5.Size = New System.Drawing.Size(209, 20)
        Me.RadioButton5.TabIndex = 42
        Me.RadioButton5.Text = "Custom     Height    Width Landscape"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'HeaderPanel
        '
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeaderPanel.Controls.Add(Me.RadioButton4)
        Me.HeaderPanel.Controls.Add(Me.RadioButton3)
        Me.HeaderPanel.Location = New System.Drawing.Point(30, 153)
        Me.HeaderPanel.Name = "PanelNC4"
        Me.HeaderPanel.Size = New System.Drawing.Size(85, 56)
        Me.HeaderPanel.TabIndex = 10
        Me.HeaderPanel.TabStop = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton4.Name = "rbFitToPage"
        Me.RadioButton4.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton4.TabIndex = 11
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "100%"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(0, 31)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton3.Name = "rb100Scale"
        Me.RadioButton3.Size = New System.Drawing.Size(63, 20)
        Me.RadioButton3.TabIndex = 12
        Me.RadioButton3.Text = "Fit to Page"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Heading7
        '
        Me.Heading7.LabelText = "Scaling"
        Me.Heading7.Location = New System.Drawing.Point(10, 361)
        Me.Heading7.Name = "HeadingUnderline2"
        Me.Heading7.Size = New System.Drawing.Size(438, 21)
        Me.Heading7.TabIndex = 53
        '
        'LayoutTab
        '
        Me.LayoutTab.Controls.Add(Me.PrintButton)
        Me.LayoutTab.Controls.Add(Me.PrevPageButton)
        Me.LayoutTab.Controls.Add(Me.Heading3)
        Me.LayoutTab.Controls.Add(Me.PictureBox1)
        Me.LayoutTab.Controls.Add(Me.Label8)
        Me.LayoutTab.Controls.Add(Me.Label9)
        Me.LayoutTab.Controls.Add(Me.SpinBox5)
        Me.LayoutTab.Controls.Add(Me.Label7)
        Me.LayoutTab.Controls.Add(Me.Label5)
        Me.LayoutTab.Controls.Add(Me.Label6)
        Me.LayoutTab.Controls.Add(Me.SpinBox7)
        Me.LayoutTab.Controls.Add(Me.Label4)
        Me.LayoutTab.Controls.Add(Me.SpinBox9)
        Me.LayoutTab.Controls.Add(Me.SpinBox8)
        Me.LayoutTab.Controls.Add(Me.SpinBox6)
        Me.LayoutTab.Controls.Add(Me.SpinBox4)
        Me.LayoutTab.Controls.Add(Me.Heading6)
        Me.LayoutTab.Controls.Add(Me.CheckBox4)
        Me.LayoutTab.Controls.Add(Me.CheckBox5)
        Me.LayoutTab.Location = New System.Drawing.Point(4, 25)
        Me.LayoutTab.Name = "tbHeadFoot"
        Me.LayoutTab.Padding = New System.Windows.Forms.Padding(3)
        Me.LayoutTab.Size = New System.Drawing.Size(456, 499)
        Me.LayoutTab.TabIndex = 1
        Me.LayoutTab.Text = "Header/Footer"
        Me.LayoutTab.UseVisualStyleBackColor = True
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(323, 456)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrintButton.Name = "btnFooterEdit"
        Me.PrintButton.Size = New System.Drawing.Size(125, 35)
        Me.PrintButton.TabIndex = 45
        Me.PrintButton.Text = "Custom Footer..."
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'PrevPageButton
        '
        Me.PrevPageButton.Location = New System.Drawing.Point(192, 456)
        Me.PrevPageButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrevPageButton.Name = "btnHeaderEdit"
        Me.PrevPageButton.Size = New System.Drawing.Size(125, 35)
        Me.PrevPageButton.TabIndex = 40
        Me.PrevPageButton.Text = "Custom Header..."
        Me.PrevPageButton.UseVisualStyleBackColor = True
        '
        'Heading3
        '
        Me.Heading3.LabelText = "Header/Footer"
        Me.Heading3.Location = New System.Drawing.Point(10, 15)
        Me.Heading3.Name = "HeadingUnderline4"
        Me.Heading3.Size = New System.Drawing.Size(438, 21)
        Me.Heading3.TabIndex = 32
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBoxNC3.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(166, 113)
        Me.PictureBox1.Name = "PictureBoxNC3"
        Me.PictureBox1.Size = New System.Drawing.Size(125, 151)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 42
        Me.PictureBox1.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(138, 79)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "LabelNC4"
        Me.Label8.Size = New System.Drawing.Size(54, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Header"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(144, 277)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "LabelNC5"
        Me.Label9.Size = New System.Drawing.Size(50, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Footer"
        '
        'SpinBox5
        '
        Me.SpinBox5.DecimalPlaces = 2
        Me.SpinBox5.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.SpinBox5.Location = New System.Drawing.Point(202, 77)
        Me.SpinBox5.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox5.Name = "nbHeader"
        Me.SpinBox5.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox5.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(49, 181)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "LabelNC7"
        Me.Label7.Size = New System.Drawing.Size(34, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Left"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(157, 46)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "LabelNC8"
        Me.Label5.Size = New System.Drawing.Size(35, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Top"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(304, 181)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "LabelNC9"
        Me.Label6.Size = New System.Drawing.Size(42, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Right"
        '
        'SpinBox7
        '
        Me.SpinBox7.DecimalPlaces = 2
        Me.SpinBox7.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.SpinBox7.Location = New System.Drawing.Point(202, 44)
        Me.SpinBox7.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox7.Name = "nbLeft"
        Me.SpinBox7.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox7.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 310)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "LabelNC10"
        Me.Label4.Size = New System.Drawing.Size(53, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Bottom"
        '
        'SpinBox9
        '
        Me.SpinBox9.DecimalPlaces = 2
        Me.SpinBox9.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.SpinBox9.Location = New System.Drawing.Point(93, 179)
        Me.SpinBox9.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox9.Name = "nbBottom"
        Me.SpinBox9.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox9.TabIndex = 12
        '
        'SpinBox8
        '
        Me.SpinBox8.DecimalPlaces = 2
        Me.SpinBox8.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.SpinBox8.Location = New System.Drawing.Point(202, 308)
        Me.SpinBox8.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox8.Name = "nbFTop"
        Me.SpinBox8.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox8.TabIndex = 15
        '
        'SpinBox6
        '
        Me.SpinBox6.DecimalPlaces = 2
        Me.SpinBox6.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.SpinBox6.Location = New System.Drawing.Point(356, 179)
        Me.SpinBox6.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox6.Name = "nbFBottom"
        Me.SpinBox6.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox6.TabIndex = 13
        '
        'SpinBox4
        '
        Me.SpinBox4.DecimalPlaces = 2
        Me.SpinBox4.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.SpinBox4.Location = New System.Drawing.Point(202, 275)
        Me.SpinBox4.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox4.Name = "nbFLeft"
        Me.SpinBox4.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox4.TabIndex = 14
        '
        'Heading6
        '
        Me.Heading6.LabelText = "Different Headers And Footers"
        Me.Heading6.Location = New System.Drawing.Point(13, 348)
        Me.Heading6.Name = "HeadingUnderline5"
        Me.Heading6.Size = New System.Drawing.Size(435, 21)
        Me.Heading6.TabIndex = 54
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(30, 407)
        Me.CheckBox4.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox4.Name = "cbDifferentOddEven"
        Me.CheckBox4.Size = New System.Drawing.Size(73, 20)
        Me.CheckBox4.TabIndex = 35
        Me.CheckBox4.Text = "Odd/Even"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(30, 377)
        Me.CheckBox5.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox5.Name = "cbDifferentFirst"
        Me.CheckBox5.Size = New System.Drawing.Size(87, 20)
        Me.CheckBox5.TabIndex = 30
        Me.CheckBox5.Text = "First Page"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'MarginsTab
        '
        Me.MarginsTab.Controls.Add(Me.PaperSizeLabel)
        Me.MarginsTab.Controls.Add(Me.OrientationCombo)
        Me.MarginsTab.Controls.Add(Me.ErrorLabel)
        Me.MarginsTab.Controls.Add(Me.PaperSizeCombo)
        Me.MarginsTab.Controls.Add(Me.NextPageButton)
        Me.MarginsTab.Controls.Add(Me.HelpButton)
        Me.MarginsTab.Controls.Add(Me.Heading5)
        Me.MarginsTab.Controls.Add(Me.TextBox2)
        Me.MarginsTab.Controls.Add(Me.TextBox1)
        Me.MarginsTab.Location = New System.Drawing.Point(4, 25)
        Me.MarginsTab.Name = "tbPreview"
        Me.MarginsTab.Size = New System.Drawing.Size(456, 499)
        Me.MarginsTab.TabIndex = 2
        Me.MarginsTab.Text = "Preview"
        Me.MarginsTab.UseVisualStyleBackColor = True
        '
        'PaperSizeLabel
        '
        Me.PaperSizeLabel.AutoSize = True
        Me.PaperSizeLabel.Location = New System.Drawing.Point(27, 161)
        Me.PaperSizeLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.PaperSizeLabel.Name = "Label1"
        Me.PaperSizeLabel.Size = New System.Drawing.Size(50, 16)
        Me.PaperSizeLabel.TabIndex = 81
        Me.PaperSizeLabel.Text = "Footer"
        '
        'OrientationCombo
        '
        Me.OrientationCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OrientationCombo.FormattingEnabled = True
        Me.OrientationCombo.Items.AddRange(New Object() {"(none)", "Page 1", "Page 1 of ???", "Page 1, ???", "Page 1 of ?", "1", "1 of ???", "1, ???", "1 of ?", "A", "a", "*", "a)", "(a)", "a.", "A, B, C...", "AA, AB, AC...", "i, ii, iii...", "I, II, III...", "angle, angstrom, arc minute...", "Smith, Jones, Brown...", "one, two, three...", "First, Second, Third...", "A, , Z, AA, AB...", "One, Two, Three...", "The First Page", "The 1st Page", "Page One"})
        Me.OrientationCombo.Location = New System.Drawing.Point(91, 158)
        Me.OrientationCombo.Margin = New System.Windows.Forms.Padding(5)
        Me.OrientationCombo.Name = "cbPreview"
        Me.OrientationCombo.Size = New System.Drawing.Size(342, 24)
        Me.OrientationCombo.TabIndex = 20
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(27, 44)
        Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ErrorLabel.Name = "Label4"
        Me.ErrorLabel.Size = New System.Drawing.Size(54, 16)
        Me.ErrorLabel.TabIndex = 79
        Me.ErrorLabel.Text = "Header"
        '
        'PaperSizeCombo
        '
        Me.PaperSizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PaperSizeCombo.FormattingEnabled = True
        Me.PaperSizeCombo.Items.AddRange(New Object() {"(none)", "Page 1", "Page 1 of ???", "Page 1, ???", "Page 1 of ?", "1", "1 of ???", "1, ???", "1 of ?", "A", "a", "*", "a)", "(a)", "a.", "A, B, C...", "AA, AB, AC...", "i, ii, iii...", "I, II, III...", "angle, angstrom, arc minute...", "Smith, Jones, Brown...", "one, two, three...", "First, Second, Third...", "A, , Z, AA, AB...", "One, Two, Three...", "The First Page", "The 1st Page", "Page One"})
        Me.PaperSizeCombo.Location = New System.Drawing.Point(91, 41)
        Me.PaperSizeCombo.Margin = New System.Windows.Forms.Padding(5)
        Me.PaperSizeCombo.Name = "cbPrintArea"
        Me.PaperSizeCombo.Size = New System.Drawing.Size(342, 24)
        Me.PaperSizeCombo.TabIndex = 10
        '
        'NextPageButton
        '
        Me.NextPageButton.Location = New System.Drawing.Point(323, 456)
        Me.NextPageButton.Margin = New System.Windows.Forms.Padding(5)
        Me.NextPageButton.Name = "btnPreviewHelp"
        Me.NextPageButton.Size = New System.Drawing.Size(125, 35)
        Me.NextPageButton.TabIndex = 55
        Me.NextPageButton.Text = "Custom Footer..."
        Me.NextPageButton.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Location = New System.Drawing.Point(192, 456)
        Me.HelpButton.Margin = New System.Windows.Forms.Padding(5)
        Me.HelpButton.Name = "btnPreviewHelpOK"
        Me.HelpButton.Size = New System.Drawing.Size(125, 35)
        Me.HelpButton.TabIndex = 50
        Me.HelpButton.Text = "Custom Header..."
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'Heading5
        '
        Me.Heading5.LabelText = "Preview"
        Me.Heading5.Location = New System.Drawing.Point(10, 15)
        Me.Heading5.Name = "HeadingUnderline6"
        Me.Heading5.Size = New System.Drawing.Size(438, 21)
        Me.Heading5.TabIndex = 45
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(91, 75)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "txFTDefault"
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(342, 46)
        Me.TextBox2.TabIndex = 11
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(91, 192)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "txFTCustom"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(342, 46)
        Me.TextBox1.TabIndex = 21
        '
        'PreviewTab
        '
        Me.PreviewTab.Controls.Add(Me.ApplyButton)
        Me.PreviewTab.Controls.Add(Me.ResetButton)
        Me.PreviewTab.Controls.Add(Me.HeadingLine)
        Me.PreviewTab.Controls.Add(Me.SubtitleLabel)
        Me.PreviewTab.Controls.Add(Me.CheckBox9)
        Me.PreviewTab.Controls.Add(Me.BackButton)
        Me.PreviewTab.Controls.Add(Me.CheckBox6)
        Me.PreviewTab.Controls.Add(Me.TitleLabel)
        Me.PreviewTab.Controls.Add(Me.CheckBox7)
        Me.PreviewTab.Controls.Add(Me.NextButton)
        Me.PreviewTab.Controls.Add(Me.CheckBox8)
        Me.PreviewTab.Controls.Add(Me.HintLabel)
        Me.PreviewTab.Controls.Add(Me.CheckBox3)
        Me.PreviewTab.Controls.Add(Me.StartPageSpin)
        Me.PreviewTab.Controls.Add(Me.Heading4)
        Me.PreviewTab.Controls.Add(Me.NoteLabel)
        Me.PreviewTab.Controls.Add(Me.EndPageSpin)
        Me.PreviewTab.Controls.Add(Me.MarginSpin)
        Me.PreviewTab.Controls.Add(Me.CopiesSpin)
        Me.PreviewTab.Location = New System.Drawing.Point(4, 25)
        Me.PreviewTab.Name = "tbGridOptions"
        Me.PreviewTab.Size = New System.Drawing.Size(456, 499)
        Me.PreviewTab.TabIndex = 3
        Me.PreviewTab.Text = "Grid Options"
        Me.PreviewTab.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Location = New System.Drawing.Point(323, 456)
        Me.ApplyButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ApplyButton.Name = "btnGridOptionsOK"
        Me.ApplyButton.Size = New System.Drawing.Size(125, 35)
        Me.ApplyButton.TabIndex = 55
        Me.ApplyButton.Text = "Custom Footer..."
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(192, 456)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ResetButton.Name = "btnGridOptionsCancel"
        Me.ResetButton.Size = New System.Drawing.Size(125, 35)
        Me.ResetButton.TabIndex = 50
        Me.ResetButton.Text = "Custom Header..."
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'HeadingLine
        '
        Me.HeadingLine.LabelText = "Fill Last Pages"
        Me.HeadingLine.Location = New System.Drawing.Point(10, 15)
        Me.HeadingLine.Name = "HeadingUnderline8"
        Me.HeadingLine.Size = New System.Drawing.Size(438, 21)
        Me.HeadingLine.TabIndex = 64
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Location = New System.Drawing.Point(27, 44)
        Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SubtitleLabel.Name = "LabelNC11"
        Me.SubtitleLabel.Size = New System.Drawing.Size(85, 16)
        Me.SubtitleLabel.TabIndex = 63
        Me.SubtitleLabel.Text = "Header"
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(30, 282)
        Me.CheckBox9.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox9.Name = "cbDefaultRowHeight"
        Me.CheckBox9.Size = New System.Drawing.Size(132, 20)
        Me.CheckBox9.TabIndex = 33
        Me.CheckBox9.Text = "Default Row Height"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        Me.BackButton.Location = New System.Drawing.Point(212, 98)
        Me.BackButton.Margin = New System.Windows.Forms.Padding(5)
        Me.BackButton.Name = "btnHorizontalReset"
        Me.BackButton.Size = New System.Drawing.Size(215, 35)
        Me.BackButton.TabIndex = 25
        Me.BackButton.Text = "Reset Horizontal Page Break"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(200, 282)
        Me.CheckBox6.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox6.Name = "cbPrintNotes"
        Me.CheckBox6.Size = New System.Drawing.Size(109, 20)
        Me.CheckBox6.TabIndex = 34
        Me.CheckBox6.Text = "Print In Notes"
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(27, 70)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = "LabelNC12"
        Me.TitleLabel.Size = New System.Drawing.Size(83, 16)
        Me.TitleLabel.TabIndex = 65
        Me.TitleLabel.Text = "Footer/Left"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(30, 252)
        Me.CheckBox7.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox7.Name = "cbDefaultColumnWidth"
        Me.CheckBox7.Size = New System.Drawing.Size(129, 20)
        Me.CheckBox7.TabIndex = 32
        Me.CheckBox7.Text = "Default Column Width"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(212, 53)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(5)
        Me.NextButton.Name = "btnVerticalReset"
        Me.NextButton.Size = New System.Drawing.Size(215, 35)
        Me.NextButton.TabIndex = 20
        Me.NextButton.Text = "Reset Vertical Page Break"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(30, 222)
        Me.CheckBox8.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox8.Name = "cbHorizontalPageBreak"
        Me.CheckBox8.Size = New System.Drawing.Size(111, 20)
        Me.CheckBox8.TabIndex = 31
        Me.CheckBox8.Text = "Horizontal Split"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(27, 96)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.HintLabel.Name = "Label3"
        Me.HintLabel.Size = New System.Drawing.Size(67, 16)
        Me.HintLabel.TabIndex = 66
        Me.HintLabel.Text = "Where Tall"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(30, 192)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox3.Name = "cbHorizontalSplit"
        Me.CheckBox3.Size = New System.Drawing.Size(79, 20)
        Me.CheckBox3.TabIndex = 30
        Me.CheckBox3.Text = "Allow Split"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'StartPageSpin
        '
        Me.StartPageSpin.Location = New System.Drawing.Point(122, 120)
        Me.StartPageSpin.Margin = New System.Windows.Forms.Padding(5)
        Me.StartPageSpin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.StartPageSpin.Name = "nbVPB"
        Me.StartPageSpin.Size = New System.Drawing.Size(58, 24)
        Me.StartPageSpin.TabIndex = 13
        '
        'Heading4
        '
        Me.Heading4.LabelText = "Custom Header..."
        Me.Heading4.Location = New System.Drawing.Point(10, 163)
        Me.Heading4.Name = "HeadingUnderline9"
        Me.Heading4.Size = New System.Drawing.Size(438, 21)
        Me.Heading4.TabIndex = 46
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(27, 122)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.NoteLabel.Name = "Label2"
        Me.NoteLabel.Size = New System.Drawing.Size(65, 16)
        Me.NoteLabel.TabIndex = 67
        Me.NoteLabel.Text = "Data Only"
        '
        'EndPageSpin
        '
        Me.EndPageSpin.Location = New System.Drawing.Point(122, 94)
        Me.EndPageSpin.Margin = New System.Windows.Forms.Padding(5)
        Me.EndPageSpin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.EndPageSpin.Name = "nbVerticalPageBreak"
        Me.EndPageSpin.Size = New System.Drawing.Size(58, 24)
        Me.EndPageSpin.TabIndex = 12
        '
        'MarginSpin
        '
        Me.MarginSpin.Location = New System.Drawing.Point(122, 42)
        Me.MarginSpin.Margin = New System.Windows.Forms.Padding(5)
        Me.MarginSpin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.MarginSpin.Name = "nbHorizontalPageBreak"
        Me.MarginSpin.Size = New System.Drawing.Size(58, 24)
        Me.MarginSpin.TabIndex = 10
        '
        'CopiesSpin
        '
        Me.CopiesSpin.Location = New System.Drawing.Point(122, 68)
        Me.CopiesSpin.Margin = New System.Windows.Forms.Padding(5)
        Me.CopiesSpin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.CopiesSpin.Name = "nbConstHorizontal"
        Me.CopiesSpin.Size = New System.Drawing.Size(58, 24)
        Me.CopiesSpin.TabIndex = 11
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.BorderPanel)
        Me.BackPanel.Controls.Add(Me.MainPanel)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = "PanelFormBack1"
        Me.BackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.BackPanel.Size = New System.Drawing.Size(496, 600)
        Me.BackPanel.TabIndex = 123
        '
        'BorderPanel
        '
        Me.BorderPanel.Controls.Add(Me.ToolbarPanel)
        Me.BorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BorderPanel.Name = "PanelBlueBorder1"
        Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BorderPanel.Size = New System.Drawing.Size(486, 550)
        Me.BorderPanel.TabIndex = 123
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.BackColor = System.Drawing.Color.White
        Me.ToolbarPanel.Controls.Add(Me.SettingsTabs)
        Me.ToolbarPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolbarPanel.Location = New System.Drawing.Point(1, 1)
        Me.ToolbarPanel.Name = "PanelNC3"
        Me.ToolbarPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.ToolbarPanel.Size = New System.Drawing.Size(484, 548)
        Me.ToolbarPanel.TabIndex = 0
        '
        'SpreadPageSetupFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(496, 600)
        Me.Controls.Add(Me.BackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpreadPageSetupFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Page Setup"
        Me.MainPanel.ResumeLayout(False)
        Me.SettingsTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        CType(Me.ThumbnailPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PreviewPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.LayoutTab.ResumeLayout(False)
        Me.LayoutTab.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MarginsTab.ResumeLayout(False)
        Me.MarginsTab.PerformLayout()
        Me.PreviewTab.ResumeLayout(False)
        Me.PreviewTab.PerformLayout()
        CType(Me.StartPageSpin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndPageSpin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarginSpin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CopiesSpin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BackPanel.ResumeLayout(False)
        Me.BorderPanel.ResumeLayout(False)
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
