Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LineDefaultStyleFrm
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
        Me.Check_Fill = New RenlevoControls.CheckBoxNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.Btn_Fill = New RenlevoControls.SplitButton()
        Me.Panel_FillChangeAll = New RenlevoControls.PanelNC()
        Me.Radio_Groups = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_Defaults = New RenlevoControls.RadioButtonNC()
        Me.Check_Transparency = New RenlevoControls.CheckBoxNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.Spin_Transparency = New RenlevoControls.SpinBoxNC()
        Me.Check_Width = New RenlevoControls.CheckBoxNC()
        Me.Spin_Width = New RenlevoControls.SpinBoxNC()
        Me.Check_Style = New RenlevoControls.CheckBoxNC()
        Me.Btn_Pattern = New RenlevoControls.DropDownButton()
        Me.Check_Extensions = New RenlevoControls.CheckBoxNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.NewPicBox = New RenlevoControls.PictureBoxNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Panel_FillChangeAll.SuspendLayout()
        CType(Me.Spin_Transparency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_Width, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Check_Fill
        '
        Me.Check_Fill.Location = New System.Drawing.Point(10, 30)
        Me.Check_Fill.Name = "Check_Fill"
        Me.Check_Fill.Size = New System.Drawing.Size(20, 20)
        Me.Check_Fill.TabIndex = 0
        Me.Check_Fill.UseVisualStyleBackColor = True
        '
        'LabelNC6
        '
        Me.LabelNC6.Location = New System.Drawing.Point(35, 30)
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC6.Size = New System.Drawing.Size(110, 16)
        Me.LabelNC6.TabIndex = 1
        Me.LabelNC6.Text = StringTable.ReadString(94149)
        '
        'Btn_Fill
        '
        Me.Btn_Fill.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Fill.CustomButtonShow = True
        Me.Btn_Fill.Location = New System.Drawing.Point(150, 20)
        Me.Btn_Fill.Name = "Btn_Fill"
        Me.Btn_Fill.Padding = New System.Windows.Forms.Padding(4)
        Me.Btn_Fill.Size = New System.Drawing.Size(56, 36)
        Me.Btn_Fill.TabIndex = 2
        Me.Btn_Fill.UseVisualStyleBackColor = True
        '
        'Panel_FillChangeAll
        '
        Me.Panel_FillChangeAll.Controls.Add(Me.Radio_Groups)
        Me.Panel_FillChangeAll.Controls.Add(Me.Radio_SingleCustom)
        Me.Panel_FillChangeAll.Controls.Add(Me.Radio_Defaults)
        Me.Panel_FillChangeAll.Location = New System.Drawing.Point(150, 62)
        Me.Panel_FillChangeAll.Name = "Panel_FillChangeAll"
        Me.Panel_FillChangeAll.Size = New System.Drawing.Size(180, 75)
        Me.Panel_FillChangeAll.TabIndex = 3
        '
        'Radio_Groups
        '
        Me.Radio_Groups.AutoSize = True
        Me.Radio_Groups.Location = New System.Drawing.Point(0, 0)
        Me.Radio_Groups.Name = "Radio_Groups"
        Me.Radio_Groups.Size = New System.Drawing.Size(149, 20)
        Me.Radio_Groups.TabIndex = 0
        Me.Radio_Groups.TabStop = True
        Me.Radio_Groups.UseVisualStyleBackColor = True
        '
        'Radio_SingleCustom
        '
        Me.Radio_SingleCustom.AutoSize = True
        Me.Radio_SingleCustom.Location = New System.Drawing.Point(0, 26)
        Me.Radio_SingleCustom.Name = "Radio_SingleCustom"
        Me.Radio_SingleCustom.Size = New System.Drawing.Size(149, 20)
        Me.Radio_SingleCustom.TabIndex = 1
        Me.Radio_SingleCustom.TabStop = True
        Me.Radio_SingleCustom.Text = StringTable.ReadString(234676)
        Me.Radio_SingleCustom.UseVisualStyleBackColor = True
        '
        'Radio_Defaults
        '
        Me.Radio_Defaults.AutoSize = True
        Me.Radio_Defaults.Location = New System.Drawing.Point(0, 52)
        Me.Radio_Defaults.Name = "Radio_Defaults"
        Me.Radio_Defaults.Size = New System.Drawing.Size(149, 20)
        Me.Radio_Defaults.TabIndex = 2
        Me.Radio_Defaults.TabStop = True
        Me.Radio_Defaults.Text = StringTable.ReadString(234621)
        Me.Radio_Defaults.UseVisualStyleBackColor = True
        '
        'Check_Transparency
        '
        Me.Check_Transparency.Location = New System.Drawing.Point(10, 152)
        Me.Check_Transparency.Name = "Check_Transparency"
        Me.Check_Transparency.Size = New System.Drawing.Size(20, 20)
        Me.Check_Transparency.TabIndex = 4
        Me.Check_Transparency.UseVisualStyleBackColor = True
        '
        'LabelNC9
        '
        Me.LabelNC9.Location = New System.Drawing.Point(35, 152)
        Me.LabelNC9.Name = "LabelNC9"
        Me.LabelNC9.Size = New System.Drawing.Size(110, 16)
        Me.LabelNC9.TabIndex = 5
        Me.LabelNC9.Text = StringTable.ReadString(24710)
        '
        'Spin_Transparency
        '
        Me.Spin_Transparency.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_Transparency.Location = New System.Drawing.Point(150, 150)
        Me.Spin_Transparency.Name = "Spin_Transparency"
        Me.Spin_Transparency.Size = New System.Drawing.Size(55, 24)
        Me.Spin_Transparency.TabIndex = 6
        '
        'Check_Width
        '
        Me.Check_Width.Location = New System.Drawing.Point(10, 192)
        Me.Check_Width.Name = "Check_Width"
        Me.Check_Width.Size = New System.Drawing.Size(20, 20)
        Me.Check_Width.TabIndex = 7
        Me.Check_Width.UseVisualStyleBackColor = True
        '
        'Spin_Width
        '
        Me.Spin_Width.Location = New System.Drawing.Point(150, 190)
        Me.Spin_Width.Name = "Spin_Width"
        Me.Spin_Width.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Spin_Width.Size = New System.Drawing.Size(55, 24)
        Me.Spin_Width.TabIndex = 8
        Me.Spin_Width.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Check_Style
        '
        Me.Check_Style.Location = New System.Drawing.Point(10, 238)
        Me.Check_Style.Name = "Check_Style"
        Me.Check_Style.Size = New System.Drawing.Size(20, 20)
        Me.Check_Style.TabIndex = 9
        Me.Check_Style.UseVisualStyleBackColor = True
        '
        'Btn_Pattern
        '
        Me.Btn_Pattern.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Pattern.Location = New System.Drawing.Point(150, 230)
        Me.Btn_Pattern.Name = "Btn_Pattern"
        Me.Btn_Pattern.Size = New System.Drawing.Size(145, 36)
        Me.Btn_Pattern.TabIndex = 10
        Me.Btn_Pattern.UseVisualStyleBackColor = True
        '
        'Check_Extensions
        '
        Me.Check_Extensions.AutoSize = True
        Me.Check_Extensions.Location = New System.Drawing.Point(10, 284)
        Me.Check_Extensions.Name = "Check_Extensions"
        Me.Check_Extensions.Size = New System.Drawing.Size(90, 20)
        Me.Check_Extensions.TabIndex = 11
        Me.Check_Extensions.Text = StringTable.ReadString(234824)
        Me.Check_Extensions.UseVisualStyleBackColor = True
        '
        'LabelNC4
        '
        Me.LabelNC4.Location = New System.Drawing.Point(340, 10)
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC4.Size = New System.Drawing.Size(167, 19)
        Me.LabelNC4.TabIndex = 12
        Me.LabelNC4.Text = StringTable.ReadString(125827)
        Me.LabelNC4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NewPicBox
        '
        Me.NewPicBox.BackColor = System.Drawing.Color.White
        Me.NewPicBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NewPicBox.Location = New System.Drawing.Point(340, 32)
        Me.NewPicBox.Name = "NewPicBox"
        Me.NewPicBox.Size = New System.Drawing.Size(167, 176)
        Me.NewPicBox.TabIndex = 13
        Me.NewPicBox.TabStop = False
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.Location = New System.Drawing.Point(302, 370)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 14
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.Location = New System.Drawing.Point(407, 370)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 15
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'LineDefaultStyleFrm
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(520, 415)
        Me.Controls.Add(Me.Check_Fill)
        Me.Controls.Add(Me.LabelNC6)
        Me.Controls.Add(Me.Btn_Fill)
        Me.Controls.Add(Me.Panel_FillChangeAll)
        Me.Controls.Add(Me.Check_Transparency)
        Me.Controls.Add(Me.LabelNC9)
        Me.Controls.Add(Me.Spin_Transparency)
        Me.Controls.Add(Me.Check_Width)
        Me.Controls.Add(Me.Spin_Width)
        Me.Controls.Add(Me.Check_Style)
        Me.Controls.Add(Me.Btn_Pattern)
        Me.Controls.Add(Me.Check_Extensions)
        Me.Controls.Add(Me.LabelNC4)
        Me.Controls.Add(Me.NewPicBox)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LineDefaultStyleFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel_FillChangeAll.ResumeLayout(False)
        Me.Panel_FillChangeAll.PerformLayout()
        CType(Me.Spin_Transparency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_Width, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Check_Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Fill As RenlevoControls.SplitButton
    Friend WithEvents Panel_FillChangeAll As RenlevoControls.PanelNC
    Friend WithEvents Radio_Groups As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SingleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Defaults As RenlevoControls.RadioButtonNC
    Friend WithEvents Check_Transparency As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents Spin_Transparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_Width As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_Width As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_Style As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Pattern As RenlevoControls.DropDownButton
    Friend WithEvents Check_Extensions As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents NewPicBox As RenlevoControls.PictureBoxNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
End Class
End Namespace
