Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DescStatOptionsFrm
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
        Me.PanelBlueBorder_ListBox = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.Spin_NumListItems = New RenlevoControls.SpinBoxNC()
        Me.DropDown_Numeric_Decimals = New RenlevoControls.ComboBoxNC()
        Me.Label_NumListItems = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.Panel_Outliers = New RenlevoControls.PanelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.ComboBox_OutlierCount = New RenlevoControls.ComboBoxNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.ComboBox_OutlierPercent = New RenlevoControls.ComboBoxNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.Btn_Reset = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.Btn_Move_Down = New RenlevoControls.ButtonNC()
        Me.CheckedListBox_Items = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Move_Up = New RenlevoControls.ButtonNC()
        Me.Btn_Check_All = New RenlevoControls.ButtonNC()
        Me.Btn_Uncheck_All = New RenlevoControls.ButtonNC()
        Me.Panel_Title = New RenlevoControls.PanelNC()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Label_Title = New RenlevoControls.LabelNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.ToolTipNC1 = New RenlevoControls.ToolTipNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder_ListBox.SuspendLayout()
        Me.PanelNC4.SuspendLayout()
        Me.PanelNC6.SuspendLayout()
        CType(Me.Spin_NumListItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNC2.SuspendLayout()
        Me.Panel_Outliers.SuspendLayout()
        Me.Panel_Title.SuspendLayout()
        Me.PanelNC1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder_ListBox)
        Me.PanelFormBack1.Controls.Add(Me.PanelNC1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(721, 692)
        Me.PanelFormBack1.TabIndex = 19
        '
        'PanelBlueBorder_ListBox
        '
        Me.PanelBlueBorder_ListBox.Controls.Add(Me.PanelNC4)
        Me.PanelBlueBorder_ListBox.Controls.Add(Me.Panel_Title)
        Me.PanelBlueBorder_ListBox.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder_ListBox.Name = "PanelBlueBorder_ListBox"
        Me.PanelBlueBorder_ListBox.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder_ListBox.Size = New System.Drawing.Size(711, 642)
        Me.PanelBlueBorder_ListBox.TabIndex = 1
        '
        'PanelNC4
        '
        Me.PanelNC4.BackColor = System.Drawing.Color.White
        Me.PanelNC4.Controls.Add(Me.PanelNC6)
        Me.PanelNC4.Controls.Add(Me.PanelNC2)
        Me.PanelNC4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC4.Location = New System.Drawing.Point(1, 47)
        Me.PanelNC4.Name = "PanelNC4"
        Me.PanelNC4.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.PanelNC4.Size = New System.Drawing.Size(709, 594)
        Me.PanelNC4.TabIndex = 0
        '
        'PanelNC6
        '
        Me.PanelNC6.AutoSize = True
        Me.PanelNC6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNC6.Controls.Add(Me.HeadingUnderline4)
        Me.PanelNC6.Controls.Add(Me.Spin_NumListItems)
        Me.PanelNC6.Controls.Add(Me.DropDown_Numeric_Decimals)
        Me.PanelNC6.Controls.Add(Me.Label_NumListItems)
        Me.PanelNC6.Controls.Add(Me.LabelNC6)
        Me.PanelNC6.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNC6.Location = New System.Drawing.Point(10, 494)
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC6.Size = New System.Drawing.Size(689, 83)
        Me.PanelNC6.TabIndex = 5
        '
        'HeadingUnderline4
        '
        Me.HeadingUnderline4.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline4.LabelText = "Output Options"
        Me.HeadingUnderline4.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.HeadingUnderline4.Size = New System.Drawing.Size(689, 21)
        Me.HeadingUnderline4.TabIndex = 2352
        '
        'Spin_NumListItems
        '
        Me.Spin_NumListItems.Location = New System.Drawing.Point(278, 56)
        Me.Spin_NumListItems.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Spin_NumListItems.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Spin_NumListItems.Name = "Spin_NumListItems"
        Me.Spin_NumListItems.Size = New System.Drawing.Size(70, 24)
        Me.Spin_NumListItems.TabIndex = 2
        Me.Spin_NumListItems.Tag = ""
        Me.ToolTipNC1.SetToolTip(Me.Spin_NumListItems, "Specify the maximum number of items (columns) to display in the output table.")
        Me.Spin_NumListItems.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'DropDown_Numeric_Decimals
        '
        Me.DropDown_Numeric_Decimals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DropDown_Numeric_Decimals.FormattingEnabled = True
        Me.DropDown_Numeric_Decimals.Location = New System.Drawing.Point(278, 26)
        Me.DropDown_Numeric_Decimals.Name = "DropDown_Numeric_Decimals"
        Me.DropDown_Numeric_Decimals.Size = New System.Drawing.Size(70, 24)
        Me.DropDown_Numeric_Decimals.TabIndex = 1
        Me.DropDown_Numeric_Decimals.Tag = "0 1 2 3 4 5 6 7 8 9 10 11 12"
        Me.ToolTipNC1.SetToolTip(Me.DropDown_Numeric_Decimals, "Specify the number of digits after the decimal place for displaying numbers.")
        '
        'Label_NumListItems
        '
        Me.Label_NumListItems.AutoSize = True
        Me.Label_NumListItems.Location = New System.Drawing.Point(-3, 58)
        Me.Label_NumListItems.Name = "Label_NumListItems"
        Me.Label_NumListItems.Size = New System.Drawing.Size(275, 16)
        Me.Label_NumListItems.TabIndex = 2350
        Me.Label_NumListItems.Text = "Maximum Number of Items (columns) in Table:"
        '
        'LabelNC6
        '
        Me.LabelNC6.AutoSize = True
        Me.LabelNC6.Location = New System.Drawing.Point(-3, 29)
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC6.Size = New System.Drawing.Size(245, 16)
        Me.LabelNC6.TabIndex = 1281
        Me.LabelNC6.Text = "Numeric Decimals:                                                  "
        '
        'PanelNC2
        '
        Me.PanelNC2.AutoSize = True
        Me.PanelNC2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNC2.Controls.Add(Me.Panel_Outliers)
        Me.PanelNC2.Controls.Add(Me.Btn_Reset)
        Me.PanelNC2.Controls.Add(Me.HeadingUnderline2)
        Me.PanelNC2.Controls.Add(Me.Label191)
        Me.PanelNC2.Controls.Add(Me.Btn_Move_Down)
        Me.PanelNC2.Controls.Add(Me.CheckedListBox_Items)
        Me.PanelNC2.Controls.Add(Me.Btn_Move_Up)
        Me.PanelNC2.Controls.Add(Me.Btn_Check_All)
        Me.PanelNC2.Controls.Add(Me.Btn_Uncheck_All)
        Me.PanelNC2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNC2.Location = New System.Drawing.Point(10, 0)
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC2.Size = New System.Drawing.Size(689, 494)
        Me.PanelNC2.TabIndex = 3
        '
        'Panel_Outliers
        '
        Me.Panel_Outliers.AutoSize = True
        Me.Panel_Outliers.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Outliers.Controls.Add(Me.LabelNC3)
        Me.Panel_Outliers.Controls.Add(Me.ComboBox_OutlierCount)
        Me.Panel_Outliers.Controls.Add(Me.LabelNC7)
        Me.Panel_Outliers.Controls.Add(Me.LabelNC2)
        Me.Panel_Outliers.Controls.Add(Me.ComboBox_OutlierPercent)
        Me.Panel_Outliers.Controls.Add(Me.LabelNC1)
        Me.Panel_Outliers.Location = New System.Drawing.Point(0, 460)
        Me.Panel_Outliers.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel_Outliers.Name = "Panel_Outliers"
        Me.Panel_Outliers.Size = New System.Drawing.Size(663, 34)
        Me.Panel_Outliers.TabIndex = 2353
        Me.Panel_Outliers.Visible = False
        '
        'LabelNC3
        '
        Me.LabelNC3.AutoSize = True
        Me.LabelNC3.Location = New System.Drawing.Point(333, 3)
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC3.Size = New System.Drawing.Size(101, 16)
        Me.LabelNC3.TabIndex = 2360
        Me.LabelNC3.Text = ""
        '
        'ComboBox_OutlierCount
        '
        Me.ComboBox_OutlierCount.FormattingEnabled = True
        Me.ComboBox_OutlierCount.Location = New System.Drawing.Point(590, 0)
        Me.ComboBox_OutlierCount.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.ComboBox_OutlierCount.Name = "ComboBox_OutlierCount"
        Me.ComboBox_OutlierCount.Size = New System.Drawing.Size(70, 24)
        Me.ComboBox_OutlierCount.TabIndex = 2
        Me.ComboBox_OutlierCount.Tag = ""
        Me.ToolTipNC1.SetToolTip(Me.ComboBox_OutlierCount, "")
        '
        'LabelNC7
        '
        Me.LabelNC7.AutoSize = True
        Me.LabelNC7.Location = New System.Drawing.Point(538, 3)
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC7.Size = New System.Drawing.Size(46, 16)
        Me.LabelNC7.TabIndex = 2358
        Me.LabelNC7.Text = ""
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Location = New System.Drawing.Point(513, 3)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(20, 16)
        Me.LabelNC2.TabIndex = 2356
        Me.LabelNC2.Text = ""
        '
        'ComboBox_OutlierPercent
        '
        Me.ComboBox_OutlierPercent.FormattingEnabled = True
        Me.ComboBox_OutlierPercent.Location = New System.Drawing.Point(440, 0)
        Me.ComboBox_OutlierPercent.Name = "ComboBox_OutlierPercent"
        Me.ComboBox_OutlierPercent.Size = New System.Drawing.Size(70, 24)
        Me.ComboBox_OutlierPercent.TabIndex = 1
        Me.ComboBox_OutlierPercent.Tag = ""
        Me.ToolTipNC1.SetToolTip(Me.ComboBox_OutlierPercent, "")
        '
        'LabelNC1
        '
        Me.LabelNC1.AutoSize = True
        Me.LabelNC1.Location = New System.Drawing.Point(-3, 3)
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC1.Size = New System.Drawing.Size(314, 16)
        Me.LabelNC1.TabIndex = 2353
        Me.LabelNC1.Text = "Report Items To Display"
        '
        'Btn_Reset
        '
        Me.Btn_Reset.Location = New System.Drawing.Point(596, 22)
        Me.Btn_Reset.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Btn_Reset.Name = "Btn_Reset"
        Me.Btn_Reset.Size = New System.Drawing.Size(65, 29)
        Me.Btn_Reset.TabIndex = 7
        Me.Btn_Reset.Tag = "169"
        Me.Btn_Reset.Text = ""
        Me.ToolTipNC1.SetToolTip(Me.Btn_Reset, "")
        Me.Btn_Reset.UseVisualStyleBackColor = True
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline2.LabelText = "Items to Display in Output"
        Me.HeadingUnderline2.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline2.Size = New System.Drawing.Size(689, 21)
        Me.HeadingUnderline2.TabIndex = 2352
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(-3, 34)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(162, 16)
        Me.Label191.TabIndex = 1281
        Me.Label191.Text = ""
        '
        'Btn_Move_Down
        '
        Me.Btn_Move_Down.Image = Global.Reporting.ImageResources.Variable_Down
        Me.Btn_Move_Down.Location = New System.Drawing.Point(662, 254)
        Me.Btn_Move_Down.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Btn_Move_Down.Name = "Btn_Move_Down"
        Me.Btn_Move_Down.Size = New System.Drawing.Size(27, 26)
        Me.Btn_Move_Down.TabIndex = 11
        Me.Btn_Move_Down.Tag = "95152"
        Me.ToolTipNC1.SetToolTip(Me.Btn_Move_Down, "Move Item down one place in the list")
        Me.Btn_Move_Down.UseVisualStyleBackColor = True
        '
        'CheckedListBox_Items
        '
        Me.CheckedListBox_Items.BackColor = System.Drawing.Color.White
        Me.CheckedListBox_Items.CheckOnClick = True
        Me.CheckedListBox_Items.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!)
        Me.CheckedListBox_Items.Location = New System.Drawing.Point(0, 53)
        Me.CheckedListBox_Items.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.CheckedListBox_Items.MultiColumn = True
        Me.CheckedListBox_Items.Name = "CheckedListBox_Items"
        Me.CheckedListBox_Items.Size = New System.Drawing.Size(660, 400)
        Me.CheckedListBox_Items.TabIndex = 1
        Me.CheckedListBox_Items.Tag = "169"
        '
        'Btn_Move_Up
        '
        Me.Btn_Move_Up.Image = Global.Reporting.ImageResources.Variable_Up
        Me.Btn_Move_Up.Location = New System.Drawing.Point(662, 227)
        Me.Btn_Move_Up.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Btn_Move_Up.Name = "Btn_Move_Up"
        Me.Btn_Move_Up.Size = New System.Drawing.Size(27, 26)
        Me.Btn_Move_Up.TabIndex = 10
        Me.Btn_Move_Up.Tag = "95152"
        Me.ToolTipNC1.SetToolTip(Me.Btn_Move_Up, "Move Item up one place in the list")
        Me.Btn_Move_Up.UseVisualStyleBackColor = True
        '
        'Btn_Check_All
        '
        Me.Btn_Check_All.Image = Global.Reporting.ImageResources.Check_All
        Me.Btn_Check_All.Location = New System.Drawing.Point(540, 22)
        Me.Btn_Check_All.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Btn_Check_All.Name = "Btn_Check_All"
        Me.Btn_Check_All.Size = New System.Drawing.Size(27, 29)
        Me.Btn_Check_All.TabIndex = 5
        Me.Btn_Check_All.Tag = "169"
        Me.ToolTipNC1.SetToolTip(Me.Btn_Check_All, "Check All Items")
        Me.Btn_Check_All.UseVisualStyleBackColor = True
        '
        'Btn_Uncheck_All
        '
        Me.Btn_Uncheck_All.Image = Global.Reporting.ImageResources.Uncheck_All
        Me.Btn_Uncheck_All.Location = New System.Drawing.Point(568, 22)
        Me.Btn_Uncheck_All.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Btn_Uncheck_All.Name = "Btn_Uncheck_All"
        Me.Btn_Uncheck_All.Size = New System.Drawing.Size(27, 29)
        Me.Btn_Uncheck_All.TabIndex = 6
        Me.Btn_Uncheck_All.Tag = "95152"
        Me.ToolTipNC1.SetToolTip(Me.Btn_Uncheck_All, "Uncheck All Items")
        Me.Btn_Uncheck_All.UseVisualStyleBackColor = True
        '
        'Panel_Title
        '
        Me.Panel_Title.AutoSize = True
        Me.Panel_Title.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Title.BackColor = System.Drawing.Color.White
        Me.Panel_Title.Controls.Add(Me.Btn_Help)
        Me.Panel_Title.Controls.Add(Me.Label_Title)
        Me.Panel_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Title.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Title.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel_Title.Name = "Panel_Title"
        Me.Panel_Title.Size = New System.Drawing.Size(709, 46)
        Me.Panel_Title.TabIndex = 126
        '
        'Btn_Help
        '
        Me.Btn_Help.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_Help.FlatAppearance.BorderSize = 0
        Me.Btn_Help.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Help.Image = Global.Reporting.ImageResources.Help_Small
        Me.Btn_Help.Location = New System.Drawing.Point(680, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(26, 26)
        Me.Btn_Help.TabIndex = 153
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = True
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label_Title.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Title.Location = New System.Drawing.Point(6, 10)
        Me.Label_Title.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(298, 21)
        Me.Label_Title.TabIndex = 152
        Me.Label_Title.Text = "Displayed Output Items"
        '
        'PanelNC1
        '
        Me.PanelNC1.Controls.Add(Me.Btn_Cancel)
        Me.PanelNC1.Controls.Add(Me.Btn_OK)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelNC1.Location = New System.Drawing.Point(5, 647)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(711, 45)
        Me.PanelNC1.TabIndex = 2
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(612, 5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 4
        Me.Btn_Cancel.Tag = "DB Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.Location = New System.Drawing.Point(507, 5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 3
        Me.Btn_OK.Tag = "DB OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'DescStatOptionsFrm
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(721, 692)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DescStatOptionsFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Display Options"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder_ListBox.ResumeLayout(False)
        Me.PanelBlueBorder_ListBox.PerformLayout()
        Me.PanelNC4.ResumeLayout(False)
        Me.PanelNC4.PerformLayout()
        Me.PanelNC6.ResumeLayout(False)
        Me.PanelNC6.PerformLayout()
        CType(Me.Spin_NumListItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNC2.ResumeLayout(False)
        Me.PanelNC2.PerformLayout()
        Me.Panel_Outliers.ResumeLayout(False)
        Me.Panel_Outliers.PerformLayout()
        Me.Panel_Title.ResumeLayout(False)
        Me.Panel_Title.PerformLayout()
        Me.PanelNC1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder_ListBox As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents CheckedListBox_Items As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel_Title As RenlevoControls.PanelNC
    Friend WithEvents Label_Title As RenlevoControls.LabelNC
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label191 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Check_All As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Move_Down As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Move_Up As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Uncheck_All As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents DropDown_Numeric_Decimals As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_NumListItems As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_Reset As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label_NumListItems As RenlevoControls.LabelNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents Panel_Outliers As RenlevoControls.PanelNC
    Friend WithEvents ComboBox_OutlierCount As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox_OutlierPercent As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
End Class
End Namespace
