Namespace ZENDEZO
Partial Class VarSelFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer

    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectionListBox = New RenlevoControls.ListBoxNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.MainSplitContainer = New RenlevoControls.SplitContainerNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.CurvedSidePanel = New RenlevoControls.PanelCurvedNC()
        Me.CurvedMainPanel = New RenlevoControls.PanelCurvedNC()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.ApplyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.Menu_Columns_Down = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MainMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_ShowEmpty = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.SelectButton = New RenlevoControls.ButtonNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.CurvedDetailPanel = New RenlevoControls.PanelCurvedNC()
        Me.CurvedFooterPanel = New RenlevoControls.PanelCurvedNC()
        Me.GroupPanel = New RenlevoControls.PanelNC()
        Me.SecondaryListBox = New RenlevoControls.ListBoxNC()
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
        Me.ToolbarMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.DropDownMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_SelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit_Sort123 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_SortABC = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.SecondButton = New RenlevoControls.ButtonNC()
        Me.SecondaryCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.HeaderBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.SpreadSheet = New FarPoint.Win.Spread.FpSpread()
        Me.SelectionSheet = New FarPoint.Win.Spread.SheetView()
        Me.FirstButton = New RenlevoControls.ButtonNC()
        Me.ListPanel = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.ContextMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimarySeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SecondaryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TertiaryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.HelpToolTip = New RenlevoControls.ToolTipNC()
        Me.FormBackPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.CurvedSidePanel.SuspendLayout()
        Me.CurvedMainPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.MainMenu().SuspendLayout()
        Me.FileMenuStrip.SuspendLayout()
        Me.EditMenuStrip.SuspendLayout()
        Me.MainMenuStrip.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.CurvedDetailPanel.SuspendLayout()
        Me.CurvedFooterPanel.SuspendLayout()
        Me.GroupPanel.SuspendLayout()
        Me.CurvedStatusPanel.SuspendLayout()
        Me.LegendPanel.SuspendLayout()
        Me.ToolbarMenuStrip.SuspendLayout()
        Me.CurvedPanel.SuspendLayout()
        Me.SecondaryCurvedPanel.SuspendLayout()
        Me.HeaderBorderPanel.SuspendLayout()
        CType(Me.SpreadSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPanel.SuspendLayout()
        Me.ContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'SelectionListBox
        '
        Me.SelectionListBox.BackColor = System.Drawing.Color.White
        Me.SelectionListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SelectionListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectionListBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.SelectionListBox.IntegralHeight = False
        Me.SelectionListBox.ItemHeight = 18
        Me.SelectionListBox.Location = New System.Drawing.Point(2, 2)
        Me.SelectionListBox.Name = "lbx_Available"
        Me.SelectionListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SelectionListBox.Size = New System.Drawing.Size(628, 401)
        Me.SelectionListBox.TabIndex = 0
        Me.SelectionListBox.Tag = ""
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
        Me.ContentPanel.Controls.Add(Me.MainSplitContainer)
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
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.MainSplitContainer.Location = New System.Drawing.Point(10, 10)
        Me.MainSplitContainer.Name = "splitCon_Variables"
        Me.MainSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.Controls.Add(Me.HeaderPanel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.MainPanel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.CurvedPanel)
        Me.MainSplitContainer.Panel1MinSize = 320
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.SecondaryCurvedPanel)
        Me.MainSplitContainer.Panel2MinSize = 144
        Me.MainSplitContainer.Size = New System.Drawing.Size(967, 682)
        Me.MainSplitContainer.SplitterDistance = 481
        Me.MainSplitContainer.SplitterWidth = 15
        Me.MainSplitContainer.TabIndex = 46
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
        Me.CurvedMainPanel.Controls.Add(Me.SelectionListBox)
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
        Me.DetailPanel.Controls.Add(Me.FileMenuStrip)
        Me.DetailPanel.Controls.Add(Me.EditMenuStrip)
        Me.DetailPanel.Controls.Add(Me.MainMenuStrip)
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
        Me.HelpToolTip.SetToolTip(Me.MainMenu(), "Options for the Available Variable List.")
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
        Me.FileMenuStrip.BackColor = System.Drawing.Color.Transparent
        Me.FileMenuStrip.Dock = System.Windows.Forms.DockStyle.Right
        Me.FileMenuStrip.Font = New System.Drawing.Font("Arial", 7.6!)
        Me.FileMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FileMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Columns_Down})
        Me.FileMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.FileMenuStrip.Location = New System.Drawing.Point(507, 2)
        Me.FileMenuStrip.Name = "menu_SelectVariables"
        Me.FileMenuStrip.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.FileMenuStrip.Size = New System.Drawing.Size(31, 26)
        Me.FileMenuStrip.TabIndex = 27
        Me.FileMenuStrip.Text = "MenuStrip1"
        Me.HelpToolTip.SetToolTip(Me.FileMenuStrip, "Allows the user to copy the variable selected in the Available box to the selected" & _
                " variable list.")
        '
        'Menu_Columns_Down
        '
        Me.Menu_Columns_Down.Image = Reporting.ImageResources.Columns_Down
        Me.Menu_Columns_Down.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_Columns_Down.Name = "mnu_AddSelected"
        Me.Menu_Columns_Down.Padding = New System.Windows.Forms.Padding(0)
        Me.Menu_Columns_Down.Size = New System.Drawing.Size(29, 22)
        '
        'EditMenuStrip
        '
        Me.EditMenuStrip.BackColor = System.Drawing.Color.Transparent
        Me.EditMenuStrip.Dock = System.Windows.Forms.DockStyle.Right
        Me.EditMenuStrip.Font = New System.Drawing.Font("Arial", 7.6!)
        Me.EditMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.EditMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewMenuItem})
        Me.EditMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.EditMenuStrip.Location = New System.Drawing.Point(538, 2)
        Me.EditMenuStrip.Name = "MenuStrip1"
        Me.EditMenuStrip.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.EditMenuStrip.Size = New System.Drawing.Size(31, 26)
        Me.EditMenuStrip.TabIndex = 26
        Me.EditMenuStrip.Text = "MenuStrip1"
        Me.HelpToolTip.SetToolTip(Me.EditMenuStrip, "Forces a variable to be included in the selected variable list. Once the variable " & _
                "is added, a delete button will appear next to the variable to allow the user to " & _
                "remove the variable.")
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Image = Reporting.ImageResources.Columns_Up
        Me.ViewMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewMenuItem.Name = "mnu_MustBeSame_Yes"
        Me.ViewMenuItem.Padding = New System.Windows.Forms.Padding(0)
        Me.ViewMenuItem.Size = New System.Drawing.Size(29, 22)
        '
        'MainMenuStrip
        '
        Me.MainMenuStrip.BackColor = System.Drawing.Color.Transparent
        Me.MainMenuStrip.Dock = System.Windows.Forms.DockStyle.Right
        Me.MainMenuStrip.Font = New System.Drawing.Font("Arial", 7.6!)
        Me.MainMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu})
        Me.MainMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MainMenuStrip.Location = New System.Drawing.Point(569, 2)
        Me.MainMenuStrip.Name = "MenuStrip_Variable"
        Me.MainMenuStrip.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.MainMenuStrip.Size = New System.Drawing.Size(61, 26)
        Me.MainMenuStrip.TabIndex = 25
        Me.MainMenuStrip.Text = "MenuStrip1"
        Me.HelpToolTip.SetToolTip(Me.MainMenuStrip, "Options used to arrange the available variable list.")
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_View_ShowEmpty, Me.OpenMenuItem, Me.SaveMenuItem, Me.ExportMenuItem, Me.PrintMenuItem, Me.MenuSeparator, Me.CloseMenuItem, Me.ExitMenuItem})
        Me.FileMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.FileMenu.Image = Reporting.ImageResources.Arrow_Menu
        Me.FileMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FileMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FileMenu.Name = "ToolStripMenuItem_Variable"
        Me.FileMenu.Size = New System.Drawing.Size(59, 22)
        Me.FileMenu.Text = "Sort By"
        Me.FileMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'Menu_View_ShowEmpty
        '
        Me.Menu_View_ShowEmpty.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_View_ShowEmpty.Name = "ToolStripMenuItem4"
        Me.Menu_View_ShowEmpty.Size = New System.Drawing.Size(290, 24)
        Me.Menu_View_ShowEmpty.Text = "New"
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
        Me.FooterPanel.Controls.Add(Me.CloseButton)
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
        Me.HelpToolTip.SetToolTip(Me.SelectButton(), "Clicking this button will copy the currently selected variable(s) in the available" & _
                " variables list to the selected variables list.")
        Me.SelectButton().UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Enabled = False
        Me.CloseButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.CloseButton.Image = Reporting.ImageResources.Variable_Right2
        Me.CloseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CloseButton.Location = New System.Drawing.Point(2, 166)
        Me.CloseButton.Name = "btn_AddAll"
        Me.CloseButton.Size = New System.Drawing.Size(81, DefaultRowCount)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Tag = ""
        Me.CloseButton.Text = "Move All"
        Me.CloseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.HelpToolTip.SetToolTip(Me.CloseButton, "Clicking this button will copy all the variables in the available variables list " & _
                "to the selected variables list.")
        Me.CloseButton.UseVisualStyleBackColor = True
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
        Me.GroupPanel.Controls.Add(Me.SecondaryListBox)
        Me.GroupPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupPanel.Location = New System.Drawing.Point(0, 1)
        Me.GroupPanel.Name = "pnl_SelectedVars"
        Me.GroupPanel.Padding = New System.Windows.Forms.Padding(2, 1, 0, 1)
        Me.GroupPanel.Size = New System.Drawing.Size(219, 403)
        Me.GroupPanel.TabIndex = 3
        '
        'SecondaryListBox
        '
        Me.SecondaryListBox.BackColor = System.Drawing.Color.White
        Me.SecondaryListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SecondaryListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondaryListBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.SecondaryListBox.IntegralHeight = False
        Me.SecondaryListBox.ItemHeight = 16
        Me.SecondaryListBox.Location = New System.Drawing.Point(2, 1)
        Me.SecondaryListBox.Name = "lbx_Selected"
        Me.SecondaryListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SecondaryListBox.Size = New System.Drawing.Size(217, 401)
        Me.SecondaryListBox.TabIndex = 0
        Me.SecondaryListBox.Tag = ""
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
        Me.HelpToolTip.SetToolTip(Me.ApplyButton, "Selects a variable that has the same value as the other variable in the variable " & _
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
        Me.HelpToolTip.SetToolTip(Me.BackButton, "Forces a variable to be included in the selected variable list. Once the variable " & _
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
        Me.HelpToolTip.SetToolTip(Me.HelpButton, "Clicking this button will copy the currently selected variable(s) in the available" & _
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
        Me.HelpToolTip.SetToolTip(Me.NextButton, "Remove the selected variable or variables from the selected variables list.")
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
        Me.HelpToolTip.SetToolTip(Me.CancelButton, "Clicking this button will move the selected variables down.")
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
        Me.HelpToolTip.SetToolTip(Me.ResetButton, "Clicking this button will move the selected variables up.")
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'LegendPanel
        '
        Me.LegendPanel.AutoSize = True
        Me.LegendPanel.Controls.Add(Me.ToolbarMenuStrip)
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
        Me.ToolbarMenuStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolbarMenuStrip.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolbarMenuStrip.Font = New System.Drawing.Font("Arial", 7.6!)
        Me.ToolbarMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolbarMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DropDownMenuItem})
        Me.ToolbarMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolbarMenuStrip.Location = New System.Drawing.Point(188, 2)
        Me.ToolbarMenuStrip.Name = "pnl_VariableBtns"
        Me.ToolbarMenuStrip.Size = New System.Drawing.Size(60, 26)
        Me.ToolbarMenuStrip.TabIndex = 26
        Me.ToolbarMenuStrip.Text = "MenuStrip1"
        Me.HelpToolTip.SetToolTip(Me.ToolbarMenuStrip, "Options to save, print, and copy the spreadsheet.")
        '
        'DropDownMenuItem
        '
        Me.DropDownMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Edit_SelectAll, Me.ExportSeparator, Me.Menu_Edit_Clear, Me.Menu_Edit_ClearAll, Me.SaveSeparator, Me.Menu_Edit_Sort123, Me.Menu_Edit_SortABC})
        Me.DropDownMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.DropDownMenuItem.Image = Reporting.ImageResources.Arrow_Menu
        Me.DropDownMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DropDownMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DropDownMenuItem.Name = "ToolStripMenuItem_Spreadsheet"
        Me.DropDownMenuItem.Size = New System.Drawing.Size(52, 22)
        Me.DropDownMenuItem.Text = "Spreadsheet"
        Me.DropDownMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'Menu_Edit_SelectAll
        '
        Me.Menu_Edit_SelectAll.Image = Reporting.ImageResources.Select_All
        Me.Menu_Edit_SelectAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_Edit_SelectAll.Name = "mnu_SortVarList"
        Me.Menu_Edit_SelectAll.Size = New System.Drawing.Size(286, 26)
        Me.Menu_Edit_SelectAll.Text = "Reset to the order data was imported"
        '
        'ExportSeparator
        '
        Me.ExportSeparator.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ExportSeparator.Name = "mnu_VarBySort"
        Me.ExportSeparator.Size = New System.Drawing.Size(283, 6)
        '
        'Menu_Edit_Clear
        '
        Me.Menu_Edit_Clear.Image = Reporting.ImageResources.Variable_Delete
        Me.Menu_Edit_Clear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_Edit_Clear.Name = "mnu_VarByAlpha"
        Me.Menu_Edit_Clear.Size = New System.Drawing.Size(286, 26)
        Me.Menu_Edit_Clear.Text = "Numeric Row Order"
        '
        'Menu_Edit_ClearAll
        '
        Me.Menu_Edit_ClearAll.Image = Reporting.ImageResources.Delete_All
        Me.Menu_Edit_ClearAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_Edit_ClearAll.Name = "MnuSortAllVars"
        Me.Menu_Edit_ClearAll.Size = New System.Drawing.Size(286, 26)
        Me.Menu_Edit_ClearAll.Text = "Revert To Original Order"
        '
        'SaveSeparator
        '
        Me.SaveSeparator.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SaveSeparator.Name = "VarNames_SortReverse"
        Me.SaveSeparator.Size = New System.Drawing.Size(283, 6)
        '
        'Menu_Edit_Sort123
        '
        Me.Menu_Edit_Sort123.Image = Reporting.ImageResources.VarName_SortNum
        Me.Menu_Edit_Sort123.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_Edit_Sort123.Name = "ToolStripMenuItem18"
        Me.Menu_Edit_Sort123.Size = New System.Drawing.Size(286, 26)
        Me.Menu_Edit_Sort123.Text = "Revert To Original Order"
        '
        'Menu_Edit_SortABC
        '
        Me.Menu_Edit_SortABC.Image = Reporting.ImageResources.VarName_Sort
        Me.Menu_Edit_SortABC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Menu_Edit_SortABC.Name = Reporting.StringTable.ReadString(491281)
        Me.Menu_Edit_SortABC.Size = New System.Drawing.Size(286, 26)
        Me.Menu_Edit_SortABC.Text = "Copy As"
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
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainPanel.Location = New System.Drawing.Point(0, 434)
        Me.MainPanel.Name = "PanelNC5"
        Me.MainPanel.Size = New System.Drawing.Size(967, 15)
        Me.MainPanel.TabIndex = 47
        '
        'CurvedPanel
        '
        Me.CurvedPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedPanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedPanel.Controls.Add(Me.SecondButton)
        Me.CurvedPanel.Curvature = 5
        Me.CurvedPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CurvedPanel.GradientMode = RenlevoControls.LinearGradientMode.Vertical
        Me.CurvedPanel.Location = New System.Drawing.Point(0, 449)
        Me.CurvedPanel.Name = Reporting.StringTable.ReadString(491406)
        Me.CurvedPanel.Size = New System.Drawing.Size(967, 32)
        Me.CurvedPanel.TabIndex = 3003
        '
        'SecondButton
        '
        Me.SecondButton.BackColor = System.Drawing.Color.Transparent
        Me.SecondButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SecondButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.SecondButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SecondButton.FlatAppearance.BorderSize = 0
        Me.SecondButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.SecondButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.SecondButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SecondButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SecondButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.SecondButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SecondButton.Location = New System.Drawing.Point(0, 0)
        Me.SecondButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondButton.Name = "btn_PreviewShow"
        Me.SecondButton.Size = New System.Drawing.Size(967, 32)
        Me.SecondButton.TabIndex = 1
        Me.SecondButton.Tag = ""
        Me.SecondButton.Text = "Show Preview"
        Me.HelpToolTip.SetToolTip(Me.SecondButton, "Preview the dataset prior to importing the data.")
        Me.SecondButton.UseVisualStyleBackColor = False
        '
        'SecondaryCurvedPanel
        '
        Me.SecondaryCurvedPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.SecondaryCurvedPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.SecondaryCurvedPanel.BorderColor = System.Drawing.Color.Silver
        Me.SecondaryCurvedPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SecondaryCurvedPanel.Controls.Add(Me.HeaderBorderPanel)
        Me.SecondaryCurvedPanel.Controls.Add(Me.FirstButton)
        Me.SecondaryCurvedPanel.Curvature = 5
        Me.SecondaryCurvedPanel.CurveMode = RenlevoControls.CornerCurveMode.Top
        Me.SecondaryCurvedPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondaryCurvedPanel.Location = New System.Drawing.Point(0, 0)
        Me.SecondaryCurvedPanel.Name = Reporting.StringTable.ReadString(491624)
        Me.SecondaryCurvedPanel.Size = New System.Drawing.Size(967, 186)
        Me.SecondaryCurvedPanel.TabIndex = 0
        '
        'HeaderBorderPanel
        '
        Me.HeaderBorderPanel.BackColor = System.Drawing.Color.Silver
        Me.HeaderBorderPanel.Controls.Add(Me.SpreadSheet)
        Me.HeaderBorderPanel.Location = New System.Drawing.Point(0, 32)
        Me.HeaderBorderPanel.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.HeaderBorderPanel.Name = Reporting.StringTable.ReadString(491681)
        Me.HeaderBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.HeaderBorderPanel.Size = New System.Drawing.Size(967, 154)
        Me.HeaderBorderPanel.TabIndex = 31
        '
        'SpreadSheet
        '
        Me.SpreadSheet.AccessibleDescription = ""
        Me.SpreadSheet.AllowUndo = False
        Me.SpreadSheet.AllowUserZoom = False
        Me.SpreadSheet.AutoClipboard = False
        Me.SpreadSheet.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.SpreadSheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpreadSheet.CellNoteIndicatorVisible = False
        Me.SpreadSheet.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.SpreadSheet.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SpreadSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadSheet.EnableCrossSheetReference = False
        Me.SpreadSheet.Location = New System.Drawing.Point(1, 1)
        Me.SpreadSheet.Name = "Spread_Preview"
        Me.SpreadSheet.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SpreadSheet.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.SpreadSheet.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.SpreadSheet.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SelectionSheet})
        Me.SpreadSheet.Size = New System.Drawing.Size(965, 152)
        Me.SpreadSheet.SuspendAnimations = True
        Me.SpreadSheet.TabIndex = 1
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
        Me.FirstButton.BackColor = System.Drawing.Color.Transparent
        Me.FirstButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FirstButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.FirstButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FirstButton.FlatAppearance.BorderSize = 0
        Me.FirstButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.FirstButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.FirstButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FirstButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FirstButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.FirstButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FirstButton.Location = New System.Drawing.Point(0, 0)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstButton.Name = "btn_ClosePreview"
        Me.FirstButton.Size = New System.Drawing.Size(967, 32)
        Me.FirstButton.TabIndex = 0
        Me.FirstButton.Tag = ""
        Me.FirstButton.Text = "Show Preview"
        Me.HelpToolTip.SetToolTip(Me.FirstButton, "Hides the preview.")
        Me.FirstButton.UseVisualStyleBackColor = False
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
        Me.OptionsPanel.Controls.Add(Me.ContextMenuStrip)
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
        Me.ContextMenuStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ContextMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ContextMenuStrip.Font = New System.Drawing.Font("Arial", 7.6!)
        Me.ContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewMenu})
        Me.ContextMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ContextMenuStrip.Location = New System.Drawing.Point(0, 11)
        Me.ContextMenuStrip.Name = "MenuStrip_SpreadsheetExpand"
        Me.ContextMenuStrip.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ContextMenuStrip.Size = New System.Drawing.Size(96, 24)
        Me.ContextMenuStrip.TabIndex = 28
        Me.ContextMenuStrip.Text = "MenuStrip1"
        Me.HelpToolTip.SetToolTip(Me.ContextMenuStrip, Reporting.StringTable.ReadString(491847))
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem, Me.ZoomMenuItem, Me.PrimarySeparator, Me.SecondaryMenuItem, Me.TertiaryMenuItem})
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
        Me.PrimarySeparator.Name = "mnu_SpreadRestore"
        Me.PrimarySeparator.Size = New System.Drawing.Size(396, 6)
        '
        'SecondaryMenuItem
        '
        Me.SecondaryMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SecondaryMenuItem.Name = "ToolStripMenuItem2"
        Me.SecondaryMenuItem.Size = New System.Drawing.Size(399, 22)
        Me.SecondaryMenuItem.Text = "Restore Spreadsheet Size"
        '
        'TertiaryMenuItem
        '
        Me.TertiaryMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TertiaryMenuItem.Name = "mnu_SpreadExpand_CopyClose"
        Me.TertiaryMenuItem.Size = New System.Drawing.Size(399, 22)
        Me.TertiaryMenuItem.Text = "Expand Spreadsheet and Close"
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
        Me.HelpToolTip.AutomaticDelay = 1500
        '
        'VarSelFrm
        '
        Me.AcceptButton = Me.SecondaryButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        MyBase.CancelButton = Me.PrimaryButton
        Me.ClientSize = New System.Drawing.Size(999, 754)
        Me.Controls.Add(Me.FormBackPanel)
        Me.MainMenuStrip = Me.MainMenuStrip
        Me.MinimizeBox = False
        Me.Name = "VarSelFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Variable Selection Form"
        Me.FormBackPanel.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.CurvedSidePanel.ResumeLayout(False)
        Me.CurvedSidePanel.PerformLayout()
        Me.CurvedMainPanel.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.DetailPanel.PerformLayout()
        Me.MainMenu().ResumeLayout(False)
        Me.MainMenu().PerformLayout()
        Me.FileMenuStrip.ResumeLayout(False)
        Me.FileMenuStrip.PerformLayout()
        Me.EditMenuStrip.ResumeLayout(False)
        Me.EditMenuStrip.PerformLayout()
        Me.MainMenuStrip.ResumeLayout(False)
        Me.MainMenuStrip.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.CurvedDetailPanel.ResumeLayout(False)
        Me.CurvedDetailPanel.PerformLayout()
        Me.CurvedFooterPanel.ResumeLayout(False)
        Me.GroupPanel.ResumeLayout(False)
        Me.CurvedStatusPanel.ResumeLayout(False)
        Me.LegendPanel.ResumeLayout(False)
        Me.LegendPanel.PerformLayout()
        Me.ToolbarMenuStrip.ResumeLayout(False)
        Me.ToolbarMenuStrip.PerformLayout()
        Me.CurvedPanel.ResumeLayout(False)
        Me.SecondaryCurvedPanel.ResumeLayout(False)
        Me.HeaderBorderPanel.ResumeLayout(False)
        CType(Me.SpreadSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.ContextMenuStrip.ResumeLayout(False)
        Me.ContextMenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Friend Shadows WithEvents ContextMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents DropDownMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainSplitContainer As RenlevoControls.SplitContainerNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents SelectionListBox As RenlevoControls.ListBoxNC
    Friend WithEvents SecondaryListBox As RenlevoControls.ListBoxNC
    Friend WithEvents SpreadSheet As FarPoint.Win.Spread.FpSpread
    Friend WithEvents SecondaryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TertiaryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrimarySeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FirstButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents SecondButton As RenlevoControls.ButtonNC
    Friend WithEvents FileMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents EditMenuStrip As System.Windows.Forms.MenuStrip
    Friend Shadows WithEvents MainMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolbarMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ExportSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrimaryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolTip As RenlevoControls.ToolTipNC
End Class
End Namespace
