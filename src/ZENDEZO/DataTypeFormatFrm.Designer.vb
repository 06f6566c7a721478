Namespace ZENDEZO
Partial Class DataTypeFormatFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.formatWasLabel = New RenlevoControls.LabelNC()
        Me.headingLine2 = New RenlevoControls.HeadingLine()
        Me.labelNc20 = New RenlevoControls.LabelNC()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.labelNc19 = New RenlevoControls.LabelNC()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.labelNc6 = New RenlevoControls.LabelNC()
        Me.formatDatePanel = New RenlevoControls.PanelNC()
        Me.labelNc21 = New RenlevoControls.LabelNC()
        Me.labelNc7 = New RenlevoControls.LabelNC()
        Me.listViewFormatDate = New System.Windows.Forms.ListView()
        Me.sampleZeroLabel = New RenlevoControls.LabelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.labelNc18 = New RenlevoControls.LabelNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.formatNewLabel = New RenlevoControls.LabelNC()
        Me.sampleTextLabel = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.formatSpecialListView = New System.Windows.Forms.ListView()
        Me.optionsPanel = New RenlevoControls.PanelNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.ListBox2 = New RenlevoControls.ListBoxNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.ToolTip1 = New RenlevoControls.ToolTipNC()
        Me.panel1 = New RenlevoControls.PanelNC()
        Me.btnCancel = New RenlevoControls.ButtonNC()
        Me.btnOk = New RenlevoControls.ButtonNC()
        Me.panelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.panelNc2 = New RenlevoControls.PanelNC()
        Me.panelNc1 = New RenlevoControls.PanelNC()
        Me.panelTitle = New RenlevoControls.PanelNC()
        Me.labelTitle = New RenlevoControls.LabelNC()
        Me.btnVideo = New RenlevoControls.ButtonOrange()
        Me.formatDatePanel.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.optionsPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.panelBlueBorder1.SuspendLayout()
        Me.panelNc2.SuspendLayout()
        Me.panelNc1.SuspendLayout()
        Me.panelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'formatWasLabel
        '
        Me.formatWasLabel.AutoSize = True
        Me.formatWasLabel.Location = New System.Drawing.Point(173, 544)
        Me.formatWasLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.formatWasLabel.Name = "formatWasLabel"
        Me.formatWasLabel.Size = New System.Drawing.Size(72, 16)
        Me.formatWasLabel.TabIndex = 80
        Me.formatWasLabel.Text = "IQR M.F. =1"
        '
        'headingLine2
        '
        Me.headingLine2.LabelText = "Display Position "
        Me.headingLine2.Location = New System.Drawing.Point(30, 385)
        Me.headingLine2.Name = "headingLine2"
        Me.headingLine2.Size = New System.Drawing.Size(510, 16)
        Me.headingLine2.TabIndex = 78
        '
        'labelNc20
        '
        Me.labelNc20.AutoSize = True
        Me.labelNc20.Location = New System.Drawing.Point(42, 544)
        Me.labelNc20.Margin = New System.Windows.Forms.Padding(5)
        Me.labelNc20.Name = "labelNc20"
        Me.labelNc20.Size = New System.Drawing.Size(115, 16)
        Me.labelNc20.TabIndex = 79
        Me.labelNc20.Text = "Minor Fraction Part"
        '
        'headingUnderline3
        '
        Me.headingUnderline3.LabelText = "Number Formatting"
        Me.headingUnderline3.Location = New System.Drawing.Point(10, 126)
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.headingUnderline3.Size = New System.Drawing.Size(547, 21)
        Me.headingUnderline3.TabIndex = 77
        '
        'labelNc19
        '
        Me.labelNc19.AutoSize = True
        Me.labelNc19.Location = New System.Drawing.Point(42, 493)
        Me.labelNc19.Margin = New System.Windows.Forms.Padding(5)
        Me.labelNc19.Name = "labelNc19"
        Me.labelNc19.Size = New System.Drawing.Size(38, 16)
        Me.labelNc19.TabIndex = 78
        Me.labelNc19.Text = "Value"
        '
        'headingUnderline2
        '
        Me.headingUnderline2.LabelText = "Output Value"
        Me.headingUnderline2.Location = New System.Drawing.Point(10, 6)
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.headingUnderline2.Size = New System.Drawing.Size(547, 21)
        Me.headingUnderline2.TabIndex = 76
        '
        'labelNc6
        '
        Me.labelNc6.AutoSize = True
        Me.labelNc6.Location = New System.Drawing.Point(42, 472)
        Me.labelNc6.Margin = New System.Windows.Forms.Padding(5)
        Me.labelNc6.Name = "labelNc6"
        Me.labelNc6.Size = New System.Drawing.Size(39, 16)
        Me.labelNc6.TabIndex = 77
        Me.labelNc6.Text = "Label"
        '
        'formatDatePanel
        '
        Me.formatDatePanel.AutoSize = True
        Me.formatDatePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.formatDatePanel.Controls.Add(Me.labelNc21)
        Me.formatDatePanel.Controls.Add(Me.labelNc7)
        Me.formatDatePanel.Controls.Add(Me.listViewFormatDate)
        Me.formatDatePanel.Location = New System.Drawing.Point(646, 577)
        Me.formatDatePanel.Name = "formatDatePanel"
        Me.formatDatePanel.Size = New System.Drawing.Size(369, 223)
        Me.formatDatePanel.TabIndex = 19
        '
        'labelNc21
        '
        Me.labelNc21.AutoSize = True
        Me.labelNc21.Location = New System.Drawing.Point(-3, 186)
        Me.labelNc21.Margin = New System.Windows.Forms.Padding(5)
        Me.labelNc21.MaximumSize = New System.Drawing.Size(370, 0)
        Me.labelNc21.Name = "labelNc21"
        Me.labelNc21.Size = New System.Drawing.Size(367, 32)
        Me.labelNc21.TabIndex = 75
        Me.labelNc21.Text = "Note: Right-click on column header to change and widen columns. Click on cell for " &
    "detailed information. "
        '
        'labelNc7
        '
        Me.labelNc7.AutoSize = True
        Me.labelNc7.Location = New System.Drawing.Point(-3, 0)
        Me.labelNc7.Margin = New System.Windows.Forms.Padding(5)
        Me.labelNc7.Name = "labelNc7"
        Me.labelNc7.Size = New System.Drawing.Size(41, 16)
        Me.labelNc7.TabIndex = 71
        Me.labelNc7.Text = "Output"
        '
        'listViewFormatDate
        '
        Me.listViewFormatDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.listViewFormatDate.FullRowSelect = True
        Me.listViewFormatDate.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listViewFormatDate.HideSelection = False
        Me.listViewFormatDate.Location = New System.Drawing.Point(0, 19)
        Me.listViewFormatDate.MultiSelect = False
        Me.listViewFormatDate.Name = "listViewFormatDate"
        Me.listViewFormatDate.Size = New System.Drawing.Size(359, 164)
        Me.listViewFormatDate.TabIndex = 81
        Me.listViewFormatDate.UseCompatibleStateImageBehavior = False
        Me.listViewFormatDate.View = System.Windows.Forms.View.Details
        '
        'sampleZeroLabel
        '
        Me.sampleZeroLabel.AutoSize = True
        Me.sampleZeroLabel.Location = New System.Drawing.Point(114, 472)
        Me.sampleZeroLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.sampleZeroLabel.Name = "sampleZeroLabel"
        Me.sampleZeroLabel.Size = New System.Drawing.Size(81, 16)
        Me.sampleZeroLabel.TabIndex = 70
        Me.sampleZeroLabel.Text = "Example Label"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.Controls.Add(Me.TextBox1)
        Me.Panel5.Controls.Add(Me.labelNc18)
        Me.Panel5.Controls.Add(Me.ListBox1)
        Me.Panel5.Location = New System.Drawing.Point(646, 246)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(364, 213)
        Me.Panel5.TabIndex = 17
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(0, 19)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(359, 24)
        Me.TextBox1.TabIndex = 1
        '
        'labelNc18
        '
        Me.labelNc18.AutoSize = True
        Me.labelNc18.Location = New System.Drawing.Point(-3, 0)
        Me.labelNc18.Margin = New System.Windows.Forms.Padding(5)
        Me.labelNc18.Name = "labelNc18"
        Me.labelNc18.Size = New System.Drawing.Size(41, 16)
        Me.labelNc18.TabIndex = 73
        Me.labelNc18.Text = "Output"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(0, 44)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(359, 164)
        Me.ListBox1.TabIndex = 2
        '
        'formatNewLabel
        '
        Me.formatNewLabel.AutoSize = True
        Me.formatNewLabel.Location = New System.Drawing.Point(173, 524)
        Me.formatNewLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.formatNewLabel.Name = "formatNewLabel"
        Me.formatNewLabel.Size = New System.Drawing.Size(78, 16)
        Me.formatNewLabel.TabIndex = 76
        Me.formatNewLabel.Text = "M.F. Divisor =1"
        '
        'sampleTextLabel
        '
        Me.sampleTextLabel.AutoSize = True
        Me.sampleTextLabel.Location = New System.Drawing.Point(114, 493)
        Me.sampleTextLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.sampleTextLabel.Name = "sampleTextLabel"
        Me.sampleTextLabel.Size = New System.Drawing.Size(80, 16)
        Me.sampleTextLabel.TabIndex = 69
        Me.sampleTextLabel.Text = "Display Width"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(643, 521)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.MaximumSize = New System.Drawing.Size(350, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(341, 48)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "Note: The Output list shows how the sample values appear with the format options " &
    "selected."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(42, 430)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Justified"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(42, 451)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 16)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Then"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(391, 210)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(122, 20)
        Me.CheckBox3.TabIndex = 13
        Me.CheckBox3.Text = "Justify First Left"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(114, 430)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 16)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "Example"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(191, 210)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(196, 20)
        Me.CheckBox1.TabIndex = 12
        Me.CheckBox1.Text = "Bold (Applies to Output Only)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(114, 451)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "and then"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(520, 210)
        Me.CheckBox4.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(118, 20)
        Me.CheckBox4.TabIndex = 14
        Me.CheckBox4.Text = "Capitalize First"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(42, 409)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 16)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Finally"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(114, 409)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 16)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "Example"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(30, 60)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(54, 20)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "Prefix"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(42, 524)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 16)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Major Fraction Part"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.formatSpecialListView)
        Me.Panel4.Location = New System.Drawing.Point(646, 19)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(362, 218)
        Me.Panel4.TabIndex = 16
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(-3, 0)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 16)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Output"
        '
        'formatSpecialListView
        '
        Me.formatSpecialListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.formatSpecialListView.FullRowSelect = True
        Me.formatSpecialListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.formatSpecialListView.HideSelection = False
        Me.formatSpecialListView.Location = New System.Drawing.Point(0, 19)
        Me.formatSpecialListView.MultiSelect = False
        Me.formatSpecialListView.Name = "formatSpecialListView"
        Me.formatSpecialListView.Size = New System.Drawing.Size(359, 196)
        Me.formatSpecialListView.TabIndex = 82
        Me.formatSpecialListView.UseCompatibleStateImageBehavior = False
        Me.formatSpecialListView.View = System.Windows.Forms.View.Details
        '
        'optionsPanel
        '
        Me.optionsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.optionsPanel.Controls.Add(Me.RadioButton9)
        Me.optionsPanel.Controls.Add(Me.RadioButton8)
        Me.optionsPanel.Controls.Add(Me.RadioButton4)
        Me.optionsPanel.Controls.Add(Me.Label3)
        Me.optionsPanel.Controls.Add(Me.RadioButton5)
        Me.optionsPanel.Location = New System.Drawing.Point(191, 241)
        Me.optionsPanel.Name = "optionsPanel"
        Me.optionsPanel.Size = New System.Drawing.Size(350, 129)
        Me.optionsPanel.TabIndex = 18
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.ForeColor = System.Drawing.Color.Red
        Me.RadioButton9.Location = New System.Drawing.Point(17, 75)
        Me.RadioButton9.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(84, 20)
        Me.RadioButton9.TabIndex = 61
        Me.RadioButton9.Text = "Example 3"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.ForeColor = System.Drawing.Color.Red
        Me.RadioButton8.Location = New System.Drawing.Point(17, 100)
        Me.RadioButton8.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(89, 20)
        Me.RadioButton8.TabIndex = 60
        Me.RadioButton8.Text = "Example 4"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(17, 25)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(91, 20)
        Me.RadioButton4.TabIndex = 57
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Example 1"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-3, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 16)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Character Precision Option"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(17, 50)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton5.TabIndex = 58
        Me.RadioButton5.Text = "Example 2"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(30, 85)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(101, 20)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "Similar Text"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.SpinBox1)
        Me.Panel2.Location = New System.Drawing.Point(191, 174)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(194, 28)
        Me.Panel2.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-3, 2)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Decimal Digits"
        '
        'SpinBox1
        '
        Me.SpinBox1.Location = New System.Drawing.Point(108, 0)
        Me.SpinBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBox1.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Size = New System.Drawing.Size(58, 24)
        Me.SpinBox1.TabIndex = 40
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(30, 35)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(179, 20)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.Text = "Specify Decimal Precision"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(30, 174)
        Me.ListBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(149, 196)
        Me.ListBox2.TabIndex = 10
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.CheckBox2)
        Me.Panel3.Controls.Add(Me.RadioButton6)
        Me.Panel3.Controls.Add(Me.RadioButton7)
        Me.Panel3.Controls.Add(Me.ComboBox1)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Location = New System.Drawing.Point(646, 478)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(338, 33)
        Me.Panel3.TabIndex = 15
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(268, 6)
        Me.CheckBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(65, 20)
        Me.CheckBox2.TabIndex = 4
        Me.CheckBox2.Text = "Exact"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(201, 5)
        Me.RadioButton6.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(57, 20)
        Me.RadioButton6.TabIndex = 3
        Me.RadioButton6.Text = "Fixed"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Checked = True
        Me.RadioButton7.Location = New System.Drawing.Point(130, 5)
        Me.RadioButton7.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(66, 20)
        Me.RadioButton7.TabIndex = 2
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "General"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(62, 4)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(58, 24)
        Me.ComboBox1.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-3, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Display"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 155)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Decimal Precision"
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.btnCancel)
        Me.panel1.Controls.Add(Me.btnOk)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel1.Location = New System.Drawing.Point(5, 865)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(1112, 45)
        Me.panel1.TabIndex = 123
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(1012, 5)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 35)
        Me.btnCancel.TabIndex = 101
        Me.btnCancel.Text = "Defaults"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(907, 5)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(5)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 35)
        Me.btnOk.TabIndex = 100
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'panelBlueBorder1
        '
        Me.panelBlueBorder1.Controls.Add(Me.panelNc2)
        Me.panelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.panelBlueBorder1.Name = "panelBlueBorder1"
        Me.panelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.panelBlueBorder1.Size = New System.Drawing.Size(1112, 860)
        Me.panelBlueBorder1.TabIndex = 124
        '
        'panelNc2
        '
        Me.panelNc2.BackColor = System.Drawing.Color.White
        Me.panelNc2.Controls.Add(Me.panelNc1)
        Me.panelNc2.Controls.Add(Me.panelTitle)
        Me.panelNc2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelNc2.Location = New System.Drawing.Point(1, 1)
        Me.panelNc2.Name = "panelNc2"
        Me.panelNc2.Size = New System.Drawing.Size(1110, 858)
        Me.panelNc2.TabIndex = 0
        '
        'panelNc1
        '
        Me.panelNc1.Controls.Add(Me.headingUnderline2)
        Me.panelNc1.Controls.Add(Me.formatWasLabel)
        Me.panelNc1.Controls.Add(Me.Label6)
        Me.panelNc1.Controls.Add(Me.CheckBox1)
        Me.panelNc1.Controls.Add(Me.headingLine2)
        Me.panelNc1.Controls.Add(Me.CheckBox3)
        Me.panelNc1.Controls.Add(Me.Label1)
        Me.panelNc1.Controls.Add(Me.Label7)
        Me.panelNc1.Controls.Add(Me.labelNc20)
        Me.panelNc1.Controls.Add(Me.Label10)
        Me.panelNc1.Controls.Add(Me.headingUnderline3)
        Me.panelNc1.Controls.Add(Me.CheckBox4)
        Me.panelNc1.Controls.Add(Me.Panel3)
        Me.panelNc1.Controls.Add(Me.Label11)
        Me.panelNc1.Controls.Add(Me.labelNc19)
        Me.panelNc1.Controls.Add(Me.Label9)
        Me.panelNc1.Controls.Add(Me.ListBox2)
        Me.panelNc1.Controls.Add(Me.Label12)
        Me.panelNc1.Controls.Add(Me.RadioButton3)
        Me.panelNc1.Controls.Add(Me.Label5)
        Me.panelNc1.Controls.Add(Me.labelNc6)
        Me.panelNc1.Controls.Add(Me.RadioButton2)
        Me.panelNc1.Controls.Add(Me.Panel2)
        Me.panelNc1.Controls.Add(Me.sampleTextLabel)
        Me.panelNc1.Controls.Add(Me.formatDatePanel)
        Me.panelNc1.Controls.Add(Me.Label8)
        Me.panelNc1.Controls.Add(Me.RadioButton1)
        Me.panelNc1.Controls.Add(Me.Panel4)
        Me.panelNc1.Controls.Add(Me.sampleZeroLabel)
        Me.panelNc1.Controls.Add(Me.formatNewLabel)
        Me.panelNc1.Controls.Add(Me.optionsPanel)
        Me.panelNc1.Controls.Add(Me.Panel5)
        Me.panelNc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelNc1.Location = New System.Drawing.Point(0, 46)
        Me.panelNc1.Name = "panelNc1"
        Me.panelNc1.Size = New System.Drawing.Size(1110, 812)
        Me.panelNc1.TabIndex = 81
        '
        'panelTitle
        '
        Me.panelTitle.AutoSize = True
        Me.panelTitle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelTitle.Controls.Add(Me.btnVideo)
        Me.panelTitle.Controls.Add(Me.labelTitle)
        Me.panelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTitle.Location = New System.Drawing.Point(0, 0)
        Me.panelTitle.Name = "panelTitle"
        Me.panelTitle.Size = New System.Drawing.Size(1110, 46)
        Me.panelTitle.TabIndex = 82
        '
        'labelTitle
        '
        Me.labelTitle.AutoSize = True
        Me.labelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.labelTitle.ForeColor = System.Drawing.Color.DarkBlue
        Me.labelTitle.Location = New System.Drawing.Point(6, 10)
        Me.labelTitle.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(180, 21)
        Me.labelTitle.TabIndex = 152
        Me.labelTitle.Text = "Guide & Video to "
        '
        'btnVideo
        '
        Me.btnVideo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnVideo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVideo.FlatAppearance.BorderSize = 0
        Me.btnVideo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnVideo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVideo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.2!)
        Me.btnVideo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.btnVideo.Image = Global.Reporting.ImageResources.Video_Small
        Me.btnVideo.Location = New System.Drawing.Point(1083, 1)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Size = New System.Drawing.Size(26, 26)
        Me.btnVideo.TabIndex = 209
        Me.btnVideo.TabStop = False
        Me.btnVideo.Tag = ""
        Me.btnVideo.UseVisualStyleBackColor = True
        '
        'DataTypeFormatFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1122, 910)
        Me.Controls.Add(Me.panelBlueBorder1)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DataTypeFormatFrm"
        Me.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Format Options"
        Me.formatDatePanel.ResumeLayout(False)
        Me.formatDatePanel.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.optionsPanel.ResumeLayout(False)
        Me.optionsPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.panelBlueBorder1.ResumeLayout(False)
        Me.panelNc2.ResumeLayout(False)
        Me.panelNc2.PerformLayout()
        Me.panelNc1.ResumeLayout(False)
        Me.panelNc1.PerformLayout()
        Me.panelTitle.ResumeLayout(False)
        Me.panelTitle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents ListBox2 As RenlevoControls.ListBoxNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents Label12 As RenlevoControls.LabelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents Label13 As RenlevoControls.LabelNC
    Friend WithEvents optionsPanel As RenlevoControls.PanelNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents ToolTip1 As RenlevoControls.ToolTipNC
End Class
End Namespace
