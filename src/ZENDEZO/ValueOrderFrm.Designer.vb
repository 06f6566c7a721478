Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValueOrderFrm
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
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_ControlsBack = New RenlevoControls.PanelNC()
        Me.HeadingUnderline_VarName = New RenlevoControls.HeadingUnderline()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.RB_Alphabet = New RenlevoControls.RadioButtonNC()
        Me.Panel_Custom = New RenlevoControls.PanelNC()
        Me.Btn_InsertValues = New RenlevoControls.ButtonNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.Btn_Delete = New RenlevoControls.ButtonNC()
        Me.Btn_ValDown = New RenlevoControls.ButtonNC()
        Me.Btn_ValUp = New RenlevoControls.ButtonNC()
        Me.ListBox_ValueOrder = New RenlevoControls.ListBoxNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.RB_Custom = New RenlevoControls.RadioButtonNC()
        Me.Panel_Title = New RenlevoControls.PanelNC()
        Me.Label_Title = New RenlevoControls.LabelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Btn_Video = New RenlevoControls.ButtonOrange()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.Panel_ControlsBack.SuspendLayout()
        Me.Panel_Custom.SuspendLayout()
        Me.Panel_Title.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(378, 5)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.Location = New System.Drawing.Point(273, 5)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 1
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.Panel1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(488, 610)
        Me.PanelFormBack1.TabIndex = 118
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.Panel_ControlsBack)
        Me.PanelBlueBorder1.Controls.Add(Me.Panel_Title)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(478, 560)
        Me.PanelBlueBorder1.TabIndex = 1
        '
        'Panel_ControlsBack
        '
        Me.Panel_ControlsBack.BackColor = System.Drawing.Color.White
        Me.Panel_ControlsBack.Controls.Add(Me.HeadingUnderline_VarName)
        Me.Panel_ControlsBack.Controls.Add(Me.LabelNC3)
        Me.Panel_ControlsBack.Controls.Add(Me.RB_Alphabet)
        Me.Panel_ControlsBack.Controls.Add(Me.Panel_Custom)
        Me.Panel_ControlsBack.Controls.Add(Me.RB_Custom)
        Me.Panel_ControlsBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_ControlsBack.Location = New System.Drawing.Point(1, 47)
        Me.Panel_ControlsBack.Name = "Panel_ControlsBack"
        Me.Panel_ControlsBack.Size = New System.Drawing.Size(476, 512)
        Me.Panel_ControlsBack.TabIndex = 124
        '
        'HeadingUnderline_VarName
        '
        Me.HeadingUnderline_VarName.LabelText = "Value Order"
        Me.HeadingUnderline_VarName.Location = New System.Drawing.Point(10, 6)
        Me.HeadingUnderline_VarName.Name = "HeadingUnderline_VarName"
        Me.HeadingUnderline_VarName.Size = New System.Drawing.Size(455, 21)
        Me.HeadingUnderline_VarName.TabIndex = 124
        '
        'LabelNC3
        '
        Me.LabelNC3.AutoSize = True
        Me.LabelNC3.Location = New System.Drawing.Point(12, 37)
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC3.Size = New System.Drawing.Size(415, 16)
        Me.LabelNC3.TabIndex = 123
        Me.LabelNC3.Text = "Set the Value Order used when creating summary statistic and graph reports."
        '
        'RB_Alphabet
        '
        Me.RB_Alphabet.AutoSize = True
        Me.RB_Alphabet.Checked = True
        Me.RB_Alphabet.Location = New System.Drawing.Point(25, 63)
        Me.RB_Alphabet.Margin = New System.Windows.Forms.Padding(5)
        Me.RB_Alphabet.Name = "RB_Alphabet"
        Me.RB_Alphabet.Size = New System.Drawing.Size(197, 20)
        Me.RB_Alphabet.TabIndex = 1
        Me.RB_Alphabet.TabStop = True
        Me.RB_Alphabet.Text = "Alphabetically (default order)"
        Me.RB_Alphabet.UseVisualStyleBackColor = True
        '
        'Panel_Custom
        '
        Me.Panel_Custom.AutoSize = True
        Me.Panel_Custom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Custom.Controls.Add(Me.Btn_InsertValues)
        Me.Panel_Custom.Controls.Add(Me.LabelNC2)
        Me.Panel_Custom.Controls.Add(Me.Btn_Delete)
        Me.Panel_Custom.Controls.Add(Me.Btn_ValDown)
        Me.Panel_Custom.Controls.Add(Me.Btn_ValUp)
        Me.Panel_Custom.Controls.Add(Me.ListBox_ValueOrder)
        Me.Panel_Custom.Controls.Add(Me.LabelNC1)
        Me.Panel_Custom.Enabled = False
        Me.Panel_Custom.Location = New System.Drawing.Point(49, 127)
        Me.Panel_Custom.Name = "Panel_Custom"
        Me.Panel_Custom.Size = New System.Drawing.Size(416, 371)
        Me.Panel_Custom.TabIndex = 122
        '
        'Btn_InsertValues
        '
        Me.Btn_InsertValues.Location = New System.Drawing.Point(-1, 317)
        Me.Btn_InsertValues.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_InsertValues.Name = "Btn_InsertValues"
        Me.Btn_InsertValues.Size = New System.Drawing.Size(383, 49)
        Me.Btn_InsertValues.TabIndex = 128
        Me.Btn_InsertValues.Text = "Insert Value Order List"
        Me.Btn_InsertValues.UseVisualStyleBackColor = True
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Font = New System.Drawing.Font("Tahoma", 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelNC2.Location = New System.Drawing.Point(-3, 286)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(36, 16)
        Me.LabelNC2.TabIndex = 127
        Me.LabelNC2.Text = "Order"
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Image = CType(Global.Reporting.ImageResources.Variable_Delete, System.Drawing.Image)
        Me.Btn_Delete.Location = New System.Drawing.Point(387, 258)
        Me.Btn_Delete.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(26, 26)
        Me.Btn_Delete.TabIndex = 126
        Me.Btn_Delete.Tag = "Delete selection"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_ValDown
        '
        Me.Btn_ValDown.Image = CType(Global.Reporting.ImageResources.Variable_Down, System.Drawing.Image)
        Me.Btn_ValDown.Location = New System.Drawing.Point(387, 155)
        Me.Btn_ValDown.Name = "Btn_ValDown"
        Me.Btn_ValDown.Size = New System.Drawing.Size(26, 26)
        Me.Btn_ValDown.TabIndex = 125
        Me.Btn_ValDown.UseVisualStyleBackColor = True
        '
        'Btn_ValUp
        '
        Me.Btn_ValUp.Image = CType(Global.Reporting.ImageResources.Variable_Up, System.Drawing.Image)
        Me.Btn_ValUp.Location = New System.Drawing.Point(387, 126)
        Me.Btn_ValUp.Name = "Btn_ValUp"
        Me.Btn_ValUp.Size = New System.Drawing.Size(26, 26)
        Me.Btn_ValUp.TabIndex = 124
        Me.Btn_ValUp.UseVisualStyleBackColor = True
        '
        'ListBox_ValueOrder
        '
        Me.ListBox_ValueOrder.FormattingEnabled = True
        Me.ListBox_ValueOrder.ItemHeight = 16
        Me.ListBox_ValueOrder.Location = New System.Drawing.Point(0, 23)
        Me.ListBox_ValueOrder.Name = "ListBox_ValueOrder"
        Me.ListBox_ValueOrder.ScrollAlwaysVisible = True
        Me.ListBox_ValueOrder.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_ValueOrder.Size = New System.Drawing.Size(381, 260)
        Me.ListBox_ValueOrder.TabIndex = 122
        '
        'LabelNC1
        '
        Me.LabelNC1.AutoSize = True
        Me.LabelNC1.Font = New System.Drawing.Font("Tahoma", 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelNC1.Location = New System.Drawing.Point(-3, 3)
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC1.Size = New System.Drawing.Size(36, 16)
        Me.LabelNC1.TabIndex = 121
        Me.LabelNC1.Text = "Order"
        '
        'RB_Custom
        '
        Me.RB_Custom.AutoSize = True
        Me.RB_Custom.Location = New System.Drawing.Point(25, 93)
        Me.RB_Custom.Margin = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.RB_Custom.Name = "RB_Custom"
        Me.RB_Custom.Size = New System.Drawing.Size(109, 20)
        Me.RB_Custom.TabIndex = 118
        Me.RB_Custom.Text = "Use Custom"
        Me.RB_Custom.UseVisualStyleBackColor = True
        '
        'Panel_Title
        '
        Me.Panel_Title.AutoSize = True
        Me.Panel_Title.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Title.BackColor = System.Drawing.Color.White
        Me.Panel_Title.Controls.Add(Me.Btn_Video)
        Me.Panel_Title.Controls.Add(Me.Label_Title)
        Me.Panel_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Title.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Title.Name = "Panel_Title"
        Me.Panel_Title.Size = New System.Drawing.Size(476, 46)
        Me.Panel_Title.TabIndex = 125
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = True
        Me.Label_Title.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label_Title.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Title.Location = New System.Drawing.Point(6, 10)
        Me.Label_Title.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(110, 21)
        Me.Label_Title.TabIndex = 152
        Me.Label_Title.Text = "Graphics Preview"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_OK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 565)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 45)
        Me.Panel1.TabIndex = 2
        '
        'Btn_Video
        '
        Me.Btn_Video.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Video.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Video.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_Video.FlatAppearance.BorderSize = 0
        Me.Btn_Video.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Video.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Video.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Video.Font = New System.Drawing.Font("Tahoma", 6.2!)
        Me.Btn_Video.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.Btn_Video.Image = CType(Global.Reporting.ImageResources.Video_Small, System.Drawing.Image)
        Me.Btn_Video.Location = New System.Drawing.Point(449, 1)
        Me.Btn_Video.Name = "Btn_Video"
        Me.Btn_Video.Size = New System.Drawing.Size(26, 26)
        Me.Btn_Video.TabIndex = 211
        Me.Btn_Video.TabStop = False
        Me.Btn_Video.Tag = ""
        Me.Btn_Video.UseVisualStyleBackColor = True
        '
        'ValueOrderFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(488, 610)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ValueOrderFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Value Order"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelBlueBorder1.PerformLayout()
        Me.Panel_ControlsBack.ResumeLayout(False)
        Me.Panel_ControlsBack.PerformLayout()
        Me.Panel_Custom.ResumeLayout(False)
        Me.Panel_Custom.PerformLayout()
        Me.Panel_Title.ResumeLayout(False)
        Me.Panel_Title.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents RB_Alphabet As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_Custom As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_Custom As RenlevoControls.PanelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Delete As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ValDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ValUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_ValueOrder As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents Btn_InsertValues As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents Panel_ControlsBack As RenlevoControls.PanelNC
    Friend WithEvents Panel_Title As RenlevoControls.PanelNC
    Friend WithEvents Label_Title As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline_VarName As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_Video As RenlevoControls.ButtonOrange
End Class
End Namespace
