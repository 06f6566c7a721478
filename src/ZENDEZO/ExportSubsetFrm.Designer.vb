Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ExportSubsetFrm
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
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Panel_Columns = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.RB_SubsetColumns = New RenlevoControls.RadioButtonNC()
        Me.Label_ColTitle = New RenlevoControls.LabelNC()
        Me.TextBox_ExportColumns = New RenlevoControls.TextBoxWatermarkNC()
        Me.RB_AllColumns = New RenlevoControls.RadioButtonNC()
        Me.Btn_VarSel = New RenlevoControls.ButtonNC()
        Me.Panel_Rows = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Label_Filter = New RenlevoControls.LabelNC()
        Me.Label_RowTitle = New RenlevoControls.LabelNC()
        Me.TextBox_ExportRows = New RenlevoControls.TextBoxWatermarkNC()
        Me.RB_SubsetRows = New RenlevoControls.RadioButtonNC()
        Me.RB_SubsetRowsFilter = New RenlevoControls.RadioButtonNC()
        Me.RB_AllRows = New RenlevoControls.RadioButtonNC()
        Me.NavButtonsPanel = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelNC1.SuspendLayout()
        Me.Panel_Columns.SuspendLayout()
        Me.Panel_Rows.SuspendLayout()
        Me.NavButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.NavButtonsPanel)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(703, 528)
        Me.PanelFormBack1.TabIndex = 0
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNC1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(693, 478)
        Me.PanelBlueBorder1.TabIndex = 125
        '
        'PanelNC1
        '
        Me.PanelNC1.BackColor = System.Drawing.Color.White
        Me.PanelNC1.Controls.Add(Me.Panel_Columns)
        Me.PanelNC1.Controls.Add(Me.Panel_Rows)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC1.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC1.Size = New System.Drawing.Size(691, 476)
        Me.PanelNC1.TabIndex = 0
        '
        'Panel_Columns
        '
        Me.Panel_Columns.Controls.Add(Me.RB_SubsetColumns)
        Me.Panel_Columns.Controls.Add(Me.Label_ColTitle)
        Me.Panel_Columns.Controls.Add(Me.TextBox_ExportColumns)
        Me.Panel_Columns.Controls.Add(Me.RB_AllColumns)
        Me.Panel_Columns.Controls.Add(Me.Btn_VarSel)
        Me.Panel_Columns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Columns.LabelText = "Columns to Export"
        Me.Panel_Columns.Location = New System.Drawing.Point(10, 236)
        Me.Panel_Columns.Name = "Panel_Columns"
        Me.Panel_Columns.Size = New System.Drawing.Size(671, 230)
        Me.Panel_Columns.TabIndex = 2
        '
        'RB_SubsetColumns
        '
        Me.RB_SubsetColumns.AutoSize = True
        Me.RB_SubsetColumns.Location = New System.Drawing.Point(10, 55)
        Me.RB_SubsetColumns.Name = "RB_SubsetColumns"
        Me.RB_SubsetColumns.Size = New System.Drawing.Size(272, 20)
        Me.RB_SubsetColumns.TabIndex = 2
        Me.RB_SubsetColumns.Text = "Export Only the Selected Subset of Columns"
        Me.RB_SubsetColumns.UseVisualStyleBackColor = True
        '
        'Label_ColTitle
        '
        Me.Label_ColTitle.AutoSize = True
        Me.Label_ColTitle.Location = New System.Drawing.Point(29, 91)
        Me.Label_ColTitle.Name = "Label_ColTitle"
        Me.Label_ColTitle.Size = New System.Drawing.Size(117, 16)
        Me.Label_ColTitle.TabIndex = 26
        Me.Label_ColTitle.Text = "Columns to Export:"
        '
        'TextBox_ExportColumns
        '
        Me.TextBox_ExportColumns.Location = New System.Drawing.Point(32, 110)
        Me.TextBox_ExportColumns.Multiline = True
        Me.TextBox_ExportColumns.Name = "TextBox_ExportColumns"
        Me.TextBox_ExportColumns.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_ExportColumns.Size = New System.Drawing.Size(601, 94)
        Me.TextBox_ExportColumns.TabIndex = 3
        Me.TextBox_ExportColumns.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.TextBox_ExportColumns.WatermarkFont = Nothing
        Me.TextBox_ExportColumns.WatermarkText = "Enter a list of the Columns to Export."
        '
        'RB_AllColumns
        '
        Me.RB_AllColumns.AutoSize = True
        Me.RB_AllColumns.Location = New System.Drawing.Point(10, 29)
        Me.RB_AllColumns.Name = "RB_AllColumns"
        Me.RB_AllColumns.Size = New System.Drawing.Size(136, 20)
        Me.RB_AllColumns.TabIndex = 1
        Me.RB_AllColumns.Text = "Export All Columns"
        Me.RB_AllColumns.UseVisualStyleBackColor = True
        '
        'Btn_VarSel
        '
        Me.Btn_VarSel.Image = Global.Reporting.ImageResources.Variable_Selection_Button
        Me.Btn_VarSel.Location = New System.Drawing.Point(637, 109)
        Me.Btn_VarSel.Name = "Btn_VarSel"
        Me.Btn_VarSel.Size = New System.Drawing.Size(26, 26)
        Me.Btn_VarSel.TabIndex = 4
        Me.Btn_VarSel.UseVisualStyleBackColor = True
        '
        'Panel_Rows
        '
        Me.Panel_Rows.AutoSize = True
        Me.Panel_Rows.Controls.Add(Me.Label_Filter)
        Me.Panel_Rows.Controls.Add(Me.Label_RowTitle)
        Me.Panel_Rows.Controls.Add(Me.TextBox_ExportRows)
        Me.Panel_Rows.Controls.Add(Me.RB_SubsetRows)
        Me.Panel_Rows.Controls.Add(Me.RB_SubsetRowsFilter)
        Me.Panel_Rows.Controls.Add(Me.RB_AllRows)
        Me.Panel_Rows.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Rows.LabelText = "Rows to Export"
        Me.Panel_Rows.Location = New System.Drawing.Point(10, 10)
        Me.Panel_Rows.Name = "Panel_Rows"
        Me.Panel_Rows.Size = New System.Drawing.Size(671, 226)
        Me.Panel_Rows.TabIndex = 1
        '
        'Label_Filter
        '
        Me.Label_Filter.AutoSize = True
        Me.Label_Filter.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label_Filter.Location = New System.Drawing.Point(29, 185)
        Me.Label_Filter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 25)
        Me.Label_Filter.Name = "Label_Filter"
        Me.Label_Filter.Size = New System.Drawing.Size(102, 16)
        Me.Label_Filter.TabIndex = 30
        Me.Label_Filter.Text = "Enter a Filter:"
        '
        'Label_RowTitle
        '
        Me.Label_RowTitle.AutoSize = True
        Me.Label_RowTitle.Location = New System.Drawing.Point(29, 117)
        Me.Label_RowTitle.Name = "Label_RowTitle"
        Me.Label_RowTitle.Size = New System.Drawing.Size(99, 16)
        Me.Label_RowTitle.TabIndex = 29
        Me.Label_RowTitle.Text = "Rows to Export:"
        '
        'TextBox_ExportRows
        '
        Me.TextBox_ExportRows.Location = New System.Drawing.Point(32, 136)
        Me.TextBox_ExportRows.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        Me.TextBox_ExportRows.Name = "TextBox_ExportRows"
        Me.TextBox_ExportRows.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_ExportRows.Size = New System.Drawing.Size(601, 24)
        Me.TextBox_ExportRows.TabIndex = 4
        Me.TextBox_ExportRows.WatermarkColor = System.Drawing.SystemColors.ControlDark
        Me.TextBox_ExportRows.WatermarkFont = Nothing
        Me.TextBox_ExportRows.WatermarkText = "Enter a list of the Rows to Export."
        '
        'RB_SubsetRows
        '
        Me.RB_SubsetRows.AutoSize = True
        Me.RB_SubsetRows.Location = New System.Drawing.Point(10, 81)
        Me.RB_SubsetRows.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        Me.RB_SubsetRows.Name = "RB_SubsetRows"
        Me.RB_SubsetRows.Size = New System.Drawing.Size(254, 20)
        Me.RB_SubsetRows.TabIndex = 2
        Me.RB_SubsetRows.Text = "Export Only the Selected Subset of Rows"
        Me.RB_SubsetRows.UseVisualStyleBackColor = True
        '
        'RB_SubsetRowsFilter
        '
        Me.RB_SubsetRowsFilter.AutoSize = True
        Me.RB_SubsetRowsFilter.Location = New System.Drawing.Point(10, 55)
        Me.RB_SubsetRowsFilter.Margin = New System.Windows.Forms.Padding(3, 3, 3, 25)
        Me.RB_SubsetRowsFilter.Name = "RB_SubsetRowsFilter"
        Me.RB_SubsetRowsFilter.Size = New System.Drawing.Size(317, 20)
        Me.RB_SubsetRowsFilter.TabIndex = 3
        Me.RB_SubsetRowsFilter.Text = "Export Only the Selected Subset of Rows Using a Filter"
        Me.RB_SubsetRowsFilter.UseVisualStyleBackColor = True
        '
        'RB_AllRows
        '
        Me.RB_AllRows.AutoSize = True
        Me.RB_AllRows.Location = New System.Drawing.Point(10, 29)
        Me.RB_AllRows.Name = "RB_AllRows"
        Me.RB_AllRows.Size = New System.Drawing.Size(118, 20)
        Me.RB_AllRows.TabIndex = 1
        Me.RB_AllRows.Text = "Export All Rows"
        Me.RB_AllRows.UseVisualStyleBackColor = True
        '
        'NavButtonsPanel
        '
        Me.NavButtonsPanel.Controls.Add(Me.Btn_Cancel)
        Me.NavButtonsPanel.Controls.Add(Me.Btn_OK)
        Me.NavButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NavButtonsPanel.Location = New System.Drawing.Point(5, 483)
        Me.NavButtonsPanel.Name = "NavButtonsPanel"
        Me.NavButtonsPanel.Size = New System.Drawing.Size(693, 45)
        Me.NavButtonsPanel.TabIndex = 124
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(593, 5)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 121
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.Location = New System.Drawing.Point(488, 5)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 120
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'ExportSubsetFrm
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(703, 528)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportSubsetFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Export Data to CSV File"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelNC1.ResumeLayout(False)
        Me.PanelNC1.PerformLayout()
        Me.Panel_Columns.ResumeLayout(False)
        Me.Panel_Columns.PerformLayout()
        Me.Panel_Rows.ResumeLayout(False)
        Me.Panel_Rows.PerformLayout()
        Me.NavButtonsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents NavButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Private WithEvents Btn_VarSel As RenlevoControls.ButtonNC
    Private WithEvents TextBox_ExportColumns As RenlevoControls.TextBoxWatermarkNC
    Private WithEvents RB_SubsetColumns As RenlevoControls.RadioButtonNC
    Private WithEvents RB_AllColumns As RenlevoControls.RadioButtonNC
    Private WithEvents RB_SubsetRowsFilter As RenlevoControls.RadioButtonNC
    Private WithEvents RB_AllRows As RenlevoControls.RadioButtonNC
    Private WithEvents Label_ColTitle As RenlevoControls.LabelNC
    Private WithEvents Panel_Columns As RenlevoControls.PanelHeadingUnderlineTop
    Private WithEvents Panel_Rows As RenlevoControls.PanelHeadingUnderlineTop
    Private WithEvents Label_Filter As RenlevoControls.LabelNC
    Private WithEvents Label_RowTitle As RenlevoControls.LabelNC
    Private WithEvents TextBox_ExportRows As RenlevoControls.TextBoxWatermarkNC
    Private WithEvents RB_SubsetRows As RenlevoControls.RadioButtonNC
End Class
End Namespace
