Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ToolTip1 = New RenlevoControls.ToolTipNC()
        Me.DropDownButton1 = New RenlevoControls.DropDownButton()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop2 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.PanelBorderColor = New RenlevoControls.PanelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.PanelBorderWidth = New RenlevoControls.PanelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.PanelHeadingUnderlineTop1 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PictureBox2 = New RenlevoControls.PictureBoxNC()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PictureBox1 = New RenlevoControls.PictureBoxNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelHeadingUnderlineTop2.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.SpinBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBorderColor.SuspendLayout()
        Me.PanelBorderWidth.SuspendLayout()
        CType(Me.SpinBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHeadingUnderlineTop1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.SpinBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelBlueBorder2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBlueBorder3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DropDownButton1
        '
        Me.DropDownButton1.BackColor = System.Drawing.Color.Transparent
        Me.DropDownButton1.ButtonCount = 36
        Me.DropDownButton1.ButtonHeight = 30
        Me.DropDownButton1.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.DropDownButton1.ButtonWidth = 30
        Me.DropDownButton1.ColumnCount = 9
        Me.DropDownButton1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DropDownButton1.FlatAppearance.BorderSize = 0
        Me.DropDownButton1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.DropDownButton1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.DropDownButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DropDownButton1.Image = Global.Reporting.ImageResources.Quick_Symbols
        Me.DropDownButton1.Location = New System.Drawing.Point(105, 7)
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.DropDownButton1.popupHelper = Nothing
        Me.DropDownButton1.Size = New System.Drawing.Size(56, 36)
        Me.DropDownButton1.TabIndex = 1
        Me.DropDownButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.DropDownButton1, "Open the list of unicode character examples.")
        Me.DropDownButton1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(0, 5)
        Me.Button3.Name = "buttonNC4"
        Me.Button3.Size = New System.Drawing.Size(160, 35)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Open Code Chart"
        Me.ToolTip1.SetToolTip(Me.Button3, "Open the code chart window.")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.Panel2)
        Me.PanelFormBack1.Controls.Add(Me.Panel1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "panelNC1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(562, 754)
        Me.PanelFormBack1.TabIndex = 0
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.Panel3)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "panelNC3"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(484, 704)
        Me.PanelBlueBorder1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.PanelHeadingUnderlineTop2)
        Me.Panel3.Controls.Add(Me.PanelHeadingUnderlineTop1)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "panelNC2"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel3.Size = New System.Drawing.Size(482, 702)
        Me.Panel3.TabIndex = 1119
        '
        'PanelHeadingUnderlineTop2
        '
        Me.PanelHeadingUnderlineTop2.AutoSize = True
        Me.PanelHeadingUnderlineTop2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelHeadingUnderlineTop2.Controls.Add(Me.Panel11)
        Me.PanelHeadingUnderlineTop2.Controls.Add(Me.PanelBorderColor)
        Me.PanelHeadingUnderlineTop2.Controls.Add(Me.PanelBorderWidth)
        Me.PanelHeadingUnderlineTop2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeadingUnderlineTop2.LabelText = "Configuration Settings"
        Me.PanelHeadingUnderlineTop2.Location = New System.Drawing.Point(10, 514)
        Me.PanelHeadingUnderlineTop2.Name = "PanelHeadingUnderlineTop2"
        Me.PanelHeadingUnderlineTop2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 40)
        Me.PanelHeadingUnderlineTop2.Size = New System.Drawing.Size(462, 154)
        Me.PanelHeadingUnderlineTop2.TabIndex = 3
        '
        'Panel11
        '
        Me.Panel11.AutoSize = True
        Me.Panel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.SpinBox4)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(1, 99)
        Me.Panel11.Name = "panelNC5"
        Me.Panel11.Size = New System.Drawing.Size(460, 34)
        Me.Panel11.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 12)
        Me.Label4.Name = "labelNC1"
        Me.Label4.Size = New System.Drawing.Size(91, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Symbol Number:"
        '
        'SpinBox4
        '
        Me.SpinBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SpinBox4.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SpinBox4.Location = New System.Drawing.Point(104, 10)
        Me.SpinBox4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SpinBox4.Name = "spinBoxNC1"
        Me.SpinBox4.Size = New System.Drawing.Size(53, 24)
        Me.SpinBox4.TabIndex = 14
        Me.SpinBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelBorderColor
        '
        Me.PanelBorderColor.AutoSize = True
        Me.PanelBorderColor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelBorderColor.Controls.Add(Me.Label6)
        Me.PanelBorderColor.Controls.Add(Me.SplitButton1)
        Me.PanelBorderColor.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBorderColor.Location = New System.Drawing.Point(1, 53)
        Me.PanelBorderColor.Name = "panelNC6"
        Me.PanelBorderColor.Size = New System.Drawing.Size(460, 46)
        Me.PanelBorderColor.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 20)
        Me.Label6.Name = "labelNC2"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Letter:"
        '
        'SplitButton1
        '
        Me.SplitButton1.ButtonCount = 60
        Me.SplitButton1.ButtonHeight = 0
        Me.SplitButton1.ButtonTextColor = System.Drawing.Color.DarkBlue
        Me.SplitButton1.ButtonWidth = 0
        Me.SplitButton1.ColumnCount = 10
        Me.SplitButton1.CustomButtonShow = True
        Me.SplitButton1.CustomButtonText = "Custom"
        Me.SplitButton1.LabelBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SplitButton1.LabelForeColor = System.Drawing.Color.DarkBlue
        Me.SplitButton1.LabelLayoutString = "Latin Alphabet"
        Me.SplitButton1.LabelTextString = "Latin Alphabet"
        Me.SplitButton1.Location = New System.Drawing.Point(104, 10)
        Me.SplitButton1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.popupHelper = Nothing
        Me.SplitButton1.SeparatorColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SplitButton1.Size = New System.Drawing.Size(56, 36)
        Me.SplitButton1.TabIndex = 12
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'PanelBorderWidth
        '
        Me.PanelBorderWidth.AutoSize = True
        Me.PanelBorderWidth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelBorderWidth.Controls.Add(Me.Label5)
        Me.PanelBorderWidth.Controls.Add(Me.SpinBox2)
        Me.PanelBorderWidth.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBorderWidth.Location = New System.Drawing.Point(1, 19)
        Me.PanelBorderWidth.Name = "panelNC7"
        Me.PanelBorderWidth.Size = New System.Drawing.Size(460, 34)
        Me.PanelBorderWidth.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 12)
        Me.Label5.Name = "labelNC3"
        Me.Label5.Size = New System.Drawing.Size(46, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Group:"
        '
        'SpinBox2
        '
        Me.SpinBox2.Location = New System.Drawing.Point(104, 10)
        Me.SpinBox2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SpinBox2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.SpinBox2.Name = "spinBoxNC2"
        Me.SpinBox2.Size = New System.Drawing.Size(53, 24)
        Me.SpinBox2.TabIndex = 10
        Me.SpinBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SpinBox2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PanelHeadingUnderlineTop1
        '
        Me.PanelHeadingUnderlineTop1.AutoSize = True
        Me.PanelHeadingUnderlineTop1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelHeadingUnderlineTop1.Controls.Add(Me.Panel7)
        Me.PanelHeadingUnderlineTop1.Controls.Add(Me.Panel10)
        Me.PanelHeadingUnderlineTop1.Controls.Add(Me.Panel8)
        Me.PanelHeadingUnderlineTop1.Controls.Add(Me.Panel9)
        Me.PanelHeadingUnderlineTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeadingUnderlineTop1.LabelText = "Unicode Character"
        Me.PanelHeadingUnderlineTop1.Location = New System.Drawing.Point(10, 225)
        Me.PanelHeadingUnderlineTop1.Name = "panelHeadingUnderlineTop3"
        Me.PanelHeadingUnderlineTop1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 40)
        Me.PanelHeadingUnderlineTop1.Size = New System.Drawing.Size(462, 289)
        Me.PanelHeadingUnderlineTop1.TabIndex = 2
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.SpinBox1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(1, 234)
        Me.Panel7.Name = "panelNC9"
        Me.Panel7.Size = New System.Drawing.Size(460, 34)
        Me.Panel7.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 12)
        Me.Label7.Name = "labelNC4"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Size:"
        '
        'SpinBox1
        '
        Me.SpinBox1.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SpinBox1.Location = New System.Drawing.Point(104, 10)
        Me.SpinBox1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SpinBox1.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.SpinBox1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBox1.Name = "spinBoxNC3"
        Me.SpinBox1.Size = New System.Drawing.Size(53, 24)
        Me.SpinBox1.TabIndex = 8
        Me.SpinBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SpinBox1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Panel10
        '
        Me.Panel10.AutoSize = True
        Me.Panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Controls.Add(Me.SpinBox3)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(1, 200)
        Me.Panel10.Name = "panelNC10"
        Me.Panel10.Size = New System.Drawing.Size(460, 34)
        Me.Panel10.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 12)
        Me.Label9.Name = "labelNC5"
        Me.Label9.Size = New System.Drawing.Size(91, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Symbol Number:"
        '
        'SpinBox3
        '
        Me.SpinBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SpinBox3.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SpinBox3.Location = New System.Drawing.Point(104, 10)
        Me.SpinBox3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SpinBox3.Name = "spinBoxNC4"
        Me.SpinBox3.Size = New System.Drawing.Size(53, 24)
        Me.SpinBox3.TabIndex = 6
        Me.SpinBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel8.Controls.Add(Me.SplitButton3)
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Controls.Add(Me.Label12)
        Me.Panel8.Controls.Add(Me.Panel6)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(1, 65)
        Me.Panel8.Name = "panelNC11"
        Me.Panel8.Size = New System.Drawing.Size(460, 135)
        Me.Panel8.TabIndex = 4
        '
        'SplitButton3
        '
        Me.SplitButton3.ButtonCount = 60
        Me.SplitButton3.ButtonHeight = 0
        Me.SplitButton3.ButtonTextColor = System.Drawing.Color.DarkBlue
        Me.SplitButton3.ButtonWidth = 0
        Me.SplitButton3.ColumnCount = 10
        Me.SplitButton3.CustomButtonShow = True
        Me.SplitButton3.CustomButtonText = "Custom"
        Me.SplitButton3.LabelBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SplitButton3.LabelForeColor = System.Drawing.Color.DarkBlue
        Me.SplitButton3.LabelLayoutString = "Latin Alphabet"
        Me.SplitButton3.LabelTextString = "Latin Alphabet"
        Me.SplitButton3.Location = New System.Drawing.Point(104, 10)
        Me.SplitButton3.Name = "splitButton2"
        Me.SplitButton3.popupHelper = Nothing
        Me.SplitButton3.SeparatorColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SplitButton3.Size = New System.Drawing.Size(56, 36)
        Me.SplitButton3.TabIndex = 4
        Me.SplitButton3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 20)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "labelNC6"
        Me.Label8.Size = New System.Drawing.Size(29, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Font:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.DimGray
        Me.Label12.Location = New System.Drawing.Point(173, 20)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "labelNC7"
        Me.Label12.Size = New System.Drawing.Size(93, 16)
        Me.Label12.TabIndex = 557
        Me.Label12.Text = "(Installed fonts)"
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel6.Controls.Add(Me.RadioButton1)
        Me.Panel6.Controls.Add(Me.RadioButton2)
        Me.Panel6.Controls.Add(Me.RadioButton3)
        Me.Panel6.Location = New System.Drawing.Point(104, 60)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "panelNC4"
        Me.Panel6.Size = New System.Drawing.Size(177, 75)
        Me.Panel6.TabIndex = 0
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(0, 0)
        Me.RadioButton1.Name = "radioButtonNC1"
        Me.RadioButton1.Size = New System.Drawing.Size(135, 20)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Build Symbol String"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(0, 52)
        Me.RadioButton2.Name = "radioButtonNC2"
        Me.RadioButton2.Size = New System.Drawing.Size(174, 20)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Build Specific Symbol String"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(0, 26)
        Me.RadioButton3.Name = "radioButtonNC3"
        Me.RadioButton3.Size = New System.Drawing.Size(171, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Build Decimal Number String"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel9.Controls.Add(Me.SplitButton2)
        Me.Panel9.Controls.Add(Me.Label3)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(1, 19)
        Me.Panel9.Name = "panelNC13"
        Me.Panel9.Size = New System.Drawing.Size(460, 46)
        Me.Panel9.TabIndex = 3
        '
        'SplitButton2
        '
        Me.SplitButton2.ButtonCount = 60
        Me.SplitButton2.ButtonHeight = 0
        Me.SplitButton2.ButtonTextColor = System.Drawing.Color.DarkBlue
        Me.SplitButton2.ButtonWidth = 0
        Me.SplitButton2.ColumnCount = 10
        Me.SplitButton2.CustomButtonShow = True
        Me.SplitButton2.CustomButtonText = "Custom"
        Me.SplitButton2.LabelBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SplitButton2.LabelForeColor = System.Drawing.Color.DarkBlue
        Me.SplitButton2.LabelLayoutString = "Latin Alphabet"
        Me.SplitButton2.LabelTextString = "Latin Alphabet"
        Me.SplitButton2.Location = New System.Drawing.Point(104, 10)
        Me.SplitButton2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SplitButton2.Name = "splitButton3"
        Me.SplitButton2.popupHelper = Nothing
        Me.SplitButton2.SeparatorColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SplitButton2.Size = New System.Drawing.Size(56, 36)
        Me.SplitButton2.TabIndex = 2
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 20)
        Me.Label3.Name = "labelNC8"
        Me.Label3.Size = New System.Drawing.Size(49, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Method:"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.Button4)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.DropDownButton1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 159)
        Me.Panel4.Name = "panelNC14"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel4.Size = New System.Drawing.Size(462, 66)
        Me.Panel4.TabIndex = 1
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(209, 7)
        Me.Button4.Name = "buttonNC1"
        Me.Button4.Size = New System.Drawing.Size(232, 36)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "Examples Unicode Values"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(-3, 17)
        Me.Label10.Name = "labelNC9"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "(Click the box.)"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.Controls.Add(Me.CheckBox7)
        Me.Panel5.Controls.Add(Me.CheckBox6)
        Me.Panel5.Controls.Add(Me.CheckBox1)
        Me.Panel5.Controls.Add(Me.CheckBox2)
        Me.Panel5.Controls.Add(Me.CheckBox3)
        Me.Panel5.Controls.Add(Me.CheckBox4)
        Me.Panel5.Controls.Add(Me.CheckBox5)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 10)
        Me.Panel5.Name = "panelNC17"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel5.Size = New System.Drawing.Size(462, 149)
        Me.Panel5.TabIndex = 0
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(220, 80)
        Me.CheckBox7.Name = "checkBoxNC1"
        Me.CheckBox7.Size = New System.Drawing.Size(150, 20)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "Superior or Subscript"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(10, 28)
        Me.CheckBox6.Name = "checkBoxNC2"
        Me.CheckBox6.Size = New System.Drawing.Size(112, 20)
        Me.CheckBox6.TabIndex = 0
        Me.CheckBox6.Text = "Bold Fraction "
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(220, 54)
        Me.CheckBox1.Name = "checkBoxNC3"
        Me.CheckBox1.Size = New System.Drawing.Size(102, 20)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "Modify Letter"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(220, 28)
        Me.CheckBox2.Name = "checkBoxNC4"
        Me.CheckBox2.Size = New System.Drawing.Size(105, 20)
        Me.CheckBox2.TabIndex = 4
        Me.CheckBox2.Text = "Capital Letter"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(10, 106)
        Me.CheckBox3.Name = "checkBoxNC5"
        Me.CheckBox3.Size = New System.Drawing.Size(100, 20)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "Italic Letter"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(10, 80)
        Me.CheckBox4.Name = "checkBoxNC6"
        Me.CheckBox4.Size = New System.Drawing.Size(154, 20)
        Me.CheckBox4.TabIndex = 2
        Me.CheckBox4.Text = "Mathematical Symbol"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(10, 54)
        Me.CheckBox5.Name = "checkBoxNC7"
        Me.CheckBox5.Size = New System.Drawing.Size(92, 20)
        Me.CheckBox5.TabIndex = 1
        Me.CheckBox5.Text = "Left Arrow"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 7.6!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(-3, 4)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "labelNC11"
        Me.Label11.Size = New System.Drawing.Size(443, 16)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "This purpose of this panel is to allow access to all available Unicode Character " &
    "Symbols for data labels, annotations, and other parts of graphs."
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PanelBlueBorder2)
        Me.Panel2.Controls.Add(Me.PanelBlueBorder3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(489, 5)
        Me.Panel2.Name = "panelNC16"
        Me.Panel2.Size = New System.Drawing.Size(73, 704)
        Me.Panel2.TabIndex = 0
        '
        'PanelBlueBorder2
        '
        Me.PanelBlueBorder2.Controls.Add(Me.PictureBox2)
        Me.PanelBlueBorder2.Dock = System.Windows.Forms.DockStyle.None
        Me.PanelBlueBorder2.Location = New System.Drawing.Point(17, 20)
        Me.PanelBlueBorder2.Name = "panelBlueBorder2"
        Me.PanelBlueBorder2.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder2.Size = New System.Drawing.Size(38, 38)
        Me.PanelBlueBorder2.TabIndex = 627
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox2.Name = "pictureBoxNC1"
        Me.PictureBox2.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox2.TabIndex = 623
        Me.PictureBox2.TabStop = False
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Controls.Add(Me.PictureBox1)
        Me.PanelBlueBorder3.Dock = System.Windows.Forms.DockStyle.None
        Me.PanelBlueBorder3.Location = New System.Drawing.Point(17, 62)
        Me.PanelBlueBorder3.Name = "panelBlueBorder3"
        Me.PanelBlueBorder3.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder3.Size = New System.Drawing.Size(38, 38)
        Me.PanelBlueBorder3.TabIndex = 628
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "pictureBoxNC2"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox1.TabIndex = 624
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 0)
        Me.Label1.Name = "labelNC13"
        Me.Label1.Size = New System.Drawing.Size(33, 16)
        Me.Label1.TabIndex = 625
        Me.Label1.Text = "Input"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 104)
        Me.Label2.Name = "labelNC14"
        Me.Label2.Size = New System.Drawing.Size(51, 16)
        Me.Label2.TabIndex = 626
        Me.Label2.Text = "Output"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 709)
        Me.Panel1.Name = "panelNC15"
        Me.Panel1.Size = New System.Drawing.Size(557, 45)
        Me.Panel1.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(452, 5)
        Me.Button2.Name = "buttonNC2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(347, 5)
        Me.Button1.Name = "buttonNC3"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SymbolFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(562, 754)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SymbolFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Symbol"
        Me.ToolTip1.SetToolTip(Me, "Click and display results in a green box.")
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelHeadingUnderlineTop2.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop2.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        CType(Me.SpinBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBorderColor.ResumeLayout(False)
        Me.PanelBorderColor.PerformLayout()
        Me.PanelBorderWidth.ResumeLayout(False)
        Me.PanelBorderWidth.PerformLayout()
        CType(Me.SpinBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHeadingUnderlineTop1.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.SpinBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelBlueBorder2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBlueBorder3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents DropDownButton1 As RenlevoControls.DropDownButton
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents ToolTip1 As RenlevoControls.ToolTipNC
    Friend WithEvents PictureBox1 As RenlevoControls.PictureBoxNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents Panel11 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop1 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop2 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents PictureBox2 As RenlevoControls.PictureBoxNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
End Class
End Namespace
