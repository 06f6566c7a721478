Namespace ZENDEZO
Partial NotInheritable Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Button16 = New RenlevoControls.ButtonNC()
        FormBack = New RenlevoControls.PanelFormBack()
        MainSplitContainer = New System.Windows.Forms.SplitContainer()
        BorderPanel = New RenlevoControls.PanelBlueBorder()
        FilterPanel = New RenlevoControls.PanelNC()
        ContentPanel2 = New RenlevoControls.PanelNC()
        MainTabControl = New RenlevoControls.TabControlNC()
        FirstTabPage = New System.Windows.Forms.TabPage()
        FooterPanel = New RenlevoControls.PanelNC()
        Label2 = New RenlevoControls.LabelNC()
        SpinBox2 = New RenlevoControls.SpinBoxNC()
        HeaderUnderline = New RenlevoControls.HeadingUnderline()
        TitleLabel2 = New RenlevoControls.LabelNC()
        HelpButton = New RenlevoControls.ButtonNC()
        CloseButton = New RenlevoControls.ButtonNC()
        CheckedItemsList = New System.Windows.Forms.CheckedListBox()
        SaveButton = New RenlevoControls.ButtonNC()
        ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        FourthRadioButton = New RenlevoControls.RadioButtonNC()
        HintLabel2 = New RenlevoControls.LabelNC()
        SecondTabPage = New System.Windows.Forms.TabPage()
        SidePanel = New RenlevoControls.PanelNC()
        Label3 = New RenlevoControls.LabelNC()
        OptionRadioButton = New RenlevoControls.RadioButtonNC()
        SecondRadioButton2 = New RenlevoControls.RadioButtonNC()
        ApplyButton2 = New RenlevoControls.ButtonNC()
        NameComboBox = New RenlevoControls.ComboBoxNC()
        SortComboBox = New RenlevoControls.ComboBoxNC()
        DescriptionLabel = New RenlevoControls.LabelNC()
        FilterComboBox = New RenlevoControls.ComboBoxNC()
        ActionButton2 = New RenlevoControls.ButtonNC()
        ValueComboBox = New RenlevoControls.ComboBoxNC()
        FooterUnderline = New RenlevoControls.HeadingUnderline()
        ThirdTabPage = New System.Windows.Forms.TabPage()
        Panel1 = New RenlevoControls.PanelNC()
        SecondCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Button9 = New RenlevoControls.ButtonNC()
        Button6 = New RenlevoControls.ButtonNC()
        Button11 = New RenlevoControls.ButtonNC()
        Button7 = New RenlevoControls.ButtonNC()
        Button12 = New RenlevoControls.ButtonNC()
        DeleteButton = New RenlevoControls.ButtonNC()
        CancelButton2 = New RenlevoControls.ButtonNC()
        Button8 = New RenlevoControls.ButtonNC()
        Button10 = New RenlevoControls.ButtonNC()
        AddButton = New RenlevoControls.ButtonNC()
        EditButton = New RenlevoControls.ButtonNC()
        ExtraButton = New RenlevoControls.ButtonNC()
        PreviewButton = New RenlevoControls.ButtonNC()
        Button2 = New RenlevoControls.ButtonNC()
        Button5 = New RenlevoControls.ButtonNC()
        Button4 = New RenlevoControls.ButtonNC()
        SearchButton = New RenlevoControls.ButtonNC()
        BrowseButton = New RenlevoControls.ButtonNC()
        ClearButton = New RenlevoControls.ButtonNC()
        Button3 = New RenlevoControls.ButtonNC()
        BrowseButton2 = New RenlevoControls.ButtonNC()
        ResetButton2 = New RenlevoControls.ButtonNC()
        CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Label1 = New RenlevoControls.LabelNC()
        SpinBox1 = New RenlevoControls.SpinBoxNC()
        NoteLabel = New RenlevoControls.LabelNC()
        ItemListBox = New RenlevoControls.ListBoxNC()
        EnableCheckBox = New RenlevoControls.CheckBoxNC()
        InfoLabel = New RenlevoControls.LabelNC()
        OkButton = New RenlevoControls.ButtonNC()
        BorderPanel2 = New RenlevoControls.PanelBlueBorder()
        NotesBox = New System.Windows.Forms.RichTextBox()
        SubHeadingUnderline = New RenlevoControls.HeadingUnderline()
        TitleLabel = New RenlevoControls.LabelNC()
        ContentTab = New System.Windows.Forms.TabPage()
        Panel3 = New RenlevoControls.PanelNC()
        LabelNc13 = New RenlevoControls.LabelNC()
        Button13 = New RenlevoControls.ButtonNC()
        Button14 = New RenlevoControls.ButtonNC()
        Button15 = New RenlevoControls.ButtonNC()
        BtnImportFilter = New RenlevoControls.ButtonNC()
        Label5 = New RenlevoControls.LabelNC()
        Label6 = New RenlevoControls.LabelNC()
        Label7 = New RenlevoControls.LabelNC()
        Label8 = New RenlevoControls.LabelNC()
        HeadingUnderline = New RenlevoControls.HeadingUnderline()
        Label4 = New RenlevoControls.LabelNC()
        Label9 = New RenlevoControls.LabelNC()
        StatusLabel = New RenlevoControls.LabelNC()
        CloseButton2 = New RenlevoControls.ButtonNC()
        StatusLabel2 = New RenlevoControls.LabelNC()
        SecondRadioButton = New RenlevoControls.RadioButtonNC()
        OptionsListBox = New RenlevoControls.ListBoxNC()
        FirstRadioButton = New RenlevoControls.RadioButtonNC()
        ResetButton = New RenlevoControls.ButtonNC()
        HintLabel = New RenlevoControls.LabelNC()
        ApplyButton = New RenlevoControls.ButtonNC()
        SaveButton2 = New RenlevoControls.ButtonNC()
        SideBorderPanel = New RenlevoControls.PanelBlueBorder()
        MainPanel = New RenlevoControls.PanelNC()
        DescriptionBox = New System.Windows.Forms.RichTextBox()
        Panel2 = New RenlevoControls.PanelNC()
        ResultPanel = New RenlevoControls.PanelNC()
        BtnVideo = New RenlevoControls.ButtonOrange()
        HighlightButton = New RenlevoControls.ButtonOrange()
        MainMenu = New System.Windows.Forms.MenuStrip()
        MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        MenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        MenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        MenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        MenuHelpVideo = New System.Windows.Forms.ToolStripMenuItem()
        ContentPanel = New System.Windows.Forms.Panel()
        ActionButton = New System.Windows.Forms.Button()
        CancelButton = New System.Windows.Forms.Button()
        HelpToolTip = New RenlevoControls.ToolTipNC()
        FormBack.SuspendLayout()
        MainSplitContainer.Panel1.SuspendLayout()
        MainSplitContainer.Panel2.SuspendLayout()
        MainSplitContainer.SuspendLayout()
        BorderPanel.SuspendLayout()
        FilterPanel.SuspendLayout()
        ContentPanel2.SuspendLayout()
        MainTabControl.SuspendLayout()
        FirstTabPage.SuspendLayout()
        FooterPanel.SuspendLayout()
        CType(Me.SpinBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        SecondTabPage.SuspendLayout()
        SidePanel.SuspendLayout()
        ThirdTabPage.SuspendLayout()
        Panel1.SuspendLayout()
        SecondCurvedPanel.SuspendLayout()
        CurvedPanel.SuspendLayout()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        BorderPanel2.SuspendLayout()
        ContentTab.SuspendLayout()
        Panel3.SuspendLayout()
        SideBorderPanel.SuspendLayout()
        MainPanel.SuspendLayout()
        Panel2.SuspendLayout()
        ResultPanel.SuspendLayout()
        MainMenu.SuspendLayout()
        ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBack
        '
        FormBack.Controls.Add(Me.MainSplitContainer)
        FormBack.Controls.Add(Me.Panel2)
        FormBack.Controls.Add(Me.ContentPanel)
        FormBack.Location = New System.Drawing.Point(0, 0)
        FormBack.Name = "PanelFormBack"
        FormBack.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        FormBack.Size = New System.Drawing.Size(1021, 741)
        FormBack.TabIndex = 0
        '
        'MainSplitContainer
        '
        MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        MainSplitContainer.IsSplitterFixed = True
        MainSplitContainer.Location = New System.Drawing.Point(5, 28)
        MainSplitContainer.Name = "SplitContainer1"
        '
        'MainSplitContainer.Panel1
        '
        MainSplitContainer.Panel1.AutoScroll = True
        MainSplitContainer.Panel1.Controls.Add(Me.BorderPanel)
        MainSplitContainer.Panel1MinSize = 0
        '
        'MainSplitContainer.Panel2
        '
        MainSplitContainer.Panel2.Controls.Add(Me.SideBorderPanel)
        MainSplitContainer.Panel2MinSize = 0
        MainSplitContainer.Size = New System.Drawing.Size(1011, 668)
        MainSplitContainer.SplitterDistance = 735
        MainSplitContainer.SplitterWidth = 5
        MainSplitContainer.TabIndex = 505
        '
        'BorderPanel
        '
        BorderPanel.Controls.Add(Me.FilterPanel)
        BorderPanel.Location = New System.Drawing.Point(0, 0)
        BorderPanel.Name = "PanelBlueBorder1"
        BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        BorderPanel.Size = New System.Drawing.Size(735, 668)
        BorderPanel.TabIndex = 2
        '
        'FilterPanel
        '
        FilterPanel.BackColor = System.Drawing.Color.White
        FilterPanel.Controls.Add(Me.ContentPanel2)
        FilterPanel.Controls.Add(Me.StatusLabel)
        FilterPanel.Controls.Add(Me.CloseButton2)
        FilterPanel.Controls.Add(Me.StatusLabel2)
        FilterPanel.Controls.Add(Me.SecondRadioButton)
        FilterPanel.Controls.Add(Me.OptionsListBox)
        FilterPanel.Controls.Add(Me.FirstRadioButton)
        FilterPanel.Controls.Add(Me.ResetButton)
        FilterPanel.Controls.Add(Me.HintLabel)
        FilterPanel.Controls.Add(Me.ApplyButton)
        FilterPanel.Controls.Add(Me.SaveButton2)
        FilterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        FilterPanel.Location = New System.Drawing.Point(1, 1)
        FilterPanel.Margin = New System.Windows.Forms.Padding(0)
        FilterPanel.Name = "PanelNC1"
        FilterPanel.Size = New System.Drawing.Size(733, 666)
        FilterPanel.TabIndex = 53
        '
        'ContentPanel2
        '
        ContentPanel2.AutoSize = True
        ContentPanel2.Controls.Add(Me.MainTabControl)
        ContentPanel2.Location = New System.Drawing.Point(10, 308)
        ContentPanel2.Name = "PanelNC50"
        ContentPanel2.Size = New System.Drawing.Size(714, 381)
        ContentPanel2.TabIndex = 172
        '
        'MainTabControl
        '
        MainTabControl.Controls.Add(Me.FirstTabPage)
        MainTabControl.Controls.Add(Me.SecondTabPage)
        MainTabControl.Controls.Add(Me.ThirdTabPage)
        MainTabControl.Controls.Add(Me.ContentTab)
        MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        MainTabControl.Location = New System.Drawing.Point(0, 0)
        MainTabControl.Name = "TabControlNC1"
        MainTabControl.SelectedIndex = 0
        MainTabControl.Size = New System.Drawing.Size(714, 381)
        MainTabControl.TabIndex = 171
        MainTabControl.Visible = False
        '
        'FirstTabPage
        '
        FirstTabPage.Controls.Add(Me.FooterPanel)
        FirstTabPage.Location = New System.Drawing.Point(4, 25)
        FirstTabPage.Name = "TabPage1"
        FirstTabPage.Size = New System.Drawing.Size(706, 352)
        FirstTabPage.TabIndex = 0
        FirstTabPage.Text = "General"
        FirstTabPage.UseVisualStyleBackColor = True
        '
        'FooterPanel
        '
        FooterPanel.Controls.Add(Me.Label2)
        FooterPanel.Controls.Add(Me.SpinBox2)
        FooterPanel.Controls.Add(Me.HeaderUnderline)
        FooterPanel.Controls.Add(Me.TitleLabel2)
        FooterPanel.Controls.Add(Me.HelpButton)
        FooterPanel.Controls.Add(Me.CloseButton)
        FooterPanel.Controls.Add(Me.CheckedItemsList)
        FooterPanel.Controls.Add(Me.SaveButton)
        FooterPanel.Controls.Add(Me.ThirdRadioButton)
        FooterPanel.Controls.Add(Me.FourthRadioButton)
        FooterPanel.Controls.Add(Me.HintLabel2)
        FooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        FooterPanel.Location = New System.Drawing.Point(0, 0)
        FooterPanel.Name = "PanelNC17"
        FooterPanel.Size = New System.Drawing.Size(706, 352)
        FooterPanel.TabIndex = 20
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(2, 312)
        Label2.Name = "LabelNC30"
        Label2.Size = New System.Drawing.Size(120, 16)
        Label2.TabIndex = 178
        Label2.Text = "Frequency Cutoff"
        '
        'SpinBox2
        '
        SpinBox2.Location = New System.Drawing.Point(128, 310)
        SpinBox2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        SpinBox2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        SpinBox2.Name = "SpinBoxNC4"
        SpinBox2.Size = New System.Drawing.Size(46, 24)
        SpinBox2.TabIndex = 27
        SpinBox2.Tag = "RTNAME,YCOLBOOL,RULENEEDED"
        SpinBox2.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'HeaderUnderline
        '
        HeaderUnderline.Dock = System.Windows.Forms.DockStyle.Top
        HeaderUnderline.LabelText = "Output Options"
        HeaderUnderline.Location = New System.Drawing.Point(0, 0)
        HeaderUnderline.Name = "HeadingUnderline9"
        HeaderUnderline.Size = New System.Drawing.Size(706, 21)
        HeaderUnderline.TabIndex = 166
        '
        'TitleLabel2
        '
        TitleLabel2.AutoSize = True
        TitleLabel2.Location = New System.Drawing.Point(425, 310)
        TitleLabel2.Margin = New System.Windows.Forms.Padding(0)
        TitleLabel2.Name = "LabelNC31"
        TitleLabel2.Size = New System.Drawing.Size(182, 16)
        TitleLabel2.TabIndex = 165
        TitleLabel2.Text = "Decrements (Amount to Lower)"
        '
        'HelpButton
        '
        HelpButton.Location = New System.Drawing.Point(618, 154)
        HelpButton.Name = "ButtonNC25"
        HelpButton.Size = New System.Drawing.Size(87, 35)
        HelpButton.TabIndex = 26
        HelpButton.Tag = "RTBUTTON,YROW,YCOL,INZCOLM"
        HelpButton.Text = "Down"
        HelpButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        CloseButton.Location = New System.Drawing.Point(618, 50)
        CloseButton.Name = "ButtonNC26"
        CloseButton.Size = New System.Drawing.Size(87, 35)
        CloseButton.TabIndex = 24
        CloseButton.Tag = "RTBUTTON,YCOL,YZCOL,ADVANCETOCONTROL,YCOLSPACE"
        CloseButton.Text = "Up"
        CloseButton.UseVisualStyleBackColor = True
        '
        'CheckedItemsList
        '
        CheckedItemsList.BackColor = System.Drawing.Color.White
        CheckedItemsList.CheckOnClick = True
        CheckedItemsList.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!)
        CheckedItemsList.FormattingEnabled = True
        CheckedItemsList.Location = New System.Drawing.Point(5, 51)
        CheckedItemsList.MultiColumn = True
        CheckedItemsList.Name = "CheckedListBox5"
        CheckedItemsList.Size = New System.Drawing.Size(607, 256)
        CheckedItemsList.TabIndex = 23
        CheckedItemsList.Tag = "RTCHECKED,YSTATSEPERATOR"
        '
        'SaveButton
        '
        SaveButton.Location = New System.Drawing.Point(618, 91)
        SaveButton.Name = "ButtonNC27"
        SaveButton.Size = New System.Drawing.Size(87, 35)
        SaveButton.TabIndex = 25
        SaveButton.Tag = "RTBUTTON,YCOL,YZCOL,YCOL,YZCOL,ADVANCETOCONTROL,YCOLSPACE0,YCOLSPACE"
        SaveButton.Text = "None"
        SaveButton.UseVisualStyleBackColor = True
        '
        'ThirdRadioButton
        '
        ThirdRadioButton.AutoSize = True
        ThirdRadioButton.Checked = True
        ThirdRadioButton.Location = New System.Drawing.Point(204, 29)
        ThirdRadioButton.Name = "RadioButtonNC11"
        ThirdRadioButton.Size = New System.Drawing.Size(79, 20)
        ThirdRadioButton.TabIndex = 21
        ThirdRadioButton.TabStop = True
        ThirdRadioButton.Tag = "RTRADIOC2"
        ThirdRadioButton.Text = "Include"
        ThirdRadioButton.UseVisualStyleBackColor = True
        '
        'FourthRadioButton
        '
        FourthRadioButton.AutoSize = True
        FourthRadioButton.Location = New System.Drawing.Point(289, 29)
        FourthRadioButton.Name = "RadioButtonNC12"
        FourthRadioButton.Size = New System.Drawing.Size(107, 20)
        FourthRadioButton.TabIndex = 22
        FourthRadioButton.Tag = "RTRADIOC2"
        FourthRadioButton.Text = "Do Not Use"
        FourthRadioButton.UseVisualStyleBackColor = True
        '
        'HintLabel2
        '
        HintLabel2.AutoSize = True
        HintLabel2.Location = New System.Drawing.Point(2, 31)
        HintLabel2.Name = "LabelNC27"
        HintLabel2.Size = New System.Drawing.Size(196, 16)
        HintLabel2.TabIndex = 177
        HintLabel2.Text = "Script Files With Options To Use"
        '
        'SecondTabPage
        '
        SecondTabPage.Controls.Add(Me.SidePanel)
        SecondTabPage.Location = New System.Drawing.Point(4, 25)
        SecondTabPage.Name = "TabPage2"
        SecondTabPage.Size = New System.Drawing.Size(706, 352)
        SecondTabPage.TabIndex = 1
        SecondTabPage.Text = "Data"
        SecondTabPage.UseVisualStyleBackColor = True
        '
        'SidePanel
        '
        SidePanel.Controls.Add(Me.Label3)
        SidePanel.Controls.Add(Me.OptionRadioButton)
        SidePanel.Controls.Add(Me.SecondRadioButton2)
        SidePanel.Controls.Add(Me.ApplyButton2)
        SidePanel.Controls.Add(Me.NameComboBox)
        SidePanel.Controls.Add(Me.SortComboBox)
        SidePanel.Controls.Add(Me.DescriptionLabel)
        SidePanel.Controls.Add(Me.FilterComboBox)
        SidePanel.Controls.Add(Me.ActionButton2)
        SidePanel.Controls.Add(Me.ValueComboBox)
        SidePanel.Controls.Add(Me.FooterUnderline)
        SidePanel.Dock = System.Windows.Forms.DockStyle.Fill
        SidePanel.Location = New System.Drawing.Point(0, 0)
        SidePanel.Name = "PanelNC16"
        SidePanel.Size = New System.Drawing.Size(706, 352)
        SidePanel.TabIndex = 30
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.ForeColor = System.Drawing.Color.DimGray
        Label3.Location = New System.Drawing.Point(466, 110)
        Label3.Name = "LabelNC26"
        Label3.Size = New System.Drawing.Size(63, 16)
        Label3.TabIndex = 179
        Label3.Text = "Header 1"
        '
        'OptionRadioButton
        '
        OptionRadioButton.AutoSize = True
        OptionRadioButton.Checked = True
        OptionRadioButton.Location = New System.Drawing.Point(61, 81)
        OptionRadioButton.Name = "RadioButtonNC10"
        OptionRadioButton.Size = New System.Drawing.Size(51, 20)
        OptionRadioButton.TabIndex = 34
        OptionRadioButton.TabStop = True
        OptionRadioButton.Tag = "RTRADIOC4"
        OptionRadioButton.Text = "None"
        OptionRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton2
        '
        SecondRadioButton2.AutoSize = True
        SecondRadioButton2.Location = New System.Drawing.Point(118, 81)
        SecondRadioButton2.Name = "RadioButtonNC9"
        SecondRadioButton2.Size = New System.Drawing.Size(43, 20)
        SecondRadioButton2.TabIndex = 35
        SecondRadioButton2.Tag = "RTRADIOC4"
        SecondRadioButton2.Text = "Row"
        SecondRadioButton2.UseVisualStyleBackColor = True
        '
        'ApplyButton2
        '
        ApplyButton2.Image = Global.Reporting.ImageResources.Data_Transformation
        ApplyButton2.Location = New System.Drawing.Point(434, 106)
        ApplyButton2.Name = "ButtonNC22"
        ApplyButton2.Size = New System.Drawing.Size(26, 26)
        ApplyButton2.TabIndex = 38
        ApplyButton2.Tag = "RTBUTTON,YBLOCK,YENDBLOCK"
        ApplyButton2.UseVisualStyleBackColor = True
        '
        'NameComboBox
        '
        NameComboBox.BackColor = System.Drawing.Color.White
        NameComboBox.FormattingEnabled = True
        NameComboBox.Location = New System.Drawing.Point(228, 107)
        NameComboBox.Name = "ComboBoxNC4"
        NameComboBox.Size = New System.Drawing.Size(203, 24)
        NameComboBox.TabIndex = 37
        NameComboBox.Tag = "RTLISTSTART,YROW,YZROW,YROWONLY"
        '
        'SortComboBox
        '
        SortComboBox.BackColor = System.Drawing.Color.White
        SortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        SortComboBox.FormattingEnabled = True
        SortComboBox.Items.AddRange(New Object() {"<<Observations>>", "<<First Variable>>", "<<First 2 Variables>>", "<<First 3 Variables>>", "<<First 4 Variables>>", "<<First 5 Variables>>"})
        SortComboBox.Location = New System.Drawing.Point(5, 107)
        SortComboBox.Name = "ComboBoxNC6"
        SortComboBox.Size = New System.Drawing.Size(217, 24)
        SortComboBox.TabIndex = 36
        SortComboBox.Tag = "RTLISTSTART,YSTATSEPERATOR,YROW,YZROW,YROWONLY"
        '
        'DescriptionLabel
        '
        DescriptionLabel.AutoSize = True
        DescriptionLabel.Location = New System.Drawing.Point(2, 31)
        DescriptionLabel.Name = "LabelNC9"
        DescriptionLabel.Size = New System.Drawing.Size(201, 16)
        DescriptionLabel.TabIndex = 176
        DescriptionLabel.Text = "Consider Which Cells On Variables"
        '
        'FilterComboBox
        '
        FilterComboBox.BackColor = System.Drawing.Color.White
        FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        FilterComboBox.FormattingEnabled = True
        FilterComboBox.Items.AddRange(New Object() {"<<Observations>>", "<<First Variable>>", "<<First 2 Variables>>", "<<First 3 Variables>>", "<<First 4 Variables>>", "<<First 5 Variables>>"})
        FilterComboBox.Location = New System.Drawing.Point(5, 51)
        FilterComboBox.Name = "ComboBoxNC3"
        FilterComboBox.Size = New System.Drawing.Size(217, 24)
        FilterComboBox.TabIndex = 31
        FilterComboBox.Tag = "RTLISTSTART,YSTATSEPERATOR,YROW,YZROW,YROWONLY"
        '
        'ActionButton2
        '
        ActionButton2.Image = Global.Reporting.ImageResources.Data_Transformation
        ActionButton2.Location = New System.Drawing.Point(434, 50)
        ActionButton2.Name = "ButtonNC6"
        ActionButton2.Size = New System.Drawing.Size(26, 26)
        ActionButton2.TabIndex = 33
        ActionButton2.Tag = "RTBUTTON,YBLOCK,YENDBLOCK"
        ActionButton2.UseVisualStyleBackColor = True
        '
        'ValueComboBox
        '
        ValueComboBox.BackColor = System.Drawing.Color.White
        ValueComboBox.FormattingEnabled = True
        ValueComboBox.Location = New System.Drawing.Point(228, 51)
        ValueComboBox.Name = "ComboBoxNC2"
        ValueComboBox.Size = New System.Drawing.Size(203, 24)
        ValueComboBox.TabIndex = 32
        ValueComboBox.Tag = "RTLISTSTART,YROW,YZROW,YROWONLY"
        '
        'FooterUnderline
        '
        FooterUnderline.Dock = System.Windows.Forms.DockStyle.Top
        FooterUnderline.LabelText = "Set Output To"
        FooterUnderline.Location = New System.Drawing.Point(0, 0)
        FooterUnderline.Name = "HeadingUnderline5"
        FooterUnderline.Size = New System.Drawing.Size(706, 21)
        FooterUnderline.TabIndex = 167
        '
        'ThirdTabPage
        '
        ThirdTabPage.Controls.Add(Me.Panel1)
        ThirdTabPage.Location = New System.Drawing.Point(4, 25)
        ThirdTabPage.Name = "TabPage14"
        ThirdTabPage.Size = New System.Drawing.Size(706, 352)
        ThirdTabPage.TabIndex = 2
        ThirdTabPage.Text = "Defaults"
        ThirdTabPage.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Panel1.Controls.Add(Me.SecondCurvedPanel)
        Panel1.Controls.Add(Me.BrowseButton2)
        Panel1.Controls.Add(Me.ResetButton2)
        Panel1.Controls.Add(Me.CurvedPanel)
        Panel1.Controls.Add(Me.OkButton)
        Panel1.Controls.Add(Me.BorderPanel2)
        Panel1.Controls.Add(Me.SubHeadingUnderline)
        Panel1.Controls.Add(Me.TitleLabel)
        Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Panel1.Location = New System.Drawing.Point(0, 0)
        Panel1.Name = "PanelNC13"
        Panel1.Size = New System.Drawing.Size(706, 352)
        Panel1.TabIndex = 40
        Panel1.Visible = False
        '
        'SecondCurvedPanel
        '
        SecondCurvedPanel.BackColor = System.Drawing.Color.Gainsboro
        SecondCurvedPanel.BorderColor = System.Drawing.Color.Gray
        SecondCurvedPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SecondCurvedPanel.Controls.Add(Me.Button9)
        SecondCurvedPanel.Controls.Add(Me.Button6)
        SecondCurvedPanel.Controls.Add(Me.Button11)
        SecondCurvedPanel.Controls.Add(Me.Button7)
        SecondCurvedPanel.Controls.Add(Me.Button12)
        SecondCurvedPanel.Controls.Add(Me.DeleteButton)
        SecondCurvedPanel.Controls.Add(Me.CancelButton2)
        SecondCurvedPanel.Controls.Add(Me.Button8)
        SecondCurvedPanel.Controls.Add(Me.Button10)
        SecondCurvedPanel.Controls.Add(Me.AddButton)
        SecondCurvedPanel.Controls.Add(Me.EditButton)
        SecondCurvedPanel.Controls.Add(Me.ExtraButton)
        SecondCurvedPanel.Controls.Add(Me.PreviewButton)
        SecondCurvedPanel.Controls.Add(Me.Button2)
        SecondCurvedPanel.Controls.Add(Me.Button5)
        SecondCurvedPanel.Controls.Add(Me.Button4)
        SecondCurvedPanel.Controls.Add(Me.SearchButton)
        SecondCurvedPanel.Controls.Add(Me.BrowseButton)
        SecondCurvedPanel.Controls.Add(Me.ClearButton)
        SecondCurvedPanel.Controls.Add(Me.Button3)
        SecondCurvedPanel.Curvature = 3
        SecondCurvedPanel.Location = New System.Drawing.Point(508, 115)
        SecondCurvedPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        SecondCurvedPanel.Name = "PanelCurvedNC4"
        SecondCurvedPanel.Size = New System.Drawing.Size(193, 230)
        SecondCurvedPanel.TabIndex = 47
        '
        'Button9
        '
        Button9.Location = New System.Drawing.Point(41, 78)
        Button9.Margin = New System.Windows.Forms.Padding(0)
        Button9.Name = "ButtonNC2"
        Button9.Size = New System.Drawing.Size(37, 37)
        Button9.TabIndex = 11
        Button9.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        Button9.Text = "Down"
        HelpToolTip.SetToolTip(Me.Button9, "Move selected variable down")
        Button9.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Button6.Location = New System.Drawing.Point(4, 4)
        Button6.Margin = New System.Windows.Forms.Padding(0)
        Button6.Name = "ButtonNC3"
        Button6.Size = New System.Drawing.Size(37, 37)
        Button6.TabIndex = 1
        Button6.Tag = "RTBUTTON,SCROLLRESET,YROW,YCOL"
        Button6.Text = "Set"
        HelpToolTip.SetToolTip(Me.Button6, "Copy either a variable name or a row number")
        Button6.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Button11.Location = New System.Drawing.Point(4, 78)
        Button11.Margin = New System.Windows.Forms.Padding(0)
        Button11.Name = "ButtonNC5"
        Button11.Size = New System.Drawing.Size(37, 37)
        Button11.TabIndex = 10
        Button11.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        Button11.Text = "Up"
        HelpToolTip.SetToolTip(Me.Button11, "Include")
        Button11.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Button7.Location = New System.Drawing.Point(41, 41)
        Button7.Margin = New System.Windows.Forms.Padding(0)
        Button7.Name = "ButtonNC36"
        Button7.Size = New System.Drawing.Size(37, 37)
        Button7.TabIndex = 6
        Button7.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        Button7.Text = "Bot"
        HelpToolTip.SetToolTip(Me.Button7, "Move selected variable to the bottom")
        Button7.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Button12.Location = New System.Drawing.Point(152, 41)
        Button12.Margin = New System.Windows.Forms.Padding(0)
        Button12.Name = "ButtonNC45"
        Button12.Size = New System.Drawing.Size(37, 37)
        Button12.TabIndex = 9
        Button12.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        Button12.Text = "Del"
        HelpToolTip.SetToolTip(Me.Button12, "Delete selected variable")
        Button12.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        DeleteButton.Location = New System.Drawing.Point(97, 189)
        DeleteButton.Margin = New System.Windows.Forms.Padding(0)
        DeleteButton.Name = "ButtonNC37"
        DeleteButton.Size = New System.Drawing.Size(92, 37)
        DeleteButton.TabIndex = 20
        DeleteButton.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        DeleteButton.Text = "Outlier"
        HelpToolTip.SetToolTip(Me.DeleteButton, "Insert text message in other stream")
        DeleteButton.UseVisualStyleBackColor = True
        '
        'CancelButton2
        '
        CancelButton2.Image = Global.Reporting.ImageResources.Data_Transformation
        CancelButton2.Location = New System.Drawing.Point(152, 78)
        CancelButton2.Margin = New System.Windows.Forms.Padding(0)
        CancelButton2.Name = "ButtonNC39"
        CancelButton2.Size = New System.Drawing.Size(37, 37)
        CancelButton2.TabIndex = 14
        CancelButton2.Tag = "RTBUTTON,RTBUTTON,YROW,YCOL,YLISTBOX,YZLISTBOX,YCONNECTED,YCONNECT,YCONNECT,YCO" &
    "NNECT"
        HelpToolTip.SetToolTip(Me.CancelButton2, "Copy a range of row numbers or variable lists")
        CancelButton2.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Button8.Location = New System.Drawing.Point(41, 4)
        Button8.Margin = New System.Windows.Forms.Padding(0)
        Button8.Name = "ButtonNC41"
        Button8.Size = New System.Drawing.Size(37, 37)
        Button8.TabIndex = 2
        Button8.Tag = "RTBUTTON,SCROLLRESET,YROW,YCOL"
        Button8.Text = "Add"
        HelpToolTip.SetToolTip(Me.Button8, "Copy either the selected row numbers or variables")
        Button8.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Button10.Location = New System.Drawing.Point(4, 41)
        Button10.Margin = New System.Windows.Forms.Padding(0)
        Button10.Name = "ButtonNC42"
        Button10.Size = New System.Drawing.Size(37, 37)
        Button10.TabIndex = 5
        Button10.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        Button10.Text = "Top"
        HelpToolTip.SetToolTip(Me.Button10, "Move selected variable to the top")
        Button10.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        AddButton.Location = New System.Drawing.Point(4, 189)
        AddButton.Margin = New System.Windows.Forms.Padding(0)
        AddButton.Name = "ButtonNC43"
        AddButton.Size = New System.Drawing.Size(93, 37)
        AddButton.TabIndex = 19
        AddButton.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        AddButton.Text = "Message"
        HelpToolTip.SetToolTip(Me.AddButton, "Insert text message in other stream")
        AddButton.UseVisualStyleBackColor = True
        '
        'EditButton
        '
        EditButton.Location = New System.Drawing.Point(97, 152)
        EditButton.Margin = New System.Windows.Forms.Padding(0)
        EditButton.Name = "ButtonNC4"
        EditButton.Size = New System.Drawing.Size(92, 37)
        EditButton.TabIndex = 18
        EditButton.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        EditButton.Text = "Repeat"
        HelpToolTip.SetToolTip(Me.EditButton, "Var and formula transformations then move to the data stream")
        EditButton.UseVisualStyleBackColor = True
        '
        'ExtraButton
        '
        ExtraButton.Location = New System.Drawing.Point(78, 78)
        ExtraButton.Margin = New System.Windows.Forms.Padding(0)
        ExtraButton.Name = "ButtonNC46"
        ExtraButton.Size = New System.Drawing.Size(37, 37)
        ExtraButton.TabIndex = 12
        ExtraButton.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        ExtraButton.Text = "Copy"
        HelpToolTip.SetToolTip(Me.ExtraButton, "Copy selected variable")
        ExtraButton.UseVisualStyleBackColor = True
        '
        'PreviewButton
        '
        PreviewButton.Location = New System.Drawing.Point(115, 78)
        PreviewButton.Margin = New System.Windows.Forms.Padding(0)
        PreviewButton.Name = "ButtonNC49"
        PreviewButton.Size = New System.Drawing.Size(37, 37)
        PreviewButton.TabIndex = 13
        PreviewButton.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        PreviewButton.Text = "Paste"
        HelpToolTip.SetToolTip(Me.PreviewButton, "Paste selected variable")
        PreviewButton.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Button2.Location = New System.Drawing.Point(78, 4)
        Button2.Margin = New System.Windows.Forms.Padding(0)
        Button2.Name = "ButtonNC33"
        Button2.Size = New System.Drawing.Size(74, 37)
        Button2.TabIndex = 3
        Button2.Tag = "RTBUTTON,YCOL,YZCOL,ADVANCETOCONTROL,YCOLSPACE"
        Button2.Text = "Paste All"
        HelpToolTip.SetToolTip(Me.Button2, "Paste all variables into the box")
        Button2.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Button5.Location = New System.Drawing.Point(115, 41)
        Button5.Margin = New System.Windows.Forms.Padding(0)
        Button5.Name = "Button5"
        Button5.Size = New System.Drawing.Size(37, 37)
        Button5.TabIndex = 8
        Button5.Tag = ""
        Button5.Text = ""
        HelpToolTip.SetToolTip(Me.Button5, "")
        Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Button4.Location = New System.Drawing.Point(78, 41)
        Button4.Margin = New System.Windows.Forms.Padding(0)
        Button4.Name = "Button4"
        Button4.Size = New System.Drawing.Size(37, 37)
        Button4.TabIndex = 7
        Button4.Tag = ""
        Button4.Text = ""
        HelpToolTip.SetToolTip(Me.Button4, "")
        Button4.UseVisualStyleBackColor = True
        '
        'SearchButton
        '
        SearchButton.Location = New System.Drawing.Point(4, 152)
        SearchButton.Margin = New System.Windows.Forms.Padding(0)
        SearchButton.Name = "SearchButton"
        SearchButton.Size = New System.Drawing.Size(93, 37)
        SearchButton.TabIndex = 17
        SearchButton.Tag = ""
        SearchButton.Text = ""
        HelpToolTip.SetToolTip(Me.SearchButton, "")
        SearchButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        BrowseButton.Location = New System.Drawing.Point(4, 115)
        BrowseButton.Margin = New System.Windows.Forms.Padding(0)
        BrowseButton.Name = "BrowseButton"
        BrowseButton.Size = New System.Drawing.Size(93, 37)
        BrowseButton.TabIndex = 15
        BrowseButton.Tag = ""
        BrowseButton.Text = ""
        HelpToolTip.SetToolTip(Me.BrowseButton, "")
        BrowseButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        ClearButton.Location = New System.Drawing.Point(97, 115)
        ClearButton.Margin = New System.Windows.Forms.Padding(0)
        ClearButton.Name = "ClearButton"
        ClearButton.Size = New System.Drawing.Size(92, 37)
        ClearButton.TabIndex = 16
        ClearButton.Tag = ""
        ClearButton.Text = ""
        HelpToolTip.SetToolTip(Me.ClearButton, "")
        ClearButton.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Button3.Location = New System.Drawing.Point(152, 4)
        Button3.Margin = New System.Windows.Forms.Padding(0)
        Button3.Name = "Button3"
        Button3.Size = New System.Drawing.Size(37, 37)
        Button3.TabIndex = 4
        Button3.Tag = ""
        Button3.Text = ""
        HelpToolTip.SetToolTip(Me.Button3, "")
        Button3.UseVisualStyleBackColor = True
        '
        'BrowseButton2
        '
        BrowseButton2.Location = New System.Drawing.Point(631, 24)
        BrowseButton2.Margin = New System.Windows.Forms.Padding(5)
        BrowseButton2.Name = "BrowseButton2"
        BrowseButton2.Size = New System.Drawing.Size(71, 25)
        BrowseButton2.TabIndex = 44
        BrowseButton2.Tag = ""
        BrowseButton2.Text = ""
        BrowseButton2.UseVisualStyleBackColor = True
        '
        'ResetButton2
        '
        ResetButton2.Location = New System.Drawing.Point(559, 24)
        ResetButton2.Margin = New System.Windows.Forms.Padding(5)
        ResetButton2.Name = "ResetButton2"
        ResetButton2.Size = New System.Drawing.Size(71, 25)
        ResetButton2.TabIndex = 43
        ResetButton2.Tag = ""
        ResetButton2.Text = ""
        ResetButton2.UseVisualStyleBackColor = True
        '
        'CurvedPanel
        '
        CurvedPanel.BackColor = System.Drawing.Color.Gainsboro
        CurvedPanel.BorderColor = System.Drawing.Color.Gray
        CurvedPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CurvedPanel.Controls.Add(Me.Label1)
        CurvedPanel.Controls.Add(Me.SpinBox1)
        CurvedPanel.Controls.Add(Me.NoteLabel)
        CurvedPanel.Controls.Add(Me.ItemListBox)
        CurvedPanel.Controls.Add(Me.EnableCheckBox)
        CurvedPanel.Controls.Add(Me.InfoLabel)
        CurvedPanel.Curvature = 3
        CurvedPanel.Location = New System.Drawing.Point(5, 151)
        CurvedPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        CurvedPanel.Name = "PanelCurvedNC20"
        CurvedPanel.Size = New System.Drawing.Size(493, 194)
        CurvedPanel.TabIndex = 45
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(5, 162)
        Label1.Name = "LabelNC19"
        Label1.Size = New System.Drawing.Size(143, 16)
        Label1.TabIndex = 44
        Label1.Text = "Frequency Cutoff Value"
        '
        'SpinBox1
        '
        SpinBox1.Location = New System.Drawing.Point(154, 160)
        SpinBox1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        SpinBox1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        SpinBox1.Name = "SpinBoxNC7"
        SpinBox1.Size = New System.Drawing.Size(46, 24)
        SpinBox1.TabIndex = 2
        SpinBox1.Tag = "RTNAME,YCOLBOOL,RULENEEDED"
        SpinBox1.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'NoteLabel
        '
        NoteLabel.AutoSize = True
        NoteLabel.Location = New System.Drawing.Point(5, 5)
        NoteLabel.Margin = New System.Windows.Forms.Padding(5)
        NoteLabel.Name = "LabelNC32"
        NoteLabel.Size = New System.Drawing.Size(62, 16)
        NoteLabel.TabIndex = 8
        NoteLabel.Text = "Variables"
        '
        'ItemListBox
        '
        ItemListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer))
        ItemListBox.FormattingEnabled = True
        ItemListBox.ItemHeight = 16
        ItemListBox.Location = New System.Drawing.Point(8, 25)
        ItemListBox.Margin = New System.Windows.Forms.Padding(5)
        ItemListBox.Name = "ListBoxNC1"
        ItemListBox.ScrollAlwaysVisible = True
        ItemListBox.Size = New System.Drawing.Size(477, 132)
        ItemListBox.TabIndex = 1
        ItemListBox.Tag = "RTMULTISELECT,YLISTBOX,YZLISTBOX"
        '
        'EnableCheckBox
        '
        EnableCheckBox.AutoSize = True
        EnableCheckBox.Location = New System.Drawing.Point(437, 161)
        EnableCheckBox.Name = "CheckBoxNC5"
        EnableCheckBox.Size = New System.Drawing.Size(54, 20)
        EnableCheckBox.TabIndex = 3
        EnableCheckBox.Tag = "RTCHECKED,YCONNECTED,YCONNECT,YCONNECT,YCONNECT"
        EnableCheckBox.Text = "Half"
        EnableCheckBox.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        InfoLabel.AutoSize = True
        InfoLabel.Location = New System.Drawing.Point(310, 162)
        InfoLabel.Margin = New System.Windows.Forms.Padding(5)
        InfoLabel.Name = "LabelNC11"
        InfoLabel.Size = New System.Drawing.Size(115, 16)
        InfoLabel.TabIndex = 43
        InfoLabel.Text = "Frequency Repeats"
        '
        'OkButton
        '
        OkButton.Image = Global.Reporting.ImageResources.Arrow_Up
        OkButton.Location = New System.Drawing.Point(233, 109)
        OkButton.Margin = New System.Windows.Forms.Padding(5)
        OkButton.Name = "ButtonNC28"
        OkButton.Size = New System.Drawing.Size(36, 36)
        OkButton.TabIndex = 46
        OkButton.Tag = "RTBUTTON,YSMALLDATABUTT"
        OkButton.UseVisualStyleBackColor = True
        '
        'BorderPanel2
        '
        BorderPanel2.Controls.Add(Me.NotesBox)
        BorderPanel2.Dock = System.Windows.Forms.DockStyle.None
        BorderPanel2.Location = New System.Drawing.Point(5, 51)
        BorderPanel2.Margin = New System.Windows.Forms.Padding(5)
        BorderPanel2.Name = "PanelBlueBorder6"
        BorderPanel2.Padding = New System.Windows.Forms.Padding(1)
        BorderPanel2.Size = New System.Drawing.Size(696, 53)
        BorderPanel2.TabIndex = 41
        '
        'NotesBox
        '
        NotesBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        NotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        NotesBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!)
        NotesBox.HideSelection = False
        NotesBox.Location = New System.Drawing.Point(1, 1)
        NotesBox.Margin = New System.Windows.Forms.Padding(5)
        NotesBox.Name = "RichTextBox13"
        NotesBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        NotesBox.Size = New System.Drawing.Size(694, 51)
        NotesBox.TabIndex = 42
        NotesBox.Tag = "RTNAME,YCOLBOOL,YENTERNOTRETURN"
        NotesBox.Text = ""
        '
        'SubHeadingUnderline
        '
        SubHeadingUnderline.Dock = System.Windows.Forms.DockStyle.Top
        SubHeadingUnderline.LabelText = "Output Options"
        SubHeadingUnderline.Location = New System.Drawing.Point(0, 0)
        SubHeadingUnderline.Name = "HeadingUnderline7"
        SubHeadingUnderline.Size = New System.Drawing.Size(706, 21)
        SubHeadingUnderline.TabIndex = 168
        '
        'TitleLabel
        '
        TitleLabel.AutoSize = True
        TitleLabel.Location = New System.Drawing.Point(2, 31)
        TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        TitleLabel.Name = "LabelNC28"
        TitleLabel.Size = New System.Drawing.Size(291, 16)
        TitleLabel.TabIndex = 8
        TitleLabel.Text = "Variable(s) Combined To Form Data Set Name"
        '
        'ContentTab
        '
        ContentTab.Controls.Add(Me.Panel3)
        ContentTab.Location = New System.Drawing.Point(4, 25)
        ContentTab.Name = "TabPage19"
        ContentTab.Size = New System.Drawing.Size(706, 352)
        ContentTab.TabIndex = 3
        ContentTab.Text = "Rows"
        ContentTab.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Panel3.Controls.Add(Me.LabelNc13)
        Panel3.Controls.Add(Me.Button13)
        Panel3.Controls.Add(Me.Button14)
        Panel3.Controls.Add(Me.Button15)
        Panel3.Controls.Add(Me.BtnImportFilter)
        Panel3.Controls.Add(Me.Label5)
        Panel3.Controls.Add(Me.Label6)
        Panel3.Controls.Add(Me.Label7)
        Panel3.Controls.Add(Me.Label8)
        Panel3.Controls.Add(Me.HeadingUnderline)
        Panel3.Controls.Add(Me.Label4)
        Panel3.Controls.Add(Me.Label9)
        Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Panel3.Location = New System.Drawing.Point(0, 0)
        Panel3.Name = "PanelNC49"
        Panel3.Size = New System.Drawing.Size(706, 352)
        Panel3.TabIndex = 50
        '
        'LabelNc13
        '
        LabelNc13.AutoSize = True
        LabelNc13.Location = New System.Drawing.Point(8, 72)
        LabelNc13.Name = "LabelNC29"
        LabelNc13.Size = New System.Drawing.Size(162, 16)
        LabelNc13.TabIndex = 176
        LabelNc13.Text = "Or Round 5's To An Even"
        '
        'Button13
        '
        Button13.Location = New System.Drawing.Point(231, 193)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(244, 35)
        Button13.TabIndex = 3
        Button13.Tag = "RTBUTTON,YROW,YCOL"
        Button13.Text = ""
        Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Button14.Location = New System.Drawing.Point(231, 101)
        Button14.Name = "Button14"
        Button14.Size = New System.Drawing.Size(244, 35)
        Button14.TabIndex = 1
        Button14.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        Button14.Text = ""
        Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Button15.Location = New System.Drawing.Point(231, 147)
        Button15.Name = "Button15"
        Button15.Size = New System.Drawing.Size(244, 35)
        Button15.TabIndex = 2
        Button15.Tag = "RTBUTTON,RSLB,RS,RSLE,RSLB,RS,RSLE,RS"
        Button15.Text = ""
        Button15.UseVisualStyleBackColor = True
        '
        'BtnImportFilter
        '
        BtnImportFilter.Location = New System.Drawing.Point(231, 258)
        BtnImportFilter.Name = "BtnImportFilter"
        BtnImportFilter.Size = New System.Drawing.Size(244, 35)
        BtnImportFilter.TabIndex = 4
        BtnImportFilter.Tag = ""
        BtnImportFilter.Text = ""
        BtnImportFilter.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(8, 317)
        Label5.Name = "LabelNC50"
        Label5.Size = New System.Drawing.Size(160, 16)
        Label5.TabIndex = 173
        Label5.Text = "  Ignore Variable Names"
        Label5.Visible = False
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Label6.Location = New System.Drawing.Point(466, 317)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(172, 16)
        Label6.TabIndex = 172
        Label6.Text = ""
        Label6.Visible = False
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Label7.Location = New System.Drawing.Point(298, 317)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(148, 16)
        Label7.TabIndex = 171
        Label7.Text = ""
        Label7.Visible = False
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Label8.Location = New System.Drawing.Point(168, 317)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(130, 16)
        Label8.TabIndex = 170
        Label8.Text = ""
        Label8.Visible = False
        '
        'HeadingUnderline
        '
        HeadingUnderline.Dock = System.Windows.Forms.DockStyle.Top
        HeadingUnderline.LabelText = "Round Simulations"
        HeadingUnderline.Location = New System.Drawing.Point(0, 0)
        HeadingUnderline.Name = "HeadingUnderline20"
        HeadingUnderline.Size = New System.Drawing.Size(706, 21)
        HeadingUnderline.TabIndex = 169
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold)
        Label4.ForeColor = System.Drawing.Color.Red
        Label4.Location = New System.Drawing.Point(8, 38)
        Label4.Name = "LabelNC34"
        Label4.Size = New System.Drawing.Size(409, 18)
        Label4.TabIndex = 0
        Label4.Text = "Step 3 - Round Each Row In The Future To Chosen Option"
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(446, 317)
        Label9.Name = "LabelNC52"
        Label9.Size = New System.Drawing.Size(20, 16)
        Label9.TabIndex = 175
        Label9.Text = "To "
        Label9.Visible = False
        '
        'StatusLabel
        '
        StatusLabel.AutoSize = True
        StatusLabel.Location = New System.Drawing.Point(7, 109)
        StatusLabel.Name = "StatusLabel"
        StatusLabel.Size = New System.Drawing.Size(105, 16)
        StatusLabel.TabIndex = 40
        StatusLabel.Text = ""
        '
        'CloseButton2
        '
        CloseButton2.Location = New System.Drawing.Point(546, 209)
        CloseButton2.Name = "ButtonNC19"
        CloseButton2.Size = New System.Drawing.Size(178, 35)
        CloseButton2.TabIndex = 13
        CloseButton2.Tag = "RTBUTTON,YROW,YCOL"
        CloseButton2.Text = "Next"
        CloseButton2.UseVisualStyleBackColor = True
        '
        'StatusLabel2
        '
        StatusLabel2.AutoSize = True
        StatusLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold)
        StatusLabel2.ForeColor = System.Drawing.Color.DarkBlue
        StatusLabel2.Location = New System.Drawing.Point(6, 10)
        StatusLabel2.Name = "LabelNC1"
        StatusLabel2.Size = New System.Drawing.Size(99, 21)
        StatusLabel2.TabIndex = 151
        StatusLabel2.Text = "Instruction"
        '
        'SecondRadioButton
        '
        SecondRadioButton.AutoSize = True
        SecondRadioButton.Location = New System.Drawing.Point(159, 73)
        SecondRadioButton.Name = "RadioButtonNC3"
        SecondRadioButton.Size = New System.Drawing.Size(330, 20)
        SecondRadioButton.TabIndex = 1
        SecondRadioButton.Tag = "RTRADIOC2"
        SecondRadioButton.Text = "5-4 Rule (Round numbers less than 5 down and all others up)"
        SecondRadioButton.UseVisualStyleBackColor = True
        '
        'OptionsListBox
        '
        OptionsListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer))
        OptionsListBox.FormattingEnabled = True
        OptionsListBox.ItemHeight = 16
        OptionsListBox.Location = New System.Drawing.Point(10, 128)
        OptionsListBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 15)
        OptionsListBox.Name = "ListBoxNC3"
        OptionsListBox.ScrollAlwaysVisible = True
        OptionsListBox.Size = New System.Drawing.Size(530, 164)
        OptionsListBox.TabIndex = 10
        OptionsListBox.Tag = "RTAPPENDLIST,YROW,YCOL"
        '
        'FirstRadioButton
        '
        FirstRadioButton.AutoSize = True
        FirstRadioButton.Checked = True
        FirstRadioButton.Location = New System.Drawing.Point(159, 47)
        FirstRadioButton.Name = "RadioButtonNC4"
        FirstRadioButton.Size = New System.Drawing.Size(252, 20)
        FirstRadioButton.TabIndex = 0
        FirstRadioButton.TabStop = True
        FirstRadioButton.Tag = "RTRADIOC2"
        FirstRadioButton.Text = "4-5 Rule (Round numbers less than 4 down and all others up)"
        FirstRadioButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        ResetButton.Location = New System.Drawing.Point(546, 258)
        ResetButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        ResetButton.Name = "ButtonNC20"
        ResetButton.Size = New System.Drawing.Size(178, 35)
        ResetButton.TabIndex = 14
        ResetButton.Tag = "RTBUTTON,RSLB,RS,RSLE,RSLB,RS,RSLE,RS"
        ResetButton.Text = "Back"
        ResetButton.UseVisualStyleBackColor = True
        '
        'HintLabel
        '
        HintLabel.AutoSize = True
        HintLabel.Location = New System.Drawing.Point(7, 49)
        HintLabel.Name = "LabelNC3"
        HintLabel.Size = New System.Drawing.Size(135, 16)
        HintLabel.TabIndex = 2
        HintLabel.Text = "Rounding Options"
        '
        'ApplyButton
        '
        ApplyButton.Location = New System.Drawing.Point(546, 127)
        ApplyButton.Name = "ButtonNC23"
        ApplyButton.Size = New System.Drawing.Size(178, 35)
        ApplyButton.TabIndex = 11
        ApplyButton.Tag = "RTBUTTON,SCROLLSET,YROW,YCOL"
        ApplyButton.Text = "Help/Video"
        ApplyButton.UseVisualStyleBackColor = True
        '
        'SaveButton2
        '
        SaveButton2.Location = New System.Drawing.Point(546, 168)
        SaveButton2.Name = "ButtonNC24"
        SaveButton2.Size = New System.Drawing.Size(178, 35)
        SaveButton2.TabIndex = 12
        SaveButton2.Tag = "RTBUTTON,RSLB,RS,RSLE,RSLB,RS,RSLE,RS"
        SaveButton2.Text = "Go"
        SaveButton2.UseVisualStyleBackColor = True
        '
        'SideBorderPanel
        '
        SideBorderPanel.Controls.Add(Me.MainPanel)
        SideBorderPanel.Location = New System.Drawing.Point(0, 0)
        SideBorderPanel.Name = "PanelBlueBorder35"
        SideBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        SideBorderPanel.Size = New System.Drawing.Size(271, 668)
        SideBorderPanel.TabIndex = 3
        '
        'MainPanel
        '
        MainPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        MainPanel.Controls.Add(Me.DescriptionBox)
        MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        MainPanel.Location = New System.Drawing.Point(1, 1)
        MainPanel.Name = "PanelNC51"
        MainPanel.Padding = New System.Windows.Forms.Padding(5)
        MainPanel.Size = New System.Drawing.Size(269, 666)
        MainPanel.TabIndex = 4
        '
        'DescriptionBox
        '
        DescriptionBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        DescriptionBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        DescriptionBox.DetectUrls = False
        DescriptionBox.Dock = System.Windows.Forms.DockStyle.Fill
        DescriptionBox.Location = New System.Drawing.Point(5, 5)
        DescriptionBox.Name = "RichTextBox14"
        DescriptionBox.ReadOnly = True
        DescriptionBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        DescriptionBox.Size = New System.Drawing.Size(259, 656)
        DescriptionBox.TabIndex = 0
        DescriptionBox.TabStop = False
        DescriptionBox.Text = ""
        '
        'Panel2
        '
        Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Panel2.Controls.Add(Me.ResultPanel)
        Panel2.Controls.Add(Me.MainMenu)
        Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Panel2.Location = New System.Drawing.Point(5, 0)
        Panel2.Name = "PanelNC172"
        Panel2.Size = New System.Drawing.Size(1011, 28)
        Panel2.TabIndex = 506
        '
        'ResultPanel
        '
        ResultPanel.AutoSize = True
        ResultPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        ResultPanel.Controls.Add(Me.BtnVideo)
        ResultPanel.Controls.Add(Me.HighlightButton)
        ResultPanel.Dock = System.Windows.Forms.DockStyle.Right
        ResultPanel.Location = New System.Drawing.Point(959, 0)
        ResultPanel.Name = "PanelNC173"
        ResultPanel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        ResultPanel.Size = New System.Drawing.Size(52, 28)
        ResultPanel.TabIndex = 504
        '
        'BtnVideo
        '
        BtnVideo.BackColor = System.Drawing.Color.Transparent
        BtnVideo.Dock = System.Windows.Forms.DockStyle.Right
        BtnVideo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        BtnVideo.FlatAppearance.BorderSize = 0
        BtnVideo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        BtnVideo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        BtnVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        BtnVideo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.2!)
        BtnVideo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        BtnVideo.Image = Global.Reporting.ImageResources.Video_Small
        BtnVideo.Location = New System.Drawing.Point(0, 1)
        BtnVideo.Name = "ButtonOrange1"
        BtnVideo.Size = New System.Drawing.Size(26, 26)
        BtnVideo.TabIndex = 1
        BtnVideo.Tag = ""
        BtnVideo.UseVisualStyleBackColor = True
        '
        'HighlightButton
        '
        HighlightButton.BackColor = System.Drawing.Color.Transparent
        HighlightButton.Dock = System.Windows.Forms.DockStyle.Right
        HighlightButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        HighlightButton.FlatAppearance.BorderSize = 0
        HighlightButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        HighlightButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        HighlightButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        HighlightButton.Image = Global.Reporting.ImageResources.Help_Small
        HighlightButton.Location = New System.Drawing.Point(26, 1)
        HighlightButton.Name = "ButtonOrange2"
        HighlightButton.Size = New System.Drawing.Size(26, 26)
        HighlightButton.TabIndex = 2
        HelpToolTip.SetToolTip(Me.HighlightButton, "Show the appropriate section of the RENLEVO Statistical Software user guide")
        HighlightButton.UseVisualStyleBackColor = True
        '
        'MainMenu
        '
        MainMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        MainMenu.Dock = System.Windows.Forms.DockStyle.Fill
        MainMenu.Font = New System.Drawing.Font("Segoe UI", 9!)
        MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem4})
        MainMenu.Location = New System.Drawing.Point(0, 0)
        MainMenu.Name = "MenuStrip1"
        MainMenu.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        MainMenu.Size = New System.Drawing.Size(1011, 28)
        MainMenu.TabIndex = 0
        MainMenu.Text = "MenuStrip1"
        '
        'MenuItem1
        '
        MenuItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        MenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem2, Me.MenuItem3})
        MenuItem1.Name = "FileToolStripMenuItem"
        MenuItem1.Size = New System.Drawing.Size(43, 24)
        MenuItem1.Text = "File"
        '
        'MenuItem2
        '
        MenuItem2.Image = Global.Reporting.ImageResources.File_Open
        MenuItem2.Name = "OpenToolStripMenuItem"
        MenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        MenuItem2.Size = New System.Drawing.Size(326, 22)
        MenuItem2.Text = "&Open saved option set..."
        '
        'MenuItem3
        '
        MenuItem3.Image = Global.Reporting.ImageResources.File_Save
        MenuItem3.Name = "SaveToolStripMenuItem"
        MenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        MenuItem3.Size = New System.Drawing.Size(326, 22)
        MenuItem3.Text = "&Save current options..."
        '
        'MenuItem4
        '
        MenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem5, Me.MenuHelpVideo})
        MenuItem4.Name = "ToolToolStripMenuItem"
        MenuItem4.Size = New System.Drawing.Size(49, 24)
        MenuItem4.Text = " Help"
        '
        'MenuItem5
        '
        MenuItem5.Image = Global.Reporting.ImageResources.Help_Small
        MenuItem5.Name = "HelpToolStripMenuItem"
        MenuItem5.ShortcutKeys = System.Windows.Forms.Keys.F1
        MenuItem5.Size = New System.Drawing.Size(175, 22)
        MenuItem5.Text = "Help Contents"
        '
        'MenuHelpVideo
        '
        MenuHelpVideo.Image = Global.Reporting.ImageResources.Video_Small
        MenuHelpVideo.Name = "VideoLibraryToolStripMenuItem1"
        MenuHelpVideo.Size = New System.Drawing.Size(175, 22)
        MenuHelpVideo.Text = "Video Library (on web)"
        '
        'ContentPanel
        '
        ContentPanel.Controls.Add(Me.ActionButton)
        ContentPanel.Controls.Add(Me.CancelButton)
        ContentPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        ContentPanel.Location = New System.Drawing.Point(5, 696)
        ContentPanel.Name = "Panel9"
        ContentPanel.Size = New System.Drawing.Size(1011, 45)
        ContentPanel.TabIndex = 123
        '
        'ActionButton
        '
        ActionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ActionButton.Location = New System.Drawing.Point(911, 5)
        ActionButton.Name = "CloseForm"
        ActionButton.Size = New System.Drawing.Size(100, 35)
        ActionButton.TabIndex = 121
        ActionButton.Text = "Close"
        ActionButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        CancelButton.Location = New System.Drawing.Point(806, 5)
        CancelButton.Name = "ApplyForm"
        CancelButton.Size = New System.Drawing.Size(100, 35)
        CancelButton.TabIndex = 120
        CancelButton.Text = "Apply"
        CancelButton.UseVisualStyleBackColor = True
        '
        'FilterEditFrmNew
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1021, 741)
        Me.Controls.Add(Me.FormBack)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterEditFrmNew"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Filter Stream Export/Creator"
        Me.FormBack.ResumeLayout(False)
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.ResumeLayout(False)
        Me.BorderPanel.ResumeLayout(False)
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        Me.MainTabControl.ResumeLayout(False)
        Me.FirstTabPage.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        CType(Me.SpinBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondTabPage.ResumeLayout(False)
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.ThirdTabPage.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SecondCurvedPanel.ResumeLayout(False)
        Me.CurvedPanel.ResumeLayout(False)
        Me.CurvedPanel.PerformLayout()
        CType(Me.SpinBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BorderPanel2.ResumeLayout(False)
        Me.ContentTab.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.SideBorderPanel.ResumeLayout(False)
        Me.MainPanel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResultPanel.ResumeLayout(False)
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        '
        'Button16
        '
        Me.Button16.Name = "Button16"
        Me.Controls.Add(Me.Button16)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FormBack As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents ContentPanel2 As RenlevoControls.PanelNC
    Friend WithEvents MainTabControl As RenlevoControls.TabControlNC
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents HeaderUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents TitleLabel2 As RenlevoControls.LabelNC
    Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckedItemsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FourthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents HintLabel2 As RenlevoControls.LabelNC
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents OptionRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondRadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents ApplyButton2 As RenlevoControls.ButtonNC
    Friend WithEvents NameComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SortComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents DescriptionLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ActionButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ValueComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FooterUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents SecondCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents DeleteButton As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton2 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button10 As RenlevoControls.ButtonNC
    Friend WithEvents AddButton As RenlevoControls.ButtonNC
    Friend WithEvents EditButton As RenlevoControls.ButtonNC
    Friend WithEvents ExtraButton As RenlevoControls.ButtonNC
    Friend WithEvents PreviewButton As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents SearchButton As RenlevoControls.ButtonNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents ClearButton As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents BrowseButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents ItemListBox As RenlevoControls.ListBoxNC
    Friend WithEvents EnableCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents InfoLabel As RenlevoControls.LabelNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents BorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents NotesBox As System.Windows.Forms.RichTextBox
    Friend WithEvents SubHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents ContentTab As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents LabelNc13 As RenlevoControls.LabelNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents BtnImportFilter As RenlevoControls.ButtonNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents CloseButton2 As RenlevoControls.ButtonNC
    Friend WithEvents StatusLabel2 As RenlevoControls.LabelNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents OptionsListBox As RenlevoControls.ListBoxNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton2 As RenlevoControls.ButtonNC
    Friend WithEvents SideBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents DescriptionBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents ResultPanel As RenlevoControls.PanelNC
    Friend WithEvents BtnVideo As RenlevoControls.ButtonOrange
    Friend WithEvents HighlightButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents HelpToolTip As RenlevoControls.ToolTipNC


    Friend WithEvents Button16 As RenlevoControls.ButtonNC
End Class
End Namespace
