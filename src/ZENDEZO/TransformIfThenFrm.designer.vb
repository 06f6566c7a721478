Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransformIfThenFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransformIfThenFrm))
        Me.MainPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.LeftPanel = New RenlevoControls.PanelBlueBorder()
        Me.ControlsBackPanel = New RenlevoControls.PanelNC()
        Me.SpreadHostPanel = New RenlevoControls.PanelNC()
        Me.SpreadBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.EditTransInfoButton = New RenlevoControls.ButtonOrange()
        Me.SpreadControl = New FarPoint.Win.Spread.FpSpread()
        Me.EditContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstMenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondMenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpreadSheet = New FarPoint.Win.Spread.SheetView()
        Me.SpreadsheetHeaderPanel = New RenlevoControls.PanelNC()
        Me.SpreadsheetLabel = New RenlevoControls.LabelNC()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.InsertValuesButton = New RenlevoControls.ButtonNC()
        Me.ClearButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.FlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.RecodeVarPanel = New RenlevoControls.PanelNC()
        Me.RecodeVarLabel = New RenlevoControls.LabelNC()
        Me.RecodeVarTextBox = New RenlevoControls.TextBoxNC()
        Me.RecodeVarButton = New RenlevoControls.ButtonNC()
        Me.ResultVarPanel = New RenlevoControls.PanelNC()
        Me.TransActiveCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ResultVarTextBox = New RenlevoControls.TextBoxNC()
        Me.RenameResultVarButton = New RenlevoControls.ButtonNC()
        Me.ResultVarLabel = New RenlevoControls.LabelNC()
        Me.TitlePanel = New RenlevoControls.PanelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.RightPanel = New RenlevoControls.PanelBlueBorder()
        Me.NotesPanel = New RenlevoControls.PanelNC()
        Me.NotesTextBox = New System.Windows.Forms.RichTextBox()
        Me.NavButtonsPanel = New RenlevoControls.PanelNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.HelpPanel = New RenlevoControls.PanelNC()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.MainPanel.SuspendLayout()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.LeftPanel.SuspendLayout()
        Me.ControlsBackPanel.SuspendLayout()
        Me.SpreadHostPanel.SuspendLayout()
        Me.SpreadBorderPanel.SuspendLayout()
        CType(Me.SpreadControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditContextMenu.SuspendLayout()
        CType(Me.SpreadSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SpreadsheetHeaderPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.RecodeVarPanel.SuspendLayout()
        Me.ResultVarPanel.SuspendLayout()
        Me.TitlePanel.SuspendLayout()
        Me.RightPanel.SuspendLayout()
        Me.NotesPanel.SuspendLayout()
        Me.NavButtonsPanel.SuspendLayout()
        Me.HelpPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.MainSplitContainer)
        Me.MainPanel.Controls.Add(Me.NavButtonsPanel)
        Me.MainPanel.Controls.Add(Me.HelpPanel)
        Me.MainPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainPanel.Name = "PanelFormBack1"
        Me.MainPanel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.MainPanel.Size = New System.Drawing.Size(911, 618)
        Me.MainPanel.TabIndex = 125
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.MainSplitContainer.Location = New System.Drawing.Point(5, 28)
        Me.MainSplitContainer.Name = "SplitContainer1"
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.Controls.Add(Me.LeftPanel)
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.RightPanel)
        Me.MainSplitContainer.Size = New System.Drawing.Size(901, 545)
        Me.MainSplitContainer.SplitterDistance = 642
        Me.MainSplitContainer.SplitterWidth = 5
        Me.MainSplitContainer.TabIndex = 1
        '
        'LeftPanel
        '
        Me.LeftPanel.Controls.Add(Me.ControlsBackPanel)
        Me.LeftPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftPanel.Name = "PanelBlueBorder1"
        Me.LeftPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.LeftPanel.Size = New System.Drawing.Size(642, 545)
        Me.LeftPanel.TabIndex = 0
        '
        'ControlsBackPanel
        '
        Me.ControlsBackPanel.BackColor = System.Drawing.Color.White
        Me.ControlsBackPanel.Controls.Add(Me.SpreadHostPanel)
        Me.ControlsBackPanel.Controls.Add(Me.SpreadsheetHeaderPanel)
        Me.ControlsBackPanel.Controls.Add(Me.BottomPanel)
        Me.ControlsBackPanel.Controls.Add(Me.FlowPanel)
        Me.ControlsBackPanel.Controls.Add(Me.RecodeVarPanel)
        Me.ControlsBackPanel.Controls.Add(Me.ResultVarPanel)
        Me.ControlsBackPanel.Controls.Add(Me.TitlePanel)
        Me.ControlsBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlsBackPanel.Location = New System.Drawing.Point(1, 1)
        Me.ControlsBackPanel.Name = "Panel_ControlsBack"
        Me.ControlsBackPanel.Size = New System.Drawing.Size(640, 543)
        Me.ControlsBackPanel.TabIndex = 3
        '
        'SpreadHostPanel
        '
        Me.SpreadHostPanel.Controls.Add(Me.SpreadBorderPanel)
        Me.SpreadHostPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadHostPanel.Location = New System.Drawing.Point(0, 141)
        Me.SpreadHostPanel.Name = "PanelNC3"
        Me.SpreadHostPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.SpreadHostPanel.Size = New System.Drawing.Size(640, 362)
        Me.SpreadHostPanel.TabIndex = 5
        '
        'SpreadBorderPanel
        '
        Me.SpreadBorderPanel.Controls.Add(Me.EditTransInfoButton)
        Me.SpreadBorderPanel.Controls.Add(Me.SpreadControl)
        Me.SpreadBorderPanel.Location = New System.Drawing.Point(10, 0)
        Me.SpreadBorderPanel.Name = "PanelBlueBorder2"
        Me.SpreadBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.SpreadBorderPanel.Size = New System.Drawing.Size(620, 362)
        Me.SpreadBorderPanel.TabIndex = 2
        '
        'EditTransInfoButton
        '
        Me.EditTransInfoButton.BackColor = System.Drawing.Color.White
        Me.EditTransInfoButton.BackgroundImage = CType(resources.GetObject("Btn_RenameResultVar.BackgroundImage"), System.Drawing.Image)
        Me.EditTransInfoButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EditTransInfoButton.FlatAppearance.BorderSize = 0
        Me.EditTransInfoButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.EditTransInfoButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.EditTransInfoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EditTransInfoButton.Location = New System.Drawing.Point(76, 22)
        Me.EditTransInfoButton.Name = "Btn_EditTransInfo"
        Me.EditTransInfoButton.NormalBackgroundState = RenlevoControls.ButtonNormalState.None
        Me.EditTransInfoButton.Size = New System.Drawing.Size(17, 17)
        Me.EditTransInfoButton.TabIndex = 167
        Me.EditTransInfoButton.TabStop = False
        Me.EditTransInfoButton.UseVisualStyleBackColor = False
        '
        'SpreadControl
        '
        Me.SpreadControl.AccessibleDescription = ""
        Me.SpreadControl.AllowUserZoom = False
        Me.SpreadControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpreadControl.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.SpreadControl.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SpreadControl.ContextMenuStrip = Me.EditContextMenu
        Me.SpreadControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadControl.Location = New System.Drawing.Point(1, 1)
        Me.SpreadControl.Name = "FpSpread1"
        Me.SpreadControl.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.SpreadControl.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SpreadSheet})
        Me.SpreadControl.Size = New System.Drawing.Size(618, 360)
        Me.SpreadControl.TabIndex = 2
        '
        'EditContextMenu
        '
        Me.EditContextMenu.Font = New System.Drawing.Font("Segoe UI", 7.6!)
        Me.EditContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoMenuItem, Me.RedoMenuItem, Me.FirstMenuSeparator, Me.CutMenuItem, Me.CopyMenuItem, Me.PasteMenuItem, Me.SecondMenuSeparator, Me.DeleteMenuItem})
        Me.EditContextMenu.Name = "Context_Edit"
        Me.EditContextMenu.ShowImageMargin = False
        Me.EditContextMenu.Size = New System.Drawing.Size(127, 148)
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Name = "Menu_Undo"
        Me.UndoMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.UndoMenuItem.Text = "Undo"
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Name = "Menu_Redo"
        Me.RedoMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.RedoMenuItem.Text = "Redo"
        '
        'FirstMenuSeparator
        '
        Me.FirstMenuSeparator.Name = "Context_Menu_Separator1"
        Me.FirstMenuSeparator.Size = New System.Drawing.Size(123, 6)
        '
        'CutMenuItem
        '
        Me.CutMenuItem.Name = "Menu_Cut"
        Me.CutMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.CutMenuItem.Text = "Cut"
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "Menu_Copy"
        Me.CopyMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.CopyMenuItem.Text = "Copy"
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Name = "Menu_Paste"
        Me.PasteMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.PasteMenuItem.Text = "Paste"
        '
        'SecondMenuSeparator
        '
        Me.SecondMenuSeparator.Name = "Context_Menu_Separator2"
        Me.SecondMenuSeparator.Size = New System.Drawing.Size(123, 6)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "Menu_Delete"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.DeleteMenuItem.Text = "Delete"
        '
        'SpreadSheet
        '
        Me.SpreadSheet.Reset()
        Me.SpreadSheet.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.SpreadSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.SpreadSheet.ColumnCount = 2
        Me.SpreadSheet.ColumnFooter.Columns.Default.Resizable = True
        Me.SpreadSheet.ColumnHeader.Columns.Default.Resizable = True
        Me.SpreadSheet.Columns.Default.Resizable = True
        Me.SpreadSheet.GrayAreaBackColor = System.Drawing.Color.Gainsboro
        Me.SpreadSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'SpreadsheetHeaderPanel
        '
        Me.SpreadsheetHeaderPanel.AutoSize = True
        Me.SpreadsheetHeaderPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SpreadsheetHeaderPanel.Controls.Add(Me.SpreadsheetLabel)
        Me.SpreadsheetHeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SpreadsheetHeaderPanel.Location = New System.Drawing.Point(0, 109)
        Me.SpreadsheetHeaderPanel.Name = "PanelNC1"
        Me.SpreadsheetHeaderPanel.Size = New System.Drawing.Size(640, 32)
        Me.SpreadsheetHeaderPanel.TabIndex = 4
        '
        'SpreadsheetLabel
        '
        Me.SpreadsheetLabel.AutoSize = True
        Me.SpreadsheetLabel.Location = New System.Drawing.Point(7, 13)
        Me.SpreadsheetLabel.Margin = New System.Windows.Forms.Padding(0, 10, 0, 3)
        Me.SpreadsheetLabel.MinimumSize = New System.Drawing.Size(100, 0)
        Me.SpreadsheetLabel.Name = "Label_Spreadsheet"
        Me.SpreadsheetLabel.Size = New System.Drawing.Size(403, 16)
        Me.SpreadsheetLabel.TabIndex = 164
        Me.SpreadsheetLabel.Text = "Output Analyses"
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.InsertValuesButton)
        Me.BottomPanel.Controls.Add(Me.ClearButton)
        Me.BottomPanel.Controls.Add(Me.ResetButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 503)
        Me.BottomPanel.Name = "Panel_Bottom"
        Me.BottomPanel.Size = New System.Drawing.Size(640, 40)
        Me.BottomPanel.TabIndex = 6
        '
        'InsertValuesButton
        '
        Me.InsertValuesButton.Location = New System.Drawing.Point(9, 3)
        Me.InsertValuesButton.Margin = New System.Windows.Forms.Padding(5)
        Me.InsertValuesButton.Name = "Btn_InsertValues"
        Me.InsertValuesButton.Size = New System.Drawing.Size(334, 26)
        Me.InsertValuesButton.TabIndex = 1
        Me.InsertValuesButton.Tag = "When this button is pressed, the computer will fill in all the values of the vari" &
    "able."
        Me.InsertValuesButton.Text = "Values"
        Me.InsertValuesButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.Location = New System.Drawing.Point(560, 3)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.ClearButton.Name = "Btn_Clear"
        Me.ClearButton.Size = New System.Drawing.Size(71, 26)
        Me.ClearButton.TabIndex = 3
        Me.ClearButton.Tag = "When this button is pressed, all of the results will be erased."
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.Location = New System.Drawing.Point(488, 3)
        Me.ResetButton.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.ResetButton.Name = "Btn_Reset"
        Me.ResetButton.Size = New System.Drawing.Size(71, 26)
        Me.ResetButton.TabIndex = 2
        Me.ResetButton.Tag = "When this button is pressed, the spreadsheet will return to its last saved conditi" &
    "on."
        Me.ResetButton.Text = "Reset Spreadsheet to Last Saved Condition"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'FlowPanel
        '
        Me.FlowPanel.AutoSize = True
        Me.FlowPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowPanel.Location = New System.Drawing.Point(0, 109)
        Me.FlowPanel.Name = "FlowLayoutPanel3"
        Me.FlowPanel.Size = New System.Drawing.Size(640, 0)
        Me.FlowPanel.TabIndex = 175
        '
        'RecodeVarPanel
        '
        Me.RecodeVarPanel.AutoSize = True
        Me.RecodeVarPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RecodeVarPanel.Controls.Add(Me.RecodeVarLabel)
        Me.RecodeVarPanel.Controls.Add(Me.RecodeVarTextBox)
        Me.RecodeVarPanel.Controls.Add(Me.RecodeVarButton)
        Me.RecodeVarPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RecodeVarPanel.Location = New System.Drawing.Point(0, 81)
        Me.RecodeVarPanel.Name = "Panel_RecodeVar"
        Me.RecodeVarPanel.Size = New System.Drawing.Size(640, 28)
        Me.RecodeVarPanel.TabIndex = 3
        '
        'RecodeVarLabel
        '
        Me.RecodeVarLabel.AutoSize = True
        Me.RecodeVarLabel.Location = New System.Drawing.Point(8, 4)
        Me.RecodeVarLabel.Name = "LabelNC2"
        Me.RecodeVarLabel.Size = New System.Drawing.Size(117, 16)
        Me.RecodeVarLabel.TabIndex = 0
        Me.RecodeVarLabel.Text = "Transform Values in This Variable"
        '
        'RecodeVarTextBox
        '
        Me.RecodeVarTextBox.Location = New System.Drawing.Point(137, 1)
        Me.RecodeVarTextBox.Name = "TB_RecodeVar"
        Me.RecodeVarTextBox.Size = New System.Drawing.Size(222, 24)
        Me.RecodeVarTextBox.TabIndex = 1
        Me.RecodeVarTextBox.Tag = "blah blah blah"
        '
        'RecodeVarButton
        '
        Me.RecodeVarButton.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.RecodeVarButton.Location = New System.Drawing.Point(361, 0)
        Me.RecodeVarButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RecodeVarButton.Name = "Btn_RecodeVar"
        Me.RecodeVarButton.Size = New System.Drawing.Size(26, 26)
        Me.RecodeVarButton.TabIndex = 2
        Me.RecodeVarButton.Tag = "Select a column (variable) from the spreadsheet which will be used as recode vari" &
    "able."
        Me.RecodeVarButton.UseVisualStyleBackColor = True
        '
        'ResultVarPanel
        '
        Me.ResultVarPanel.AutoSize = True
        Me.ResultVarPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ResultVarPanel.Controls.Add(Me.TransActiveCheckBox)
        Me.ResultVarPanel.Controls.Add(Me.ResultVarTextBox)
        Me.ResultVarPanel.Controls.Add(Me.RenameResultVarButton)
        Me.ResultVarPanel.Controls.Add(Me.ResultVarLabel)
        Me.ResultVarPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ResultVarPanel.Location = New System.Drawing.Point(0, 46)
        Me.ResultVarPanel.Name = "Panel_ResultVar"
        Me.ResultVarPanel.Size = New System.Drawing.Size(640, 35)
        Me.ResultVarPanel.TabIndex = 2
        '
        'TransActiveCheckBox
        '
        Me.TransActiveCheckBox.AutoSize = True
        Me.TransActiveCheckBox.Location = New System.Drawing.Point(426, 3)
        Me.TransActiveCheckBox.Name = "CheckBox_TransActive"
        Me.TransActiveCheckBox.Size = New System.Drawing.Size(181, 20)
        Me.TransActiveCheckBox.TabIndex = 169
        Me.TransActiveCheckBox.Tag = "Check this button to make the results column active.  If it is active, it will be" &
    " recalculated when the main variable changes."
        Me.TransActiveCheckBox.Text = "Make results column active?"
        Me.TransActiveCheckBox.UseVisualStyleBackColor = True
        '
        'ResultVarTextBox
        '
        Me.ResultVarTextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResultVarTextBox.Location = New System.Drawing.Point(112, 1)
        Me.ResultVarTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.ResultVarTextBox.Name = "TB_ResultVar"
        Me.ResultVarTextBox.ReadOnly = True
        Me.ResultVarTextBox.Size = New System.Drawing.Size(222, 24)
        Me.ResultVarTextBox.TabIndex = 167
        Me.ResultVarTextBox.TabStop = False
        Me.ResultVarTextBox.Tag = ""
        '
        'RenameResultVarButton
        '
        Me.RenameResultVarButton.Location = New System.Drawing.Point(336, 0)
        Me.RenameResultVarButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RenameResultVarButton.Name = "Btn_RenameResultVar"
        Me.RenameResultVarButton.Size = New System.Drawing.Size(81, 26)
        Me.RenameResultVarButton.TabIndex = 166
        Me.RenameResultVarButton.Tag = "Click this button to change the way the data is transformed."
        Me.RenameResultVarButton.Text = "Edit"
        Me.RenameResultVarButton.UseVisualStyleBackColor = True
        '
        'ResultVarLabel
        '
        Me.ResultVarLabel.AutoSize = True
        Me.ResultVarLabel.Location = New System.Drawing.Point(7, 4)
        Me.ResultVarLabel.Name = "LabelNC1"
        Me.ResultVarLabel.Size = New System.Drawing.Size(95, 16)
        Me.ResultVarLabel.TabIndex = 0
        Me.ResultVarLabel.Text = "Result Variable Name:"
        '
        'TitlePanel
        '
        Me.TitlePanel.AutoSize = True
        Me.TitlePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TitlePanel.Controls.Add(Me.TitleLabel)
        Me.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitlePanel.Location = New System.Drawing.Point(0, 0)
        Me.TitlePanel.Name = "PanelNC2"
        Me.TitlePanel.Size = New System.Drawing.Size(640, 46)
        Me.TitlePanel.TabIndex = 1
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.ForeColor = System.Drawing.Color.DarkBlue
        Me.TitleLabel.Location = New System.Drawing.Point(6, 10)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.TitleLabel.MinimumSize = New System.Drawing.Size(210, 0)
        Me.TitleLabel.Name = "Label_Title"
        Me.TitleLabel.Size = New System.Drawing.Size(245, 21)
        Me.TitleLabel.TabIndex = 152
        Me.TitleLabel.Text = "Specify rows in ascending order and table format double. End with ""Otherwise"" fol" & _
    "lowed by any value."
        '
        'RightPanel
        '
        Me.RightPanel.Controls.Add(Me.NotesPanel)
        Me.RightPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightPanel.Name = "PanelBlueBorder3"
        Me.RightPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.RightPanel.Size = New System.Drawing.Size(254, 545)
        Me.RightPanel.TabIndex = 4
        '
        'NotesPanel
        '
        Me.NotesPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.NotesPanel.Controls.Add(Me.NotesTextBox)
        Me.NotesPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesPanel.Location = New System.Drawing.Point(1, 1)
        Me.NotesPanel.Name = "PanelNC17"
        Me.NotesPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.NotesPanel.Size = New System.Drawing.Size(252, 543)
        Me.NotesPanel.TabIndex = 4
        '
        'NotesTextBox
        '
        Me.NotesTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.NotesTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NotesTextBox.DetectUrls = False
        Me.NotesTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesTextBox.Location = New System.Drawing.Point(5, 5)
        Me.NotesTextBox.Name = "RichTextBox_Notes"
        Me.NotesTextBox.ReadOnly = True
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(242, 533)
        Me.NotesTextBox.TabIndex = 0
        Me.NotesTextBox.TabStop = False
        Me.NotesTextBox.Text = ""
        '
        'NavButtonsPanel
        '
        Me.NavButtonsPanel.Controls.Add(Me.CancelButton)
        Me.NavButtonsPanel.Controls.Add(Me.OkButton)
        Me.NavButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NavButtonsPanel.Location = New System.Drawing.Point(5, 573)
        Me.NavButtonsPanel.Name = "PanelNC2_2"
        Me.NavButtonsPanel.Size = New System.Drawing.Size(901, 45)
        Me.NavButtonsPanel.TabIndex = 3
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(801, 5)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "Btn_Cancel"
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(696, 5)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(5)
        Me.OkButton.Name = "Btn_OK"
        Me.OkButton.Size = New System.Drawing.Size(100, 35)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'HelpPanel
        '
        Me.HelpPanel.Controls.Add(Me.HelpButton)
        Me.HelpPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpPanel.Location = New System.Drawing.Point(5, 0)
        Me.HelpPanel.Name = "Panel_Help"
        Me.HelpPanel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.HelpPanel.Size = New System.Drawing.Size(901, 28)
        Me.HelpPanel.TabIndex = 2
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.BackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HelpButton.FlatAppearance.BorderSize = 0
        Me.HelpButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpButton.Image = Global.Reporting.ImageResources.Help_Small
        Me.HelpButton.Location = New System.Drawing.Point(872, 1)
        Me.HelpButton.Name = "Btn_Help"
        Me.HelpButton.Size = New System.Drawing.Size(26, 26)
        Me.HelpButton.TabIndex = 2
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'TransformIfThenFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(911, 618)
        Me.Controls.Add(Me.MainPanel)
        Me.MinimizeBox = False
        Me.Name = "TransformIfThenFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "RENLEVO Statistical Software - If_Then Transformation"
        Me.MainPanel.ResumeLayout(False)
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.ResumeLayout(False)
        Me.LeftPanel.ResumeLayout(False)
        Me.ControlsBackPanel.ResumeLayout(False)
        Me.ControlsBackPanel.PerformLayout()
        Me.SpreadHostPanel.ResumeLayout(False)
        Me.SpreadBorderPanel.ResumeLayout(False)
        CType(Me.SpreadControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditContextMenu.ResumeLayout(False)
        CType(Me.SpreadSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SpreadsheetHeaderPanel.ResumeLayout(False)
        Me.SpreadsheetHeaderPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.RecodeVarPanel.ResumeLayout(False)
        Me.RecodeVarPanel.PerformLayout()
        Me.ResultVarPanel.ResumeLayout(False)
        Me.ResultVarPanel.PerformLayout()
        Me.TitlePanel.ResumeLayout(False)
        Me.TitlePanel.PerformLayout()
        Me.RightPanel.ResumeLayout(False)
        Me.NotesPanel.ResumeLayout(False)
        Me.NavButtonsPanel.ResumeLayout(False)
        Me.HelpPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainPanel As RenlevoControls.PanelFormBack
    Friend WithEvents NavButtonsPanel As RenlevoControls.PanelNC
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents LeftPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents SpreadBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents SpreadControl As FarPoint.Win.Spread.FpSpread
    Friend WithEvents SpreadSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents EditContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertValuesButton As RenlevoControls.ButtonNC
    Friend WithEvents ControlsBackPanel As RenlevoControls.PanelNC
    Friend WithEvents SpreadHostPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents RenameResultVarButton As RenlevoControls.ButtonNC
    Friend WithEvents HelpPanel As RenlevoControls.PanelNC
    Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents EditTransInfoButton As RenlevoControls.ButtonOrange
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ClearButton As RenlevoControls.ButtonNC
    Friend WithEvents RightPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents NotesPanel As RenlevoControls.PanelNC
    Friend WithEvents NotesTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SpreadsheetLabel As RenlevoControls.LabelNC
    Friend WithEvents BottomPanel As RenlevoControls.PanelNC
    Friend WithEvents RecodeVarLabel As RenlevoControls.LabelNC
    Friend WithEvents ResultVarPanel As RenlevoControls.PanelNC
    Friend WithEvents RecodeVarTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents RecodeVarButton As RenlevoControls.ButtonNC
    Friend WithEvents FlowPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TitlePanel As RenlevoControls.PanelNC
    Friend WithEvents ResultVarLabel As RenlevoControls.LabelNC
    Friend WithEvents ResultVarTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents RecodeVarPanel As RenlevoControls.PanelNC
    Friend WithEvents SpreadsheetHeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents TransActiveCheckBox As RenlevoControls.CheckBoxNC
End Class
End Namespace
