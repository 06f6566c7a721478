Namespace ZENDEZO
Partial Class VarSelFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer

    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Me.SetSelectionListBox(New RenlevoControls.ListBoxNC())
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.SetMainSplitContainer(New RenlevoControls.SplitContainerNC())
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.CurvedSidePanel = New RenlevoControls.PanelCurvedNC()
        Me.CurvedMainPanel = New RenlevoControls.PanelCurvedNC()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SetMainMenu(New System.Windows.Forms.MenuStrip())
        Me.SetApplyMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetFileMenuStrip(New System.Windows.Forms.MenuStrip())
        Me.SetHelpMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetEditMenuStrip(New System.Windows.Forms.MenuStrip())
        Me.SetSearchMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetMainMenuStrip(New System.Windows.Forms.MenuStrip())
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetExitMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.SetSelectButton(New RenlevoControls.ButtonNC())
        Me.SetCloseButton(New RenlevoControls.ButtonNC())
        Me.CurvedDetailPanel = New RenlevoControls.PanelCurvedNC()
        Me.CurvedFooterPanel = New RenlevoControls.PanelCurvedNC()
        Me.GroupPanel = New RenlevoControls.PanelNC()
        Me.SetSecondaryListBox(New RenlevoControls.ListBoxNC())
        Me.SummaryPanel = New RenlevoControls.PanelNC()
        Me.ItemsPanel = New RenlevoControls.PanelNC()
        Me.CurvedStatusPanel = New RenlevoControls.PanelCurvedNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.BackButton = New RenlevoControls.ButtonNC()
        Me.FilterPanel = New RenlevoControls.PanelNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.SetToolbarMenuStrip(New System.Windows.Forms.MenuStrip())
        Me.SetDropDownMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetExportMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetExportSeparator(New System.Windows.Forms.ToolStripSeparator())
        Me.SetPrintMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetSaveMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetSaveSeparator(New System.Windows.Forms.ToolStripSeparator())
        Me.SetOpenMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetCloseMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SetMainPanel(New RenlevoControls.PanelNC())
        Me.SetCurvedPanel(New RenlevoControls.PanelCurvedNC())
        Me.SetSecondButton(New RenlevoControls.ButtonNC())
        Me.SetSecondaryCurvedPanel(New RenlevoControls.PanelCurvedNC())
        Me.HeaderBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.SetSpreadSheet(New FarPoint.Win.Spread.FpSpread())
        Me.SelectionSheet = New FarPoint.Win.Spread.SheetView()
        Me.SetFirstButton(New RenlevoControls.ButtonNC())
        Me.ListPanel = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.SetContextMenuStrip(New System.Windows.Forms.MenuStrip())
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPrimaryMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPrimarySeparator(New System.Windows.Forms.ToolStripSeparator())
        Me.SetSecondaryMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SetTertiaryMenuItem(New System.Windows.Forms.ToolStripMenuItem())
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.SetHelpToolTip(New RenlevoControls.ToolTipNC())
        Me.FormBackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.GetMainSplitContainer().Panel1.SuspendLayout()
        Me.GetMainSplitContainer().Panel2.SuspendLayout()
        Me.GetMainSplitContainer().SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.CurvedSidePanel.SuspendLayout()
        Me.CurvedMainPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.MainMenu().SuspendLayout()
        Me.GetFileMenuStrip().SuspendLayout()
        Me.GetEditMenuStrip().SuspendLayout()
        Me.GetMainMenuStrip().SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.CurvedDetailPanel.SuspendLayout()
        Me.CurvedFooterPanel.SuspendLayout()
        Me.GroupPanel.SuspendLayout()
        Me.CurvedStatusPanel.SuspendLayout()
        Me.LegendPanel.SuspendLayout()
        Me.GetToolbarMenuStrip().SuspendLayout()
        Me.GetCurvedPanel().SuspendLayout()
        Me.GetSecondaryCurvedPanel().SuspendLayout()
        Me.HeaderBorderPanel.SuspendLayout()
        CType(Me.GetSpreadSheet(), System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPanel.SuspendLayout()
        Me.GetContextMenuStrip().SuspendLayout()
        Me.SuspendLayout()
        '
        'SelectionListBox
        '
        Me.GetSelectionListBox().BackColor = System.Drawing.Color.White
        Me.GetSelectionListBox().BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GetSelectionListBox().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetSelectionListBox().DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.GetSelectionListBox().IntegralHeight = False
        Me.GetSelectionListBox().ItemHeight = 18
        Me.GetSelectionListBox().Location = New System.Drawing.Point(2, 2)
        Me.GetSelectionListBox().Name = "lbx_Available"
        Me.GetSelectionListBox().SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.GetSelectionListBox().Size = New System.Drawing.Size(628, 401)
        Me.GetSelectionListBox().TabIndex = 0
        Me.GetSelectionListBox().Tag = ""
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BlueBorderPanel)
        Me.FormBackPanel.Controls.Add(Me.OptionsPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack_Main"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(999, 754)
        Me.FormBackPanel.TabIndex = 16
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.ContentPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(989, 704)
        Me.BlueBorderPanel.TabIndex = 0
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.Controls.Add(Me.GetMainSplitContainer())
        Me.ContentPanel.Controls.Add(Me.ListPanel)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(1, 1)
        Me.ContentPanel.Name = "splitBox_Button"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.ContentPanel.Size = New System.Drawing.Size(987, 702)
        Me.ContentPanel.TabIndex = 0
        '
        'MainSplitContainer
        '
        Me.GetMainSplitContainer().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetMainSplitContainer().FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.GetMainSplitContainer().Location = New System.Drawing.Point(10, 10)
        Me.GetMainSplitContainer().Name = "splitCon_Variables"
        Me.GetMainSplitContainer().Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MainSplitContainer.Panel1
        '
        Me.GetMainSplitContainer().Panel1.Controls.Add(Me.HeaderPanel)
        Me.GetMainSplitContainer().Panel1.Controls.Add(Me.GetMainPanel())
        Me.GetMainSplitContainer().Panel1.Controls.Add(Me.GetCurvedPanel())
        Me.GetMainSplitContainer().Panel1MinSize = 320
        '
        'MainSplitContainer.Panel2
        '
        Me.GetMainSplitContainer().Panel2.Controls.Add(Me.GetSecondaryCurvedPanel())
        Me.GetMainSplitContainer().Panel2MinSize = 144
        Me.GetMainSplitContainer().Size = New System.Drawing.Size(967, 682)
        Me.GetMainSplitContainer().SplitterDistance = 481
        Me.GetMainSplitContainer().SplitterWidth = 15
        Me.GetMainSplitContainer().TabIndex = 46
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.CurvedSidePanel)
        Me.HeaderPanel.Controls.Add(Me.FooterPanel)
        Me.HeaderPanel.Controls.Add(Me.CurvedDetailPanel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = "pnl_Variables"
        Me.HeaderPanel.Size = New System.Drawing.Size(967, 434)
        Me.HeaderPanel.TabIndex = 0
        '
        'CurvedSidePanel
        '
        Me.CurvedSidePanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedSidePanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedSidePanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedSidePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedSidePanel.Controls.Add(Me.CurvedMainPanel)
        Me.CurvedSidePanel.Controls.Add(Me.DetailPanel)
        Me.CurvedSidePanel.Curvature = 5
        Me.CurvedSidePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CurvedSidePanel.Location = New System.Drawing.Point(0, 0)
        Me.CurvedSidePanel.Name = "Panel_Available_Box"
        Me.CurvedSidePanel.Size = New System.Drawing.Size(632, 434)
        Me.CurvedSidePanel.TabIndex = 0
        '
        'CurvedMainPanel
        '
        Me.CurvedMainPanel.BackColor = System.Drawing.Color.White
        Me.CurvedMainPanel.BackColor2 = System.Drawing.Color.White
        Me.CurvedMainPanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedMainPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedMainPanel.Controls.Add(Me.GetSelectionListBox())
        Me.CurvedMainPanel.Curvature = 5
        Me.CurvedMainPanel.CurveMode = RenlevoControls.CornerCurveMode.Bottom
        Me.CurvedMainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CurvedMainPanel.Location = New System.Drawing.Point(0, 29)
        Me.CurvedMainPanel.Name = "Panel_Available_Internal"
        Me.CurvedMainPanel.Padding = New System.Windows.Forms.Padding(2)
        Me.CurvedMainPanel.Size = New System.Drawing.Size(632, 405)
        Me.CurvedMainPanel.TabIndex = 38
        '
        'DetailPanel
        '
        Me.DetailPanel.AutoSize = True
        Me.DetailPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DetailPanel.Controls.Add(Me.TitleLabel)
        Me.DetailPanel.Controls.Add(Me.MainMenu())
        Me.DetailPanel.Controls.Add(Me.GetFileMenuStrip())
        Me.DetailPanel.Controls.Add(Me.GetEditMenuStrip())
        Me.DetailPanel.Controls.Add(Me.GetMainMenuStrip())
        Me.DetailPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DetailPanel.Location = New System.Drawing.Point(0, 0)
        Me.DetailPanel.Name = "pnl_VarList_Available"
        Me.DetailPanel.Padding = New System.Windows.Forms.Padding(1, 2, 2, 1)
        Me.DetailPanel.Size = New System.Drawing.Size(632, 29)
        Me.DetailPanel.TabIndex = 39
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.TitleLabel.Location = New System.Drawing.Point(4, 6)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.TitleLabel.Name = "lblVar_Available"
        Me.TitleLabel.Size = New System.Drawing.Size(115, 18)
        Me.TitleLabel.TabIndex = 23
        Me.TitleLabel.Text = "Available Variables:"
        '
        'MainMenu
        '
        Me.MainMenu().BackColor = System.Drawing.Color.Transparent
        Me.MainMenu().Dock = System.Windows.Forms.DockStyle.Right
        Me.MainMenu().Font = New System.Drawing.Font("Arial", 7.6!)
        Me.MainMenu().ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainMenu().Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApplyMenuItem()})
        Me.MainMenu().LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MainMenu().Location = New System.Drawing.Point(471, 2)
        Me.MainMenu().Name = "Menu_Menu1"
        Me.MainMenu().Padding = New System.Windows.Forms.Padding(0, 2, 6, 2)
        Me.MainMenu().Size = New System.Drawing.Size(36, 26)
        Me.MainMenu().TabIndex = 28
        Me.MainMenu().Text = "MenuStrip1"
        Me.GetHelpToolTip().SetToolTip(Me.MainMenu(), "Options for the Available Variable List.")
        '
        'ApplyMenuItem
        '
        Me.ApplyMenuItem().Image = Reporting.ImageResources.Variable_Delete
        Me.ApplyMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ApplyMenuItem().Name = "VariableToolStripMenuItem"
        Me.ApplyMenuItem().Size = New System.Drawing.Size(28, 22)
        '
        'FileMenuStrip
        '
        Me.GetFileMenuStrip().BackColor = System.Drawing.Color.Transparent
        Me.GetFileMenuStrip().Dock = System.Windows.Forms.DockStyle.Right
        Me.GetFileMenuStrip().Font = New System.Drawing.Font("Arial", 7.6!)
        Me.GetFileMenuStrip().ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GetFileMenuStrip().Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetHelpMenuItem()})
        Me.GetFileMenuStrip().LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.GetFileMenuStrip().Location = New System.Drawing.Point(507, 2)
        Me.GetFileMenuStrip().Name = "menu_SelectVariables"
        Me.GetFileMenuStrip().Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.GetFileMenuStrip().Size = New System.Drawing.Size(31, 26)
        Me.GetFileMenuStrip().TabIndex = 27
        Me.GetFileMenuStrip().Text = "MenuStrip1"
        Me.GetHelpToolTip().SetToolTip(Me.GetFileMenuStrip(), "Allows the user to copy the variable selected in the Available box to the selected" & _
                " variable list.")
        '
        'HelpMenuItem
        '
        Me.GetHelpMenuItem().Image = Reporting.ImageResources.Columns_Down
        Me.GetHelpMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetHelpMenuItem().Name = "mnu_AddSelected"
        Me.GetHelpMenuItem().Padding = New System.Windows.Forms.Padding(0)
        Me.GetHelpMenuItem().Size = New System.Drawing.Size(29, 22)
        '
        'EditMenuStrip
        '
        Me.GetEditMenuStrip().BackColor = System.Drawing.Color.Transparent
        Me.GetEditMenuStrip().Dock = System.Windows.Forms.DockStyle.Right
        Me.GetEditMenuStrip().Font = New System.Drawing.Font("Arial", 7.6!)
        Me.GetEditMenuStrip().ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GetEditMenuStrip().Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetViewMenuItem()})
        Me.GetEditMenuStrip().LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.GetEditMenuStrip().Location = New System.Drawing.Point(538, 2)
        Me.GetEditMenuStrip().Name = "MenuStrip1"
        Me.GetEditMenuStrip().Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.GetEditMenuStrip().Size = New System.Drawing.Size(31, 26)
        Me.GetEditMenuStrip().TabIndex = 26
        Me.GetEditMenuStrip().Text = "MenuStrip1"
        Me.GetHelpToolTip().SetToolTip(Me.GetEditMenuStrip(), "Forces a variable to be included in the selected variable list. Once the variable " & _
                "is added, a delete button will appear next to the variable to allow the user to " & _
                "remove the variable.")
        '
        'ViewMenuItem
        '
        Me.GetViewMenuItem().Image = Reporting.ImageResources.Columns_Up
        Me.GetViewMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetViewMenuItem().Name = "mnu_MustBeSame_Yes"
        Me.GetViewMenuItem().Padding = New System.Windows.Forms.Padding(0)
        Me.GetViewMenuItem().Size = New System.Drawing.Size(29, 22)
        '
        'MainMenuStrip
        '
        Me.GetMainMenuStrip().BackColor = System.Drawing.Color.Transparent
        Me.GetMainMenuStrip().Dock = System.Windows.Forms.DockStyle.Right
        Me.GetMainMenuStrip().Font = New System.Drawing.Font("Arial", 7.6!)
        Me.GetMainMenuStrip().ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GetMainMenuStrip().Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu})
        Me.GetMainMenuStrip().LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.GetMainMenuStrip().Location = New System.Drawing.Point(569, 2)
        Me.GetMainMenuStrip().Name = "MenuStrip_Variable"
        Me.GetMainMenuStrip().Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.GetMainMenuStrip().Size = New System.Drawing.Size(61, 26)
        Me.GetMainMenuStrip().TabIndex = 25
        Me.GetMainMenuStrip().Text = "MenuStrip1"
        Me.GetHelpToolTip().SetToolTip(Me.GetMainMenuStrip(), "Options used to arrange the available variable list.")
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetExitMenuItem(), Me.OpenMenuItem, Me.SaveMenuItem, Me.ExportMenuItem, Me.PrintMenuItem, Me.MenuSeparator, Me.CloseMenuItem, Me.ExitMenuItem})
        Me.FileMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.FileMenu.Image = Reporting.ImageResources.Arrow_Menu
        Me.FileMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FileMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FileMenu.Name = "ToolStripMenuItem_Variable"
        Me.FileMenu.Size = New System.Drawing.Size(59, 22)
        Me.FileMenu.Text = "Sort By"
        Me.FileMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ExitMenuItem (first)
        '
        Me.GetExitMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetExitMenuItem().Name = "ToolStripMenuItem4"
        Me.GetExitMenuItem().Size = New System.Drawing.Size(290, 24)
        Me.GetExitMenuItem().Text = "New"
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenMenuItem.Name = "mnu_SpreadSave"
        Me.OpenMenuItem.Size = New System.Drawing.Size(290, 24)
        Me.OpenMenuItem.Text = "Save"
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveMenuItem.Name = "ToolStripMenuItem5"
        Me.SaveMenuItem.Size = New System.Drawing.Size(290, 24)
        Me.SaveMenuItem.Text = "Save As"
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExportMenuItem.Name = Reporting.StringTable.ReadString(489584)
        Me.ExportMenuItem.Size = New System.Drawing.Size(290, 24)
        Me.ExportMenuItem.Text = Reporting.StringTable.ReadString(489633)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintMenuItem.Name = "MnuSSPrintData"
        Me.PrintMenuItem.Size = New System.Drawing.Size(290, 24)
        Me.PrintMenuItem.Text = "Print"
        '
        'MenuSeparator
        '
        Me.MenuSeparator.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MenuSeparator.Name = "ToolStripMenuItem21"
        Me.MenuSeparator.Size = New System.Drawing.Size(287, 6)
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Image = Reporting.ImageResources.VarName_SortNum
        Me.CloseMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CloseMenuItem.Name = "ToolStripMenuItem8"
        Me.CloseMenuItem.Size = New System.Drawing.Size(290, 24)
        Me.CloseMenuItem.Text = "Copy"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Image = Reporting.ImageResources.VarName_Sort
        Me.ExitMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitMenuItem.Name = "ToolStripMenuItem9"
        Me.ExitMenuItem.Size = New System.Drawing.Size(290, 24)
        Me.ExitMenuItem.Text = "Copy As"
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.SelectButton())
        Me.FooterPanel.Controls.Add(Me.GetCloseButton())
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.FooterPanel.Location = New System.Drawing.Point(632, 0)
        Me.FooterPanel.Name = "MenuStrip_SortVariables"
        Me.FooterPanel.Size = New System.Drawing.Size(85, 434)
        Me.FooterPanel.TabIndex = 1
        '
        'SelectButton
        '
        Me.SelectButton().Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectButton().Enabled = False
        Me.SelectButton().ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.SelectButton().Image = Reporting.ImageResources.Variable_Right2
        Me.SelectButton().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SelectButton().Location = New System.Drawing.Point(2, 219)
        Me.SelectButton().Name = "btn_AddSelected"
        Me.SelectButton().Size = New System.Drawing.Size(81, DefaultRowCount)
        Me.SelectButton().TabIndex = 1
        Me.SelectButton().Tag = ""
        Me.SelectButton().Text = "Move"
        Me.SelectButton().TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.GetHelpToolTip().SetToolTip(Me.SelectButton(), "Clicking this button will copy the currently selected variable(s) in the available" & _
                " variables list to the selected variables list.")
        Me.SelectButton().UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.GetCloseButton().Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetCloseButton().Enabled = False
        Me.GetCloseButton().ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.GetCloseButton().Image = Reporting.ImageResources.Variable_Right2
        Me.GetCloseButton().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetCloseButton().Location = New System.Drawing.Point(2, 166)
        Me.GetCloseButton().Name = "btn_AddAll"
        Me.GetCloseButton().Size = New System.Drawing.Size(81, DefaultRowCount)
        Me.GetCloseButton().TabIndex = 0
        Me.GetCloseButton().Tag = ""
        Me.GetCloseButton().Text = "Move All"
        Me.GetCloseButton().TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.GetHelpToolTip().SetToolTip(Me.GetCloseButton(), "Clicking this button will copy all the variables in the available variables list " & _
                "to the selected variables list.")
        Me.GetCloseButton().UseVisualStyleBackColor = True
        '
        'CurvedDetailPanel
        '
        Me.CurvedDetailPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedDetailPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedDetailPanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedDetailPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedDetailPanel.Controls.Add(Me.CurvedFooterPanel)
        Me.CurvedDetailPanel.Controls.Add(Me.CurvedStatusPanel)
        Me.CurvedDetailPanel.Controls.Add(Me.LegendPanel)
        Me.CurvedDetailPanel.Curvature = 5
        Me.CurvedDetailPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.CurvedDetailPanel.Location = New System.Drawing.Point(717, 0)
        Me.CurvedDetailPanel.Name = "pnl_Selected"
        Me.CurvedDetailPanel.Size = New System.Drawing.Size(250, 434)
        Me.CurvedDetailPanel.TabIndex = 2
        '
        'CurvedFooterPanel
        '
        Me.CurvedFooterPanel.BackColor = System.Drawing.Color.White
        Me.CurvedFooterPanel.BackColor2 = System.Drawing.Color.White
        Me.CurvedFooterPanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedFooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedFooterPanel.Controls.Add(Me.GroupPanel)
        Me.CurvedFooterPanel.Controls.Add(Me.SummaryPanel)
        Me.CurvedFooterPanel.Controls.Add(Me.ItemsPanel)
        Me.CurvedFooterPanel.Curvature = 5
        Me.CurvedFooterPanel.CurveMode = RenlevoControls.CornerCurveMode.BottomLeft
        Me.CurvedFooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CurvedFooterPanel.Location = New System.Drawing.Point(0, 29)
        Me.CurvedFooterPanel.Name = "pnl_MustBeSame"
        Me.CurvedFooterPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.CurvedFooterPanel.Size = New System.Drawing.Size(220, 405)
        Me.CurvedFooterPanel.TabIndex = 0
        '
        'GroupPanel
        '
        Me.GroupPanel.Controls.Add(Me.GetSecondaryListBox())
        Me.GroupPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupPanel.Location = New System.Drawing.Point(0, 1)
        Me.GroupPanel.Name = "pnl_SelectedVars"
        Me.GroupPanel.Padding = New System.Windows.Forms.Padding(2, 1, 0, 1)
        Me.GroupPanel.Size = New System.Drawing.Size(219, 403)
        Me.GroupPanel.TabIndex = 3
        '
        'SecondaryListBox
        '
        Me.GetSecondaryListBox().BackColor = System.Drawing.Color.White
        Me.GetSecondaryListBox().BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GetSecondaryListBox().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetSecondaryListBox().DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.GetSecondaryListBox().IntegralHeight = False
        Me.GetSecondaryListBox().ItemHeight = 16
        Me.GetSecondaryListBox().Location = New System.Drawing.Point(2, 1)
        Me.GetSecondaryListBox().Name = "lbx_Selected"
        Me.GetSecondaryListBox().SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.GetSecondaryListBox().Size = New System.Drawing.Size(217, 401)
        Me.GetSecondaryListBox().TabIndex = 0
        Me.GetSecondaryListBox().Tag = ""
        '
        'SummaryPanel
        '
        Me.SummaryPanel.BackColor = System.Drawing.Color.White
        Me.SummaryPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.SummaryPanel.Location = New System.Drawing.Point(219, 1)
        Me.SummaryPanel.Name = "pnl_SelectedAverage"
        Me.SummaryPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.SummaryPanel.Size = New System.Drawing.Size(1, 403)
        Me.SummaryPanel.TabIndex = 1
        '
        'ItemsPanel
        '
        Me.ItemsPanel.BackColor = System.Drawing.Color.Silver
        Me.ItemsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ItemsPanel.Location = New System.Drawing.Point(0, 0)
        Me.ItemsPanel.Name = "PanelNC2"
        Me.ItemsPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.ItemsPanel.Size = New System.Drawing.Size(220, 1)
        Me.ItemsPanel.TabIndex = 2
        '
        'CurvedStatusPanel
        '
        Me.CurvedStatusPanel.BackColor = System.Drawing.Color.White
        Me.CurvedStatusPanel.BackColor2 = System.Drawing.Color.White
        Me.CurvedStatusPanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedStatusPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedStatusPanel.Controls.Add(Me.ApplyButton)
        Me.CurvedStatusPanel.Controls.Add(Me.BackButton)
        Me.CurvedStatusPanel.Controls.Add(Me.FilterPanel)
        Me.CurvedStatusPanel.Controls.Add(Me.HelpButton)
        Me.CurvedStatusPanel.Controls.Add(Me.NextButton)
        Me.CurvedStatusPanel.Controls.Add(Me.CancelButton)
        Me.CurvedStatusPanel.Controls.Add(Me.ResetButton)
        Me.CurvedStatusPanel.Curvature = 5
        Me.CurvedStatusPanel.CurveMode = RenlevoControls.CornerCurveMode.BottomRight
        Me.CurvedStatusPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.CurvedStatusPanel.Location = New System.Drawing.Point(220, 29)
        Me.CurvedStatusPanel.Name = "pnl_Sel_Box"
        Me.CurvedStatusPanel.Size = New System.Drawing.Size(30, 405)
        Me.CurvedStatusPanel.TabIndex = 1
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Image = Reporting.ImageResources.Delete_All
        Me.ApplyButton.Location = New System.Drawing.Point(2, 31)
        Me.ApplyButton.Name = "btn_Compare"
        Me.ApplyButton.Size = New System.Drawing.Size(26, 26)
        Me.ApplyButton.TabIndex = 1
        Me.ApplyButton.Tag = ""
        Me.GetHelpToolTip().SetToolTip(Me.ApplyButton, "Selects a variable that has the same value as the other variable in the variable " & _
                "list.")
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        Me.BackButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BackButton.ForeColor = System.Drawing.Color.Transparent
        Me.BackButton.Image = Reporting.ImageResources.Variable_Bottom
        Me.BackButton.Location = New System.Drawing.Point(2, 264)
        Me.BackButton.Name = "btn_Unique"
        Me.BackButton.Size = New System.Drawing.Size(26, 26)
        Me.BackButton.TabIndex = 13
        Me.GetHelpToolTip().SetToolTip(Me.BackButton, "Forces a variable to be included in the selected variable list. Once the variable " & _
                "is added, a delete button will appear next to the variable to allow the user to " & _
                "remove the variable.")
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'FilterPanel
        '
        Me.FilterPanel.BackColor = System.Drawing.Color.Silver
        Me.FilterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FilterPanel.Location = New System.Drawing.Point(0, 0)
        Me.FilterPanel.Name = "pnl_SelectedVariables"
        Me.FilterPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.FilterPanel.Size = New System.Drawing.Size(30, 1)
        Me.FilterPanel.TabIndex = 3
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpButton.ForeColor = System.Drawing.Color.Transparent
        Me.HelpButton.Image = Reporting.ImageResources.Variable_Down
        Me.HelpButton.Location = New System.Drawing.Point(2, 229)
        Me.HelpButton.Name = "btn_SortLeft"
        Me.HelpButton.Size = New System.Drawing.Size(26, 26)
        Me.HelpButton.TabIndex = 12
        Me.GetHelpToolTip().SetToolTip(Me.HelpButton, "Clicking this button will copy the currently selected variable(s) in the available" & _
                " variables list to the selected variables list.")
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Image = Reporting.ImageResources.Variable_Delete
        Me.NextButton.Location = New System.Drawing.Point(2, 2)
        Me.NextButton.Name = "btn_ClearSel"
        Me.NextButton.Size = New System.Drawing.Size(26, 26)
        Me.NextButton.TabIndex = 0
        Me.GetHelpToolTip().SetToolTip(Me.NextButton, "Remove the selected variable or variables from the selected variables list.")
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CancelButton.ForeColor = System.Drawing.Color.Transparent
        Me.CancelButton.Image = Reporting.ImageResources.Variable_Up
        Me.CancelButton.Location = New System.Drawing.Point(2, DefaultPanelHeight)
        Me.CancelButton.Name = "btn_MoveDown"
        Me.CancelButton.Size = New System.Drawing.Size(26, 26)
        Me.CancelButton.TabIndex = 11
        Me.GetHelpToolTip().SetToolTip(Me.CancelButton, "Clicking this button will move the selected variables down.")
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ResetButton.ForeColor = System.Drawing.Color.Transparent
        Me.ResetButton.Image = Reporting.ImageResources.Variable_Top
        Me.ResetButton.Location = New System.Drawing.Point(2, 165)
        Me.ResetButton.Name = "btn_MoveUp"
        Me.ResetButton.Size = New System.Drawing.Size(26, 26)
        Me.ResetButton.TabIndex = 10
        Me.GetHelpToolTip().SetToolTip(Me.ResetButton, "Clicking this button will move the selected variables up.")
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'LegendPanel
        '
        Me.LegendPanel.AutoSize = True
        Me.LegendPanel.Controls.Add(Me.GetToolbarMenuStrip())
        Me.LegendPanel.Controls.Add(Me.StatusLabel)
        Me.LegendPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.LegendPanel.Location = New System.Drawing.Point(0, 0)
        Me.LegendPanel.Name = Reporting.StringTable.ReadString(18010)
        Me.LegendPanel.Padding = New System.Windows.Forms.Padding(1, 2, 2, 1)
        Me.LegendPanel.Size = New System.Drawing.Size(250, 29)
        Me.LegendPanel.TabIndex = 39
        '
        'ToolbarMenuStrip
        '
        Me.GetToolbarMenuStrip().BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GetToolbarMenuStrip().Dock = System.Windows.Forms.DockStyle.Right
        Me.GetToolbarMenuStrip().Font = New System.Drawing.Font("Arial", 7.6!)
        Me.GetToolbarMenuStrip().ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GetToolbarMenuStrip().Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetDropDownMenuItem()})
        Me.GetToolbarMenuStrip().LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.GetToolbarMenuStrip().Location = New System.Drawing.Point(188, 2)
        Me.GetToolbarMenuStrip().Name = "pnl_VariableBtns"
        Me.GetToolbarMenuStrip().Size = New System.Drawing.Size(60, 26)
        Me.GetToolbarMenuStrip().TabIndex = 26
        Me.GetToolbarMenuStrip().Text = "MenuStrip1"
        Me.GetHelpToolTip().SetToolTip(Me.GetToolbarMenuStrip(), "Options to save, print, and copy the spreadsheet.")
        '
        'DropDownMenuItem
        '
        Me.GetDropDownMenuItem().DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetExportMenuItem(), Me.GetExportSeparator(), Me.GetPrintMenuItem(), Me.GetSaveMenuItem(), Me.GetSaveSeparator(), Me.GetOpenMenuItem(), Me.GetCloseMenuItem()})
        Me.GetDropDownMenuItem().ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.GetDropDownMenuItem().Image = Reporting.ImageResources.Arrow_Menu
        Me.GetDropDownMenuItem().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetDropDownMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetDropDownMenuItem().Name = "ToolStripMenuItem_Spreadsheet"
        Me.GetDropDownMenuItem().Size = New System.Drawing.Size(52, 22)
        Me.GetDropDownMenuItem().Text = "Spreadsheet"
        Me.GetDropDownMenuItem().TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ExportMenuItem (drop-down)
        '
        Me.GetExportMenuItem().Image = Reporting.ImageResources.Select_All
        Me.GetExportMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetExportMenuItem().Name = "mnu_SortVarList"
        Me.GetExportMenuItem().Size = New System.Drawing.Size(286, 26)
        Me.GetExportMenuItem().Text = "Reset to the order data was imported"
        '
        'ExportSeparator
        '
        Me.GetExportSeparator().ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GetExportSeparator().Name = "mnu_VarBySort"
        Me.GetExportSeparator().Size = New System.Drawing.Size(283, 6)
        '
        'PrintMenuItem (drop-down)
        '
        Me.GetPrintMenuItem().Image = Reporting.ImageResources.Variable_Delete
        Me.GetPrintMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetPrintMenuItem().Name = "mnu_VarByAlpha"
        Me.GetPrintMenuItem().Size = New System.Drawing.Size(286, 26)
        Me.GetPrintMenuItem().Text = "Numeric Row Order"
        '
        'SaveMenuItem (drop-down)
        '
        Me.GetSaveMenuItem().Image = Reporting.ImageResources.Delete_All
        Me.GetSaveMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetSaveMenuItem().Name = "MnuSortAllVars"
        Me.GetSaveMenuItem().Size = New System.Drawing.Size(286, 26)
        Me.GetSaveMenuItem().Text = "Revert To Original Order"
        '
        'SaveSeparator
        '
        Me.GetSaveSeparator().ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GetSaveSeparator().Name = "VarNames_SortReverse"
        Me.GetSaveSeparator().Size = New System.Drawing.Size(283, 6)
        '
        'OpenMenuItem (drop-down)
        '
        Me.GetOpenMenuItem().Image = Reporting.ImageResources.VarName_SortNum
        Me.GetOpenMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetOpenMenuItem().Name = "ToolStripMenuItem18"
        Me.GetOpenMenuItem().Size = New System.Drawing.Size(286, 26)
        Me.GetOpenMenuItem().Text = "Revert To Original Order"
        '
        'CloseMenuItem (drop-down)
        '
        Me.GetCloseMenuItem().Image = Reporting.ImageResources.VarName_Sort
        Me.GetCloseMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetCloseMenuItem().Name = Reporting.StringTable.ReadString(491281)
        Me.GetCloseMenuItem().Size = New System.Drawing.Size(286, 26)
        Me.GetCloseMenuItem().Text = "Copy As"
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.StatusLabel.Location = New System.Drawing.Point(4, 6)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.StatusLabel.Name = "LabelNC_Available"
        Me.StatusLabel.Size = New System.Drawing.Size(145, 18)
        Me.StatusLabel.TabIndex = 23
        Me.StatusLabel.Text = "Available Variables:"
        '
        'MainPanel
        '
        Me.GetMainPanel().Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetMainPanel().Location = New System.Drawing.Point(0, 434)
        Me.GetMainPanel().Name = "PanelNC5"
        Me.GetMainPanel().Size = New System.Drawing.Size(967, 15)
        Me.GetMainPanel().TabIndex = 47
        '
        'CurvedPanel
        '
        Me.GetCurvedPanel().BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GetCurvedPanel().BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GetCurvedPanel().BorderColor = System.Drawing.Color.Silver
        Me.GetCurvedPanel().BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetCurvedPanel().Controls.Add(Me.GetSecondButton())
        Me.GetCurvedPanel().Curvature = 5
        Me.GetCurvedPanel().Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetCurvedPanel().GradientMode = RenlevoControls.LinearGradientMode.Vertical
        Me.GetCurvedPanel().Location = New System.Drawing.Point(0, 449)
        Me.GetCurvedPanel().Name = Reporting.StringTable.ReadString(491406)
        Me.GetCurvedPanel().Size = New System.Drawing.Size(967, 32)
        Me.GetCurvedPanel().TabIndex = 3003
        '
        'SecondButton
        '
        Me.GetSecondButton().BackColor = System.Drawing.Color.Transparent
        Me.GetSecondButton().Cursor = System.Windows.Forms.Cursors.Hand
        Me.GetSecondButton().Dock = System.Windows.Forms.DockStyle.Top
        Me.GetSecondButton().FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GetSecondButton().FlatAppearance.BorderSize = 0
        Me.GetSecondButton().FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.GetSecondButton().FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.GetSecondButton().FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetSecondButton().Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetSecondButton().ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.GetSecondButton().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetSecondButton().Location = New System.Drawing.Point(0, 0)
        Me.GetSecondButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondButton().Name = "btn_PreviewShow"
        Me.GetSecondButton().Size = New System.Drawing.Size(967, 32)
        Me.GetSecondButton().TabIndex = 1
        Me.GetSecondButton().Tag = ""
        Me.GetSecondButton().Text = "Show Preview"
        Me.GetHelpToolTip().SetToolTip(Me.GetSecondButton(), "Preview the dataset prior to importing the data.")
        Me.GetSecondButton().UseVisualStyleBackColor = False
        '
        'SecondaryCurvedPanel
        '
        Me.GetSecondaryCurvedPanel().BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GetSecondaryCurvedPanel().BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.GetSecondaryCurvedPanel().BorderColor = System.Drawing.Color.Silver
        Me.GetSecondaryCurvedPanel().BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetSecondaryCurvedPanel().Controls.Add(Me.HeaderBorderPanel)
        Me.GetSecondaryCurvedPanel().Controls.Add(Me.GetFirstButton())
        Me.GetSecondaryCurvedPanel().Curvature = 5
        Me.GetSecondaryCurvedPanel().CurveMode = RenlevoControls.CornerCurveMode.Top
        Me.GetSecondaryCurvedPanel().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetSecondaryCurvedPanel().Location = New System.Drawing.Point(0, 0)
        Me.GetSecondaryCurvedPanel().Name = Reporting.StringTable.ReadString(491624)
        Me.GetSecondaryCurvedPanel().Size = New System.Drawing.Size(967, 186)
        Me.GetSecondaryCurvedPanel().TabIndex = 0
        '
        'HeaderBorderPanel
        '
        Me.HeaderBorderPanel.BackColor = System.Drawing.Color.Silver
        Me.HeaderBorderPanel.Controls.Add(Me.GetSpreadSheet())
        Me.HeaderBorderPanel.Location = New System.Drawing.Point(0, 32)
        Me.HeaderBorderPanel.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.HeaderBorderPanel.Name = Reporting.StringTable.ReadString(491681)
        Me.HeaderBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.HeaderBorderPanel.Size = New System.Drawing.Size(967, 154)
        Me.HeaderBorderPanel.TabIndex = 31
        '
        'SpreadSheet
        '
        Me.GetSpreadSheet().AccessibleDescription = ""
        Me.GetSpreadSheet().AllowUndo = False
        Me.GetSpreadSheet().AllowUserZoom = False
        Me.GetSpreadSheet().AutoClipboard = False
        Me.GetSpreadSheet().BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.GetSpreadSheet().BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GetSpreadSheet().CellNoteIndicatorVisible = False
        Me.GetSpreadSheet().ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.GetSpreadSheet().ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.GetSpreadSheet().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetSpreadSheet().EnableCrossSheetReference = False
        Me.GetSpreadSheet().Location = New System.Drawing.Point(1, 1)
        Me.GetSpreadSheet().Name = "Spread_Preview"
        Me.GetSpreadSheet().RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.GetSpreadSheet().ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.GetSpreadSheet().SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.GetSpreadSheet().Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SelectionSheet})
        Me.GetSpreadSheet().Size = New System.Drawing.Size(965, 152)
        Me.GetSpreadSheet().SuspendAnimations = True
        Me.GetSpreadSheet().TabIndex = 1
        '
        'SelectionSheet
        '
        Me.SelectionSheet.Reset()
        Me.SelectionSheet.SheetName = "Sheet1"
        Me.SelectionSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.SelectionSheet.ColumnCount = 100
        Me.SelectionSheet.RowCount = 98
        Me.SelectionSheet.AutoCalculation = False
        Me.SelectionSheet.AutoUpdateNotes = False
        Me.SelectionSheet.ColumnFooter.Columns.Default.Resizable = True
        Me.SelectionSheet.ColumnHeader.Columns.Default.Resizable = True
        Me.SelectionSheet.Columns.Default.Resizable = True
        Me.SelectionSheet.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SelectionSheet.DefaultStyle.Parent = "HeaderDefault"
        Me.SelectionSheet.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.SelectionSheet.RowHeader.Cells.Get(0, 0).Value = "Row"
        Me.SelectionSheet.RowHeader.Cells.Get(1, 0).Value = "Col"
        Me.SelectionSheet.RowHeader.Cells.Get(2, 0).Value = "Var"
        Me.SelectionSheet.RowHeader.Columns.Default.Resizable = False
        Me.SelectionSheet.RowHeader.Columns.Get(0).Width = 103.0!
        Me.SelectionSheet.RowHeader.Rows.Default.Resizable = False
        Me.SelectionSheet.Rows.Default.Resizable = False
        Me.SelectionSheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.SelectionSheet.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Column
        Me.SelectionSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FirstButton
        '
        Me.GetFirstButton().BackColor = System.Drawing.Color.Transparent
        Me.GetFirstButton().Cursor = System.Windows.Forms.Cursors.Hand
        Me.GetFirstButton().Dock = System.Windows.Forms.DockStyle.Top
        Me.GetFirstButton().FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GetFirstButton().FlatAppearance.BorderSize = 0
        Me.GetFirstButton().FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.GetFirstButton().FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.GetFirstButton().FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetFirstButton().Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetFirstButton().ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.GetFirstButton().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetFirstButton().Location = New System.Drawing.Point(0, 0)
        Me.GetFirstButton().Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstButton().Name = "btn_ClosePreview"
        Me.GetFirstButton().Size = New System.Drawing.Size(967, 32)
        Me.GetFirstButton().TabIndex = 0
        Me.GetFirstButton().Tag = ""
        Me.GetFirstButton().Text = "Show Preview"
        Me.GetHelpToolTip().SetToolTip(Me.GetFirstButton(), "Hides the preview.")
        Me.GetFirstButton().UseVisualStyleBackColor = False
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Location = New System.Drawing.Point(10, 586)
        Me.ListPanel.Name = Reporting.StringTable.ReadString(19530)
        Me.ListPanel.Size = New System.Drawing.Size(0, 0)
        Me.ListPanel.TabIndex = 2
        '
        'OptionsPanel
        '
        Me.OptionsPanel.Controls.Add(Me.PrimaryButton)
        Me.OptionsPanel.Controls.Add(Me.GetContextMenuStrip())
        Me.OptionsPanel.Controls.Add(Me.SecondaryButton)
        Me.OptionsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionsPanel.Location = New System.Drawing.Point(5, 709)
        Me.OptionsPanel.Name = Reporting.StringTable.ReadString(44220)
        Me.OptionsPanel.Size = New System.Drawing.Size(989, 45)
        Me.OptionsPanel.TabIndex = 2
        '
        'PrimaryButton
        '
        Me.PrimaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrimaryButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrimaryButton.Location = New System.Drawing.Point(889, 5)
        Me.PrimaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.PrimaryButton.Name = "btn_Help"
        Me.PrimaryButton.Size = New System.Drawing.Size(100, 35)
        Me.PrimaryButton.TabIndex = 2
        Me.PrimaryButton.Text = "Help"
        Me.PrimaryButton.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip
        '
        Me.GetContextMenuStrip().BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetContextMenuStrip().Dock = System.Windows.Forms.DockStyle.None
        Me.GetContextMenuStrip().Font = New System.Drawing.Font("Arial", 7.6!)
        Me.GetContextMenuStrip().ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GetContextMenuStrip().Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewMenu})
        Me.GetContextMenuStrip().LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.GetContextMenuStrip().Location = New System.Drawing.Point(0, 11)
        Me.GetContextMenuStrip().Name = "MenuStrip_SpreadsheetExpand"
        Me.GetContextMenuStrip().Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.GetContextMenuStrip().Size = New System.Drawing.Size(96, 24)
        Me.GetContextMenuStrip().TabIndex = 28
        Me.GetContextMenuStrip().Text = "MenuStrip1"
        Me.GetHelpToolTip().SetToolTip(Me.GetContextMenuStrip(), Reporting.StringTable.ReadString(491847))
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem, Me.ZoomMenuItem, Me.GetPrimarySeparator(), Me.GetSecondaryMenuItem(), Me.GetTertiaryMenuItem()})
        Me.ViewMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.ViewMenu.Image = Reporting.ImageResources.Arrow_Menu
        Me.ViewMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ViewMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewMenu.Name = "ToolStripMenuItem_SpreadSheetExpand"
        Me.ViewMenu.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.ViewMenu.Size = New System.Drawing.Size(94, 20)
        Me.ViewMenu.Text = "Expand and Copy spreadsheet and close"
        Me.ViewMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'HelpMenuItem (view)
        '
        Me.HelpMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HelpMenuItem.Name = "mnu_SpreadExpand_Copy"
        Me.HelpMenuItem.Size = New System.Drawing.Size(399, 22)
        Me.HelpMenuItem.Text = "Expand and Copy Spreadsheet "
        '
        'ZoomMenuItem
        '
        Me.ZoomMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomMenuItem.Name = "mnu_SpreadExpand"
        Me.ZoomMenuItem.Size = New System.Drawing.Size(399, 22)
        Me.ZoomMenuItem.Text = "Expand Spreadsheet"
        '
        'PrimarySeparator
        '
        Me.GetPrimarySeparator().Name = "mnu_SpreadRestore"
        Me.GetPrimarySeparator().Size = New System.Drawing.Size(396, 6)
        '
        'SecondaryMenuItem
        '
        Me.GetSecondaryMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetSecondaryMenuItem().Name = "ToolStripMenuItem2"
        Me.GetSecondaryMenuItem().Size = New System.Drawing.Size(399, 22)
        Me.GetSecondaryMenuItem().Text = "Restore Spreadsheet Size"
        '
        'TertiaryMenuItem
        '
        Me.GetTertiaryMenuItem().ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GetTertiaryMenuItem().Name = "mnu_SpreadExpand_CopyClose"
        Me.GetTertiaryMenuItem().Size = New System.Drawing.Size(399, 22)
        Me.GetTertiaryMenuItem().Text = "Expand Spreadsheet and Close"
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecondaryButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SecondaryButton.Location = New System.Drawing.Point(784, 5)
        Me.SecondaryButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SecondaryButton.Name = Reporting.StringTable.ReadString(44496)
        Me.SecondaryButton.Size = New System.Drawing.Size(100, 35)
        Me.SecondaryButton.TabIndex = 1
        Me.SecondaryButton.Text = Reporting.StringTable.ReadString(44516)
        Me.SecondaryButton.UseVisualStyleBackColor = True
        '
        'HelpToolTip
        '
        Me.GetHelpToolTip().AutomaticDelay = 1500
        '
        'VarSelFrm
        '
        Me.AcceptButton = Me.SecondaryButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        MyBase.CancelButton = Me.PrimaryButton
        Me.ClientSize = New System.Drawing.Size(999, 754)
        Me.Controls.Add(Me.FormBackPanel)
        Me.MainMenuStrip = Me.GetMainMenuStrip()
        Me.MinimizeBox = False
        Me.Name = "VarSelFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Variable Selection Form"
        Me.FormBackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.GetMainSplitContainer().Panel1.ResumeLayout(False)
        Me.GetMainSplitContainer().Panel2.ResumeLayout(False)
        Me.GetMainSplitContainer().ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.CurvedSidePanel.ResumeLayout(False)
        Me.CurvedSidePanel.PerformLayout()
        Me.CurvedMainPanel.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.DetailPanel.PerformLayout()
        Me.MainMenu().ResumeLayout(False)
        Me.MainMenu().PerformLayout()
        Me.GetFileMenuStrip().ResumeLayout(False)
        Me.GetFileMenuStrip().PerformLayout()
        Me.GetEditMenuStrip().ResumeLayout(False)
        Me.GetEditMenuStrip().PerformLayout()
        Me.GetMainMenuStrip().ResumeLayout(False)
        Me.GetMainMenuStrip().PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.CurvedDetailPanel.ResumeLayout(False)
        Me.CurvedDetailPanel.PerformLayout()
        Me.CurvedFooterPanel.ResumeLayout(False)
        Me.GroupPanel.ResumeLayout(False)
        Me.CurvedStatusPanel.ResumeLayout(False)
        Me.LegendPanel.ResumeLayout(False)
        Me.LegendPanel.PerformLayout()
        Me.GetToolbarMenuStrip().ResumeLayout(False)
        Me.GetToolbarMenuStrip().PerformLayout()
        Me.GetCurvedPanel().ResumeLayout(False)
        Me.GetSecondaryCurvedPanel().ResumeLayout(False)
        Me.HeaderBorderPanel.ResumeLayout(False)
        CType(Me.GetSpreadSheet(), System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.GetContextMenuStrip().ResumeLayout(False)
        Me.GetContextMenuStrip().PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
