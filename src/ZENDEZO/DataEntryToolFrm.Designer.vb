Namespace ZENDEZO
Partial Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataEntryToolFrm))
        Dim FlatScrollBarRenderer1 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer()
        Dim FlatScrollBarRenderer2 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer()
        Me.ButtonOne = New RenlevoControls.ButtonNC()
        Me.ButtonTwo = New RenlevoControls.ButtonNC()
        Me.PanelFormBack = New RenlevoControls.PanelFormBack()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.ShadowBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ConfirmButton = New RenlevoControls.ButtonOrange()
        Me.SpreadGrid = New FarPoint.Win.Spread.FpSpread()
        Me.RowContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridSheet = New FarPoint.Win.Spread.SheetView()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.CheckBoxDisplayDataType = New RenlevoControls.CheckBoxNC()
        Me.FilterComboBox = New RenlevoControls.ComboBoxNC()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.CurvedFramePanel = New RenlevoControls.PanelCurvedNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.ButtonThree = New RenlevoControls.ButtonNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.ButtonFour = New RenlevoControls.ButtonNC()
        Me.SearchTextBox = New RenlevoControls.TextBoxNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.SearchButton = New RenlevoControls.ButtonNC()
        Me.PreviousButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.ComboBoxNavigationType = New RenlevoControls.ComboBoxNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.ButtonFive = New RenlevoControls.ButtonNC()
        Me.HelpToolTip = New RenlevoControls.ToolTipNC()
        Me.PanelFormBack.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.ShadowBorderPanel.SuspendLayout()
        CType(Me.SpreadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RowContextMenu.SuspendLayout()
        CType(Me.GridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.TopLabelPanel.SuspendLayout()
        Me.CurvedFramePanel.SuspendLayout()
        Me.CurvedPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOne
        '
        Me.ButtonOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOne.Location = New System.Drawing.Point(528, 5)
        Me.ButtonOne.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonOne.Name = "btnClear"
        Me.ButtonOne.Size = New System.Drawing.Size(110, 35)
        Me.ButtonOne.TabIndex = 3
        Me.ButtonOne.Text = "Clear"
        Me.HelpToolTip.SetToolTip(Me.ButtonOne, "Clear the data grid.")
        Me.ButtonOne.UseVisualStyleBackColor = True
        '
        'ButtonTwo
        '
        Me.ButtonTwo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTwo.Location = New System.Drawing.Point(298, 5)
        Me.ButtonTwo.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonTwo.Name = "btnEdit"
        Me.ButtonTwo.Size = New System.Drawing.Size(110, 35)
        Me.ButtonTwo.TabIndex = 1
        Me.ButtonTwo.Text = "Edit"
        Me.HelpToolTip.SetToolTip(Me.ButtonTwo, "Edit the selected variable.")
        Me.ButtonTwo.UseVisualStyleBackColor = True
        '
        'PanelFormBack
        '
        Me.PanelFormBack.Controls.Add(Me.BlueBorderPanel)
        Me.PanelFormBack.Controls.Add(Me.HeaderPanel)
        Me.PanelFormBack.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack.Name = "PanelFormBack1"
        Me.PanelFormBack.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack.Size = New System.Drawing.Size(648, 369)
        Me.PanelFormBack.TabIndex = 118
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.MainPanel)
        Me.BlueBorderPanel.Controls.Add(Me.TopLabelPanel)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(638, 319)
        Me.BlueBorderPanel.TabIndex = 1
        '
        'MainPanel
        '
        Me.MainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainPanel.BackColor = System.Drawing.Color.White
        Me.MainPanel.Controls.Add(Me.ShadowBorderPanel)
        Me.MainPanel.Controls.Add(Me.FooterPanel)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.Location = New System.Drawing.Point(1, 124)
        Me.MainPanel.Name = "pnlWSBottom"
        Me.MainPanel.Padding = New System.Windows.Forms.Padding(16, 1, 16, 0)
        Me.MainPanel.Size = New System.Drawing.Size(636, 194)
        Me.MainPanel.TabIndex = 2
        '
        'ShadowBorderPanel
        '
        Me.ShadowBorderPanel.Controls.Add(Me.ConfirmButton)
        Me.ShadowBorderPanel.Controls.Add(Me.SpreadGrid)
        Me.ShadowBorderPanel.Location = New System.Drawing.Point(16, 1)
        Me.ShadowBorderPanel.Name = "PanelBlueBorder2"
        Me.ShadowBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.ShadowBorderPanel.Size = New System.Drawing.Size(604, 116)
        Me.ShadowBorderPanel.TabIndex = 1
        Me.ShadowBorderPanel.TabStop = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.BackColor = System.Drawing.Color.White
        Me.ConfirmButton.BackgroundImage = CType(resources.GetObject("btnClearBlueBorder.BackgroundImage"), System.Drawing.Image)
        Me.ConfirmButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ConfirmButton.FlatAppearance.BorderSize = 0
        Me.ConfirmButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.ConfirmButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.ConfirmButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConfirmButton.Location = New System.Drawing.Point(384, 22)
        Me.ConfirmButton.Name = "btnClearBlueBorder"
        Me.ConfirmButton.NormalBackgroundState = RenlevoControls.ButtonNormalState.Square
        Me.ConfirmButton.Size = New System.Drawing.Size(17, 17)
        Me.ConfirmButton.TabIndex = 168
        Me.ConfirmButton.TabStop = False
        Me.HelpToolTip.SetToolTip(Me.ConfirmButton, "Clear the table.")
        Me.ConfirmButton.UseVisualStyleBackColor = False
        Me.ConfirmButton.Visible = False
        '
        'SpreadGrid
        '
        Me.SpreadGrid.AccessibleDescription = "fpTitleTable, Sheet1, Row 1, Column 1, GRID "
        Me.SpreadGrid.AllowUserZoom = False
        Me.SpreadGrid.AutoAdvance = True
        Me.SpreadGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SpreadGrid.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.[Default]
        Me.SpreadGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpreadGrid.CellNoteIndicatorVisible = False
        Me.SpreadGrid.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.[Default]
        Me.SpreadGrid.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SpreadGrid.ContextMenuStrip = Me.RowContextMenu
        Me.SpreadGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadGrid.EnableCrossSheetReference = False
        Me.SpreadGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("")
        Me.SpreadGrid.HorizontalScrollBar.Name = ""
        FlatScrollBarRenderer1.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))
        FlatScrollBarRenderer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        FlatScrollBarRenderer1.BorderActiveColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        FlatScrollBarRenderer1.TrackBarBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.SpreadGrid.HorizontalScrollBar.Renderer = FlatScrollBarRenderer1
        Me.SpreadGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.SpreadGrid.Location = New System.Drawing.Point(1, 1)
        Me.SpreadGrid.Name = "fpTitleTable"
        Me.SpreadGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SpreadGrid.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SpreadGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.GridSheet})
        Me.SpreadGrid.Size = New System.Drawing.Size(602, 114)
        Me.SpreadGrid.SuspendAnimations = True
        Me.SpreadGrid.TabIndex = 1
        Me.SpreadGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("")
        Me.SpreadGrid.VerticalScrollBar.Name = ""
        FlatScrollBarRenderer2.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))
        FlatScrollBarRenderer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        FlatScrollBarRenderer2.BorderActiveColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        FlatScrollBarRenderer2.TrackBarBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.SpreadGrid.VerticalScrollBar.Renderer = FlatScrollBarRenderer2
        Me.SpreadGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'RowContextMenu
        '
        Me.RowContextMenu.Font = New System.Drawing.Font("Segoe UI", 7.6!)
        Me.RowContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RowContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.PasteMenuItem, Me.FirstSeparator, Me.DeleteMenuItem, Me.ExportMenuItem, Me.PrintMenuItem, Me.SecondSeparator, Me.ClearMenuItem})
        Me.RowContextMenu.Name = "ContextMenuStrip1"
        Me.RowContextMenu.ShowImageMargin = False
        Me.RowContextMenu.Size = New System.Drawing.Size(187, 148)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "UndoToolStripMenuItem"
        Me.CopyMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.CopyMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CopyMenuItem.Text = "Undo"
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Name = "RedoToolStripMenuItem"
        Me.PasteMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.PasteMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.PasteMenuItem.Text = "Redo"
        '
        'FirstSeparator
        '
        Me.FirstSeparator.Name = "ToolStripSeparator1"
        Me.FirstSeparator.Size = New System.Drawing.Size(183, 6)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "CutToolStripMenuItem"
        Me.DeleteMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.DeleteMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.DeleteMenuItem.Text = "Cut"
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = "CopyToolStripMenuItem"
        Me.ExportMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ExportMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ExportMenuItem.Text = "Copy"
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = "PasteToolStripMenuItem"
        Me.PrintMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PrintMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.PrintMenuItem.Text = "Paste"
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = "ToolStripSeparator2"
        Me.SecondSeparator.Size = New System.Drawing.Size(183, 6)
        '
        'ClearMenuItem
        '
        Me.ClearMenuItem.Name = "AllToolStripMenuItem"
        Me.ClearMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ClearMenuItem.Text = "Select All"
        '
        'GridSheet
        '
        Me.GridSheet.Reset()
        Me.GridSheet.SheetName = "Sheet1"
        Me.GridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.GridSheet.ColumnCount = 3
        Me.GridSheet.RowCount = 1000
        Me.GridSheet.ActiveColumnIndex = 2
        Me.GridSheet.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.ColumnFooter.DefaultStyle.Locked = False
        Me.GridSheet.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.ColumnFooterSheetCornerStyle.Locked = False
        Me.GridSheet.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.GridSheet.ColumnHeader.Cells.Get(0, 0).Value = "Lorem"
        Me.GridSheet.ColumnHeader.Cells.Get(0, 1).Value = "Ipsum"
        Me.GridSheet.ColumnHeader.Cells.Get(0, 2).Value = "Dolor"
        Me.GridSheet.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.ColumnHeader.DefaultStyle.Locked = False
        Me.GridSheet.Columns.Get(0).Label = "Lorem"
        Me.GridSheet.Columns.Get(0).Width = 120.0!
        Me.GridSheet.Columns.Get(1).Label = "Ipsum"
        Me.GridSheet.Columns.Get(1).Width = 133.0!
        Me.GridSheet.Columns.Get(2).Label = "Dolor"
        Me.GridSheet.Columns.Get(2).Width = 120.0!
        Me.GridSheet.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.DefaultStyle.Locked = False
        Me.GridSheet.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.FilterBar.DefaultStyle.Locked = False
        Me.GridSheet.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.FilterBarHeaderStyle.Locked = False
        Me.GridSheet.GrayAreaBackColor = System.Drawing.Color.Gray
        Me.GridSheet.Protect = True
        Me.GridSheet.RowHeader.Columns.Default.Resizable = False
        Me.GridSheet.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.RowHeader.DefaultStyle.Locked = False
        Me.GridSheet.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.GridSheet.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.GridSheet.SheetCornerStyle.Locked = False
        Me.GridSheet.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.GridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.BackColor = System.Drawing.Color.White
        Me.FooterPanel.Controls.Add(Me.CheckBoxDisplayDataType)
        Me.FooterPanel.Controls.Add(Me.FilterComboBox)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterPanel.Location = New System.Drawing.Point(16, 117)
        Me.FooterPanel.Name = "pnlWSTop"
        Me.FooterPanel.Size = New System.Drawing.Size(604, 77)
        Me.FooterPanel.TabIndex = 2
        '
        'CheckBoxDisplayDataType
        '
        Me.CheckBoxDisplayDataType.AutoSize = True
        Me.CheckBoxDisplayDataType.Location = New System.Drawing.Point(0, 8)
        Me.CheckBoxDisplayDataType.Margin = New System.Windows.Forms.Padding(3, 3, 3, 16)
        Me.CheckBoxDisplayDataType.Name = "chkTrackOutliers"
        Me.CheckBoxDisplayDataType.Size = New System.Drawing.Size(185, 20)
        Me.CheckBoxDisplayDataType.TabIndex = 1
        Me.CheckBoxDisplayDataType.Text = "Track and Highlight Outliers"
        Me.HelpToolTip.SetToolTip(Me.CheckBoxDisplayDataType, "If enabled, then an asterisk (*) will be placed next to the outlier(s) in the dat" &
        "a spreadsheet.")
        Me.CheckBoxDisplayDataType.UseVisualStyleBackColor = True
        '
        'FilterComboBox
        '
        Me.FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterComboBox.FormattingEnabled = True
        Me.FilterComboBox.Items.AddRange(New Object() {"Use Tukey’s Standard Definition", "Use Student’s t-Distribution Definition"})
        Me.FilterComboBox.Location = New System.Drawing.Point(0, 37)
        Me.FilterComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 16)
        Me.FilterComboBox.Name = "cboTrailingExtremes"
        Me.FilterComboBox.Size = New System.Drawing.Size(350, 24)
        Me.FilterComboBox.TabIndex = 2
        Me.HelpToolTip.SetToolTip(Me.FilterComboBox, "Determines the definition of an extreme outlier used by the analysis and by the d" &
        "ata spreadsheet.")
        '
        'TopLabelPanel
        '
        Me.TopLabelPanel.AutoSize = True
        Me.TopLabelPanel.Controls.Add(Me.CurvedFramePanel)
        Me.TopLabelPanel.Controls.Add(Me.CurvedPanel)
        Me.TopLabelPanel.Controls.Add(Me.OrangeButton)
        Me.TopLabelPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopLabelPanel.LabelText = "Track and Highlight Outliers Definition"
        Me.TopLabelPanel.Location = New System.Drawing.Point(1, 1)
        Me.TopLabelPanel.Name = "PanelLabelTop4"
        Me.TopLabelPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 3)
        Me.TopLabelPanel.Size = New System.Drawing.Size(636, 123)
        Me.TopLabelPanel.TabIndex = 1
        '
        'CurvedFramePanel
        '
        Me.CurvedFramePanel.AutoSize = True
        Me.CurvedFramePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CurvedFramePanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedFramePanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedFramePanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedFramePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedFramePanel.Controls.Add(Me.StatusLabel)
        Me.CurvedFramePanel.Controls.Add(Me.ButtonThree)
        Me.CurvedFramePanel.Curvature = 5
        Me.CurvedFramePanel.GradientMode = RenlevoControls.LinearGradientMode.Vertical
        Me.CurvedFramePanel.Location = New System.Drawing.Point(16, 50)
        Me.CurvedFramePanel.Name = "PanelCurvedNC4"
        Me.CurvedFramePanel.Padding = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Me.CurvedFramePanel.Size = New System.Drawing.Size(149, 67)
        Me.CurvedFramePanel.TabIndex = 1
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel.Font = New System.Drawing.Font("Segoe UI", 7.6!, System.Drawing.FontStyle.Bold)
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StatusLabel.Location = New System.Drawing.Point(0, 7)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusLabel.Name = "LabelNC4"
        Me.StatusLabel.Size = New System.Drawing.Size(149, 16)
        Me.StatusLabel.TabIndex = 215
        Me.StatusLabel.Text = "Reset Table and Chart"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ButtonThree
        '
        Me.ButtonThree.Location = New System.Drawing.Point(10, 31)
        Me.ButtonThree.Margin = New System.Windows.Forms.Padding(5, 5, 10, 10)
        Me.ButtonThree.Name = "btnUndoSelectedTestStatistics"
        Me.ButtonThree.Size = New System.Drawing.Size(129, 26)
        Me.ButtonThree.TabIndex = 1
        Me.ButtonThree.Text = "Undo Selected"
        Me.HelpToolTip.SetToolTip(Me.ButtonThree, "Deletes the selected user-defined variable or the selected user-identified outlie" &
        "rs.")
        Me.ButtonThree.UseVisualStyleBackColor = True
        '
        'CurvedPanel
        '
        Me.CurvedPanel.AutoSize = True
        Me.CurvedPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CurvedPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CurvedPanel.BorderColor = System.Drawing.Color.Silver
        Me.CurvedPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedPanel.Controls.Add(Me.TitleLabel)
        Me.CurvedPanel.Controls.Add(Me.ButtonFour)
        Me.CurvedPanel.Controls.Add(Me.SearchTextBox)
        Me.CurvedPanel.Controls.Add(Me.NextButton)
        Me.CurvedPanel.Controls.Add(Me.SearchButton)
        Me.CurvedPanel.Controls.Add(Me.PreviousButton)
        Me.CurvedPanel.Controls.Add(Me.ResetButton)
        Me.CurvedPanel.Controls.Add(Me.ComboBoxNavigationType)
        Me.CurvedPanel.Curvature = 5
        Me.CurvedPanel.GradientMode = RenlevoControls.LinearGradientMode.Vertical
        Me.CurvedPanel.Location = New System.Drawing.Point(173, 50)
        Me.CurvedPanel.Name = "PanelCurvedNC1"
        Me.CurvedPanel.Padding = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Me.CurvedPanel.Size = New System.Drawing.Size(447, 67)
        Me.CurvedPanel.TabIndex = 2
        '
        'TitleLabel
        '
        Me.TitleLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitleLabel.Font = New System.Drawing.Font("Segoe UI", 7.6!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.TitleLabel.Location = New System.Drawing.Point(0, 7)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = "LabelNC1"
        Me.TitleLabel.Size = New System.Drawing.Size(447, 16)
        Me.TitleLabel.TabIndex = 215
        Me.TitleLabel.Text = "Edit Tools"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ButtonFour
        '
        Me.ButtonFour.Location = New System.Drawing.Point(286, 31)
        Me.ButtonFour.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonFour.Name = "btnRemove"
        Me.ButtonFour.Size = New System.Drawing.Size(70, 26)
        Me.ButtonFour.TabIndex = 6
        Me.ButtonFour.Text = "Remove"
        Me.HelpToolTip.SetToolTip(Me.ButtonFour, "Deletes the selected user-defined variable or the selected user-identified outlie" &
        "rs.")
        Me.ButtonFour.UseVisualStyleBackColor = True
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(360, 32)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.SearchTextBox.Name = "txtDataValue"
        Me.SearchTextBox.Size = New System.Drawing.Size(77, 24)
        Me.SearchTextBox.TabIndex = 7
        Me.SearchTextBox.Tag = "Formatted number entry with digit validation"
        Me.HelpToolTip.SetToolTip(Me.SearchTextBox, "Add data value to end of selected user-defined variable.")
        '
        'NextButton
        '
        Me.NextButton.Image = Reporting.ImageResources.Variable_End
        Me.NextButton.Location = New System.Drawing.Point(246, 31)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(5)
        Me.NextButton.Name = "btnCopy"
        Me.NextButton.Size = New System.Drawing.Size(26, 26)
        Me.NextButton.TabIndex = 5
        Me.HelpToolTip.SetToolTip(Me.NextButton, "Copy selected variable or selected outlier.")
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SearchButton
        '
        Me.SearchButton.Image = Reporting.ImageResources.Variable_Right
        Me.SearchButton.Location = New System.Drawing.Point(217, 31)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SearchButton.Name = "btnPaste"
        Me.SearchButton.Size = New System.Drawing.Size(26, 26)
        Me.SearchButton.TabIndex = 4
        Me.HelpToolTip.SetToolTip(Me.SearchButton, "Paste copy of selected variable.")
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'PreviousButton
        '
        Me.PreviousButton.Image = Reporting.ImageResources.Variable_Begin
        Me.PreviousButton.Location = New System.Drawing.Point(159, 31)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(5, 5, 5, 10)
        Me.PreviousButton.Name = "btnMoveVariable"
        Me.PreviousButton.Size = New System.Drawing.Size(26, 26)
        Me.PreviousButton.TabIndex = 2
        Me.HelpToolTip.SetToolTip(Me.PreviousButton, "Move variable to beginning of user-defined variables.")
        Me.PreviousButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Image = Reporting.ImageResources.Variable_Left
        Me.ResetButton.Location = New System.Drawing.Point(188, 31)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ResetButton.Name = "btnRename"
        Me.ResetButton.Size = New System.Drawing.Size(26, 26)
        Me.ResetButton.TabIndex = 3
        Me.HelpToolTip.SetToolTip(Me.ResetButton, "Rename selected user-defined variable.")
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'ComboBoxNavigationType
        '
        Me.ComboBoxNavigationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNavigationType.FormattingEnabled = True
        Me.ComboBoxNavigationType.Items.AddRange(New Object() {"Normal", "Uniform", "Log-Normal"})
        Me.ComboBoxNavigationType.Location = New System.Drawing.Point(11, 32)
        Me.ComboBoxNavigationType.Name = "cboFormat"
        Me.ComboBoxNavigationType.Size = New System.Drawing.Size(140, 24)
        Me.ComboBoxNavigationType.TabIndex = 1
        Me.HelpToolTip.SetToolTip(Me.ComboBoxNavigationType, "Select the distribution to be inserted into the selected variable.")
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
        Me.OrangeButton.Font = New System.Drawing.Font("Segoe UI", 6.2!)
        Me.OrangeButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.OrangeButton.Image = Reporting.ImageResources.Help_Small
        Me.OrangeButton.Location = New System.Drawing.Point(609, 1)
        Me.OrangeButton.Name = "btnEditTrailingExtremeDefinition"
        Me.OrangeButton.Size = New System.Drawing.Size(26, 26)
        Me.OrangeButton.TabIndex = 3
        Me.OrangeButton.Tag = ""
        Me.OrangeButton.UseVisualStyleBackColor = True
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.ButtonTwo)
        Me.HeaderPanel.Controls.Add(Me.ButtonOne)
        Me.HeaderPanel.Controls.Add(Me.ButtonFive)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HeaderPanel.Location = New System.Drawing.Point(5, 324)
        Me.HeaderPanel.Name = "PanelNC1"
        Me.HeaderPanel.Size = New System.Drawing.Size(638, 45)
        Me.HeaderPanel.TabIndex = 3
        '
        'ButtonFive
        '
        Me.ButtonFive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFive.Location = New System.Drawing.Point(413, 5)
        Me.ButtonFive.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonFive.Name = "btnGaussian"
        Me.ButtonFive.Size = New System.Drawing.Size(110, 35)
        Me.ButtonFive.TabIndex = 2
        Me.ButtonFive.Text = "Gaussian"
        Me.HelpToolTip.SetToolTip(Me.ButtonFive, "Change to Gaussian, or Non-Robust, methods.")
        Me.ButtonFive.UseVisualStyleBackColor = True
        '
        'HelpToolTip
        '
        Me.HelpToolTip.AutomaticDelay = 1500
        '
        'DataEntryToolFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(648, 369)
        Me.Controls.Add(Me.PanelFormBack)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(666, 416)
        Me.Name = "DataEntryToolFrm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Entry Tool"
        Me.PanelFormBack.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.BlueBorderPanel.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ShadowBorderPanel.ResumeLayout(False)
        CType(Me.SpreadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RowContextMenu.ResumeLayout(False)
        CType(Me.GridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.TopLabelPanel.ResumeLayout(False)
        Me.TopLabelPanel.PerformLayout()
        Me.CurvedFramePanel.ResumeLayout(False)
        Me.CurvedPanel.ResumeLayout(False)
        Me.CurvedPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        '
        'ComboBox_NavigationType, CheckBox_DisplayDataType: the code's names of the navigation combo and the
        'data-type check box
        '
        Me.ComboBox_NavigationType = Me.ComboBoxNavigationType
        Me.CheckBox_DisplayDataType = Me.CheckBoxDisplayDataType
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents PanelFormBack As RenlevoControls.PanelFormBack
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents ShadowBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ConfirmButton As RenlevoControls.ButtonOrange
    Friend WithEvents SpreadGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents RowContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxDisplayDataType As RenlevoControls.CheckBoxNC
    Friend WithEvents FilterComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents CurvedFramePanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents ButtonThree As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents ButtonFour As RenlevoControls.ButtonNC
    Friend WithEvents SearchTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents SearchButton As RenlevoControls.ButtonNC
    Friend WithEvents PreviousButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNavigationType As RenlevoControls.ComboBoxNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents ButtonFive As RenlevoControls.ButtonNC
    Friend WithEvents HelpToolTip As RenlevoControls.ToolTipNC

End Class
End Namespace
