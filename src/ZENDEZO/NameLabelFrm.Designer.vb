Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NameLabelFrm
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
        Me.VarNameLabel = New RenlevoControls.LabelNC()
        Me.VarLabelLabel = New RenlevoControls.LabelNC()
        Me.VarNameWasLabel = New RenlevoControls.LabelNC()
        Me.TextBox_VarLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_VarName = New RenlevoControls.TextBoxNC()
        Me.VarLabelWasLabel = New RenlevoControls.LabelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline_VarLabel = New RenlevoControls.HeadingUnderline()
        Me.TextBox_VarLabelOld = New RenlevoControls.TextBoxNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline_VarName = New RenlevoControls.HeadingUnderline()
        Me.TextBox_VarNameOld = New RenlevoControls.TextBoxNC()
        Me.Panel_Title = New RenlevoControls.PanelNC()
        Me.Label_Title = New RenlevoControls.LabelNC()
        Me.Btn_Video_Name = New RenlevoControls.ButtonOrange()
        Me.Btn_Video_Label = New RenlevoControls.ButtonOrange()
        Me.Panel1.SuspendLayout
        Me.PanelBlueBorder1.SuspendLayout
        Me.PanelNC1.SuspendLayout
        Me.PanelNC3.SuspendLayout
        Me.PanelNC2.SuspendLayout
        Me.Panel_Title.SuspendLayout
        Me.SuspendLayout
        '
        'VarNameLabel
        '
        Me.VarNameLabel.AutoSize = true
        Me.VarNameLabel.Location = New System.Drawing.Point(17, 51)
        Me.VarNameLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.VarNameLabel.Name = "LabelNC1"
        Me.VarNameLabel.Size = New System.Drawing.Size(75, 16)
        Me.VarNameLabel.TabIndex = 1
        Me.VarNameLabel.Text = "Variable Name:"
        '
        'VarLabelLabel
        '
        Me.VarLabelLabel.AutoSize = true
        Me.VarLabelLabel.Location = New System.Drawing.Point(17, 51)
        Me.VarLabelLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.VarLabelLabel.Name = "LabelNC2"
        Me.VarLabelLabel.Size = New System.Drawing.Size(72, 16)
        Me.VarLabelLabel.TabIndex = 4
        Me.VarLabelLabel.Text = "Label Name:"
        '
        'VarNameWasLabel
        '
        Me.VarNameWasLabel.AutoSize = true
        Me.VarNameWasLabel.Location = New System.Drawing.Point(17, 87)
        Me.VarNameWasLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.VarNameWasLabel.Name = "LabelNC3"
        Me.VarNameWasLabel.Size = New System.Drawing.Size(69, 16)
        Me.VarNameWasLabel.TabIndex = 3
        Me.VarNameWasLabel.Text = "Current Label:"
        '
        'TextBox_VarLabel
        '
        Me.TextBox_VarLabel.Location = New System.Drawing.Point(118, 48)
        Me.TextBox_VarLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_VarLabel.Name = "TextBox_VarLabel"
        Me.TextBox_VarLabel.Size = New System.Drawing.Size(379, 24)
        Me.TextBox_VarLabel.TabIndex = 5
        '
        'TextBox_VarName
        '
        Me.TextBox_VarName.Location = New System.Drawing.Point(118, 48)
        Me.TextBox_VarName.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_VarName.Name = "TextBox_VarName"
        Me.TextBox_VarName.Size = New System.Drawing.Size(379, 24)
        Me.TextBox_VarName.TabIndex = 2
        '
        'VarLabelWasLabel
        '
        Me.VarLabelWasLabel.AutoSize = true
        Me.VarLabelWasLabel.Location = New System.Drawing.Point(17, 87)
        Me.VarLabelWasLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.VarLabelWasLabel.Name = "LabelNC4"
        Me.VarLabelWasLabel.Size = New System.Drawing.Size(66, 16)
        Me.VarLabelWasLabel.TabIndex = 6
        Me.VarLabelWasLabel.Text = "New Label:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_OK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 289)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(524, 45)
        Me.Panel1.TabIndex = 1
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(424, 5)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 101
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = true
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.Location = New System.Drawing.Point(319, 5)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 100
        Me.Btn_OK.Text = "Accept"
        Me.Btn_OK.UseVisualStyleBackColor = true
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNC1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(524, 284)
        Me.PanelBlueBorder1.TabIndex = 0
        '
        'PanelNC1
        '
        Me.PanelNC1.BackColor = System.Drawing.Color.White
        Me.PanelNC1.Controls.Add(Me.PanelNC3)
        Me.PanelNC1.Controls.Add(Me.PanelNC2)
        Me.PanelNC1.Controls.Add(Me.Panel_Title)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC1.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(522, 282)
        Me.PanelNC1.TabIndex = 3
        '
        'PanelNC3
        '
        Me.PanelNC3.AutoSize = true
        Me.PanelNC3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNC3.Controls.Add(Me.Btn_Video_Label)
        Me.PanelNC3.Controls.Add(Me.HeadingUnderline_VarLabel)
        Me.PanelNC3.Controls.Add(Me.TextBox_VarLabelOld)
        Me.PanelNC3.Controls.Add(Me.VarLabelLabel)
        Me.PanelNC3.Controls.Add(Me.VarLabelWasLabel)
        Me.PanelNC3.Controls.Add(Me.TextBox_VarLabel)
        Me.PanelNC3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNC3.Location = New System.Drawing.Point(0, 149)
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC3.Size = New System.Drawing.Size(522, 118)
        Me.PanelNC3.TabIndex = 170
        '
        'HeadingUnderline_VarLabel
        '
        Me.HeadingUnderline_VarLabel.LabelText = "Variable Label:"
        Me.HeadingUnderline_VarLabel.Location = New System.Drawing.Point(10, 16)
        Me.HeadingUnderline_VarLabel.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.HeadingUnderline_VarLabel.Name = "HeadingUnderline_VarLabel"
        Me.HeadingUnderline_VarLabel.Size = New System.Drawing.Size(502, 21)
        Me.HeadingUnderline_VarLabel.TabIndex = 5
        '
        'TextBox_VarLabelOld
        '
        Me.TextBox_VarLabelOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_VarLabelOld.Location = New System.Drawing.Point(118, 84)
        Me.TextBox_VarLabelOld.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.TextBox_VarLabelOld.Name = "TextBox_VarLabelOld"
        Me.TextBox_VarLabelOld.ReadOnly = true
        Me.TextBox_VarLabelOld.Size = New System.Drawing.Size(379, 24)
        Me.TextBox_VarLabelOld.TabIndex = 169
        Me.TextBox_VarLabelOld.TabStop = false
        Me.TextBox_VarLabelOld.Tag = ""
        '
        'PanelNC2
        '
        Me.PanelNC2.AutoSize = true
        Me.PanelNC2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelNC2.Controls.Add(Me.Btn_Video_Name)
        Me.PanelNC2.Controls.Add(Me.HeadingUnderline_VarName)
        Me.PanelNC2.Controls.Add(Me.VarNameLabel)
        Me.PanelNC2.Controls.Add(Me.TextBox_VarNameOld)
        Me.PanelNC2.Controls.Add(Me.TextBox_VarName)
        Me.PanelNC2.Controls.Add(Me.VarNameWasLabel)
        Me.PanelNC2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNC2.Location = New System.Drawing.Point(0, 36)
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC2.Size = New System.Drawing.Size(522, 113)
        Me.PanelNC2.TabIndex = 169
        '
        'HeadingUnderline_VarName
        '
        Me.HeadingUnderline_VarName.LabelText = "Change Label of Variable Named:"
        Me.HeadingUnderline_VarName.Location = New System.Drawing.Point(10, 16)
        Me.HeadingUnderline_VarName.Name = "HeadingUnderline_VarName"
        Me.HeadingUnderline_VarName.Size = New System.Drawing.Size(502, 21)
        Me.HeadingUnderline_VarName.TabIndex = 4
        '
        'TextBox_VarNameOld
        '
        Me.TextBox_VarNameOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_VarNameOld.Location = New System.Drawing.Point(118, 84)
        Me.TextBox_VarNameOld.Margin = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.TextBox_VarNameOld.Name = "TextBox_VarNameOld"
        Me.TextBox_VarNameOld.ReadOnly = true
        Me.TextBox_VarNameOld.Size = New System.Drawing.Size(379, 24)
        Me.TextBox_VarNameOld.TabIndex = 168
        Me.TextBox_VarNameOld.TabStop = false
        Me.TextBox_VarNameOld.Tag = ""
        '
        'Panel_Title
        '
        Me.Panel_Title.AutoSize = true
        Me.Panel_Title.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Title.Controls.Add(Me.Label_Title)
        Me.Panel_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Title.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Title.Name = "Panel_Title"
        Me.Panel_Title.Size = New System.Drawing.Size(522, 36)
        Me.Panel_Title.TabIndex = 3
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = true
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold)
        Me.Label_Title.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Title.Location = New System.Drawing.Point(6, 10)
        Me.Label_Title.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(128, 21)
        Me.Label_Title.TabIndex = 152
        Me.Label_Title.Text = "Rename Variable"
        '
        'Btn_Video_Name
        '
        Me.Btn_Video_Name.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Btn_Video_Name.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Video_Name.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.Btn_Video_Name.FlatAppearance.BorderSize = 0
        Me.Btn_Video_Name.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Video_Name.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Video_Name.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Video_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.2!)
        Me.Btn_Video_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(82,Byte),Integer), CType(CType(124,Byte),Integer))
        Me.Btn_Video_Name.Image = Global.Reporting.ImageResources.Video_Small
        Me.Btn_Video_Name.Location = New System.Drawing.Point(489, 7)
        Me.Btn_Video_Name.Name = "Btn_Video_Name"
        Me.Btn_Video_Name.Size = New System.Drawing.Size(26, 26)
        Me.Btn_Video_Name.TabIndex = 208
        Me.Btn_Video_Name.TabStop = false
        Me.Btn_Video_Name.Tag = ""
        Me.Btn_Video_Name.UseVisualStyleBackColor = true
        '
        'Btn_Video_Label
        '
        Me.Btn_Video_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Btn_Video_Label.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Video_Label.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.Btn_Video_Label.FlatAppearance.BorderSize = 0
        Me.Btn_Video_Label.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Video_Label.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Video_Label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Video_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.2!)
        Me.Btn_Video_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(82,Byte),Integer), CType(CType(124,Byte),Integer))
        Me.Btn_Video_Label.Image = Global.Reporting.ImageResources.Video_Small
        Me.Btn_Video_Label.Location = New System.Drawing.Point(489, 7)
        Me.Btn_Video_Label.Name = "Btn_Video_Label"
        Me.Btn_Video_Label.Size = New System.Drawing.Size(26, 26)
        Me.Btn_Video_Label.TabIndex = 209
        Me.Btn_Video_Label.TabStop = false
        Me.Btn_Video_Label.Tag = ""
        Me.Btn_Video_Label.UseVisualStyleBackColor = true
        '
        'NameLabelFrm
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(534, 334)
        Me.Controls.Add(Me.PanelBlueBorder1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "NameLabelFrm"
        Me.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.Text = "Change Variable Name/Label"
        Me.Panel1.ResumeLayout(false)
        Me.PanelBlueBorder1.ResumeLayout(false)
        Me.PanelNC1.ResumeLayout(false)
        Me.PanelNC1.PerformLayout
        Me.PanelNC3.ResumeLayout(false)
        Me.PanelNC3.PerformLayout
        Me.PanelNC2.ResumeLayout(false)
        Me.PanelNC2.PerformLayout
        Me.Panel_Title.ResumeLayout(false)
        Me.Panel_Title.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents VarLabelWasLabel As RenlevoControls.LabelNC
    Friend WithEvents VarLabelLabel As RenlevoControls.LabelNC
    Friend WithEvents TextBox_VarLabel As RenlevoControls.TextBoxNC
    Friend WithEvents VarNameWasLabel As RenlevoControls.LabelNC
    Friend WithEvents VarNameLabel As RenlevoControls.LabelNC
    Friend WithEvents TextBox_VarName As RenlevoControls.TextBoxNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TextBox_VarNameOld As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_VarLabelOld As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline_VarName As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel_Title As RenlevoControls.PanelNC
    Friend WithEvents Label_Title As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline_VarLabel As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_Video_Name As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Video_Label As RenlevoControls.ButtonOrange
End Class
End Namespace
