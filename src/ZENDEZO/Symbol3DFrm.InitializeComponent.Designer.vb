Namespace ZENDEZO
Partial NotInheritable Class Symbol3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _okButton As RenlevoControls.ButtonNC
    Friend WithEvents _cancelButton As RenlevoControls.ButtonNC
    Friend WithEvents _toolTip As RenlevoControls.ToolTipNC
    Friend WithEvents _saveButton As RenlevoControls.ButtonNC
    Friend WithEvents _formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents _panel2 As RenlevoControls.PanelNC
    Friend WithEvents _sizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _borderWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _borderColorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents _shapeDropDownButton As RenlevoControls.DropDownButton
    Friend WithEvents _symbolFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents _currentPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _newPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _blueBorderPanel1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _presetSymbolsDropDownButton As RenlevoControls.DropDownButton
    Friend WithEvents _panel1 As RenlevoControls.PanelNC
    Friend WithEvents _fillTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _borderColorTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _symbolHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _borderHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _blueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _blueBorderPanel3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _quickSymbolsPanel As RenlevoControls.PanelNC
    Friend WithEvents _label11 As RenlevoControls.LabelNC
    Friend WithEvents _selectPropertiesPanel As RenlevoControls.PanelNC
    Friend WithEvents _borderColorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _borderWidthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolSizeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolTransparencyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolShapeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _borderTransparencyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _resetChangeAllButton As RenlevoControls.ButtonNC
    Friend WithEvents _noFillAvailableLabel As RenlevoControls.LabelNC
    Friend WithEvents _fillChangeAllPanel As RenlevoControls.PanelNC
    Friend WithEvents _groupsRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _defaultsRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _singleCustomRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _symbolSizePanel As RenlevoControls.PanelNC
    Friend WithEvents _symbolFillPanel As RenlevoControls.PanelNC
    Friend WithEvents _symbolShapePanel As RenlevoControls.PanelNC
    Friend WithEvents _symbolTransparencyPanel As RenlevoControls.PanelNC
    Friend WithEvents _borderTransparencyPanel As RenlevoControls.PanelNC

    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents DropDownButton1 As RenlevoControls.DropDownButtonOrange
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents DropDownButton2 As RenlevoControls.DropDownButtonOrange
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents ToolTip1 As RenlevoControls.ToolTipNC
    Friend WithEvents PictureBox1 As RenlevoControls.PictureBoxNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents Panel11 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop1 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop2 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents PictureBox2 As RenlevoControls.PictureBoxNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Label12 As RenlevoControls.LabelNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelBorderColor = New RenlevoControls.PanelNC()
        Me.PanelBorderWidth = New RenlevoControls.PanelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.DropDownButton1 = New RenlevoControls.DropDownButtonOrange()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.DropDownButton2 = New RenlevoControls.DropDownButtonOrange()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.ToolTip1 = New RenlevoControls.ToolTipNC()
        Me.PictureBox1 = New RenlevoControls.PictureBoxNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop1 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop2 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.PictureBox2 = New RenlevoControls.PictureBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.SuspendLayout()
        '
        'PanelBorderColor
        '
        Me.PanelBorderColor.Name = "PanelBorderColor"
        Me.PanelBorderColor.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.PanelBorderColor)
        '
        'PanelBorderWidth
        '
        Me.PanelBorderWidth.Name = "PanelBorderWidth"
        Me.PanelBorderWidth.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.PanelBorderWidth)
        '
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.Label4)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.Label8)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.Label6)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.Label2)
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder3.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.PanelBlueBorder3)
        '
        Me.Panel4.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.Panel4)
        '
        '
        Me.Label4.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.Label4)
        '
        '
        Me.Label5.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.Label5)
        '
        '
        Me.Label8.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.Label8)
        '
        '
        Me.Label6.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.Label6)
        '
        '
        Me.Label2.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.Label2)
        '
        '
        Me.Label12.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.Label12)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.Button1)
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Button3.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.Button3)
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.Button2)
        '
        'Button4
        '
        Me.Button4.Name = "Button4"
        Me.Button4.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.Button4)
        '
        'SplitButton2
        '
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SplitButton2)
        '
        'DropDownButton1
        '
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.DropDownButton1.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.DropDownButton1)
        '
        'SplitButton1
        '
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SplitButton1)
        '
        'DropDownButton2
        '
        Me.DropDownButton2.Name = "DropDownButton2"
        Me.DropDownButton2.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.DropDownButton2)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Location = New System.Drawing.Point(160, 70)
        Me.SpinBox1.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.SpinBox1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Location = New System.Drawing.Point(160, 100)
        Me.SpinBox2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.SpinBox3)
        '
        'CheckBox6
        '
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.CheckBox6)
        '
        'CheckBox4
        '
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.CheckBox4)
        '
        'CheckBox3
        '
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.CheckBox3)
        '
        'CheckBox5
        '
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.CheckBox5)
        '
        'CheckBox2
        '
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.CheckBox2)
        '
        'CheckBox1
        '
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.CheckBox1)
        '
        'CheckBox7
        '
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.CheckBox7)
        '
        'RadioButton1
        '
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.RadioButton1)
        '
        'RadioButton3
        '
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.RadioButton3)
        '
        'RadioButton2
        '
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.RadioButton2)
        '
        'ToolTip1
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.PictureBox1)
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.Panel9)
        '
        'Panel7
        '
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.Panel7)
        '
        'Panel8
        '
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.Panel8)
        '
        'Panel10
        '
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.Panel10)
        '
        'Panel11
        '
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.Panel11)
        '
        'PanelHeadingUnderlineTop1
        '
        Me.PanelHeadingUnderlineTop1.Name = "PanelHeadingUnderlineTop1"
        Me.PanelHeadingUnderlineTop1.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.PanelHeadingUnderlineTop1)
        '
        'PanelHeadingUnderlineTop2
        '
        Me.PanelHeadingUnderlineTop2.Name = "PanelHeadingUnderlineTop2"
        Me.PanelHeadingUnderlineTop2.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.PanelHeadingUnderlineTop2)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.Panel4)
        '
        'PictureBox2
        '
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.PictureBox2)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.Label5)
        '
        'Panel6
        '
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.Panel6)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.Panel5)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.Label12)
        '
        'Symbol3DFrm
        '
        Me.ClientSize = New System.Drawing.Size(470, 620)
        Me.Name = "Symbol3DFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
