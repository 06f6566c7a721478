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
    Friend WithEvents PanelHeadingUnderlineTop1 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop2 As RenlevoControls.PanelNC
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
        Me.OkBtn = New RenlevoControls.ButtonNC()
        Me.CancelBtn = New RenlevoControls.ButtonNC()
        Me.ToolTipNC1 = New RenlevoControls.ToolTipNC()
        Me.Btn_Save = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.Spin_Size0 = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderWidth0 = New RenlevoControls.SpinBoxNC()
        Me.Btn_BorderColor0 = New RenlevoControls.SplitButton()
        Me.Btn_Shape0 = New RenlevoControls.DropDownButton()
        Me.Btn_SymFill0 = New RenlevoControls.SplitButton()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.PicBox_Current = New RenlevoControls.PictureBoxNC()
        Me.PicBox_New = New RenlevoControls.PictureBoxNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Btn_PresetSymbols = New RenlevoControls.DropDownButton()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Spin_FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label142 = New RenlevoControls.LabelNC()
        Me.Spin_BorderColorTransparency = New RenlevoControls.SpinBoxNC()
        Me.Panel_Symbol = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Panel_Border = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_QuickSymbols = New RenlevoControls.PanelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.Panel_SelectProperties = New RenlevoControls.PanelNC()
        Me.Check_BorderColor = New RenlevoControls.CheckBoxNC()
        Me.Check_BorderWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_SymbolSize = New RenlevoControls.CheckBoxNC()
        Me.Check_SymbolTransparency = New RenlevoControls.CheckBoxNC()
        Me.Check_SymbolFill = New RenlevoControls.CheckBoxNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.Check_SymbolShape = New RenlevoControls.CheckBoxNC()
        Me.Check_BorderTransparency = New RenlevoControls.CheckBoxNC()
        Me.Btn_ResetChangeAll = New RenlevoControls.ButtonNC()
        Me.Label_NoFillAvailable = New RenlevoControls.LabelNC()
        Me.Panel_FillChangeAll = New RenlevoControls.PanelNC()
        Me.Radio_Groups = New RenlevoControls.RadioButtonNC()
        Me.Radio_Defaults = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleCustom = New RenlevoControls.RadioButtonNC()
        Me.Panel_SymbolSize = New RenlevoControls.PanelNC()
        Me.Panel_SymbolFill = New RenlevoControls.PanelNC()
        Me.Panel_SymbolShape = New RenlevoControls.PanelNC()
        Me.Panel_SymbolTransparency = New RenlevoControls.PanelNC()
        Me.Panel_BorderTransparency = New RenlevoControls.PanelNC()
        Me.Panel_BorderColor = New RenlevoControls.PanelNC()
        Me.Panel_BorderWidth = New RenlevoControls.PanelNC()
        Me._okButton = New RenlevoControls.ButtonNC()
        Me._cancelButton = New RenlevoControls.ButtonNC()
        Me._toolTip = New RenlevoControls.ToolTipNC()
        Me._saveButton = New RenlevoControls.ButtonNC()
        Me._formBackPanel = New RenlevoControls.PanelFormBack()
        Me._panel2 = New RenlevoControls.PanelNC()
        Me._sizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me._borderWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me._borderColorSplitButton = New RenlevoControls.SplitButton()
        Me._shapeDropDownButton = New RenlevoControls.DropDownButton()
        Me._symbolFillSplitButton = New RenlevoControls.SplitButton()
        Me._currentPictureBox = New RenlevoControls.PictureBoxNC()
        Me._newPictureBox = New RenlevoControls.PictureBoxNC()
        Me._blueBorderPanel1 = New RenlevoControls.PanelBlueBorder()
        Me._presetSymbolsDropDownButton = New RenlevoControls.DropDownButton()
        Me._panel1 = New RenlevoControls.PanelNC()
        Me._fillTransparencySpinBox = New RenlevoControls.SpinBoxNC()
        Me._borderColorTransparencySpinBox = New RenlevoControls.SpinBoxNC()
        Me._symbolHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._borderHeadingPanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me._blueBorderPanel2 = New RenlevoControls.PanelBlueBorder()
        Me._blueBorderPanel3 = New RenlevoControls.PanelBlueBorder()
        Me._quickSymbolsPanel = New RenlevoControls.PanelNC()
        Me._label11 = New RenlevoControls.LabelNC()
        Me._selectPropertiesPanel = New RenlevoControls.PanelNC()
        Me._borderColorCheckBox = New RenlevoControls.CheckBoxNC()
        Me._borderWidthCheckBox = New RenlevoControls.CheckBoxNC()
        Me._symbolSizeCheckBox = New RenlevoControls.CheckBoxNC()
        Me._symbolTransparencyCheckBox = New RenlevoControls.CheckBoxNC()
        Me._symbolFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me._symbolShapeCheckBox = New RenlevoControls.CheckBoxNC()
        Me._borderTransparencyCheckBox = New RenlevoControls.CheckBoxNC()
        Me._resetChangeAllButton = New RenlevoControls.ButtonNC()
        Me._noFillAvailableLabel = New RenlevoControls.LabelNC()
        Me._fillChangeAllPanel = New RenlevoControls.PanelNC()
        Me._groupsRadioButton = New RenlevoControls.RadioButtonNC()
        Me._defaultsRadioButton = New RenlevoControls.RadioButtonNC()
        Me._singleCustomRadioButton = New RenlevoControls.RadioButtonNC()
        Me._symbolSizePanel = New RenlevoControls.PanelNC()
        Me._symbolFillPanel = New RenlevoControls.PanelNC()
        Me._symbolShapePanel = New RenlevoControls.PanelNC()
        Me._symbolTransparencyPanel = New RenlevoControls.PanelNC()
        Me._borderTransparencyPanel = New RenlevoControls.PanelNC()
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
        Me.PanelHeadingUnderlineTop1 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop2 = New RenlevoControls.PanelNC()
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
        Me.Controls.Add(Me.PanelBorderColor)
        '
        'PanelBorderWidth
        '
        Me.PanelBorderWidth.Name = "PanelBorderWidth"
        Me.Controls.Add(Me.PanelBorderWidth)
        '
        'OkBtn
        '
        Me.OkBtn.Name = "OkBtn"
        Me.Controls.Add(Me.OkBtn)
        '
        'CancelBtn
        '
        Me.CancelBtn.Name = "CancelBtn"
        Me.Controls.Add(Me.CancelBtn)
        '
        'ToolTipNC1
        '
        'Btn_Save
        '
        Me.Btn_Save.Name = "Btn_Save"
        Me.Controls.Add(Me.Btn_Save)
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.Controls.Add(Me.PanelFormBack1)
        '
        'PanelNC2
        '
        Me.PanelNC2.Name = "PanelNC2"
        Me.Controls.Add(Me.PanelNC2)
        '
        'Spin_Size0
        '
        Me.Spin_Size0.Name = "Spin_Size0"
        Me.Controls.Add(Me.Spin_Size0)
        '
        'Spin_BorderWidth0
        '
        Me.Spin_BorderWidth0.Name = "Spin_BorderWidth0"
        Me.Controls.Add(Me.Spin_BorderWidth0)
        '
        'Btn_BorderColor0
        '
        Me.Btn_BorderColor0.Name = "Btn_BorderColor0"
        Me.Controls.Add(Me.Btn_BorderColor0)
        '
        'Btn_Shape0
        '
        Me.Btn_Shape0.Name = "Btn_Shape0"
        Me.Controls.Add(Me.Btn_Shape0)
        '
        'Btn_SymFill0
        '
        Me.Btn_SymFill0.Name = "Btn_SymFill0"
        Me.Controls.Add(Me.Btn_SymFill0)
        '
        'PanelNC4
        '
        Me.PanelNC4.Name = "PanelNC4"
        Me.Controls.Add(Me.PanelNC4)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Controls.Add(Me.Label4)
        '
        'LabelNC5
        '
        Me.LabelNC5.Name = "LabelNC5"
        Me.Controls.Add(Me.LabelNC5)
        '
        'PicBox_Current
        '
        Me.PicBox_Current.Name = "PicBox_Current"
        Me.Controls.Add(Me.PicBox_Current)
        '
        'PicBox_New
        '
        Me.PicBox_New.Name = "PicBox_New"
        Me.Controls.Add(Me.PicBox_New)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Controls.Add(Me.Label1)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Controls.Add(Me.Label8)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Controls.Add(Me.Label7)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Controls.Add(Me.Label6)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Controls.Add(Me.Label3)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Controls.Add(Me.Label2)
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.Controls.Add(Me.PanelBlueBorder1)
        '
        'Btn_PresetSymbols
        '
        Me.Btn_PresetSymbols.Name = "Btn_PresetSymbols"
        Me.Controls.Add(Me.Btn_PresetSymbols)
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        Me.Controls.Add(Me.PanelNC1)
        '
        'Spin_FillTransparency
        '
        Me.Spin_FillTransparency.Name = "Spin_FillTransparency"
        Me.Controls.Add(Me.Spin_FillTransparency)
        '
        'Label142
        '
        Me.Label142.Name = "Label142"
        Me.Controls.Add(Me.Label142)
        '
        'Spin_BorderColorTransparency
        '
        Me.Spin_BorderColorTransparency.Name = "Spin_BorderColorTransparency"
        Me.Controls.Add(Me.Spin_BorderColorTransparency)
        '
        'Panel_Symbol
        '
        Me.Panel_Symbol.Name = "Panel_Symbol"
        Me.Controls.Add(Me.Panel_Symbol)
        '
        'Panel_Border
        '
        Me.Panel_Border.Name = "Panel_Border"
        Me.Controls.Add(Me.Panel_Border)
        '
        'PanelBlueBorder2
        '
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Controls.Add(Me.PanelBlueBorder2)
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.Controls.Add(Me.PanelBlueBorder3)
        '
        'Panel_QuickSymbols
        '
        Me.Panel_QuickSymbols.Name = "Panel_QuickSymbols"
        Me.Controls.Add(Me.Panel_QuickSymbols)
        '
        'LabelNC11
        '
        Me.LabelNC11.Name = "LabelNC11"
        Me.Controls.Add(Me.LabelNC11)
        '
        'Panel_SelectProperties
        '
        Me.Panel_SelectProperties.Name = "Panel_SelectProperties"
        Me.Controls.Add(Me.Panel_SelectProperties)
        '
        'Check_BorderColor
        '
        Me.Check_BorderColor.Name = "Check_BorderColor"
        Me.Controls.Add(Me.Check_BorderColor)
        '
        'Check_BorderWidth
        '
        Me.Check_BorderWidth.Name = "Check_BorderWidth"
        Me.Controls.Add(Me.Check_BorderWidth)
        '
        'Check_SymbolSize
        '
        Me.Check_SymbolSize.Name = "Check_SymbolSize"
        Me.Controls.Add(Me.Check_SymbolSize)
        '
        'Check_SymbolTransparency
        '
        Me.Check_SymbolTransparency.Name = "Check_SymbolTransparency"
        Me.Controls.Add(Me.Check_SymbolTransparency)
        '
        'Check_SymbolFill
        '
        Me.Check_SymbolFill.Name = "Check_SymbolFill"
        Me.Controls.Add(Me.Check_SymbolFill)
        '
        'LabelNC12
        '
        Me.LabelNC12.Name = "LabelNC12"
        Me.Controls.Add(Me.LabelNC12)
        '
        'Check_SymbolShape
        '
        Me.Check_SymbolShape.Name = "Check_SymbolShape"
        Me.Controls.Add(Me.Check_SymbolShape)
        '
        'Check_BorderTransparency
        '
        Me.Check_BorderTransparency.Name = "Check_BorderTransparency"
        Me.Controls.Add(Me.Check_BorderTransparency)
        '
        'Btn_ResetChangeAll
        '
        Me.Btn_ResetChangeAll.Name = "Btn_ResetChangeAll"
        Me.Controls.Add(Me.Btn_ResetChangeAll)
        '
        'Label_NoFillAvailable
        '
        Me.Label_NoFillAvailable.Name = "Label_NoFillAvailable"
        Me.Controls.Add(Me.Label_NoFillAvailable)
        '
        'Panel_FillChangeAll
        '
        Me.Panel_FillChangeAll.Name = "Panel_FillChangeAll"
        Me.Controls.Add(Me.Panel_FillChangeAll)
        '
        'Radio_Groups
        '
        Me.Radio_Groups.Name = "Radio_Groups"
        Me.Controls.Add(Me.Radio_Groups)
        '
        'Radio_Defaults
        '
        Me.Radio_Defaults.Name = "Radio_Defaults"
        Me.Controls.Add(Me.Radio_Defaults)
        '
        'Radio_SingleCustom
        '
        Me.Radio_SingleCustom.Name = "Radio_SingleCustom"
        Me.Controls.Add(Me.Radio_SingleCustom)
        '
        'Panel_SymbolSize
        '
        Me.Panel_SymbolSize.Name = "Panel_SymbolSize"
        Me.Controls.Add(Me.Panel_SymbolSize)
        '
        'Panel_SymbolFill
        '
        Me.Panel_SymbolFill.Name = "Panel_SymbolFill"
        Me.Controls.Add(Me.Panel_SymbolFill)
        '
        'Panel_SymbolShape
        '
        Me.Panel_SymbolShape.Name = "Panel_SymbolShape"
        Me.Controls.Add(Me.Panel_SymbolShape)
        '
        'Panel_SymbolTransparency
        '
        Me.Panel_SymbolTransparency.Name = "Panel_SymbolTransparency"
        Me.Controls.Add(Me.Panel_SymbolTransparency)
        '
        'Panel_BorderTransparency
        '
        Me.Panel_BorderTransparency.Name = "Panel_BorderTransparency"
        Me.Controls.Add(Me.Panel_BorderTransparency)
        '
        'Panel_BorderColor
        '
        Me.Panel_BorderColor.Name = "Panel_BorderColor"
        Me.Controls.Add(Me.Panel_BorderColor)
        '
        'Panel_BorderWidth
        '
        Me.Panel_BorderWidth.Name = "Panel_BorderWidth"
        Me.Controls.Add(Me.Panel_BorderWidth)
        '
        '_okButton
        '
        Me._okButton.Name = "_okButton"
        Me.Controls.Add(Me._okButton)
        '
        '_cancelButton
        '
        Me._cancelButton.Name = "_cancelButton"
        Me.Controls.Add(Me._cancelButton)
        '
        '_toolTip
        '
        '_saveButton
        '
        Me._saveButton.Name = "_saveButton"
        Me.Controls.Add(Me._saveButton)
        '
        '_formBackPanel
        '
        Me._formBackPanel.Name = "_formBackPanel"
        Me.Controls.Add(Me._formBackPanel)
        '
        '_panel2
        '
        Me._panel2.Name = "_panel2"
        Me.Controls.Add(Me._panel2)
        '
        '_sizeSpinBox
        '
        Me._sizeSpinBox.Name = "_sizeSpinBox"
        Me.Controls.Add(Me._sizeSpinBox)
        '
        '_borderWidthSpinBox
        '
        Me._borderWidthSpinBox.Name = "_borderWidthSpinBox"
        Me.Controls.Add(Me._borderWidthSpinBox)
        '
        '_borderColorSplitButton
        '
        Me._borderColorSplitButton.Name = "_borderColorSplitButton"
        Me.Controls.Add(Me._borderColorSplitButton)
        '
        '_shapeDropDownButton
        '
        Me._shapeDropDownButton.Name = "_shapeDropDownButton"
        Me.Controls.Add(Me._shapeDropDownButton)
        '
        '_symbolFillSplitButton
        '
        Me._symbolFillSplitButton.Name = "_symbolFillSplitButton"
        Me.Controls.Add(Me._symbolFillSplitButton)
        '
        '
        Me.Controls.Add(Me.Panel4)
        '
        '
        Me.Controls.Add(Me.Label4)
        '
        '
        Me.Controls.Add(Me.Label5)
        '
        '_currentPictureBox
        '
        Me._currentPictureBox.Name = "_currentPictureBox"
        Me.Controls.Add(Me._currentPictureBox)
        '
        '_newPictureBox
        '
        Me._newPictureBox.Name = "_newPictureBox"
        Me.Controls.Add(Me._newPictureBox)
        '
        '
        Me.Controls.Add(Me.Label1)
        '
        '
        Me.Controls.Add(Me.Label8)
        '
        '
        Me.Controls.Add(Me.Label7)
        '
        '
        Me.Controls.Add(Me.Label6)
        '
        '
        Me.Controls.Add(Me.Label3)
        '
        '
        Me.Controls.Add(Me.Label2)
        '
        '_blueBorderPanel1
        '
        Me._blueBorderPanel1.Name = "_blueBorderPanel1"
        Me.Controls.Add(Me._blueBorderPanel1)
        '
        '_presetSymbolsDropDownButton
        '
        Me._presetSymbolsDropDownButton.Name = "_presetSymbolsDropDownButton"
        Me.Controls.Add(Me._presetSymbolsDropDownButton)
        '
        '_panel1
        '
        Me._panel1.Name = "_panel1"
        Me.Controls.Add(Me._panel1)
        '
        '_fillTransparencySpinBox
        '
        Me._fillTransparencySpinBox.Name = "_fillTransparencySpinBox"
        Me.Controls.Add(Me._fillTransparencySpinBox)
        '
        '
        Me.Controls.Add(Me.Label142)
        '
        '_borderColorTransparencySpinBox
        '
        Me._borderColorTransparencySpinBox.Name = "_borderColorTransparencySpinBox"
        Me.Controls.Add(Me._borderColorTransparencySpinBox)
        '
        '_symbolHeadingPanel
        '
        Me._symbolHeadingPanel.Name = "_symbolHeadingPanel"
        Me.Controls.Add(Me._symbolHeadingPanel)
        '
        '_borderHeadingPanel
        '
        Me._borderHeadingPanel.Name = "_borderHeadingPanel"
        Me.Controls.Add(Me._borderHeadingPanel)
        '
        '_blueBorderPanel2
        '
        Me._blueBorderPanel2.Name = "_blueBorderPanel2"
        Me.Controls.Add(Me._blueBorderPanel2)
        '
        '_blueBorderPanel3
        '
        Me._blueBorderPanel3.Name = "_blueBorderPanel3"
        Me.Controls.Add(Me._blueBorderPanel3)
        '
        '_quickSymbolsPanel
        '
        Me._quickSymbolsPanel.Name = "_quickSymbolsPanel"
        Me.Controls.Add(Me._quickSymbolsPanel)
        '
        '_label11
        '
        Me._label11.Name = "_label11"
        Me.Controls.Add(Me._label11)
        '
        '_selectPropertiesPanel
        '
        Me._selectPropertiesPanel.Name = "_selectPropertiesPanel"
        Me.Controls.Add(Me._selectPropertiesPanel)
        '
        '_borderColorCheckBox
        '
        Me._borderColorCheckBox.Name = "_borderColorCheckBox"
        Me.Controls.Add(Me._borderColorCheckBox)
        '
        '_borderWidthCheckBox
        '
        Me._borderWidthCheckBox.Name = "_borderWidthCheckBox"
        Me.Controls.Add(Me._borderWidthCheckBox)
        '
        '_symbolSizeCheckBox
        '
        Me._symbolSizeCheckBox.Name = "_symbolSizeCheckBox"
        Me.Controls.Add(Me._symbolSizeCheckBox)
        '
        '_symbolTransparencyCheckBox
        '
        Me._symbolTransparencyCheckBox.Name = "_symbolTransparencyCheckBox"
        Me.Controls.Add(Me._symbolTransparencyCheckBox)
        '
        '_symbolFillCheckBox
        '
        Me._symbolFillCheckBox.Name = "_symbolFillCheckBox"
        Me.Controls.Add(Me._symbolFillCheckBox)
        '
        '
        Me.Controls.Add(Me.Label12)
        '
        '_symbolShapeCheckBox
        '
        Me._symbolShapeCheckBox.Name = "_symbolShapeCheckBox"
        Me.Controls.Add(Me._symbolShapeCheckBox)
        '
        '_borderTransparencyCheckBox
        '
        Me._borderTransparencyCheckBox.Name = "_borderTransparencyCheckBox"
        Me.Controls.Add(Me._borderTransparencyCheckBox)
        '
        '_resetChangeAllButton
        '
        Me._resetChangeAllButton.Name = "_resetChangeAllButton"
        Me.Controls.Add(Me._resetChangeAllButton)
        '
        '_noFillAvailableLabel
        '
        Me._noFillAvailableLabel.Name = "_noFillAvailableLabel"
        Me.Controls.Add(Me._noFillAvailableLabel)
        '
        '_fillChangeAllPanel
        '
        Me._fillChangeAllPanel.Name = "_fillChangeAllPanel"
        Me.Controls.Add(Me._fillChangeAllPanel)
        '
        '_groupsRadioButton
        '
        Me._groupsRadioButton.Name = "_groupsRadioButton"
        Me.Controls.Add(Me._groupsRadioButton)
        '
        '_defaultsRadioButton
        '
        Me._defaultsRadioButton.Name = "_defaultsRadioButton"
        Me.Controls.Add(Me._defaultsRadioButton)
        '
        '_singleCustomRadioButton
        '
        Me._singleCustomRadioButton.Name = "_singleCustomRadioButton"
        Me.Controls.Add(Me._singleCustomRadioButton)
        '
        '_symbolSizePanel
        '
        Me._symbolSizePanel.Name = "_symbolSizePanel"
        Me.Controls.Add(Me._symbolSizePanel)
        '
        '_symbolFillPanel
        '
        Me._symbolFillPanel.Name = "_symbolFillPanel"
        Me.Controls.Add(Me._symbolFillPanel)
        '
        '_symbolShapePanel
        '
        Me._symbolShapePanel.Name = "_symbolShapePanel"
        Me.Controls.Add(Me._symbolShapePanel)
        '
        '_symbolTransparencyPanel
        '
        Me._symbolTransparencyPanel.Name = "_symbolTransparencyPanel"
        Me.Controls.Add(Me._symbolTransparencyPanel)
        '
        '_borderTransparencyPanel
        '
        Me._borderTransparencyPanel.Name = "_borderTransparencyPanel"
        Me.Controls.Add(Me._borderTransparencyPanel)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Controls.Add(Me.Button1)
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Controls.Add(Me.Button3)
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Controls.Add(Me.Button2)
        '
        'Button4
        '
        Me.Button4.Name = "Button4"
        Me.Controls.Add(Me.Button4)
        '
        'SplitButton2
        '
        Me.SplitButton2.Name = "SplitButton2"
        Me.Controls.Add(Me.SplitButton2)
        '
        'DropDownButton1
        '
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.Controls.Add(Me.DropDownButton1)
        '
        'SplitButton1
        '
        Me.SplitButton1.Name = "SplitButton1"
        Me.Controls.Add(Me.SplitButton1)
        '
        'DropDownButton2
        '
        Me.DropDownButton2.Name = "DropDownButton2"
        Me.Controls.Add(Me.DropDownButton2)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.Controls.Add(Me.SpinBox3)
        '
        'CheckBox6
        '
        Me.CheckBox6.Name = "CheckBox6"
        Me.Controls.Add(Me.CheckBox6)
        '
        'CheckBox4
        '
        Me.CheckBox4.Name = "CheckBox4"
        Me.Controls.Add(Me.CheckBox4)
        '
        'CheckBox3
        '
        Me.CheckBox3.Name = "CheckBox3"
        Me.Controls.Add(Me.CheckBox3)
        '
        'CheckBox5
        '
        Me.CheckBox5.Name = "CheckBox5"
        Me.Controls.Add(Me.CheckBox5)
        '
        'CheckBox2
        '
        Me.CheckBox2.Name = "CheckBox2"
        Me.Controls.Add(Me.CheckBox2)
        '
        'CheckBox1
        '
        Me.CheckBox1.Name = "CheckBox1"
        Me.Controls.Add(Me.CheckBox1)
        '
        'CheckBox7
        '
        Me.CheckBox7.Name = "CheckBox7"
        Me.Controls.Add(Me.CheckBox7)
        '
        'RadioButton1
        '
        Me.RadioButton1.Name = "RadioButton1"
        Me.Controls.Add(Me.RadioButton1)
        '
        'RadioButton3
        '
        Me.RadioButton3.Name = "RadioButton3"
        Me.Controls.Add(Me.RadioButton3)
        '
        'RadioButton2
        '
        Me.RadioButton2.Name = "RadioButton2"
        Me.Controls.Add(Me.RadioButton2)
        '
        'ToolTip1
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        Me.Controls.Add(Me.PictureBox1)
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        Me.Controls.Add(Me.Panel9)
        '
        'Panel7
        '
        Me.Panel7.Name = "Panel7"
        Me.Controls.Add(Me.Panel7)
        '
        'Panel8
        '
        Me.Panel8.Name = "Panel8"
        Me.Controls.Add(Me.Panel8)
        '
        'Panel10
        '
        Me.Panel10.Name = "Panel10"
        Me.Controls.Add(Me.Panel10)
        '
        'Panel11
        '
        Me.Panel11.Name = "Panel11"
        Me.Controls.Add(Me.Panel11)
        '
        'PanelHeadingUnderlineTop1
        '
        Me.PanelHeadingUnderlineTop1.Name = "PanelHeadingUnderlineTop1"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop1)
        '
        'PanelHeadingUnderlineTop2
        '
        Me.PanelHeadingUnderlineTop2.Name = "PanelHeadingUnderlineTop2"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop2)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Controls.Add(Me.Panel4)
        '
        'PictureBox2
        '
        Me.PictureBox2.Name = "PictureBox2"
        Me.Controls.Add(Me.PictureBox2)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Controls.Add(Me.Label5)
        '
        'Panel6
        '
        Me.Panel6.Name = "Panel6"
        Me.Controls.Add(Me.Panel6)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Controls.Add(Me.Panel5)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Controls.Add(Me.Label12)
        '
        'Symbol3DFrm
        '
        Me.Name = "Symbol3DFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
