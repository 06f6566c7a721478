Namespace ZENDEZO
Partial Public NotInheritable Class ValueLabelFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.listBoxVlListName = New RenlevoControls.ListBoxNC()
        Me.btnFileBrowse = New RenlevoControls.ButtonNC()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValueLabelFrm))
        Me.BackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.FourthPanel = New RenlevoControls.PanelNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.MainTabControl = New RenlevoControls.TabControlNC()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.ValuePanel = New RenlevoControls.PanelNC()
        Me.SecondInnerPanel = New RenlevoControls.PanelNC()
        Me.SecondBlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.DataSpread = New FarPoint.Win.Spread.FpSpread()
        Me.OptionsMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSheet = New FarPoint.Win.Spread.SheetView()
        Me.FirstInnerPanel = New RenlevoControls.PanelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SixthPanel = New RenlevoControls.PanelNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.SixthButton = New RenlevoControls.ButtonNC()
        Me.FifthButton = New RenlevoControls.ButtonNC()
        Me.BottomUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.FirstPanel = New RenlevoControls.PanelNC()
        Me.ThirdPanel = New RenlevoControls.PanelNC()
        Me.MiddleUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondLabel = New RenlevoControls.LabelNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.ItemList = New RenlevoControls.ListBoxNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.SecondListButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.SecondPanel = New RenlevoControls.PanelNC()
        Me.NinthLabel = New RenlevoControls.LabelNC()
        Me.TenthLabel = New RenlevoControls.LabelNC()
        Me.EighthLabel = New RenlevoControls.LabelNC()
        Me.SecondOptionButton = New RenlevoControls.RadioButtonNC()
        Me.ThirdLabel = New RenlevoControls.LabelNC()
        Me.FourthButton = New RenlevoControls.ButtonNC()
        Me.TopUnderline = New RenlevoControls.HeadingUnderline()
        Me.ThirdButton = New RenlevoControls.ButtonNC()
        Me.SecondEntryBox = New RenlevoControls.TextBoxNC()
        Me.FirstLabel = New RenlevoControls.LabelNC()
        Me.EntryBox = New RenlevoControls.TextBoxNC()
        Me.FirstOptionButton = New RenlevoControls.RadioButtonNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FifthLabel = New RenlevoControls.LabelNC()
        Me.SixthLabel = New RenlevoControls.LabelNC()
        Me.SeventhLabel = New RenlevoControls.LabelNC()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.FifthPanel = New RenlevoControls.PanelNC()
        Me.FourthLabel = New RenlevoControls.LabelNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.FirstButton = New RenlevoControls.ButtonNC()
        Me.SecondButton = New RenlevoControls.ButtonNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.BackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.FourthPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        Me.FirstTabPage.SuspendLayout()
        Me.ValuePanel.SuspendLayout()
        Me.SecondInnerPanel.SuspendLayout()
        Me.SecondBlueBorderPanel.SuspendLayout()
        CType(Me.DataSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsMenu.SuspendLayout()
        CType(Me.DataSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FirstInnerPanel.SuspendLayout()
        Me.SixthPanel.SuspendLayout()
        Me.SecondTabPage.SuspendLayout()
        Me.FirstPanel.SuspendLayout()
        Me.ThirdPanel.SuspendLayout()
        Me.ThirdTabPage.SuspendLayout()
        Me.SecondPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.FifthPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.BackPanel.Controls.Add(Me.ContentPanel)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = "PanelFormBack1"
        Me.BackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.BackPanel.Size = New System.Drawing.Size(613, 737)
        Me.BackPanel.TabIndex = 125
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.FourthPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(603, 687)
        Me.BlueBorderPanel.TabIndex = 0
        '
        'FourthPanel
        '
        Me.FourthPanel.BackColor = System.Drawing.Color.White
        Me.FourthPanel.Controls.Add(Me.HeaderPanel)
        Me.FourthPanel.Controls.Add(Me.FifthPanel)
        Me.FourthPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FourthPanel.Location = New System.Drawing.Point(1, 1)
        Me.FourthPanel.Name = "PanelNC1"
        Me.FourthPanel.Size = New System.Drawing.Size(601, 685)
        Me.FourthPanel.TabIndex = 4
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.HeaderPanel.Controls.Add(Me.MainTabControl)
        Me.HeaderPanel.Controls.Add(Me.FooterPanel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 46)
        Me.HeaderPanel.Name = "PanelNC3"
        Me.HeaderPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.HeaderPanel.Size = New System.Drawing.Size(601, 639)
        Me.HeaderPanel.TabIndex = 3
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.FirstTabPage)
        Me.MainTabControl.Controls.Add(Me.SecondTabPage)
        Me.MainTabControl.Controls.Add(Me.ThirdTabPage)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.ItemSize = New System.Drawing.Size(100, 21)
        Me.MainTabControl.Location = New System.Drawing.Point(10, 149)
        Me.MainTabControl.Margin = New System.Windows.Forms.Padding(5)
        Me.MainTabControl.Name = "TabControlNC1"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(581, 480)
        Me.MainTabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.MainTabControl.TabIndex = 8
        Me.MainTabControl.Visible = False
        '
        'FirstTabPage
        '
        Me.FirstTabPage.Controls.Add(Me.ValuePanel)
        Me.FirstTabPage.Location = New System.Drawing.Point(4, 25)
        Me.FirstTabPage.Name = "TabPage3"
        Me.FirstTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.FirstTabPage.Size = New System.Drawing.Size(573, 451)
        Me.FirstTabPage.TabIndex = 0
        Me.FirstTabPage.Text = "Spreadsheet"
        Me.FirstTabPage.UseVisualStyleBackColor = True
        '
        'ValuePanel
        '
        Me.ValuePanel.Controls.Add(Me.SecondInnerPanel)
        Me.ValuePanel.Controls.Add(Me.SixthPanel)
        Me.ValuePanel.Controls.Add(Me.BottomUnderline)
        Me.ValuePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValuePanel.Location = New System.Drawing.Point(3, 3)
        Me.ValuePanel.Name = "PanelNC11"
        Me.ValuePanel.Size = New System.Drawing.Size(567, 445)
        Me.ValuePanel.TabIndex = 2
        '
        'SecondInnerPanel
        '
        Me.SecondInnerPanel.Controls.Add(Me.SecondBlueBorderPanel)
        Me.SecondInnerPanel.Controls.Add(Me.FirstInnerPanel)
        Me.SecondInnerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondInnerPanel.Location = New System.Drawing.Point(0, 21)
        Me.SecondInnerPanel.Name = "PanelNC12"
        Me.SecondInnerPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.SecondInnerPanel.Size = New System.Drawing.Size(567, 381)
        Me.SecondInnerPanel.TabIndex = 1
        '
        'SecondBlueBorderPanel
        '
        Me.SecondBlueBorderPanel.Controls.Add(Me.DataSpread)
        Me.SecondBlueBorderPanel.Location = New System.Drawing.Point(10, 29)
        Me.SecondBlueBorderPanel.Name = "PanelBlueBorder10"
        Me.SecondBlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.SecondBlueBorderPanel.Size = New System.Drawing.Size(547, 342)
        Me.SecondBlueBorderPanel.TabIndex = 2
        '
        'DataSpread
        '
        Me.DataSpread.AccessibleDescription = ""
        Me.DataSpread.AllowUserZoom = False
        Me.DataSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.DataSpread.ContextMenuStrip = Me.OptionsMenu
        Me.DataSpread.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataSpread.Location = New System.Drawing.Point(1, 1)
        Me.DataSpread.Name = "SpreadFpSpread1"
        Me.DataSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.DataSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.DataSheet})
        Me.DataSpread.Size = New System.Drawing.Size(545, 340)
        Me.DataSpread.TabIndex = 2
        '
        'OptionsMenu
        '
        Me.OptionsMenu.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.OptionsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem, Me.ExportMenuItem, Me.FirstSeparator, Me.FileMenuItem, Me.EditMenuItem, Me.ViewMenuItem, Me.SecondSeparator, Me.ToolsMenuItem})
        Me.OptionsMenu.Name = "MainContext1"
        Me.OptionsMenu.ShowImageMargin = False
        Me.OptionsMenu.Size = New System.Drawing.Size(139, 148)
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = "ToolStripUndo"
        Me.HelpMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.HelpMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.HelpMenuItem.Text = "Undo"
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = "ToolStripRedo"
        Me.ExportMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.ExportMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ExportMenuItem.Text = "Redo"
        '
        'FirstSeparator
        '
        Me.FirstSeparator.Name = "ToolStripMenuItem9"
        Me.FirstSeparator.Size = New System.Drawing.Size(135, 6)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.Name = "ToolStripCut"
        Me.FileMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.FileMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.FileMenuItem.Text = "Cut"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Name = "ToolStripCopy"
        Me.EditMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.EditMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.EditMenuItem.Text = "Copy"
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = "ToolStripPaste"
        Me.ViewMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ViewMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ViewMenuItem.Text = "Paste"
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = "ToolStripMenuItem10"
        Me.SecondSeparator.Size = New System.Drawing.Size(135, 6)
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.Name = "ToolStripSpecialActions"
        Me.ToolsMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ToolsMenuItem.Text = "Special Actions"
        '
        'DataSheet
        '
        Me.DataSheet.Reset()
        Me.DataSheet.SheetName = "Sheet1"
        Me.DataSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.DataSheet.ColumnCount = 2
        Me.DataSheet.GrayAreaBackColor = System.Drawing.Color.Gray
        Me.DataSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FirstInnerPanel
        '
        Me.FirstInnerPanel.AutoSize = True
        Me.FirstInnerPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FirstInnerPanel.Controls.Add(Me.TitleLabel)
        Me.FirstInnerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FirstInnerPanel.Location = New System.Drawing.Point(10, 0)
        Me.FirstInnerPanel.Name = "PanelNC17"
        Me.FirstInnerPanel.Size = New System.Drawing.Size(547, 29)
        Me.FirstInnerPanel.TabIndex = 82
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(-3, 8)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = "LabelNC1"
        Me.TitleLabel.Size = New System.Drawing.Size(509, 16)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "Use this page to enter or paste (Ctrl+V) your labels from a spreadsheet."
        '
        'SixthPanel
        '
        Me.SixthPanel.Controls.Add(Me.ApplyButton)
        Me.SixthPanel.Controls.Add(Me.SixthButton)
        Me.SixthPanel.Controls.Add(Me.FifthButton)
        Me.SixthPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SixthPanel.Location = New System.Drawing.Point(0, 402)
        Me.SixthPanel.Name = "PanelNC13"
        Me.SixthPanel.Size = New System.Drawing.Size(567, 43)
        Me.SixthPanel.TabIndex = 5
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Location = New System.Drawing.Point(9, 0)
        Me.ApplyButton.Name = "ButtonNC2"
        Me.ApplyButton.Size = New System.Drawing.Size(213, 31)
        Me.ApplyButton.TabIndex = 1
        Me.ApplyButton.Text = "Remove Holes"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'SixthButton
        '
        Me.SixthButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SixthButton.Location = New System.Drawing.Point(228, 0)
        Me.SixthButton.Name = "ButtonNC4"
        Me.SixthButton.Size = New System.Drawing.Size(171, 31)
        Me.SixthButton.TabIndex = 2
        Me.SixthButton.Text = "Remove Duplicates"
        Me.SixthButton.UseVisualStyleBackColor = True
        '
        'FifthButton
        '
        Me.FifthButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FifthButton.Location = New System.Drawing.Point(423, 0)
        Me.FifthButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FifthButton.Name = "ButtonNC1"
        Me.FifthButton.Size = New System.Drawing.Size(135, 31)
        Me.FifthButton.TabIndex = 3
        Me.FifthButton.Text = "Assign One to Many"
        Me.FifthButton.UseVisualStyleBackColor = True
        '
        'BottomUnderline
        '
        Me.BottomUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomUnderline.LabelText = "Spreadsheet"
        Me.BottomUnderline.Location = New System.Drawing.Point(0, 0)
        Me.BottomUnderline.Name = "HeadingUnderline1"
        Me.BottomUnderline.Size = New System.Drawing.Size(567, 21)
        Me.BottomUnderline.TabIndex = 0
        '
        'SecondTabPage
        '
        Me.SecondTabPage.Controls.Add(Me.FirstPanel)
        Me.SecondTabPage.Location = New System.Drawing.Point(4, 25)
        Me.SecondTabPage.Name = "TabPage2"
        Me.SecondTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SecondTabPage.Size = New System.Drawing.Size(573, 451)
        Me.SecondTabPage.TabIndex = 1
        Me.SecondTabPage.Text = "Listbox"
        Me.SecondTabPage.UseVisualStyleBackColor = True
        '
        'FirstPanel
        '
        Me.FirstPanel.Controls.Add(Me.ThirdPanel)
        Me.FirstPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FirstPanel.Location = New System.Drawing.Point(3, 3)
        Me.FirstPanel.Name = "PanelNC6"
        Me.FirstPanel.Size = New System.Drawing.Size(567, 225)
        Me.FirstPanel.TabIndex = 2
        '
        'ThirdPanel
        '
        Me.ThirdPanel.Controls.Add(Me.MiddleUnderline)
        Me.ThirdPanel.Controls.Add(Me.SecondLabel)
        Me.ThirdPanel.Controls.Add(Me.CancelButton)
        Me.ThirdPanel.Controls.Add(Me.ItemList)
        Me.ThirdPanel.Controls.Add(Me.CloseButton)
        Me.ThirdPanel.Controls.Add(Me.SecondListButton)
        Me.ThirdPanel.Controls.Add(Me.ResetButton)
        Me.ThirdPanel.Controls.Add(Me.HelpButton)
        Me.ThirdPanel.Controls.Add(Me.SaveButton)
        Me.ThirdPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThirdPanel.Location = New System.Drawing.Point(0, 0)
        Me.ThirdPanel.Name = "PanelNC4"
        Me.ThirdPanel.Size = New System.Drawing.Size(567, 225)
        Me.ThirdPanel.TabIndex = 82
        '
        'MiddleUnderline
        '
        Me.MiddleUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.MiddleUnderline.LabelText = "Listbox"
        Me.MiddleUnderline.Location = New System.Drawing.Point(0, 0)
        Me.MiddleUnderline.Name = "HeadingUnderline3"
        Me.MiddleUnderline.Size = New System.Drawing.Size(567, 21)
        Me.MiddleUnderline.TabIndex = 81
        '
        'SecondLabel
        '
        Me.SecondLabel.AutoSize = True
        Me.SecondLabel.Location = New System.Drawing.Point(7, 29)
        Me.SecondLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SecondLabel.Name = "LabelNC12"
        Me.SecondLabel.Size = New System.Drawing.Size(194, 16)
        Me.SecondLabel.TabIndex = 1
        Me.SecondLabel.Text = "Type or paste a list of labels here:"
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(450, 84)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "ButtonAddRange"
        Me.CancelButton.Size = New System.Drawing.Size(93, 30)
        Me.CancelButton.TabIndex = 6
        Me.CancelButton.Text = "AddRange"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ItemList
        '
        Me.ItemList.FormattingEnabled = True
        Me.ItemList.ItemHeight = 16
        Me.ItemList.Location = New System.Drawing.Point(10, 49)
        Me.ItemList.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ItemList.Name = "ListBoxNC1"
        Me.ItemList.ScrollAlwaysVisible = True
        Me.ItemList.Size = New System.Drawing.Size(332, 164)
        Me.ItemList.TabIndex = 2
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(351, 48)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CloseButton.Name = "ButtonNC14"
        Me.CloseButton.Size = New System.Drawing.Size(93, 30)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Delete"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SecondListButton
        '
        Me.SecondListButton.Location = New System.Drawing.Point(450, 48)
        Me.SecondListButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondListButton.Name = "ButtonNC16"
        Me.SecondListButton.Size = New System.Drawing.Size(93, 30)
        Me.SecondListButton.TabIndex = 4
        Me.SecondListButton.Text = "Add transfer"
        Me.SecondListButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(350, 131)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ResetButton.Name = "ButtonNC17"
        Me.ResetButton.Size = New System.Drawing.Size(193, 30)
        Me.ResetButton.TabIndex = 7
        Me.ResetButton.Text = "AddRange to ListBox from Spreadsheet"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Location = New System.Drawing.Point(350, 168)
        Me.HelpButton.Margin = New System.Windows.Forms.Padding(5)
        Me.HelpButton.Name = "ButtonNC20"
        Me.HelpButton.Size = New System.Drawing.Size(193, 46)
        Me.HelpButton.TabIndex = 8
        Me.HelpButton.Text = "Replace ListBox with Spreadsheet Contents" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Also appends SpecialActions list)"
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(351, 84)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SaveButton.Name = "ButtonNC8"
        Me.SaveButton.Size = New System.Drawing.Size(93, 30)
        Me.SaveButton.TabIndex = 5
        Me.SaveButton.Text = "ListBoxCopy"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ThirdTabPage
        '
        Me.ThirdTabPage.Controls.Add(Me.SecondPanel)
        Me.ThirdTabPage.Location = New System.Drawing.Point(4, 25)
        Me.ThirdTabPage.Name = "TabPage1"
        Me.ThirdTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.ThirdTabPage.Size = New System.Drawing.Size(573, 451)
        Me.ThirdTabPage.TabIndex = 2
        Me.ThirdTabPage.Text = "Special Actions"
        Me.ThirdTabPage.UseVisualStyleBackColor = True
        '
        'SecondPanel
        '
        Me.SecondPanel.Controls.Add(Me.NinthLabel)
        Me.SecondPanel.Controls.Add(Me.TenthLabel)
        Me.SecondPanel.Controls.Add(Me.EighthLabel)
        Me.SecondPanel.Controls.Add(Me.SecondOptionButton)
        Me.SecondPanel.Controls.Add(Me.ThirdLabel)
        Me.SecondPanel.Controls.Add(Me.FourthButton)
        Me.SecondPanel.Controls.Add(Me.TopUnderline)
        Me.SecondPanel.Controls.Add(Me.ThirdButton)
        Me.SecondPanel.Controls.Add(Me.SecondEntryBox)
        Me.SecondPanel.Controls.Add(Me.FirstLabel)
        Me.SecondPanel.Controls.Add(Me.EntryBox)
        Me.SecondPanel.Controls.Add(Me.FirstOptionButton)
        Me.SecondPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondPanel.Location = New System.Drawing.Point(3, 3)
        Me.SecondPanel.Name = "PanelNC2"
        Me.SecondPanel.Size = New System.Drawing.Size(567, 445)
        Me.SecondPanel.TabIndex = 2
        '
        'NinthLabel
        '
        Me.NinthLabel.AutoSize = True
        Me.NinthLabel.Location = New System.Drawing.Point(30, 411)
        Me.NinthLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NinthLabel.Name = "LabelNC2"
        Me.NinthLabel.Size = New System.Drawing.Size(518, 48)
        Me.NinthLabel.TabIndex = 79
        Me.NinthLabel.Text = ""
        '
        'TenthLabel
        '
        Me.TenthLabel.AutoSize = True
        Me.TenthLabel.Location = New System.Drawing.Point(30, 324)
        Me.TenthLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TenthLabel.Name = "LabelNC3"
        Me.TenthLabel.Size = New System.Drawing.Size(522, 48)
        Me.TenthLabel.TabIndex = 78
        Me.TenthLabel.Text = resources.GetString("LabelNC3.Text")
        '
        'EighthLabel
        '
        Me.EighthLabel.ForeColor = System.Drawing.Color.Purple
        Me.EighthLabel.Location = New System.Drawing.Point(310, 156)
        Me.EighthLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.EighthLabel.Name = "LabelNC4"
        Me.EighthLabel.Size = New System.Drawing.Size(250, 136)
        Me.EighthLabel.TabIndex = 77
        Me.EighthLabel.Text = resources.GetString("LabelNC4.Text")
        '
        'SecondOptionButton
        '
        Me.SecondOptionButton.AutoSize = True
        Me.SecondOptionButton.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.SecondOptionButton.Checked = True
        Me.SecondOptionButton.Location = New System.Drawing.Point(10, 299)
        Me.SecondOptionButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondOptionButton.MaximumSize = New System.Drawing.Size(435, 0)
        Me.SecondOptionButton.Name = "RadioButtonNC1"
        Me.SecondOptionButton.Size = New System.Drawing.Size(286, 20)
        Me.SecondOptionButton.TabIndex = 5
        Me.SecondOptionButton.TabStop = True
        Me.SecondOptionButton.Text = ""
        Me.SecondOptionButton.UseVisualStyleBackColor = True
        '
        'ThirdLabel
        '
        Me.ThirdLabel.AutoSize = True
        Me.ThirdLabel.Location = New System.Drawing.Point(7, 29)
        Me.ThirdLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ThirdLabel.Name = "LabelNC10"
        Me.ThirdLabel.Size = New System.Drawing.Size(140, 16)
        Me.ThirdLabel.TabIndex = 1
        Me.ThirdLabel.Text = "Value label prefix: L101"
        '
        'FourthButton
        '
        Me.FourthButton.Location = New System.Drawing.Point(310, 117)
        Me.FourthButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FourthButton.Name = "ButtonNC19"
        Me.FourthButton.Size = New System.Drawing.Size(220, 30)
        Me.FourthButton.TabIndex = 4
        Me.FourthButton.Text = "Special Actions Help"
        Me.FourthButton.UseVisualStyleBackColor = True
        '
        'TopUnderline
        '
        Me.TopUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopUnderline.LabelText = "Special Actions"
        Me.TopUnderline.Location = New System.Drawing.Point(0, 0)
        Me.TopUnderline.Name = "HeadingUnderline2"
        Me.TopUnderline.Size = New System.Drawing.Size(567, 21)
        Me.TopUnderline.TabIndex = 76
        '
        'ThirdButton
        '
        Me.ThirdButton.Location = New System.Drawing.Point(485, 47)
        Me.ThirdButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdButton.Name = "ButtonNC18"
        Me.ThirdButton.Size = New System.Drawing.Size(75, 30)
        Me.ThirdButton.TabIndex = 2
        Me.ThirdButton.Text = "Test"
        Me.ThirdButton.UseVisualStyleBackColor = True
        '
        'SecondEntryBox
        '
        Me.SecondEntryBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SecondEntryBox.Cursor = System.Windows.Forms.Cursors.No
        Me.SecondEntryBox.Location = New System.Drawing.Point(10, 118)
        Me.SecondEntryBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondEntryBox.Multiline = True
        Me.SecondEntryBox.Name = "TextBoxNC1"
        Me.SecondEntryBox.ReadOnly = True
        Me.SecondEntryBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SecondEntryBox.Size = New System.Drawing.Size(290, 166)
        Me.SecondEntryBox.TabIndex = 3
        Me.SecondEntryBox.TabStop = False
        '
        'FirstLabel
        '
        Me.FirstLabel.AutoSize = True
        Me.FirstLabel.Location = New System.Drawing.Point(7, 98)
        Me.FirstLabel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FirstLabel.Name = "LabelNC19"
        Me.FirstLabel.Size = New System.Drawing.Size(58, 16)
        Me.FirstLabel.TabIndex = 7
        Me.FirstLabel.Text = "Contents:"
        '
        'EntryBox
        '
        Me.EntryBox.BackColor = System.Drawing.Color.White
        Me.EntryBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EntryBox.Location = New System.Drawing.Point(10, 48)
        Me.EntryBox.Margin = New System.Windows.Forms.Padding(5)
        Me.EntryBox.Multiline = True
        Me.EntryBox.Name = "TextBoxNC2"
        Me.EntryBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EntryBox.Size = New System.Drawing.Size(465, 40)
        Me.EntryBox.TabIndex = 1
        '
        'FirstOptionButton
        '
        Me.FirstOptionButton.AutoSize = True
        Me.FirstOptionButton.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.FirstOptionButton.Location = New System.Drawing.Point(11, 386)
        Me.FirstOptionButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstOptionButton.Name = "RadioButtonNC2"
        Me.FirstOptionButton.Size = New System.Drawing.Size(335, 20)
        Me.FirstOptionButton.TabIndex = 6
        Me.FirstOptionButton.Text = "Range of Labeling Numbers (11,22,33): E.g. 101,102,103 titled L101, L102, L103"
        Me.FirstOptionButton.UseVisualStyleBackColor = True
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.FifthLabel)
        Me.FooterPanel.Controls.Add(Me.SixthLabel)
        Me.FooterPanel.Controls.Add(Me.SeventhLabel)
        Me.FooterPanel.Controls.Add(Me.ThirdRadioButton)
        Me.FooterPanel.Controls.Add(Me.FirstRadioButton)
        Me.FooterPanel.Controls.Add(Me.SecondRadioButton)
        Me.FooterPanel.Controls.Add(Me.ValueLabel)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(10, 10)
        Me.FooterPanel.Name = "PanelNC5"
        Me.FooterPanel.Size = New System.Drawing.Size(581, 139)
        Me.FooterPanel.TabIndex = 1
        '
        'FifthLabel
        '
        Me.FifthLabel.AutoSize = True
        Me.FifthLabel.Location = New System.Drawing.Point(140, 100)
        Me.FifthLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FifthLabel.Name = "LabelNC18"
        Me.FifthLabel.Size = New System.Drawing.Size(371, 16)
        Me.FifthLabel.TabIndex = 10
        Me.FifthLabel.Text = "Create a one, then add the others via Copy/Paste in a text editor."
        '
        'SixthLabel
        '
        Me.SixthLabel.AutoSize = True
        Me.SixthLabel.Location = New System.Drawing.Point(140, 58)
        Me.SixthLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SixthLabel.Name = "LabelNC20"
        Me.SixthLabel.Size = New System.Drawing.Size(429, 32)
        Me.SixthLabel.TabIndex = 9
        Me.SixthLabel.Text = "Add new labels to the spreadsheet, they'll be called X1, X2, ..., XN if you assig" &
    "n the values here."
        '
        'SeventhLabel
        '
        Me.SeventhLabel.AutoSize = True
        Me.SeventhLabel.Location = New System.Drawing.Point(140, 28)
        Me.SeventhLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.SeventhLabel.Name = "LabelNC21"
        Me.SeventhLabel.Size = New System.Drawing.Size(405, 16)
        Me.SeventhLabel.TabIndex = 8
        Me.SeventhLabel.Text = "One-to-One, e.g. Labels are 101,102,103 returns variables called L101, L102, L103" &
    "."
        '
        'ThirdRadioButton
        '
        Me.ThirdRadioButton.AutoSize = True
        Me.ThirdRadioButton.Location = New System.Drawing.Point(10, 98)
        Me.ThirdRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ThirdRadioButton.Name = "RadioButtonNC3"
        Me.ThirdRadioButton.Size = New System.Drawing.Size(49, 20)
        Me.ThirdRadioButton.TabIndex = 7
        Me.ThirdRadioButton.Text = "Special Actions"
        Me.ThirdRadioButton.UseVisualStyleBackColor = True
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Location = New System.Drawing.Point(10, 62)
        Me.FirstRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstRadioButton.Name = "RadioButtonNC8"
        Me.FirstRadioButton.Size = New System.Drawing.Size(92, 20)
        Me.FirstRadioButton.TabIndex = 6
        Me.FirstRadioButton.Text = "Listbox"
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.Location = New System.Drawing.Point(10, 26)
        Me.SecondRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondRadioButton.Name = "RadioButtonNC6"
        Me.SecondRadioButton.Size = New System.Drawing.Size(48, 20)
        Me.SecondRadioButton.TabIndex = 5
        Me.SecondRadioButton.Text = "Spreadsheet"
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(-3, 0)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ValueLabel.Name = "LabelNC27"
        Me.ValueLabel.Size = New System.Drawing.Size(165, 16)
        Me.ValueLabel.TabIndex = 4
        Me.ValueLabel.Text = "Specifes a value for labels:"
        '
        'FifthPanel
        '
        Me.FifthPanel.AutoSize = True
        Me.FifthPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FifthPanel.Controls.Add(Me.OrangeButton)
        Me.FifthPanel.Controls.Add(Me.FourthLabel)
        Me.FifthPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FifthPanel.Location = New System.Drawing.Point(0, 0)
        Me.FifthPanel.Name = "PanelNC7"
        Me.FifthPanel.Size = New System.Drawing.Size(601, 46)
        Me.FifthPanel.TabIndex = 83
        '
        'FourthLabel
        '
        Me.FourthLabel.AutoSize = True
        Me.FourthLabel.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        Me.FourthLabel.ForeColor = System.Drawing.Color.DarkBlue
        Me.FourthLabel.Location = New System.Drawing.Point(6, 10)
        Me.FourthLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.FourthLabel.Name = "LabelNC28"
        Me.FourthLabel.Size = New System.Drawing.Size(117, 21)
        Me.FourthLabel.TabIndex = 152
        Me.FourthLabel.Text = "Value labels"
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.FirstButton)
        Me.ContentPanel.Controls.Add(Me.SecondButton)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ContentPanel.Location = New System.Drawing.Point(5, 692)
        Me.ContentPanel.Name = "PanelNC8"
        Me.ContentPanel.Size = New System.Drawing.Size(603, 45)
        Me.ContentPanel.TabIndex = 2
        '
        'FirstButton
        '
        Me.FirstButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FirstButton.Location = New System.Drawing.Point(503, 5)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstButton.Name = "ButtonNC21"
        Me.FirstButton.Size = New System.Drawing.Size(100, 35)
        Me.FirstButton.TabIndex = 2
        Me.FirstButton.Text = "Cancel"
        Me.FirstButton.UseVisualStyleBackColor = True
        '
        'SecondButton
        '
        Me.SecondButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecondButton.Location = New System.Drawing.Point(398, 5)
        Me.SecondButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondButton.Name = "ButtonNC22"
        Me.SecondButton.Size = New System.Drawing.Size(100, 35)
        Me.SecondButton.TabIndex = 1
        Me.SecondButton.Text = "OK"
        Me.SecondButton.UseVisualStyleBackColor = True
        '
        'OrangeButton
        '
        Me.OrangeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrangeButton.BackColor = System.Drawing.Color.Transparent
        Me.OrangeButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OrangeButton.FlatAppearance.BorderSize = 0
        Me.OrangeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.OrangeButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.OrangeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OrangeButton.Font = New System.Drawing.Font("Verdana", 6.2!)
        Me.OrangeButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.OrangeButton.Image = Global.Reporting.ImageResources.Video_Small
        Me.OrangeButton.Location = New System.Drawing.Point(574, 1)
        Me.OrangeButton.Name = "ButtonOrange1"
        Me.OrangeButton.Size = New System.Drawing.Size(26, 26)
        Me.OrangeButton.TabIndex = 210
        Me.OrangeButton.TabStop = False
        Me.OrangeButton.Tag = ""
        Me.OrangeButton.UseVisualStyleBackColor = True
        '
        'ValueLabelFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(613, 737)
        Me.Controls.Add(Me.BackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ValueLabelFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Value Labels"
        Me.BackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.FourthPanel.ResumeLayout(False)
        Me.FourthPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.MainTabControl.ResumeLayout(False)
        Me.FirstTabPage.ResumeLayout(False)
        Me.ValuePanel.ResumeLayout(False)
        Me.SecondInnerPanel.ResumeLayout(False)
        Me.SecondInnerPanel.PerformLayout()
        Me.SecondBlueBorderPanel.ResumeLayout(False)
        CType(Me.DataSpread, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsMenu.ResumeLayout(False)
        CType(Me.DataSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FirstInnerPanel.ResumeLayout(False)
        Me.FirstInnerPanel.PerformLayout()
        Me.SixthPanel.ResumeLayout(False)
        Me.SecondTabPage.ResumeLayout(False)
        Me.FirstPanel.ResumeLayout(False)
        Me.ThirdPanel.ResumeLayout(False)
        Me.ThirdPanel.PerformLayout()
        Me.ThirdTabPage.ResumeLayout(False)
        Me.SecondPanel.ResumeLayout(False)
        Me.SecondPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.FifthPanel.ResumeLayout(False)
        Me.FifthPanel.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        '
        'listBoxVlListName
        '
        Me.listBoxVlListName.Name = "listBoxVlListName"
        Me.Controls.Add(Me.listBoxVlListName)
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.Controls.Add(Me.btnFileBrowse)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents MainTabControl As RenlevoControls.TabControlNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents DataSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents DataSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents OptionsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents FifthButton As RenlevoControls.ButtonNC
    Friend WithEvents EntryBox As RenlevoControls.TextBoxNC
    Friend WithEvents BottomUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SixthButton As RenlevoControls.ButtonNC
    Friend WithEvents SixthPanel As RenlevoControls.PanelNC
    Friend WithEvents FirstPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondPanel As RenlevoControls.PanelNC
    Friend WithEvents ValuePanel As RenlevoControls.PanelNC
    Friend WithEvents FirstButton As RenlevoControls.ButtonNC
    Friend WithEvents MiddleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondLabel As RenlevoControls.LabelNC
    Friend WithEvents FirstLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondEntryBox As RenlevoControls.TextBoxNC
    Friend WithEvents BackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents FourthPanel As RenlevoControls.PanelNC
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SecondInnerPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondBlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FirstInnerPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ThirdPanel As RenlevoControls.PanelNC
    Friend WithEvents ItemList As RenlevoControls.ListBoxNC
    Friend WithEvents SecondListButton As RenlevoControls.ButtonNC
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents NinthLabel As RenlevoControls.LabelNC
    Friend WithEvents TenthLabel As RenlevoControls.LabelNC
    Friend WithEvents EighthLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondOptionButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ThirdLabel As RenlevoControls.LabelNC
    Friend WithEvents FourthButton As RenlevoControls.ButtonNC
    Friend WithEvents TopUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents ThirdButton As RenlevoControls.ButtonNC
    Friend WithEvents FirstOptionButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FifthLabel As RenlevoControls.LabelNC
    Friend WithEvents SixthLabel As RenlevoControls.LabelNC
    Friend WithEvents SeventhLabel As RenlevoControls.LabelNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents FifthPanel As RenlevoControls.PanelNC
    Friend WithEvents FourthLabel As RenlevoControls.LabelNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonNC
End Class
End Namespace
