Namespace ZENDEZO
Partial Class TransformEditFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Btn_Video = New RenlevoControls.ButtonOrange()
        Me.Label_ParameterNameTag = New RenlevoControls.LabelNC()
        Me.Label_ParameterName = New RenlevoControls.LabelNC()
        Me.ListBox_Variables = New RenlevoControls.ListBoxNC()
        Me.ComboBox_VariableType = New RenlevoControls.ComboBoxNC()
        Me.Button_AddVariable = New RenlevoControls.ButtonNC()
        Me.Button_InsertVariable = New RenlevoControls.ButtonNC()
        Me.Button_FillTransform = New RenlevoControls.ButtonNC()
        Me.Button_ClearTransform = New RenlevoControls.ButtonNC()
        Me.Button_InsertName = New RenlevoControls.ButtonNC()
        Me.Button_AddNaN = New RenlevoControls.ButtonNC()
        Me.Button_CancelRestore = New RenlevoControls.ButtonNC()
        Me.Button_AddInf = New RenlevoControls.ButtonNC()
        Me._components = New System.ComponentModel.Container()
        Me.HighlightButton = New RenlevoControls.ButtonOrange()
        Me.MoveUpButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.AddButton = New RenlevoControls.ButtonNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.VisibleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.MoveDownButton = New RenlevoControls.ButtonNC()
        Me.EnableCheckBox = New RenlevoControls.CheckBoxNC()
        Me.RemoveButton = New RenlevoControls.ButtonNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.HeaderBorder = New RenlevoControls.PanelBlueBorder()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FilterPanel = New RenlevoControls.PanelNC()
        Me.TargetLabel = New RenlevoControls.LabelNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SourceList = New RenlevoControls.ListBoxNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.ListBorder = New RenlevoControls.PanelBlueBorder()
        Me.InnerPanel = New RenlevoControls.PanelNC()
        Me.DescriptionBox = New System.Windows.Forms.RichTextBox()
        Me.CurvedSidePanel = New RenlevoControls.PanelCurvedNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.TransformComboBox = New RenlevoControls.ComboBoxNC()
        Me.PreviewBorder = New RenlevoControls.PanelBlueBorder()
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.PreviewBox = New System.Windows.Forms.RichTextBox()
        Me.TargetList = New RenlevoControls.ListBoxNC()
        Me.LeftPanel = New RenlevoControls.PanelNC()
        Me.RightPanel = New RenlevoControls.PanelNC()
        Me.NameTextBox = New RenlevoControls.TextBoxNC()
        Me.NameLabel = New RenlevoControls.LabelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.SourceLabel = New RenlevoControls.LabelNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.SplitBorder = New RenlevoControls.PanelBlueBorder()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.NotesBox = New System.Windows.Forms.RichTextBox()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.VideoButton = New RenlevoControls.ButtonOrange()
        Me.FormulaMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentPanel.SuspendLayout()
        Me.HeaderBorder.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.FilterPanel.SuspendLayout()
        Me.CurvedPanel.SuspendLayout()
        Me.ListBorder.SuspendLayout()
        Me.InnerPanel.SuspendLayout()
        Me.CurvedSidePanel.SuspendLayout()
        Me.PreviewBorder.SuspendLayout()
        Me.PreviewPanel.SuspendLayout()
        Me.LeftPanel.SuspendLayout()
        Me.RightPanel.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.FormBackPanel.SuspendLayout()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.SplitBorder.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.FormulaMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'HighlightButton
        '
        Me.HighlightButton.BackColor = System.Drawing.Color.Transparent
        Me.HighlightButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.HighlightButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HighlightButton.FlatAppearance.BorderSize = 0
        Me.HighlightButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.HighlightButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.HighlightButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HighlightButton.Image = Global.Reporting.ImageResources.Help_Small
        Me.HighlightButton.Location = New System.Drawing.Point(950, 1)
        Me.HighlightButton.Name = "btnNextHelp"
        Me.HighlightButton.Size = New System.Drawing.Size(26, 26)
        Me.HighlightButton.TabIndex = 2
        Me.HighlightButton.UseVisualStyleBackColor = True
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Location = New System.Drawing.Point(0, 0)
        Me.MoveUpButton.Margin = New System.Windows.Forms.Padding(1)
        Me.MoveUpButton.Name = "btnOK"
        Me.MoveUpButton.Size = New System.Drawing.Size(121, 30)
        Me.MoveUpButton.TabIndex = 1
        Me.MoveUpButton.Tag = "AddTransform"
        Me.MoveUpButton.Text = "Add Transform"
        Me.MoveUpButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(123, 0)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(1)
        Me.ResetButton.Name = "btnCancel"
        Me.ResetButton.Size = New System.Drawing.Size(121, 30)
        Me.ResetButton.TabIndex = 2
        Me.ResetButton.Tag = "DeleteTransform"
        Me.ResetButton.Text = "Remove Transformation"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveButton.Location = New System.Drawing.Point(876, 5)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(5)
        Me.SaveButton.Name = "btnClearAll"
        Me.SaveButton.Size = New System.Drawing.Size(100, 35)
        Me.SaveButton.TabIndex = 101
        Me.SaveButton.Text = "Cancel"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(771, 5)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "btnAll"
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 100
        Me.CancelButton.Text = "OK"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Image = Global.Reporting.ImageResources.Arrow_Up
        Me.ApplyButton.Location = New System.Drawing.Point(297, 156)
        Me.ApplyButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ApplyButton.Name = "btnAddTransform"
        Me.ApplyButton.Size = New System.Drawing.Size(36, 36)
        Me.ApplyButton.TabIndex = 7
        Me.ApplyButton.Tag = "AddTransform"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Image = Global.Reporting.ImageResources.Arrow_Up
        Me.AddButton.Location = New System.Drawing.Point(75, 157)
        Me.AddButton.Margin = New System.Windows.Forms.Padding(5)
        Me.AddButton.Name = "btnRemoveTransform"
        Me.AddButton.Size = New System.Drawing.Size(36, 36)
        Me.AddButton.TabIndex = 5
        Me.AddButton.Tag = "RemoveTransform"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(542, 152)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CloseButton.Name = "btnUp"
        Me.CloseButton.Size = New System.Drawing.Size(71, 25)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Tag = "MoveUp"
        Me.CloseButton.Text = "Up"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'VisibleCheckBox
        '
        Me.VisibleCheckBox.AutoSize = True
        Me.VisibleCheckBox.Location = New System.Drawing.Point(448, 3)
        Me.VisibleCheckBox.Name = "btnDown"
        Me.VisibleCheckBox.Size = New System.Drawing.Size(181, 20)
        Me.VisibleCheckBox.TabIndex = 2
        Me.VisibleCheckBox.Tag = "MoveDown"
        Me.VisibleCheckBox.Text = "Move ->"
        Me.VisibleCheckBox.UseVisualStyleBackColor = True
        '
        'MoveDownButton
        '
        Me.MoveDownButton.Location = New System.Drawing.Point(336, 0)
        Me.MoveDownButton.Margin = New System.Windows.Forms.Padding(5)
        Me.MoveDownButton.Name = "btnTransformHelp"
        Me.MoveDownButton.Size = New System.Drawing.Size(81, 26)
        Me.MoveDownButton.TabIndex = 1
        Me.MoveDownButton.Tag = "TransformHelp"
        Me.MoveDownButton.Text = "Help"
        Me.MoveDownButton.UseVisualStyleBackColor = True
        '
        'EnableCheckBox
        '
        Me.EnableCheckBox.AutoSize = True
        Me.EnableCheckBox.Location = New System.Drawing.Point(111, 257)
        Me.EnableCheckBox.Margin = New System.Windows.Forms.Padding(5)
        Me.EnableCheckBox.Name = "chkValidTransforms"
        Me.EnableCheckBox.Size = New System.Drawing.Size(54, 20)
        Me.EnableCheckBox.TabIndex = 32
        Me.EnableCheckBox.Tag = "ValidTransforms"
        Me.EnableCheckBox.Text = "Valid"
        Me.EnableCheckBox.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(614, 152)
        Me.RemoveButton.Margin = New System.Windows.Forms.Padding(5)
        Me.RemoveButton.Name = "btnSaveVariableSetup"
        Me.RemoveButton.Size = New System.Drawing.Size(71, 25)
        Me.RemoveButton.TabIndex = 3
        Me.RemoveButton.Tag = "Save"
        Me.RemoveButton.Text = "Save"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.SaveButton)
        Me.ContentPanel.Controls.Add(Me.CancelButton)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ContentPanel.Location = New System.Drawing.Point(5, 607)
        Me.ContentPanel.Name = "PnlFormBottom"
        Me.ContentPanel.Size = New System.Drawing.Size(976, 45)
        Me.ContentPanel.TabIndex = 3
        '
        'HeaderBorder
        '
        Me.HeaderBorder.Controls.Add(Me.FooterPanel)
        Me.HeaderBorder.Location = New System.Drawing.Point(0, 0)
        Me.HeaderBorder.Name = "PnlFormTop"
        Me.HeaderBorder.Padding = New System.Windows.Forms.Padding(1)
        Me.HeaderBorder.Size = New System.Drawing.Size(697, 579)
        Me.HeaderBorder.TabIndex = 2
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.White
        Me.FooterPanel.Controls.Add(Me.FilterPanel)
        Me.FooterPanel.Controls.Add(Me.RightPanel)
        Me.FooterPanel.Controls.Add(Me.OptionsPanel)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterPanel.Location = New System.Drawing.Point(1, 1)
        Me.FooterPanel.Name = "PnlSelect"
        Me.FooterPanel.Size = New System.Drawing.Size(695, 577)
        Me.FooterPanel.TabIndex = 0
        '
        'FilterPanel
        '
        Me.FilterPanel.Controls.Add(Me.TargetLabel)
        Me.FilterPanel.Controls.Add(Me.ApplyButton)
        Me.FilterPanel.Controls.Add(Me.AddButton)
        Me.FilterPanel.Controls.Add(Me.CurvedPanel)
        Me.FilterPanel.Controls.Add(Me.CloseButton)
        Me.FilterPanel.Controls.Add(Me.ListBorder)
        Me.FilterPanel.Controls.Add(Me.RemoveButton)
        Me.FilterPanel.Controls.Add(Me.CurvedSidePanel)
        Me.FilterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterPanel.Location = New System.Drawing.Point(0, 77)
        Me.FilterPanel.Name = "FilterPanel"
        Me.FilterPanel.Size = New System.Drawing.Size(695, 500)
        Me.FilterPanel.TabIndex = 3
        '
        'TargetLabel
        '
        Me.TargetLabel.AutoSize = True
        Me.TargetLabel.Location = New System.Drawing.Point(7, 11)
        Me.TargetLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TargetLabel.Name = "lblVariableList"
        Me.TargetLabel.Size = New System.Drawing.Size(152, 16)
        Me.TargetLabel.TabIndex = 165
        Me.TargetLabel.Text = "Select the Variable(s)"
        '
        'CurvedPanel
        '
        Me.CurvedPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.CurvedPanel.BorderColor = System.Drawing.Color.Gray
        Me.CurvedPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedPanel.Controls.Add(Me.StatusLabel)
        Me.CurvedPanel.Controls.Add(Me.SourceList)
        Me.CurvedPanel.Controls.Add(Me.EnableCheckBox)
        Me.CurvedPanel.Controls.Add(Me.HintLabel)
        Me.CurvedPanel.Curvature = 3
        Me.CurvedPanel.Location = New System.Drawing.Point(10, 200)
        Me.CurvedPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        Me.CurvedPanel.Name = "PnlVariables"
        Me.CurvedPanel.Size = New System.Drawing.Size(166, 289)
        Me.CurvedPanel.TabIndex = 4
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(5, 5)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusLabel.Name = "lblVariablesAdded"
        Me.StatusLabel.Size = New System.Drawing.Size(62, 16)
        Me.StatusLabel.TabIndex = 8
        Me.StatusLabel.Text = "Variables"
        '
        'SourceList
        '
        Me.SourceList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.SourceList.FormattingEnabled = True
        Me.SourceList.ItemHeight = 16
        Me.SourceList.Location = New System.Drawing.Point(8, 25)
        Me.SourceList.Margin = New System.Windows.Forms.Padding(5)
        Me.SourceList.Name = "lstVariables"
        Me.SourceList.ScrollAlwaysVisible = True
        Me.SourceList.Size = New System.Drawing.Size(150, 228)
        Me.SourceList.TabIndex = 7
        Me.SourceList.Tag = "ListOfVariables"
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(5, 258)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.HintLabel.Name = "lblVariablesHelp"
        Me.HintLabel.Size = New System.Drawing.Size(68, 16)
        Me.HintLabel.TabIndex = 43
        Me.HintLabel.Text = "Click Valid,"
        '
        'ListBorder
        '
        Me.ListBorder.Controls.Add(Me.InnerPanel)
        Me.ListBorder.Dock = System.Windows.Forms.DockStyle.None
        Me.ListBorder.Location = New System.Drawing.Point(10, 30)
        Me.ListBorder.Margin = New System.Windows.Forms.Padding(5)
        Me.ListBorder.Name = "PnlEditTransforms"
        Me.ListBorder.Padding = New System.Windows.Forms.Padding(1)
        Me.ListBorder.Size = New System.Drawing.Size(675, 120)
        Me.ListBorder.TabIndex = 1
        '
        'InnerPanel
        '
        Me.InnerPanel.BackColor = System.Drawing.Color.White
        Me.InnerPanel.Controls.Add(Me.DescriptionBox)
        Me.InnerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerPanel.Location = New System.Drawing.Point(1, 1)
        Me.InnerPanel.Name = "PnlEditTransformsBody"
        Me.InnerPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.InnerPanel.Size = New System.Drawing.Size(673, 118)
        Me.InnerPanel.TabIndex = 165
        '
        'DescriptionBox
        '
        Me.DescriptionBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DescriptionBox.ContextMenuStrip = Me.FormulaMenu
        Me.DescriptionBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DescriptionBox.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DescriptionBox.HideSelection = False
        Me.DescriptionBox.Location = New System.Drawing.Point(3, 3)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(5)
        Me.DescriptionBox.Name = "rtbAddedTransforms"
        Me.DescriptionBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.DescriptionBox.Size = New System.Drawing.Size(667, 112)
        Me.DescriptionBox.TabIndex = 2
        Me.DescriptionBox.Tag = "TransformText"
        Me.DescriptionBox.Text = ""
        '
        'CurvedSidePanel
        '
        Me.CurvedSidePanel.BackColor = System.Drawing.Color.Gainsboro
        Me.CurvedSidePanel.BorderColor = System.Drawing.Color.Gray
        Me.CurvedSidePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurvedSidePanel.Controls.Add(Me.TitleLabel)
        Me.CurvedSidePanel.Controls.Add(Me.TransformComboBox)
        Me.CurvedSidePanel.Controls.Add(Me.PreviewBorder)
        Me.CurvedSidePanel.Controls.Add(Me.TargetList)
        Me.CurvedSidePanel.Controls.Add(Me.LeftPanel)
        Me.CurvedSidePanel.Curvature = 3
        Me.CurvedSidePanel.Location = New System.Drawing.Point(186, 200)
        Me.CurvedSidePanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        Me.CurvedSidePanel.Name = "PnlTransforms"
        Me.CurvedSidePanel.Size = New System.Drawing.Size(499, 289)
        Me.CurvedSidePanel.TabIndex = 6
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(5, 5)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TitleLabel.Name = "lblTransformName"
        Me.TitleLabel.Size = New System.Drawing.Size(67, 16)
        Me.TitleLabel.TabIndex = 5
        Me.TitleLabel.Text = "Transform"
        '
        'TransformComboBox
        '
        Me.TransformComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.TransformComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TransformComboBox.FormattingEnabled = True
        Me.TransformComboBox.Location = New System.Drawing.Point(8, 25)
        Me.TransformComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TransformComboBox.Name = "cboTransformType"
        Me.TransformComboBox.Size = New System.Drawing.Size(242, 24)
        Me.TransformComboBox.TabIndex = 1
        Me.TransformComboBox.Tag = "TransformType"
        '
        'PreviewBorder
        '
        Me.PreviewBorder.Controls.Add(Me.PreviewPanel)
        Me.PreviewBorder.Dock = System.Windows.Forms.DockStyle.None
        Me.PreviewBorder.Location = New System.Drawing.Point(256, 25)
        Me.PreviewBorder.Name = "PnlTransformBody"
        Me.PreviewBorder.Padding = New System.Windows.Forms.Padding(1)
        Me.PreviewBorder.Size = New System.Drawing.Size(235, 253)
        Me.PreviewBorder.TabIndex = 162
        '
        'PreviewPanel
        '
        Me.PreviewPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.PreviewPanel.Controls.Add(Me.PreviewBox)
        Me.PreviewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewPanel.Location = New System.Drawing.Point(1, 1)
        Me.PreviewPanel.Name = "PnlTransformBodyInner"
        Me.PreviewPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.PreviewPanel.Size = New System.Drawing.Size(233, 251)
        Me.PreviewPanel.TabIndex = 4
        '
        'PreviewBox
        '
        Me.PreviewBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.PreviewBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PreviewBox.DetectUrls = False
        Me.PreviewBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewBox.Location = New System.Drawing.Point(5, 5)
        Me.PreviewBox.Name = "rtbTransformHelp"
        Me.PreviewBox.ReadOnly = True
        Me.PreviewBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.PreviewBox.Size = New System.Drawing.Size(223, 241)
        Me.PreviewBox.TabIndex = 0
        Me.PreviewBox.TabStop = False
        Me.PreviewBox.Text = ""
        '
        'TargetList
        '
        Me.TargetList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.TargetList.FormattingEnabled = True
        Me.TargetList.ItemHeight = 16
        Me.TargetList.Location = New System.Drawing.Point(8, 50)
        Me.TargetList.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        Me.TargetList.Name = "lstTransformList"
        Me.TargetList.Size = New System.Drawing.Size(242, 196)
        Me.TargetList.Sorted = True
        Me.TargetList.TabIndex = 2
        Me.TargetList.Tag = "TransformList"
        '
        'LeftPanel
        '
        Me.LeftPanel.AutoSize = True
        Me.LeftPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LeftPanel.Controls.Add(Me.ResetButton)
        Me.LeftPanel.Controls.Add(Me.MoveUpButton)
        Me.LeftPanel.Location = New System.Drawing.Point(7, 249)
        Me.LeftPanel.Name = "PnlAddAndSave"
        Me.LeftPanel.Size = New System.Drawing.Size(245, 31)
        Me.LeftPanel.TabIndex = 3
        '
        'RightPanel
        '
        Me.RightPanel.AutoSize = True
        Me.RightPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RightPanel.Controls.Add(Me.VisibleCheckBox)
        Me.RightPanel.Controls.Add(Me.MoveDownButton)
        Me.RightPanel.Controls.Add(Me.NameTextBox)
        Me.RightPanel.Controls.Add(Me.NameLabel)
        Me.RightPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RightPanel.Location = New System.Drawing.Point(0, 46)
        Me.RightPanel.Name = "PnlMoveTransform"
        Me.RightPanel.Size = New System.Drawing.Size(695, 31)
        Me.RightPanel.TabIndex = 2
        '
        'NameTextBox
        '
        Me.NameTextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameTextBox.Location = New System.Drawing.Point(112, 1)
        Me.NameTextBox.Name = "txtTransformDescription"
        Me.NameTextBox.ReadOnly = True
        Me.NameTextBox.Size = New System.Drawing.Size(222, 24)
        Me.NameTextBox.TabIndex = 167
        Me.NameTextBox.TabStop = False
        Me.NameTextBox.Tag = "TransformDescription"
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(7, 4)
        Me.NameLabel.Name = "lblSelectTransforms"
        Me.NameLabel.Size = New System.Drawing.Size(95, 16)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "Select the Action"
        '
        'OptionsPanel
        '
        Me.OptionsPanel.AutoSize = True
        Me.OptionsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionsPanel.Controls.Add(Me.SourceLabel)
        Me.OptionsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionsPanel.Location = New System.Drawing.Point(0, 0)
        Me.OptionsPanel.Name = "PnlEditTransformButtons"
        Me.OptionsPanel.Size = New System.Drawing.Size(695, 46)
        Me.OptionsPanel.TabIndex = 1
        '
        'SourceLabel
        '
        Me.SourceLabel.AutoSize = True
        Me.SourceLabel.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SourceLabel.ForeColor = System.Drawing.Color.DarkBlue
        Me.SourceLabel.Location = New System.Drawing.Point(6, 10)
        Me.SourceLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.SourceLabel.Name = "lblEditTransforms"
        Me.SourceLabel.Size = New System.Drawing.Size(142, 21)
        Me.SourceLabel.TabIndex = 152
        Me.SourceLabel.Text = "Edit Transforms"
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.MainSplitter)
        Me.FormBackPanel.Controls.Add(Me.ButtonPanel)
        Me.FormBackPanel.Controls.Add(Me.ContentPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PnlFormBack"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(986, 652)
        Me.FormBackPanel.TabIndex = 125
        '
        'MainSplitter
        '
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitter.IsSplitterFixed = True
        Me.MainSplitter.Location = New System.Drawing.Point(5, 28)
        Me.MainSplitter.Name = "SplitContainer1"
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.Controls.Add(Me.HeaderBorder)
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.SplitBorder)
        Me.MainSplitter.Size = New System.Drawing.Size(976, 579)
        Me.MainSplitter.SplitterDistance = 697
        Me.MainSplitter.SplitterWidth = 5
        Me.MainSplitter.TabIndex = 506
        '
        'SplitBorder
        '
        Me.SplitBorder.Controls.Add(Me.BottomPanel)
        Me.SplitBorder.Location = New System.Drawing.Point(0, 0)
        Me.SplitBorder.Name = "PnlHelpBorder"
        Me.SplitBorder.Padding = New System.Windows.Forms.Padding(1)
        Me.SplitBorder.Size = New System.Drawing.Size(274, 579)
        Me.SplitBorder.TabIndex = 4
        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.BottomPanel.Controls.Add(Me.NotesBox)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BottomPanel.Location = New System.Drawing.Point(1, 1)
        Me.BottomPanel.Name = "PnlHelpTextBackground"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.BottomPanel.Size = New System.Drawing.Size(272, 577)
        Me.BottomPanel.TabIndex = 4
        '
        'NotesBox
        '
        Me.NotesBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.NotesBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NotesBox.DetectUrls = False
        Me.NotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesBox.Location = New System.Drawing.Point(5, 5)
        Me.NotesBox.Name = "rtbHelp"
        Me.NotesBox.ReadOnly = True
        Me.NotesBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(262, 567)
        Me.NotesBox.TabIndex = 0
        Me.NotesBox.TabStop = False
        Me.NotesBox.Text = ""
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.VideoButton)
        Me.ButtonPanel.Controls.Add(Me.HighlightButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonPanel.Location = New System.Drawing.Point(5, 0)
        Me.ButtonPanel.Name = "PnlHelpTop"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ButtonPanel.Size = New System.Drawing.Size(976, 28)
        Me.ButtonPanel.TabIndex = 1
        '
        'VideoButton
        '
        Me.VideoButton.BackColor = System.Drawing.Color.Transparent
        Me.VideoButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.VideoButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VideoButton.FlatAppearance.BorderSize = 0
        Me.VideoButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.VideoButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.VideoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VideoButton.Font = New System.Drawing.Font("Calibri", 6.2!)
        Me.VideoButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.VideoButton.Image = Global.Reporting.ImageResources.Video_Small
        Me.VideoButton.Location = New System.Drawing.Point(924, 1)
        Me.VideoButton.Name = "btnVideo"
        Me.VideoButton.Size = New System.Drawing.Size(26, 26)
        Me.VideoButton.TabIndex = 1
        Me.VideoButton.Tag = ""
        Me.VideoButton.UseVisualStyleBackColor = True
        '
        'FormulaMenu
        '
        Me.FormulaMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FormulaMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedoMenuItem, Me.UndoMenuItem, Me.Separator1, Me.CutMenuItem, Me.CopyMenuItem, Me.PasteMenuItem, Me.DeleteMenuItem, Me.Separator2, Me.SelectAllMenuItem})
        Me.FormulaMenu.Name = "cmsPaste"
        Me.FormulaMenu.Size = New System.Drawing.Size(193, 212)
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Name = "UndoToolStripMenuItem"
        Me.RedoMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.RedoMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.RedoMenuItem.Text = "Undo"
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Name = "RedoToolStripMenuItem"
        Me.UndoMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.UndoMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.UndoMenuItem.Text = "Redo"
        '
        'Separator1
        '
        Me.Separator1.Name = "ToolStripSeparator1"
        Me.Separator1.Size = New System.Drawing.Size(189, 6)
        '
        'CutMenuItem
        '
        Me.CutMenuItem.Name = "CutToolStripMenuItem"
        Me.CutMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.CutMenuItem.Text = "Cut"
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.CopyMenuItem.Text = "Copy"
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Name = "cmsPasteItem"
        Me.PasteMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.PasteMenuItem.Text = "Paste"
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.DeleteMenuItem.Text = "Delete"
        '
        'Separator2
        '
        Me.Separator2.Name = "ToolStripSeparator2"
        Me.Separator2.Size = New System.Drawing.Size(189, 6)
        '
        'SelectAllMenuItem
        '
        Me.SelectAllMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.SelectAllMenuItem.Text = "SelectAll"
        '
        'TransformEditFrm
        '
        Me.AcceptButton = Me.CancelButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        MyBase.CancelButton = Me.SaveButton
        Me.ClientSize = New System.Drawing.Size(986, 652)
        Me.Controls.Add(Me.FormBackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransformEditFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Transform Values"
        Me.ContentPanel.ResumeLayout(False)
        Me.HeaderBorder.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.CurvedPanel.ResumeLayout(False)
        Me.CurvedPanel.PerformLayout()
        Me.ListBorder.ResumeLayout(False)
        Me.InnerPanel.ResumeLayout(False)
        Me.CurvedSidePanel.ResumeLayout(False)
        Me.CurvedSidePanel.PerformLayout()
        Me.PreviewBorder.ResumeLayout(False)
        Me.PreviewPanel.ResumeLayout(False)
        Me.LeftPanel.ResumeLayout(False)
        Me.RightPanel.ResumeLayout(False)
        Me.RightPanel.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.FormBackPanel.ResumeLayout(False)
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel2.ResumeLayout(False)
        Me.MainSplitter.ResumeLayout(False)
        Me.SplitBorder.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.ButtonPanel.ResumeLayout(False)
        Me.FormulaMenu.ResumeLayout(False)
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Controls.Add(Me.Panel1)
        '
        'Btn_Video
        '
        Me.Btn_Video.Name = "Btn_Video"
        Me.Controls.Add(Me.Btn_Video)
        '
        'ContextMenuStrip_Formula: the code's name of the formula box's menu
        '
        Me.ContextMenuStrip_Formula = Me.FormulaMenu
        '
        '
        Me.Controls.Add(Me.FormBackPanel)
        '
        '
        Me.Controls.Add(Me.ResetButton)
        '
        '
        Me.Controls.Add(Me.TitleLabel)
        '
        'cTextBox_Value: the code's name of the formula box
        '
        Me.cTextBox_Value = Me.DescriptionBox
        '
        'Label_ParameterNameTag
        '
        Me.Label_ParameterNameTag.Name = "Label_ParameterNameTag"
        Me.Controls.Add(Me.Label_ParameterNameTag)
        '
        'Label_ParameterName
        '
        Me.Label_ParameterName.Name = "Label_ParameterName"
        Me.Controls.Add(Me.Label_ParameterName)
        '
        'ListBox_Variables
        '
        Me.ListBox_Variables.Name = "ListBox_Variables"
        Me.Controls.Add(Me.ListBox_Variables)
        '
        'ComboBox_VariableType
        '
        Me.ComboBox_VariableType.Name = "ComboBox_VariableType"
        Me.Controls.Add(Me.ComboBox_VariableType)
        '
        'Button_AddVariable
        '
        Me.Button_AddVariable.Name = "Button_AddVariable"
        Me.Controls.Add(Me.Button_AddVariable)
        '
        'Button_InsertVariable
        '
        Me.Button_InsertVariable.Name = "Button_InsertVariable"
        Me.Controls.Add(Me.Button_InsertVariable)
        '
        'Button_FillTransform
        '
        Me.Button_FillTransform.Name = "Button_FillTransform"
        Me.Controls.Add(Me.Button_FillTransform)
        '
        'Button_ClearTransform
        '
        Me.Button_ClearTransform.Name = "Button_ClearTransform"
        Me.Controls.Add(Me.Button_ClearTransform)
        '
        'Button_InsertName
        '
        Me.Button_InsertName.Name = "Button_InsertName"
        Me.Controls.Add(Me.Button_InsertName)
        '
        'Button_AddNaN
        '
        Me.Button_AddNaN.Name = "Button_AddNaN"
        Me.Controls.Add(Me.Button_AddNaN)
        '
        'Button_CancelRestore
        '
        Me.Button_CancelRestore.Name = "Button_CancelRestore"
        Me.Controls.Add(Me.Button_CancelRestore)
        '
        'Button_AddInf
        '
        Me.Button_AddInf.Name = "Button_AddInf"
        Me.Controls.Add(Me.Button_AddInf)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents cTextBox_Value As System.Windows.Forms.RichTextBox
    Friend WithEvents Label_ParameterNameTag As RenlevoControls.LabelNC
    Friend WithEvents Label_ParameterName As RenlevoControls.LabelNC
    Friend WithEvents ListBox_Variables As RenlevoControls.ListBoxNC
    Friend WithEvents ComboBox_VariableType As RenlevoControls.ComboBoxNC
    Friend WithEvents Button_AddVariable As RenlevoControls.ButtonNC
    Friend WithEvents Button_InsertVariable As RenlevoControls.ButtonNC
    Friend WithEvents Button_FillTransform As RenlevoControls.ButtonNC
    Friend WithEvents Button_ClearTransform As RenlevoControls.ButtonNC
    Friend WithEvents SourceList As RenlevoControls.ListBoxNC
    Friend WithEvents Button_InsertName As RenlevoControls.ButtonNC
    Friend WithEvents Button_AddNaN As RenlevoControls.ButtonNC
    Friend WithEvents Button_CancelRestore As RenlevoControls.ButtonNC
    Friend WithEvents Button_AddInf As RenlevoControls.ButtonNC
    Friend WithEvents EnableCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriptionBox As System.Windows.Forms.RichTextBox
    Friend WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NameTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents VisibleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents RightPanel As RenlevoControls.PanelNC
    Friend WithEvents TargetList As RenlevoControls.ListBoxNC
    Friend WithEvents LeftPanel As RenlevoControls.PanelNC
    Friend WithEvents TransformComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents HighlightButton As RenlevoControls.ButtonOrange
    Friend WithEvents MoveUpButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents AddButton As RenlevoControls.ButtonNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents MoveDownButton As RenlevoControls.ButtonNC
    Friend WithEvents RemoveButton As RenlevoControls.ButtonNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents HeaderBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents TargetLabel As RenlevoControls.LabelNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents ListBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents InnerPanel As RenlevoControls.PanelNC
    Friend WithEvents CurvedSidePanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents PreviewBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents PreviewPanel As RenlevoControls.PanelNC
    Friend WithEvents PreviewBox As System.Windows.Forms.RichTextBox
    Friend WithEvents NameLabel As RenlevoControls.LabelNC
    Friend WithEvents SourceLabel As RenlevoControls.LabelNC
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents BottomPanel As RenlevoControls.PanelNC
    Friend WithEvents NotesBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
    Friend WithEvents VideoButton As RenlevoControls.ButtonOrange
    Friend WithEvents FormulaMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
End Class
End Namespace
