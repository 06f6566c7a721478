Imports RenlevoControls

Namespace Reporting
Partial Friend NotInheritable Class ImportForm

    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim EnhancedColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportForm))
        Me.ResetButton = New ButtonNC()
        Me.CloseButton = New ButtonNC()
        Me.BackPanel = New PanelFormBack()
        Me.BorderPanel = New PanelBlueBorder()
        Me.HeaderPanel = New PanelLabelTop()
        Me.DataPreviewPanel = New PanelHeadingUnderlineTop()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.EncodingPanel = New PanelNC()
        Me.ExtraLabel = New LabelNC()
        Me.EncodingErrorsLabel = New LabelNC()
        Me.EncodingComboBox = New ComboBoxNC()
        Me.DataPreviewNotesLabel = New LabelNC()
        Me.BlueBorderPanel = New PanelBlueBorder()
        Me.PreviewSpread = New FarPoint.Win.Spread.FpSpread()
        Me.PreviewSheet = New FarPoint.Win.Spread.SheetView()
        Me.ImportInfoPanel = New PanelNC()
        Me.ImportSelectionButton = New ButtonNC()
        Me.DoNotImportSelectionButton = New ButtonNC()
        Me.HideNonImportColumnsCheckBox = New CheckBoxNC()
        Me.DataPreviewHeadingPanel = New PanelNC()
        Me.DataPreviewHeadingLabel = New LabelNC()
        Me.SelectAllColumnsButton = New ButtonNC()
        Me.ProgressPanel = New PanelNC()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.ImportProgressLabel = New LabelNC()
        Me.HeadingUnderlinePanel = New PanelHeadingUnderlineTop()
        Me.AccentBorderPanel = New PanelBlueBorder()
        Me.NotesEditor = New System.Windows.Forms.RichTextBox()
        Me.ContentPanel2 = New PanelNC()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.FooterPanel = New PanelNC()
        Me.TitleLabel = New LabelNC()
        Me.ChoiceList = New ListBoxNC()
        Me.TablesUpdateButton = New ButtonNC()
        Me.SaveButton = New ButtonNC()
        Me.FooterLabel = New LabelNC()
        Me.SubHeadingUnderlinePanel = New PanelHeadingUnderlineTop()
        Me.ModeComboBox = New ComboBoxNC()
        Me.FilterComboBox = New ComboBoxNC()
        Me.DescriptionLabel = New LabelNC()
        Me.DetailLabel = New LabelNC()
        Me.SidePanel = New PanelNC()
        Me.HintLabel = New LabelNC()
        Me.CaptionLabel = New LabelNC()
        Me.FixedUpdateButton = New ButtonNC()
        Me.NameTextBox = New TextBoxNC()
        Me.MainPanel = New PanelNC()
        Me.StatusLabel = New LabelNC()
        Me.OptionSix = New RadioButtonNC()
        Me.OptionThree = New RadioButtonNC()
        Me.OptionFive = New RadioButtonNC()
        Me.OptionTwo = New RadioButtonNC()
        Me.ValueTextBox = New TextBoxNC()
        Me.OptionOne = New RadioButtonNC()
        Me.OptionFour = New RadioButtonNC()
        Me.ToolbarPanel = New PanelNC()
        Me.Label3 = New LabelNC()
        Me.ChoiceRadioButton = New RadioButtonNC()
        Me.FixedWidthRadio = New RadioButtonNC()
        Me.Label7 = New LabelNC()
        Me.Label8 = New LabelNC()
        Me.ContentPanel = New PanelNC()
        Me.ApplyButton = New ButtonNC()
        Me.CancelButton = New ButtonNC()
        Me.BackPanel.SuspendLayout()
        Me.BorderPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.DataPreviewPanel.SuspendLayout()
        Me.LayoutPanel.SuspendLayout()
        Me.EncodingPanel.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        CType(Me.PreviewSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PreviewSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImportInfoPanel.SuspendLayout()
        Me.DataPreviewHeadingPanel.SuspendLayout()
        Me.ProgressPanel.SuspendLayout()
        Me.HeadingUnderlinePanel.SuspendLayout()
        Me.AccentBorderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.SubHeadingUnderlinePanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnhancedColumnHeaderRenderer1
        '
        EnhancedColumnHeaderRenderer1.Name = StringTable.ReadString(430992)
        EnhancedColumnHeaderRenderer1.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer1.WordWrap = False
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.Name = StringTable.ReadString(431051)
        EnhancedColumnHeaderRenderer2.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer2.WordWrap = False
        '
        'EnhancedColumnHeaderRenderer3
        '
        EnhancedColumnHeaderRenderer3.Name = StringTable.ReadString(431110)
        EnhancedColumnHeaderRenderer3.TextRotationAngle = 0.0R
        EnhancedColumnHeaderRenderer3.WordWrap = False
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.Location = New System.Drawing.Point(470, 5)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ResetButton.Name = StringTable.ReadString(431169)
        Me.ResetButton.Size = New System.Drawing.Size(100, 35)
        Me.ResetButton.TabIndex = 20
        Me.ResetButton.Text = StringTable.ReadString(431184)
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(260, 5)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CloseButton.Name = StringTable.ReadString(5790)
        Me.CloseButton.Size = New System.Drawing.Size(100, 35)
        Me.CloseButton.TabIndex = 18
        Me.CloseButton.Text = StringTable.ReadString(44481)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.BorderPanel)
        Me.BackPanel.Controls.Add(Me.ContentPanel2)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = StringTable.ReadString(182)
        Me.BackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.BackPanel.Size = New System.Drawing.Size(685, 1564)
        Me.BackPanel.TabIndex = 109
        '
        'BorderPanel
        '
        Me.BorderPanel.Controls.Add(Me.HeaderPanel)
        Me.BorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BorderPanel.Name = StringTable.ReadString(211)
        Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BorderPanel.Size = New System.Drawing.Size(675, 1514)
        Me.BorderPanel.TabIndex = 1
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.DataPreviewPanel)
        Me.HeaderPanel.Controls.Add(Me.ProgressPanel)
        Me.HeaderPanel.Controls.Add(Me.HeadingUnderlinePanel)
        Me.HeaderPanel.Controls.Add(Me.FooterPanel)
        Me.HeaderPanel.Controls.Add(Me.SubHeadingUnderlinePanel)
        Me.HeaderPanel.Controls.Add(Me.SidePanel)
        Me.HeaderPanel.Controls.Add(Me.MainPanel)
        Me.HeaderPanel.Controls.Add(Me.ToolbarPanel)
        Me.HeaderPanel.LabelText = StringTable.ReadString(363527)
        Me.HeaderPanel.Location = New System.Drawing.Point(1, 1)
        Me.HeaderPanel.Name = StringTable.ReadString(196805)
        Me.HeaderPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.HeaderPanel.Size = New System.Drawing.Size(673, 1512)
        Me.HeaderPanel.TabIndex = 0
        '
        'DataPreviewPanel
        '
        Me.DataPreviewPanel.BackColor = System.Drawing.Color.Transparent
        Me.DataPreviewPanel.Controls.Add(Me.LayoutPanel)
        Me.DataPreviewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataPreviewPanel.LabelText = StringTable.ReadString(431199)
        Me.DataPreviewPanel.Location = New System.Drawing.Point(11, 1011)
        Me.DataPreviewPanel.Name = StringTable.ReadString(431274)
        Me.DataPreviewPanel.Padding = New System.Windows.Forms.Padding(7, 5, 7, 0)
        Me.DataPreviewPanel.Size = New System.Drawing.Size(651, 490)
        Me.DataPreviewPanel.TabIndex = 7
        '
        'LayoutPanel
        '
        Me.LayoutPanel.ColumnCount = 1
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPanel.Controls.Add(Me.EncodingPanel, 0, 2)
        Me.LayoutPanel.Controls.Add(Me.DataPreviewNotesLabel, 0, 4)
        Me.LayoutPanel.Controls.Add(Me.BlueBorderPanel, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.ImportInfoPanel, 0, 3)
        Me.LayoutPanel.Controls.Add(Me.DataPreviewHeadingPanel, 0, 0)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(8, 24)
        Me.LayoutPanel.Name = StringTable.ReadString(149273)
        Me.LayoutPanel.RowCount = 5
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.Size = New System.Drawing.Size(635, 465)
        Me.LayoutPanel.TabIndex = 6
        '
        'EncodingPanel
        '
        Me.EncodingPanel.AutoSize = True
        Me.EncodingPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EncodingPanel.Controls.Add(Me.ExtraLabel)
        Me.EncodingPanel.Controls.Add(Me.EncodingErrorsLabel)
        Me.EncodingPanel.Controls.Add(Me.EncodingComboBox)
        Me.EncodingPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EncodingPanel.Location = New System.Drawing.Point(3, 281)
        Me.EncodingPanel.Name = StringTable.ReadString(431303)
        Me.EncodingPanel.Size = New System.Drawing.Size(629, 28)
        Me.EncodingPanel.TabIndex = 22
        '
        'ExtraLabel
        '
        Me.ExtraLabel.AutoSize = True
        Me.ExtraLabel.Location = New System.Drawing.Point(-2, 7)
        Me.ExtraLabel.Name = StringTable.ReadString(506)
        Me.ExtraLabel.Size = New System.Drawing.Size(132, 16)
        Me.ExtraLabel.TabIndex = 110
        Me.ExtraLabel.Text = StringTable.ReadString(431326)
        '
        'EncodingErrorsLabel
        '
        Me.EncodingErrorsLabel.AutoSize = True
        Me.EncodingErrorsLabel.ForeColor = System.Drawing.Color.Red
        Me.EncodingErrorsLabel.Location = New System.Drawing.Point(435, 7)
        Me.EncodingErrorsLabel.Name = StringTable.ReadString(431369)
        Me.EncodingErrorsLabel.Size = New System.Drawing.Size(152, 16)
        Me.EncodingErrorsLabel.TabIndex = 109
        Me.EncodingErrorsLabel.Text = StringTable.ReadString(431410)
        Me.EncodingErrorsLabel.Visible = False
        '
        'EncodingComboBox
        '
        Me.EncodingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncodingComboBox.FormattingEnabled = True
        Me.EncodingComboBox.Location = New System.Drawing.Point(136, 4)
        Me.EncodingComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.EncodingComboBox.MaxDropDownItems = 16
        Me.EncodingComboBox.Name = StringTable.ReadString(431459)
        Me.EncodingComboBox.Size = New System.Drawing.Size(279, 24)
        Me.EncodingComboBox.TabIndex = 2
        '
        'DataPreviewNotesLabel
        '
        Me.DataPreviewNotesLabel.AutoSize = True
        Me.DataPreviewNotesLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataPreviewNotesLabel.Location = New System.Drawing.Point(0, 350)
        Me.DataPreviewNotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DataPreviewNotesLabel.Name = StringTable.ReadString(431488)
        Me.DataPreviewNotesLabel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.DataPreviewNotesLabel.Size = New System.Drawing.Size(635, 115)
        Me.DataPreviewNotesLabel.TabIndex = 14
        Me.DataPreviewNotesLabel.Text = resources.GetString(StringTable.ReadString(431533))
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.PreviewSpread)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(4, 29)
        Me.BlueBorderPanel.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.BlueBorderPanel.Name = StringTable.ReadString(43990)
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(631, 249)
        Me.BlueBorderPanel.TabIndex = 3
        '
        'PreviewSpread
        '
        Me.PreviewSpread.AccessibleDescription = StringTable.ReadString(431588)
        Me.PreviewSpread.AllowUndo = False
        Me.PreviewSpread.AllowUserZoom = False
        Me.PreviewSpread.AutoClipboard = False
        Me.PreviewSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.[Default]
        Me.PreviewSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PreviewSpread.CellNoteIndicatorVisible = False
        Me.PreviewSpread.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.PreviewSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.PreviewSpread.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewSpread.EnableCrossSheetReference = False
        Me.PreviewSpread.Location = New System.Drawing.Point(1, 1)
        Me.PreviewSpread.Name = StringTable.ReadString(431663)
        Me.PreviewSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.PreviewSpread.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.PreviewSpread.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.PreviewSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.PreviewSheet})
        Me.PreviewSpread.Size = New System.Drawing.Size(629, 247)
        Me.PreviewSpread.SuspendAnimations = True
        Me.PreviewSpread.TabIndex = MaxRowsPerPass
        '
        'PreviewSheet
        '
        Me.PreviewSheet.Reset()
        Me.PreviewSheet.SheetName = StringTable.ReadString(123396)
        Me.PreviewSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.PreviewSheet.ColumnCount = 100
        Me.PreviewSheet.RowCount = 100
        Me.PreviewSheet.AutoCalculation = False
        Me.PreviewSheet.AutoUpdateNotes = False
        CType(Me.PreviewSheet.ColumnFooter.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
        CType(Me.PreviewSheet.ColumnHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
        Me.PreviewSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.PreviewSheet.ColumnHeader.DefaultStyle.Parent = StringTable.ReadString(397985)
        Me.PreviewSheet.ColumnHeader.DefaultStyle.Renderer = EnhancedColumnHeaderRenderer3
        CType(Me.PreviewSheet.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
        Me.PreviewSheet.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.PreviewSheet.DefaultStyle.Parent = StringTable.ReadString(398170)
        Me.PreviewSheet.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.PreviewSheet.RowHeader.Cells.Get(0, 0).Value = StringTable.ReadString(431684)
        Me.PreviewSheet.RowHeader.Cells.Get(1, 0).Value = StringTable.ReadString(374982)
        Me.PreviewSheet.RowHeader.Cells.Get(2, 0).Value = StringTable.ReadString(28406)
        Me.PreviewSheet.RowHeader.Cells.Get(3, 0).Value = StringTable.ReadString(20632)
        Me.PreviewSheet.RowHeader.Cells.Get(4, 0).Value = StringTable.ReadString(20638)
        CType(Me.PreviewSheet.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.PreviewSheet.RowHeader.Columns.Get(0).Width = 103.0!
        CType(Me.PreviewSheet.RowHeader.Rows.Default, FarPoint.Win.Spread.Row).Resizable = False
        CType(Me.PreviewSheet.Rows.Default, FarPoint.Win.Spread.Row).Resizable = False
        Me.PreviewSheet.Rows.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.PreviewSheet.Rows.Get(0).Label = StringTable.ReadString(431684)
        Me.PreviewSheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.PreviewSheet.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Column
        Me.PreviewSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ImportInfoPanel
        '
        Me.ImportInfoPanel.AutoSize = True
        Me.ImportInfoPanel.BackColor = System.Drawing.Color.Transparent
        Me.ImportInfoPanel.Controls.Add(Me.ImportSelectionButton)
        Me.ImportInfoPanel.Controls.Add(Me.DoNotImportSelectionButton)
        Me.ImportInfoPanel.Controls.Add(Me.HideNonImportColumnsCheckBox)
        Me.ImportInfoPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ImportInfoPanel.Location = New System.Drawing.Point(3, 315)
        Me.ImportInfoPanel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ImportInfoPanel.Name = StringTable.ReadString(431699)
        Me.ImportInfoPanel.Size = New System.Drawing.Size(632, 32)
        Me.ImportInfoPanel.TabIndex = 3
        '
        'ImportSelectionButton
        '
        Me.ImportSelectionButton.Location = New System.Drawing.Point(0, 0)
        Me.ImportSelectionButton.Name = StringTable.ReadString(431726)
        Me.ImportSelectionButton.Size = New System.Drawing.Size(215, 29)
        Me.ImportSelectionButton.TabIndex = 1
        Me.ImportSelectionButton.Text = StringTable.ReadString(431771)
        Me.ImportSelectionButton.UseVisualStyleBackColor = True
        '
        'DoNotImportSelectionButton
        '
        Me.DoNotImportSelectionButton.Location = New System.Drawing.Point(218, 0)
        Me.DoNotImportSelectionButton.Name = StringTable.ReadString(431818)
        Me.DoNotImportSelectionButton.Size = New System.Drawing.Size(215, 29)
        Me.DoNotImportSelectionButton.TabIndex = 2
        Me.DoNotImportSelectionButton.Text = StringTable.ReadString(431873)
        Me.DoNotImportSelectionButton.UseVisualStyleBackColor = True
        '
        'HideNonImportColumnsCheckBox
        '
        Me.HideNonImportColumnsCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HideNonImportColumnsCheckBox.AutoSize = True
        Me.HideNonImportColumnsCheckBox.Location = New System.Drawing.Point(451, 0)
        Me.HideNonImportColumnsCheckBox.Name = StringTable.ReadString(431934)
        Me.HideNonImportColumnsCheckBox.Size = New System.Drawing.Size(187, 20)
        Me.HideNonImportColumnsCheckBox.TabIndex = 3
        Me.HideNonImportColumnsCheckBox.Text = StringTable.ReadString(431987)
        Me.HideNonImportColumnsCheckBox.UseVisualStyleBackColor = True
        '
        'DataPreviewHeadingPanel
        '
        Me.DataPreviewHeadingPanel.AutoSize = True
        Me.DataPreviewHeadingPanel.Controls.Add(Me.DataPreviewHeadingLabel)
        Me.DataPreviewHeadingPanel.Controls.Add(Me.SelectAllColumnsButton)
        Me.DataPreviewHeadingPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataPreviewHeadingPanel.Location = New System.Drawing.Point(3, 0)
        Me.DataPreviewHeadingPanel.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.DataPreviewHeadingPanel.Name = StringTable.ReadString(432038)
        Me.DataPreviewHeadingPanel.Size = New System.Drawing.Size(632, 29)
        Me.DataPreviewHeadingPanel.TabIndex = 1
        '
        'DataPreviewHeadingLabel
        '
        Me.DataPreviewHeadingLabel.AutoSize = True
        Me.DataPreviewHeadingLabel.Location = New System.Drawing.Point(0, 9)
        Me.DataPreviewHeadingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DataPreviewHeadingLabel.Name = StringTable.ReadString(432087)
        Me.DataPreviewHeadingLabel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.DataPreviewHeadingLabel.Size = New System.Drawing.Size(402, 19)
        Me.DataPreviewHeadingLabel.TabIndex = 4
        Me.DataPreviewHeadingLabel.Text = StringTable.ReadString(432136)
        '
        'SelectAllColumnsButton
        '
        Me.SelectAllColumnsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectAllColumnsButton.Location = New System.Drawing.Point(504, 0)
        Me.SelectAllColumnsButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SelectAllColumnsButton.Name = StringTable.ReadString(432270)
        Me.SelectAllColumnsButton.Size = New System.Drawing.Size(128, 29)
        Me.SelectAllColumnsButton.TabIndex = 12
        Me.SelectAllColumnsButton.Text = StringTable.ReadString(432311)
        Me.SelectAllColumnsButton.UseVisualStyleBackColor = True
        '
        'ProgressPanel
        '
        Me.ProgressPanel.Controls.Add(Me.ProgressBar)
        Me.ProgressPanel.Controls.Add(Me.ImportProgressLabel)
        Me.ProgressPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressPanel.Location = New System.Drawing.Point(11, 913)
        Me.ProgressPanel.Name = StringTable.ReadString(432348)
        Me.ProgressPanel.Size = New System.Drawing.Size(651, 98)
        Me.ProgressPanel.TabIndex = 8
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(13, 48)
        Me.ProgressBar.MarqueeAnimationSpeed = MaxRowsPerPass
        Me.ProgressBar.Name = StringTable.ReadString(432371)
        Me.ProgressBar.Size = New System.Drawing.Size(624, 30)
        Me.ProgressBar.Step = 20
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar.TabIndex = 2
        '
        'ImportProgressLabel
        '
        Me.ImportProgressLabel.AutoSize = True
        Me.ImportProgressLabel.Location = New System.Drawing.Point(10, 18)
        Me.ImportProgressLabel.Name = StringTable.ReadString(432396)
        Me.ImportProgressLabel.Size = New System.Drawing.Size(84, 16)
        Me.ImportProgressLabel.TabIndex = 0
        Me.ImportProgressLabel.Text = StringTable.ReadString(432437)
        '
        'HeadingUnderlinePanel
        '
        Me.HeadingUnderlinePanel.BackColor = System.Drawing.Color.White
        Me.HeadingUnderlinePanel.Controls.Add(Me.AccentBorderPanel)
        Me.HeadingUnderlinePanel.Controls.Add(Me.ContentPanel)
        Me.HeadingUnderlinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderlinePanel.LabelText = StringTable.ReadString(432466)
        Me.HeadingUnderlinePanel.Location = New System.Drawing.Point(11, 713)
        Me.HeadingUnderlinePanel.Name = StringTable.ReadString(432541)
        Me.HeadingUnderlinePanel.Padding = New System.Windows.Forms.Padding(0, 4, 10, 10)
        Me.HeadingUnderlinePanel.Size = New System.Drawing.Size(651, 200)
        Me.HeadingUnderlinePanel.TabIndex = 6
        '
        'AccentBorderPanel
        '
        Me.AccentBorderPanel.Controls.Add(Me.NotesEditor)
        Me.AccentBorderPanel.Location = New System.Drawing.Point(30, 23)
        Me.AccentBorderPanel.Name = StringTable.ReadString(7359)
        Me.AccentBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.AccentBorderPanel.Size = New System.Drawing.Size(610, 166)
        Me.AccentBorderPanel.TabIndex = 103
        '
        'NotesEditor
        '
        Me.NotesEditor.BackColor = System.Drawing.Color.White
        Me.NotesEditor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NotesEditor.Cursor = System.Windows.Forms.Cursors.Default
        Me.NotesEditor.DetectUrls = False
        Me.NotesEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesEditor.Font = New System.Drawing.Font(StringTable.ReadString(432564), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NotesEditor.Location = New System.Drawing.Point(1, 1)
        Me.NotesEditor.Name = StringTable.ReadString(328640)
        Me.NotesEditor.ReadOnly = True
        Me.NotesEditor.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.NotesEditor.Size = New System.Drawing.Size(608, 164)
        Me.NotesEditor.TabIndex = 101
        Me.NotesEditor.Text = ""
        Me.NotesEditor.WordWrap = False
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.LogoPicture)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.ContentPanel.Location = New System.Drawing.Point(1, 23)
        Me.ContentPanel.Name = StringTable.ReadString(244)
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 21)
        Me.ContentPanel.Size = New System.Drawing.Size(29, 166)
        Me.ContentPanel.TabIndex = 105
        '
        'LogoPicture
        '
        Me.LogoPicture.BackColor = System.Drawing.Color.Transparent
        Me.LogoPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogoPicture.Location = New System.Drawing.Point(0, 1)
        Me.LogoPicture.Name = StringTable.ReadString(432587)
        Me.LogoPicture.Size = New System.Drawing.Size(29, 144)
        Me.LogoPicture.TabIndex = 102
        Me.LogoPicture.TabStop = False
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FooterPanel.Controls.Add(Me.TitleLabel)
        Me.FooterPanel.Controls.Add(Me.ChoiceList)
        Me.FooterPanel.Controls.Add(Me.TablesUpdateButton)
        Me.FooterPanel.Controls.Add(Me.SaveButton)
        Me.FooterPanel.Controls.Add(Me.FooterLabel)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FooterPanel.Location = New System.Drawing.Point(11, 514)
        Me.FooterPanel.Name = StringTable.ReadString(432612)
        Me.FooterPanel.Size = New System.Drawing.Size(651, 199)
        Me.FooterPanel.TabIndex = 5
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(-3, 11)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = StringTable.ReadString(45790)
        Me.TitleLabel.Size = New System.Drawing.Size(152, 16)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = StringTable.ReadString(432629)
        '
        'ChoiceList
        '
        Me.ChoiceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChoiceList.FormattingEnabled = True
        Me.ChoiceList.HorizontalScrollbar = True
        Me.ChoiceList.ItemHeight = 16
        Me.ChoiceList.Location = New System.Drawing.Point(0, 31)
        Me.ChoiceList.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.ChoiceList.MultiColumn = True
        Me.ChoiceList.Name = StringTable.ReadString(432682)
        Me.ChoiceList.Size = New System.Drawing.Size(643, 116)
        Me.ChoiceList.TabIndex = 1
        '
        'TablesUpdateButton
        '
        Me.TablesUpdateButton.Location = New System.Drawing.Point(0, 153)
        Me.TablesUpdateButton.Margin = New System.Windows.Forms.Padding(5)
        Me.TablesUpdateButton.Name = StringTable.ReadString(432701)
        Me.TablesUpdateButton.Size = New System.Drawing.Size(162, 29)
        Me.TablesUpdateButton.TabIndex = 106
        Me.TablesUpdateButton.Text = StringTable.ReadString(432732)
        Me.TablesUpdateButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(540, 1)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SaveButton.Name = StringTable.ReadString(432771)
        Me.SaveButton.Size = New System.Drawing.Size(104, 30)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = StringTable.ReadString(432796)
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(169, 152)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.FooterLabel.MaximumSize = New System.Drawing.Size(450, 0)
        Me.FooterLabel.Name = StringTable.ReadString(14530)
        Me.FooterLabel.Size = New System.Drawing.Size(450, 32)
        Me.FooterLabel.TabIndex = 105
        Me.FooterLabel.Text = StringTable.ReadString(432819)
        '
        'SubHeadingUnderlinePanel
        '
        Me.SubHeadingUnderlinePanel.BackColor = System.Drawing.Color.Transparent
        Me.SubHeadingUnderlinePanel.Controls.Add(Me.ModeComboBox)
        Me.SubHeadingUnderlinePanel.Controls.Add(Me.FilterComboBox)
        Me.SubHeadingUnderlinePanel.Controls.Add(Me.DescriptionLabel)
        Me.SubHeadingUnderlinePanel.Controls.Add(Me.DetailLabel)
        Me.SubHeadingUnderlinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubHeadingUnderlinePanel.LabelText = StringTable.ReadString(385157)
        Me.SubHeadingUnderlinePanel.Location = New System.Drawing.Point(11, 406)
        Me.SubHeadingUnderlinePanel.Name = StringTable.ReadString(433031)
        Me.SubHeadingUnderlinePanel.Size = New System.Drawing.Size(651, 108)
        Me.SubHeadingUnderlinePanel.TabIndex = 4
        '
        'ModeComboBox
        '
        Me.ModeComboBox.FormattingEnabled = True
        Me.ModeComboBox.Items.AddRange(New Object() {StringTable.ReadString(28406), StringTable.ReadString(20632), StringTable.ReadString(20638), StringTable.ReadString(28409), StringTable.ReadString(20641), StringTable.ReadString(28412), StringTable.ReadString(28415), StringTable.ReadString(20644), StringTable.ReadString(93013), StringTable.ReadString(20647), StringTable.ReadString(93021), StringTable.ReadString(5938)})
        Me.ModeComboBox.Location = New System.Drawing.Point(241, 29)
        Me.ModeComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ModeComboBox.Name = StringTable.ReadString(433058)
        Me.ModeComboBox.Size = New System.Drawing.Size(128, 24)
        Me.ModeComboBox.TabIndex = 3
        Me.ModeComboBox.Text = StringTable.ReadString(28406)
        '
        'FilterComboBox
        '
        Me.FilterComboBox.FormattingEnabled = True
        Me.FilterComboBox.Items.AddRange(New Object() {StringTable.ReadString(167297), StringTable.ReadString(28406), StringTable.ReadString(20632), StringTable.ReadString(20638), StringTable.ReadString(28409), StringTable.ReadString(20641), StringTable.ReadString(28412), StringTable.ReadString(28415), StringTable.ReadString(20644), StringTable.ReadString(93013), StringTable.ReadString(20647), StringTable.ReadString(93021), StringTable.ReadString(5938)})
        Me.FilterComboBox.Location = New System.Drawing.Point(241, 63)
        Me.FilterComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FilterComboBox.Name = StringTable.ReadString(433087)
        Me.FilterComboBox.Size = New System.Drawing.Size(128, 24)
        Me.FilterComboBox.TabIndex = 5
        Me.FilterComboBox.Text = StringTable.ReadString(167297)
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(5, 32)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DescriptionLabel.Name = StringTable.ReadString(45444)
        Me.DescriptionLabel.Size = New System.Drawing.Size(173, 16)
        Me.DescriptionLabel.TabIndex = 2
        Me.DescriptionLabel.Text = StringTable.ReadString(433116)
        '
        'DetailLabel
        '
        Me.DetailLabel.AutoSize = True
        Me.DetailLabel.Location = New System.Drawing.Point(5, 66)
        Me.DetailLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DetailLabel.Name = StringTable.ReadString(45480)
        Me.DetailLabel.Size = New System.Drawing.Size(207, 16)
        Me.DetailLabel.TabIndex = 4
        Me.DetailLabel.Text = StringTable.ReadString(433173)
        '
        'SidePanel
        '
        Me.SidePanel.AutoSize = True
        Me.SidePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SidePanel.BackColor = System.Drawing.Color.Transparent
        Me.SidePanel.Controls.Add(Me.HintLabel)
        Me.SidePanel.Controls.Add(Me.CaptionLabel)
        Me.SidePanel.Controls.Add(Me.FixedUpdateButton)
        Me.SidePanel.Controls.Add(Me.NameTextBox)
        Me.SidePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SidePanel.Location = New System.Drawing.Point(11, 262)
        Me.SidePanel.Name = StringTable.ReadString(385773)
        Me.SidePanel.Size = New System.Drawing.Size(651, 144)
        Me.SidePanel.TabIndex = 3
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(169, 110)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.HintLabel.MaximumSize = New System.Drawing.Size(470, 0)
        Me.HintLabel.MinimumSize = New System.Drawing.Size(470, 0)
        Me.HintLabel.Name = StringTable.ReadString(385963)
        Me.HintLabel.Size = New System.Drawing.Size(470, 16)
        Me.HintLabel.TabIndex = 104
        Me.HintLabel.Text = StringTable.ReadString(385998)
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(-3, 0)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CaptionLabel.Name = StringTable.ReadString(41785)
        Me.CaptionLabel.Size = New System.Drawing.Size(273, 16)
        Me.CaptionLabel.TabIndex = 0
        Me.CaptionLabel.Text = StringTable.ReadString(433238)
        '
        'FixedUpdateButton
        '
        Me.FixedUpdateButton.Location = New System.Drawing.Point(-1, 110)
        Me.FixedUpdateButton.Margin = New System.Windows.Forms.Padding(5)
        Me.FixedUpdateButton.Name = StringTable.ReadString(433339)
        Me.FixedUpdateButton.Size = New System.Drawing.Size(162, 29)
        Me.FixedUpdateButton.TabIndex = 2
        Me.FixedUpdateButton.Text = StringTable.ReadString(432732)
        Me.FixedUpdateButton.UseVisualStyleBackColor = True
        '
        'NameTextBox
        '
        Me.NameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameTextBox.Location = New System.Drawing.Point(0, 20)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(5)
        Me.NameTextBox.Multiline = True
        Me.NameTextBox.Name = StringTable.ReadString(433368)
        Me.NameTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NameTextBox.Size = New System.Drawing.Size(650, 80)
        Me.NameTextBox.TabIndex = 1
        Me.NameTextBox.Text = StringTable.ReadString(433387)
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.Transparent
        Me.MainPanel.Controls.Add(Me.StatusLabel)
        Me.MainPanel.Controls.Add(Me.OptionSix)
        Me.MainPanel.Controls.Add(Me.OptionThree)
        Me.MainPanel.Controls.Add(Me.OptionFive)
        Me.MainPanel.Controls.Add(Me.OptionTwo)
        Me.MainPanel.Controls.Add(Me.ValueTextBox)
        Me.MainPanel.Controls.Add(Me.OptionOne)
        Me.MainPanel.Controls.Add(Me.OptionFour)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainPanel.Location = New System.Drawing.Point(11, 141)
        Me.MainPanel.Name = StringTable.ReadString(386057)
        Me.MainPanel.Size = New System.Drawing.Size(651, 121)
        Me.MainPanel.TabIndex = 2
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(-3, 0)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusLabel.Name = StringTable.ReadString(45712)
        Me.StatusLabel.Size = New System.Drawing.Size(350, 16)
        Me.StatusLabel.TabIndex = 101
        Me.StatusLabel.Text = StringTable.ReadString(433402)
        '
        'OptionSix
        '
        Me.OptionSix.AutoSize = True
        Me.OptionSix.Location = New System.Drawing.Point(124, 26)
        Me.OptionSix.Margin = New System.Windows.Forms.Padding(5)
        Me.OptionSix.Name = StringTable.ReadString(433527)
        Me.OptionSix.Size = New System.Drawing.Size(102, 20)
        Me.OptionSix.TabIndex = 3
        Me.OptionSix.Text = StringTable.ReadString(433550)
        Me.OptionSix.UseVisualStyleBackColor = True
        '
        'OptionThree
        '
        Me.OptionThree.AutoSize = True
        Me.OptionThree.Location = New System.Drawing.Point(20, 53)
        Me.OptionThree.Margin = New System.Windows.Forms.Padding(5)
        Me.OptionThree.Name = StringTable.ReadString(386401)
        Me.OptionThree.Size = New System.Drawing.Size(51, 20)
        Me.OptionThree.TabIndex = 1
        Me.OptionThree.Text = StringTable.ReadString(386414)
        Me.OptionThree.UseVisualStyleBackColor = True
        '
        'OptionFive
        '
        Me.OptionFive.AutoSize = True
        Me.OptionFive.Checked = True
        Me.OptionFive.Location = New System.Drawing.Point(20, 26)
        Me.OptionFive.Margin = New System.Windows.Forms.Padding(5)
        Me.OptionFive.Name = StringTable.ReadString(386234)
        Me.OptionFive.Size = New System.Drawing.Size(73, 20)
        Me.OptionFive.TabIndex = 0
        Me.OptionFive.TabStop = True
        Me.OptionFive.Text = StringTable.ReadString(386251)
        Me.OptionFive.UseVisualStyleBackColor = True
        '
        'OptionTwo
        '
        Me.OptionTwo.AutoSize = True
        Me.OptionTwo.Location = New System.Drawing.Point(20, 80)
        Me.OptionTwo.Margin = New System.Windows.Forms.Padding(5)
        Me.OptionTwo.Name = StringTable.ReadString(386310)
        Me.OptionTwo.Size = New System.Drawing.Size(64, 20)
        Me.OptionTwo.TabIndex = 2
        Me.OptionTwo.Text = StringTable.ReadString(386327)
        Me.OptionTwo.UseVisualStyleBackColor = True
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(199, 79)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ValueTextBox.Name = StringTable.ReadString(433575)
        Me.ValueTextBox.Size = New System.Drawing.Size(49, 24)
        Me.ValueTextBox.TabIndex = 6
        '
        'OptionOne
        '
        Me.OptionOne.AutoSize = True
        Me.OptionOne.Location = New System.Drawing.Point(124, 80)
        Me.OptionOne.Margin = New System.Windows.Forms.Padding(5)
        Me.OptionOne.Name = StringTable.ReadString(386369)
        Me.OptionOne.Size = New System.Drawing.Size(66, 20)
        Me.OptionOne.TabIndex = 5
        Me.OptionOne.Text = StringTable.ReadString(433610)
        Me.OptionOne.UseVisualStyleBackColor = True
        '
        'OptionFour
        '
        Me.OptionFour.AutoSize = True
        Me.OptionFour.Location = New System.Drawing.Point(124, 53)
        Me.OptionFour.Margin = New System.Windows.Forms.Padding(5)
        Me.OptionFour.Name = StringTable.ReadString(386264)
        Me.OptionFour.Size = New System.Drawing.Size(88, 20)
        Me.OptionFour.TabIndex = 4
        Me.OptionFour.Text = StringTable.ReadString(386289)
        Me.OptionFour.UseVisualStyleBackColor = True
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.BackColor = System.Drawing.Color.Transparent
        Me.ToolbarPanel.Controls.Add(Me.Label3)
        Me.ToolbarPanel.Controls.Add(Me.ChoiceRadioButton)
        Me.ToolbarPanel.Controls.Add(Me.FixedWidthRadio)
        Me.ToolbarPanel.Controls.Add(Me.Label7)
        Me.ToolbarPanel.Controls.Add(Me.Label8)
        Me.ToolbarPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarPanel.Location = New System.Drawing.Point(11, 44)
        Me.ToolbarPanel.Name = StringTable.ReadString(433625)
        Me.ToolbarPanel.Size = New System.Drawing.Size(651, 97)
        Me.ToolbarPanel.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-3, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = StringTable.ReadString(45678)
        Me.Label3.Size = New System.Drawing.Size(287, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = StringTable.ReadString(433648)
        '
        'ChoiceRadioButton
        '
        Me.ChoiceRadioButton.AutoSize = True
        Me.ChoiceRadioButton.Checked = True
        Me.ChoiceRadioButton.Location = New System.Drawing.Point(20, 26)
        Me.ChoiceRadioButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ChoiceRadioButton.Name = StringTable.ReadString(433751)
        Me.ChoiceRadioButton.Size = New System.Drawing.Size(82, 20)
        Me.ChoiceRadioButton.TabIndex = 0
        Me.ChoiceRadioButton.TabStop = True
        Me.ChoiceRadioButton.Text = StringTable.ReadString(433776)
        Me.ChoiceRadioButton.UseVisualStyleBackColor = True
        '
        'FixedWidthRadio
        '
        Me.FixedWidthRadio.AutoSize = True
        Me.FixedWidthRadio.Location = New System.Drawing.Point(20, 53)
        Me.FixedWidthRadio.Margin = New System.Windows.Forms.Padding(5)
        Me.FixedWidthRadio.Name = StringTable.ReadString(433797)
        Me.FixedWidthRadio.Size = New System.Drawing.Size(96, 20)
        Me.FixedWidthRadio.TabIndex = 1
        Me.FixedWidthRadio.Text = StringTable.ReadString(433824)
        Me.FixedWidthRadio.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(133, 55)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = StringTable.ReadString(11189)
        Me.Label7.Size = New System.Drawing.Size(381, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = StringTable.ReadString(433849)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(133, 28)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = StringTable.ReadString(11902)
        Me.Label8.Size = New System.Drawing.Size(378, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = StringTable.ReadString(433979)
        '
        'ContentPanel2
        '
        Me.ContentPanel2.Controls.Add(Me.CloseButton)
        Me.ContentPanel2.Controls.Add(Me.ApplyButton)
        Me.ContentPanel2.Controls.Add(Me.ResetButton)
        Me.ContentPanel2.Controls.Add(Me.CancelButton)
        Me.ContentPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ContentPanel2.Location = New System.Drawing.Point(5, 1519)
        Me.ContentPanel2.Name = StringTable.ReadString(44220)
        Me.ContentPanel2.Size = New System.Drawing.Size(675, 45)
        Me.ContentPanel2.TabIndex = 2
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.Location = New System.Drawing.Point(365, 5)
        Me.ApplyButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ApplyButton.Name = StringTable.ReadString(434102)
        Me.ApplyButton.Size = New System.Drawing.Size(100, 35)
        Me.ApplyButton.TabIndex = 19
        Me.ApplyButton.Text = StringTable.ReadString(434117)
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(575, 5)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = StringTable.ReadString(434132)
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 21
        Me.CancelButton.Text = StringTable.ReadString(434151)
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ImportForm
        '
        Me.AcceptButton = Me.ResetButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        MyBase.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(685, 1564)
        Me.Controls.Add(Me.BackPanel)
        Me.MinimizeBox = False
        Me.Name = StringTable.ReadString(434166)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.ReadString(429921)
        Me.BackPanel.ResumeLayout(False)
        Me.BorderPanel.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.DataPreviewPanel.ResumeLayout(False)
        Me.DataPreviewPanel.PerformLayout()
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        Me.EncodingPanel.ResumeLayout(False)
        Me.EncodingPanel.PerformLayout()
        Me.BlueBorderPanel.ResumeLayout(False)
        CType(Me.PreviewSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PreviewSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImportInfoPanel.ResumeLayout(False)
        Me.ImportInfoPanel.PerformLayout()
        Me.DataPreviewHeadingPanel.ResumeLayout(False)
        Me.DataPreviewHeadingPanel.PerformLayout()
        Me.ProgressPanel.ResumeLayout(False)
        Me.ProgressPanel.PerformLayout()
        Me.HeadingUnderlinePanel.ResumeLayout(False)
        Me.HeadingUnderlinePanel.PerformLayout()
        Me.AccentBorderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.SubHeadingUnderlinePanel.ResumeLayout(False)
        Me.SubHeadingUnderlinePanel.PerformLayout()
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ToolbarPanel.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents ContentPanel2 As PanelNC
End Class
End Namespace
