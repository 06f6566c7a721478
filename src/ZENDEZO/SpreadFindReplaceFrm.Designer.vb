Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpreadFindReplaceFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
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
        Me.TabControl1 = New RenlevoControls.TabControlNC()
        Me.Tab_Find = New System.Windows.Forms.TabPage()
        Me.Panel_Main = New RenlevoControls.PanelNC()
        Me.ParmComboBox = New RenlevoControls.ComboBoxNC()
        Me.Label_Search = New RenlevoControls.LabelNC()
        Me.ChkBox_MatchCase = New RenlevoControls.CheckBoxNC()
        Me.ChkBox_MatchContents = New RenlevoControls.CheckBoxNC()
        Me.Label_Replace = New RenlevoControls.LabelNC()
        Me.ComboBox_Replace = New RenlevoControls.ComboBoxNC()
        Me.ComboBox_Find = New RenlevoControls.ComboBoxNC()
        Me.Label_Find = New RenlevoControls.LabelNC()
        Me.Tab_Replace = New System.Windows.Forms.TabPage()
        Me.Button_ReplaceAll = New RenlevoControls.ButtonNC()
        Me.Button_Replace = New RenlevoControls.ButtonNC()
        Me.Button_FindNext = New RenlevoControls.ButtonNC()
        Me.Button_Close = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNCSSfont1 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Button_ConditionalSearch = New RenlevoControls.ButtonNC()
        Me.TabControl1.SuspendLayout()
        Me.Tab_Find.SuspendLayout()
        Me.Panel_Main.SuspendLayout()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelNCSSfont1.SuspendLayout()
        Me.Panel_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_Find)
        Me.TabControl1.Controls.Add(Me.Tab_Replace)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(10, 10)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(572, 189)
        Me.TabControl1.TabIndex = 0
        '
        'Tab_Find
        '
        Me.Tab_Find.Controls.Add(Me.Panel_Main)
        Me.Tab_Find.Location = New System.Drawing.Point(4, 25)
        Me.Tab_Find.Name = "Tab_Find"
        Me.Tab_Find.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Find.Size = New System.Drawing.Size(564, 160)
        Me.Tab_Find.TabIndex = 0
        Me.Tab_Find.Text = "Find"
        Me.Tab_Find.UseVisualStyleBackColor = True
        '
        'Panel_Main
        '
        Me.Panel_Main.Controls.Add(Me.ParmComboBox)
        Me.Panel_Main.Controls.Add(Me.Label_Search)
        Me.Panel_Main.Controls.Add(Me.ChkBox_MatchCase)
        Me.Panel_Main.Controls.Add(Me.ChkBox_MatchContents)
        Me.Panel_Main.Controls.Add(Me.Label_Replace)
        Me.Panel_Main.Controls.Add(Me.ComboBox_Replace)
        Me.Panel_Main.Controls.Add(Me.ComboBox_Find)
        Me.Panel_Main.Controls.Add(Me.Label_Find)
        Me.Panel_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Main.Location = New System.Drawing.Point(3, 3)
        Me.Panel_Main.Name = "Panel_Main"
        Me.Panel_Main.Size = New System.Drawing.Size(558, 154)
        Me.Panel_Main.TabIndex = 24
        '
        'ParmComboBox
        '
        Me.ParmComboBox.FormattingEnabled = True
        Me.ParmComboBox.Items.AddRange(New Object() {"not implemented", "Include (All Words that have the Find String in them)", "MatchCase", "MatchContents"})
        Me.ParmComboBox.Location = New System.Drawing.Point(68, 91)
        Me.ParmComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ParmComboBox.Name = "ParmComboBox"
        Me.ParmComboBox.Size = New System.Drawing.Size(231, 24)
        Me.ParmComboBox.TabIndex = 10
        '
        'Label_Search
        '
        Me.Label_Search.AutoSize = True
        Me.Label_Search.BackColor = System.Drawing.Color.Transparent
        Me.Label_Search.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Search.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Search.Location = New System.Drawing.Point(2, 94)
        Me.Label_Search.Name = "Label_Search"
        Me.Label_Search.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Search.Size = New System.Drawing.Size(53, 16)
        Me.Label_Search.TabIndex = 9
        Me.Label_Search.Text = "Search"
        '
        'ChkBox_MatchCase
        '
        Me.ChkBox_MatchCase.AutoSize = True
        Me.ChkBox_MatchCase.BackColor = System.Drawing.Color.Transparent
        Me.ChkBox_MatchCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkBox_MatchCase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkBox_MatchCase.Location = New System.Drawing.Point(321, 91)
        Me.ChkBox_MatchCase.Name = "ChkBox_MatchCase"
        Me.ChkBox_MatchCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkBox_MatchCase.Size = New System.Drawing.Size(94, 20)
        Me.ChkBox_MatchCase.TabIndex = 11
        Me.ChkBox_MatchCase.Tag = "96972"
        Me.ChkBox_MatchCase.Text = "Match case"
        Me.ChkBox_MatchCase.UseVisualStyleBackColor = False
        '
        'ChkBox_MatchContents
        '
        Me.ChkBox_MatchContents.AutoSize = True
        Me.ChkBox_MatchContents.BackColor = System.Drawing.Color.Transparent
        Me.ChkBox_MatchContents.Checked = True
        Me.ChkBox_MatchContents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBox_MatchContents.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkBox_MatchContents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkBox_MatchContents.Location = New System.Drawing.Point(321, 115)
        Me.ChkBox_MatchContents.Name = "ChkBox_MatchContents"
        Me.ChkBox_MatchContents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkBox_MatchContents.Size = New System.Drawing.Size(176, 20)
        Me.ChkBox_MatchContents.TabIndex = 12
        Me.ChkBox_MatchContents.Tag = "96767"
        Me.ChkBox_MatchContents.Text = "Match entire cell contents"
        Me.ChkBox_MatchContents.UseVisualStyleBackColor = False
        '
        'Label_Replace
        '
        Me.Label_Replace.AutoSize = True
        Me.Label_Replace.BackColor = System.Drawing.Color.Transparent
        Me.Label_Replace.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Replace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Replace.Location = New System.Drawing.Point(2, 51)
        Me.Label_Replace.Name = "Label_Replace"
        Me.Label_Replace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Replace.Size = New System.Drawing.Size(86, 16)
        Me.Label_Replace.TabIndex = 3
        Me.Label_Replace.Text = "Replace with"
        '
        'ComboBox_Replace
        '
        Me.ComboBox_Replace.FormattingEnabled = True
        Me.ComboBox_Replace.Location = New System.Drawing.Point(99, 47)
        Me.ComboBox_Replace.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_Replace.Name = "ComboBox_Replace"
        Me.ComboBox_Replace.Size = New System.Drawing.Size(450, 24)
        Me.ComboBox_Replace.TabIndex = 4
        '
        'ComboBox_Find
        '
        Me.ComboBox_Find.FormattingEnabled = True
        Me.ComboBox_Find.Location = New System.Drawing.Point(99, 16)
        Me.ComboBox_Find.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_Find.Name = "ComboBox_Find"
        Me.ComboBox_Find.Size = New System.Drawing.Size(450, 24)
        Me.ComboBox_Find.TabIndex = 2
        '
        'Label_Find
        '
        Me.Label_Find.AutoSize = True
        Me.Label_Find.BackColor = System.Drawing.Color.Transparent
        Me.Label_Find.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Find.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Find.Location = New System.Drawing.Point(2, 20)
        Me.Label_Find.Name = "Label_Find"
        Me.Label_Find.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Find.Size = New System.Drawing.Size(69, 16)
        Me.Label_Find.TabIndex = 1
        Me.Label_Find.Text = "Find What"
        '
        'Tab_Replace
        '
        Me.Tab_Replace.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Tab_Replace.Location = New System.Drawing.Point(4, 25)
        Me.Tab_Replace.Name = "Tab_Replace"
        Me.Tab_Replace.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Replace.Size = New System.Drawing.Size(564, 160)
        Me.Tab_Replace.TabIndex = 1
        Me.Tab_Replace.Text = "Replace"
        Me.Tab_Replace.UseVisualStyleBackColor = True
        '
        'Button_ReplaceAll
        '
        Me.Button_ReplaceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_ReplaceAll.Location = New System.Drawing.Point(179, 5)
        Me.Button_ReplaceAll.Name = "Button_ReplaceAll"
        Me.Button_ReplaceAll.Size = New System.Drawing.Size(100, 35)
        Me.Button_ReplaceAll.TabIndex = 10
        Me.Button_ReplaceAll.Tag = "20638"
        Me.Button_ReplaceAll.Text = "Replace &All"
        Me.Button_ReplaceAll.UseVisualStyleBackColor = True
        '
        'Button_Replace
        '
        Me.Button_Replace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Replace.Location = New System.Drawing.Point(284, 5)
        Me.Button_Replace.Name = "Button_Replace"
        Me.Button_Replace.Size = New System.Drawing.Size(100, 35)
        Me.Button_Replace.TabIndex = 11
        Me.Button_Replace.Tag = "20632"
        Me.Button_Replace.Text = "Replace"
        Me.Button_Replace.UseVisualStyleBackColor = True
        '
        'Button_FindNext
        '
        Me.Button_FindNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_FindNext.Location = New System.Drawing.Point(389, 5)
        Me.Button_FindNext.Name = "Button_FindNext"
        Me.Button_FindNext.Size = New System.Drawing.Size(100, 35)
        Me.Button_FindNext.TabIndex = 12
        Me.Button_FindNext.Tag = "28406"
        Me.Button_FindNext.Text = "Find &Next"
        Me.Button_FindNext.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Close.Location = New System.Drawing.Point(494, 5)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(100, 35)
        Me.Button_Close.TabIndex = 13
        Me.Button_Close.Tag = "5922"
        Me.Button_Close.Text = "Close"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.Panel_Buttons)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(604, 261)
        Me.PanelFormBack1.TabIndex = 14
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNCSSfont1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(594, 211)
        Me.PanelBlueBorder1.TabIndex = 110
        '
        'PanelNCSSfont1
        '
        Me.PanelNCSSfont1.BackColor = System.Drawing.Color.White
        Me.PanelNCSSfont1.Controls.Add(Me.TabControl1)
        Me.PanelNCSSfont1.Location = New System.Drawing.Point(1, 1)
        Me.PanelNCSSfont1.Name = "PanelNCSSfont1"
        Me.PanelNCSSfont1.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNCSSfont1.Size = New System.Drawing.Size(592, 209)
        Me.PanelNCSSfont1.TabIndex = 109
        '
        'Panel_Buttons
        '
        Me.Panel_Buttons.Controls.Add(Me.Button_ConditionalSearch)
        Me.Panel_Buttons.Controls.Add(Me.Button_Close)
        Me.Panel_Buttons.Controls.Add(Me.Button_FindNext)
        Me.Panel_Buttons.Controls.Add(Me.Button_ReplaceAll)
        Me.Panel_Buttons.Controls.Add(Me.Button_Replace)
        Me.Panel_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Buttons.Location = New System.Drawing.Point(5, 216)
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Buttons.Size = New System.Drawing.Size(594, 45)
        Me.Panel_Buttons.TabIndex = 108
        '
        'Button_ConditionalSearch
        '
        Me.Button_ConditionalSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_ConditionalSearch.Location = New System.Drawing.Point(0, 5)
        Me.Button_ConditionalSearch.Name = "Button_ConditionalSearch"
        Me.Button_ConditionalSearch.Size = New System.Drawing.Size(138, 35)
        Me.Button_ConditionalSearch.TabIndex = 14
        Me.Button_ConditionalSearch.Tag = "28409"
        Me.Button_ConditionalSearch.Text = "Conditional Search"
        Me.Button_ConditionalSearch.UseVisualStyleBackColor = True
        '
        'SpreadFindReplaceFrm
        '
        Me.AcceptButton = Me.Button_FindNext
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Button_Close
        Me.ClientSize = New System.Drawing.Size(604, 261)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Font = New System.Drawing.Font("Tahoma", 7.8!)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(10000, 308)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(610, 308)
        Me.Name = "SpreadFindReplaceFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find and Replace"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_Find.ResumeLayout(False)
        Me.Panel_Main.ResumeLayout(False)
        Me.Panel_Main.PerformLayout()
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelNCSSfont1.ResumeLayout(False)
        Me.Panel_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Tab_Find As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Replace As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox_Replace As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox_Find As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelNCSSfont1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents ParmComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents TabControl1 As RenlevoControls.TabControlNC
    Friend WithEvents Button_ReplaceAll As RenlevoControls.ButtonNC
    Friend WithEvents Button_Replace As RenlevoControls.ButtonNC
    Friend WithEvents Button_FindNext As RenlevoControls.ButtonNC
    Friend WithEvents Button_Close As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Main As RenlevoControls.PanelNC
    Public WithEvents Label_Replace As RenlevoControls.LabelNC
    Public WithEvents Label_Find As RenlevoControls.LabelNC
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    Public WithEvents Label_Search As RenlevoControls.LabelNC
    Public WithEvents ChkBox_MatchCase As RenlevoControls.CheckBoxNC
    Public WithEvents ChkBox_MatchContents As RenlevoControls.CheckBoxNC
    Friend WithEvents Button_ConditionalSearch As RenlevoControls.ButtonNC
End Class
End Namespace
