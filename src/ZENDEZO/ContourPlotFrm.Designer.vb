Namespace ZENDEZO
Partial Class ContourPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents legendFontButton As RenlevoControls.ButtonNC
	Friend WithEvents titleTop1FontButton As RenlevoControls.ButtonNC
	Friend WithEvents legendCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents titleTop1Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleBottom2FontButton As RenlevoControls.ButtonNC
	Friend WithEvents titleTop2FontButton As RenlevoControls.ButtonNC
	Friend WithEvents titleBottom2Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleTop2Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleBottom1Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleTop2Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleBottom2Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleBottom1Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleTop1Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleBottom1FontButton As RenlevoControls.ButtonNC
	Friend WithEvents interiorFillSplit As RenlevoControls.SplitButton
	Friend WithEvents backgroundFillSplit As RenlevoControls.SplitButton
	Friend WithEvents majorGridXCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorGridXCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line1HortCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line2VertCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents majorGridYCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line1VertCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorGridYCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line2HortCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents dataSymbolsCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents panel7Nc As RenlevoControls.PanelNC
	Friend WithEvents leftAxisLabelFontButton As RenlevoControls.ButtonNC
	Friend WithEvents leftLabelCombo As RenlevoControls.ComboBoxNC
	Friend WithEvents topAxisLabelFontButton As RenlevoControls.ButtonNC
	Friend WithEvents topLabelCombo As RenlevoControls.ComboBoxNC
	Friend WithEvents bottomLabelCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents rightLabelCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents leftLabelCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents panel50 As RenlevoControls.PanelNC
	Friend WithEvents rightLineCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents leftLineCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents topMinorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents topMajorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents leftMajorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents leftMinorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents leftRefLabFontButton As RenlevoControls.ButtonNC
	Friend WithEvents bottomRefLabFontButton As RenlevoControls.ButtonNC
	Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
	Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
	Friend WithEvents majorTicksRightCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents majorTicksLeftCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorTicksRightCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorTicksLeftCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents tickLabelsRightCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents tickLabelsLeftCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents bottomLineCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents topLineCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton022 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot16 As RenlevoControls.SplitButton
    Friend WithEvents SpinBoxNCSlot12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot06 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNCSlot46 As RenlevoControls.PanelNC
    Friend WithEvents RadioButtonNCSlot44 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNCSlot42 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNCSlot38 As RenlevoControls.RadioButtonNC
    Friend WithEvents TextBoxNCSlot52 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNCSlot48 As RenlevoControls.TextBoxNC
    Friend WithEvents ComboBoxNCSlot36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot86 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBoxNCSlot76 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot64 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNCSlot88 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNCSlot90 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot30 As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxNCSlot70 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNCSlot66 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNCSlot60 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBoxNCSlot98 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot94 As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonFour2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSix As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFive As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThree As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents TitleButton11 As RenlevoControls.ButtonNC
    Friend WithEvents TitleButton10 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents PaletteComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendButton02 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNine As RenlevoControls.ButtonNC
    Friend WithEvents LegendButton01 As RenlevoControls.ButtonNC
    Friend WithEvents LegendComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendSpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendSpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendSpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendSpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonE As RenlevoControls.ButtonNC
    Friend WithEvents ButtonD As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFive2 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelThree2 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelTwo2 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxOne As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonC As RenlevoControls.ButtonNC
    Friend WithEvents ButtonB As RenlevoControls.ButtonNC
    Friend WithEvents GroupButton13 As RenlevoControls.ButtonNC
    Friend WithEvents GroupCheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents GroupCheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents GroupSpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents GroupCheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents GroupButton04 As RenlevoControls.ButtonNC
    Friend WithEvents GroupButton03 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNCSlot02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonSeven2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSix2 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxThree As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxOne As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBoxFour As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxTwo As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents VariableCheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents VariableSpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents VariableCheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents VariableButton06 As RenlevoControls.ButtonNC
    Friend WithEvents VariableButton05 As RenlevoControls.ButtonNC
    Friend WithEvents SymbolComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents SymbolSpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SymbolComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents SymbolCheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents SymbolCheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents SymbolButton12 As RenlevoControls.ButtonNC
    Friend WithEvents SymbolCheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents SymbolCheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents SymbolSpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SymbolCheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents SymbolSpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SymbolButton08 As RenlevoControls.ButtonNC
    Friend WithEvents SymbolButton07 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxD As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxC As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxA As RenlevoControls.ComboBoxNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxTwo2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxOne2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonThirteen As RenlevoControls.ButtonNC
    Friend WithEvents ButtonEleven As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwelve As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOne2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTen As RenlevoControls.ButtonNC
    Friend WithEvents SplitButtonOne As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonEleven As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonTwelve As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonTwo As RenlevoControls.SplitButton
    Friend WithEvents ComboBoxI As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxJ As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxL As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxK As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxF As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxH As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxE As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxG As RenlevoControls.ComboBoxNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFifteen As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSeventeen As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSeven As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFourteen As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSixteen As RenlevoControls.ButtonNC
    Friend WithEvents ButtonEight As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwo2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThree2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFour As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonA As RenlevoControls.ButtonNC
    Friend WithEvents SplitButtonFour As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonThree As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonEight As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSeven As RenlevoControls.SplitButton
    Friend WithEvents ComboBoxP As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxM As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxO As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxN As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonJ As RenlevoControls.ButtonNC
    Friend WithEvents ButtonI As RenlevoControls.ButtonNC
    Friend WithEvents ButtonL As RenlevoControls.ButtonNC
    Friend WithEvents ButtonK As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonF As RenlevoControls.ButtonNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonG As RenlevoControls.ButtonNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox8 As RenlevoControls.TextBoxNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonH As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxR As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxQ As RenlevoControls.ComboBoxNC
    Friend WithEvents LevelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents UnitComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFive As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFour As RenlevoControls.ComboBoxNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents AxisPanel As RenlevoControls.PanelNC
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ContoursCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PreviewPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondaryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeadingLineFour As RenlevoControls.HeadingLine
    Friend WithEvents Label152 As RenlevoControls.LabelNC
    Friend WithEvents Label64 As RenlevoControls.LabelNC
    Friend WithEvents Label16 As RenlevoControls.LabelNC
    Friend WithEvents Label17 As RenlevoControls.LabelNC
    Friend WithEvents RenderWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents HeadingLineOne As RenlevoControls.HeadingLine
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton42 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton32 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton08 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton04 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton03 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton02 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton07 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton06 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton05 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton01 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents SplitButtonSlot25 As RenlevoControls.SplitButton
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents RadioButtonNCSlot58 As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNCSlot62 As RenlevoControls.PanelNC
    Friend WithEvents RadioButtonNCSlot56 As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel54 As RenlevoControls.PanelNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents ListBoxB As System.Windows.Forms.ListBox
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Friend WithEvents ButtonNCSlot91 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot31 As RenlevoControls.ButtonNC

    Friend Function GetHelpButton() As RenlevoControls.ButtonNC
        Return helpButton
    End Function
    Friend Sub SetHelpButton(value As RenlevoControls.ButtonNC)
        helpButton = value
    End Sub
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function
    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function
    Friend Function GetSpinBoxTwo() As RenlevoControls.SpinBoxNC
        Return SpinBoxTwo
    End Function
    Friend Function GetSpinBoxThree() As RenlevoControls.SpinBoxNC
        Return SpinBoxThree
    End Function
    Friend Function GetRadioButton5() As RenlevoControls.RadioButtonNC
        Return RadioButton5
    End Function
    Friend Function GetRadioButton42() As RenlevoControls.RadioButtonNC
        Return RadioButton42
    End Function
    Friend Function GetRadioButton32() As RenlevoControls.RadioButtonNC
        Return RadioButton32
    End Function
    Friend Function GetRadioButton2() As RenlevoControls.RadioButtonNC
        Return RadioButton2
    End Function
    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function
    Friend Function GetRadioButton08() As RenlevoControls.RadioButtonNC
        Return RadioButton08
    End Function
    Friend Function GetRadioButton04() As RenlevoControls.RadioButtonNC
        Return RadioButton04
    End Function
    Friend Function GetRadioButton03() As RenlevoControls.RadioButtonNC
        Return RadioButton03
    End Function
    Friend Function GetRadioButton02() As RenlevoControls.RadioButtonNC
        Return RadioButton02
    End Function
    Friend Function GetRadioButton07() As RenlevoControls.RadioButtonNC
        Return RadioButton07
    End Function
    Friend Function GetRadioButton06() As RenlevoControls.RadioButtonNC
        Return RadioButton06
    End Function
    Friend Function GetRadioButton05() As RenlevoControls.RadioButtonNC
        Return RadioButton05
    End Function
    Friend Function GetRadioButton4() As RenlevoControls.RadioButtonNC
        Return RadioButton4
    End Function
    Friend Function GetRadioButton3() As RenlevoControls.RadioButtonNC
        Return RadioButton3
    End Function
    Friend Function GetRadioButton22() As RenlevoControls.RadioButtonNC
        Return RadioButton22
    End Function
    Friend Function GetRadioButton14() As RenlevoControls.RadioButtonNC
        Return RadioButton14
    End Function
    Friend Function GetRadioButton01() As RenlevoControls.RadioButtonNC
        Return RadioButton01
    End Function
    Friend Function GetRadioButton13() As RenlevoControls.RadioButtonNC
        Return RadioButton13
    End Function
    Friend Function GetRadioButton12() As RenlevoControls.RadioButtonNC
        Return RadioButton12
    End Function
    Friend Function GetRadioButton8() As RenlevoControls.RadioButtonNC
        Return RadioButton8
    End Function
    Friend Function GetRadioButton7() As RenlevoControls.RadioButtonNC
        Return RadioButton7
    End Function
    Friend Function GetRadioButton6() As RenlevoControls.RadioButtonNC
        Return RadioButton6
    End Function
    Friend Function GetRadioButton11() As RenlevoControls.RadioButtonNC
        Return RadioButton11
    End Function
    Friend Function GetRadioButton10() As RenlevoControls.RadioButtonNC
        Return RadioButton10
    End Function
    Friend Function GetRadioButton9() As RenlevoControls.RadioButtonNC
        Return RadioButton9
    End Function
    Friend Function GetComboBox13() As RenlevoControls.ComboBoxNC
        Return ComboBox13
    End Function
    Friend Function GetComboBox43() As RenlevoControls.ComboBoxNC
        Return ComboBox43
    End Function
    Friend Function GetRunSplitButton() As RenlevoControls.SplitButton
        Return RunSplitButton
    End Function
    Friend Function GetSplitButtonOne() As RenlevoControls.SplitButton
        Return SplitButtonOne
    End Function
    Friend Function GetSplitButtonEleven() As RenlevoControls.SplitButton
        Return SplitButtonEleven
    End Function
    Friend Function GetSplitButtonTwelve() As RenlevoControls.SplitButton
        Return SplitButtonTwelve
    End Function
    Friend Function GetSplitButtonTwo() As RenlevoControls.SplitButton
        Return SplitButtonTwo
    End Function
    Friend Function GetSplitButtonSix() As RenlevoControls.SplitButton
        Return SplitButtonSix
    End Function
    Friend Function GetSplitButtonFive() As RenlevoControls.SplitButton
        Return SplitButtonFive
    End Function
    Friend Function GetSplitButtonTen() As RenlevoControls.SplitButton
        Return SplitButtonTen
    End Function
    Friend Function GetSplitButtonNine() As RenlevoControls.SplitButton
        Return SplitButtonNine
    End Function
    Friend Function GetSplitButtonFour() As RenlevoControls.SplitButton
        Return SplitButtonFour
    End Function
    Friend Function GetSplitButtonThree() As RenlevoControls.SplitButton
        Return SplitButtonThree
    End Function
    Friend Function GetSplitButtonEight() As RenlevoControls.SplitButton
        Return SplitButtonEight
    End Function
    Friend Function GetSplitButtonSeven() As RenlevoControls.SplitButton
        Return SplitButtonSeven
    End Function
    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function
    Friend Function GetSplitButtonSlot24() As RenlevoControls.SplitButton
        Return SplitButtonSlot24
    End Function
    Friend Function GetSplitButton() As RenlevoControls.SplitButton
        Return SplitButton
    End Function
    Friend Function GetPanel43() As RenlevoControls.PanelNC
        Return Panel43
    End Function
    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function
    Friend Function GetTextBox22() As RenlevoControls.TextBoxNC
        Return TextBox22
    End Function
    Friend Function GetTextBox3() As RenlevoControls.TextBoxNC
        Return TextBox3
    End Function
    Friend Function GetTextBox12() As RenlevoControls.TextBoxNC
        Return TextBox12
    End Function
    Friend Function GetPanel6() As RenlevoControls.PanelNC
        Return Panel6
    End Function
    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function
    Friend Function GetTextBox7() As RenlevoControls.TextBoxNC
        Return TextBox7
    End Function
    Friend Function GetTextBox6() As RenlevoControls.TextBoxNC
        Return TextBox6
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetPanel24() As RenlevoControls.PanelNC
        Return Panel24
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetPanel7() As RenlevoControls.PanelNC
        Return Panel7
    End Function
    Friend Function GetTextBox9() As RenlevoControls.TextBoxNC
        Return TextBox9
    End Function
    Friend Function GetTextBox8() As RenlevoControls.TextBoxNC
        Return TextBox8
    End Function
    Friend Function GetPanelNCSlot46() As RenlevoControls.PanelNC
        Return PanelNCSlot46
    End Function
    Friend Function GetTextBoxNCSlot60() As RenlevoControls.TextBoxNC
        Return TextBoxNCSlot60
    End Function
    Friend Function GetButton1() As RenlevoControls.ButtonNC
        Return Button1
    End Function
    Friend Function GetButton2() As RenlevoControls.ButtonNC
        Return Button2
    End Function
    Friend Function GetButton52() As RenlevoControls.ButtonNC
        Return Button52
    End Function
    Friend Function GetButtonA() As RenlevoControls.ButtonNC
        Return ButtonA
    End Function
    Friend Function GetButtonThree2() As RenlevoControls.ButtonNC
        Return ButtonThree2
    End Function
    Friend Function GetButtonFour() As RenlevoControls.ButtonNC
        Return ButtonFour
    End Function
    Friend Function GetButtonOne() As RenlevoControls.ButtonNC
        Return ButtonOne
    End Function
    Friend Function GetButtonTwo2() As RenlevoControls.ButtonNC
        Return ButtonTwo2
    End Function
    Friend Function GetListBoxB() As System.Windows.Forms.ListBox
        Return ListBoxB
    End Function
    Friend Function GetListBox() As System.Windows.Forms.ListBox
        Return ListBox
    End Function
    Friend Sub SetButton11(value As RenlevoControls.ButtonNC)
        Button11 = value
    End Sub
    Friend Sub SetButton9(value As RenlevoControls.ButtonNC)
        Button9 = value
    End Sub
    Friend Sub SetButton7(value As RenlevoControls.ButtonNC)
        Button7 = value
    End Sub
    Friend Sub SetButton52(value As RenlevoControls.ButtonNC)
        Button52 = value
    End Sub
    Friend Sub SetButtonFifteen(value As RenlevoControls.ButtonNC)
        ButtonFifteen = value
    End Sub
    Friend Sub SetButtonSeventeen(value As RenlevoControls.ButtonNC)
        ButtonSeventeen = value
    End Sub
    Friend Sub SetButtonThirteen(value As RenlevoControls.ButtonNC)
        ButtonThirteen = value
    End Sub
    Friend Sub SetButtonEleven(value As RenlevoControls.ButtonNC)
        ButtonEleven = value
    End Sub
    Friend Sub SetButton1(value As RenlevoControls.ButtonNC)
        Button1 = value
    End Sub
    Friend Sub SetButtonSeven2(value As RenlevoControls.ButtonNC)
        ButtonSeven2 = value
    End Sub
    Friend Sub SetButton2(value As RenlevoControls.ButtonNC)
        Button2 = value
    End Sub
    Friend Sub SetButton13(value As RenlevoControls.ButtonNC)
        Button13 = value
    End Sub
    Friend Sub SetButtonEighteen(value As RenlevoControls.ButtonNC)
        ButtonEighteen = value
    End Sub
    Friend Sub SetButton3(value As RenlevoControls.ButtonNC)
        Button3 = value
    End Sub
    Friend Sub SetButton22(value As RenlevoControls.ButtonNC)
        Button22 = value
    End Sub
    Friend Sub SetButton43(value As RenlevoControls.ButtonNC)
        Button43 = value
    End Sub
    Friend Sub SetButtonNCSlot91(value As RenlevoControls.ButtonNC)
        ButtonNCSlot91 = value
    End Sub
    Friend Sub SetButtonNCSlot31(value As RenlevoControls.ButtonNC)
        ButtonNCSlot31 = value
    End Sub
    Friend Sub SetListBox(value As System.Windows.Forms.ListBox)
        ListBox = value
    End Sub
    Friend Sub SetListBoxB(value As System.Windows.Forms.ListBox)
        ListBoxB = value
    End Sub
    Friend Function GetTextBoxNCSlot52() As RenlevoControls.TextBoxNC
        Return TextBoxNCSlot52
    End Function
    Friend Function GetTextBoxNCSlot48() As RenlevoControls.TextBoxNC
        Return TextBoxNCSlot48
    End Function

    Friend Function GetPanelThree2() As RenlevoControls.PanelNC
        Return PanelThree2
    End Function

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.PanelNc01 = New RenlevoControls.PanelNC()
        Me.PanelNc02 = New RenlevoControls.PanelNC()
        Me.OrangeButton01 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton02 = New RenlevoControls.ButtonOrange()
        Me.TabPage01 = New System.Windows.Forms.TabPage()
        Me.TabPage02 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel01 = New RenlevoControls.PanelLabelTop()
        Me.LabelTopPanel02 = New RenlevoControls.PanelLabelTop()
        Me.PanelNc03 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc04 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc05 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline03 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc06 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline04 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc07 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline05 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc08 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline06 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc09 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline07 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc10 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline08 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc01 = New RenlevoControls.LabelNC()
        Me.PanelNc11 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline09 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc02 = New RenlevoControls.LabelNC()
        Me.LabelNc03 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.SpinBoxNc01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc02 = New RenlevoControls.SpinBoxNC()
        Me.LabelNc04 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc05 = New RenlevoControls.LabelNC()
        Me.LabelNc06 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.CheckBoxNc01 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SpinBoxNc03 = New RenlevoControls.SpinBoxNC()
        Me.LabelNc07 = New RenlevoControls.LabelNC()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.CheckBoxNc02 = New RenlevoControls.CheckBoxNC()
        Me.PanelNc12 = New RenlevoControls.PanelNC()
        Me.ContextMenuStrip01 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ToolStripItem01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripItem03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripItem05 = New System.Windows.Forms.ToolStripMenuItem()
        Me._dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._panel98Nc = New RenlevoControls.PanelNC()
        Me._panel99Nc = New RenlevoControls.PanelNC()
        Me._sLabelShiftIButton = New RenlevoControls.ButtonNC()
        Me._sLabelFontIButton = New RenlevoControls.ButtonNC()
        Me._checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._panel14Nc = New RenlevoControls.PanelNC()
        Me._textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._radio25 = New RenlevoControls.RadioButtonNC()
        Me._radio24 = New RenlevoControls.RadioButtonNC()
        Me._radio23 = New RenlevoControls.RadioButtonNC()
        Me._radio22 = New RenlevoControls.RadioButtonNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me._panel134Nc = New RenlevoControls.PanelNC()
        Me._panel133Nc = New RenlevoControls.PanelNC()
        Me._spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._panel136Nc = New RenlevoControls.PanelNC()
        Me._spinBoxNc5 = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendWidthSourceGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me._panel135Nc = New RenlevoControls.PanelNC()
        Me._panel140Nc = New RenlevoControls.PanelNC()
        Me._spinBoxNc11 = New RenlevoControls.SpinBoxNC()
        Me.tms6Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.tsm2Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.panel7NcAlt = New RenlevoControls.PanelNC()
        Me.panel8NcAlt = New RenlevoControls.PanelNC()
        Me.tabPage4Alt = New System.Windows.Forms.TabPage()
        Me.tabPage8Alt = New System.Windows.Forms.TabPage()
        Me.panel1NcAlt = New RenlevoControls.PanelNC()
        Me.panel111Nc = New RenlevoControls.PanelNC()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
        Me.radio14 = New RenlevoControls.RadioButtonNC()
        Me.radio9 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio18 = New RenlevoControls.RadioButtonNC()
        Me.radio13 = New RenlevoControls.RadioButtonNC()
        Me.radio8 = New RenlevoControls.RadioButtonNC()
        Me.radio21 = New RenlevoControls.RadioButtonNC()
        Me.FirstLabel = New RenlevoControls.LabelNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.Label02 = New RenlevoControls.LabelNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.Label04 = New RenlevoControls.LabelNC()
        Me.Label05 = New RenlevoControls.LabelNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.Label06 = New RenlevoControls.LabelNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.Label07 = New RenlevoControls.LabelNC()
        Me.Label08 = New RenlevoControls.LabelNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.Label09 = New RenlevoControls.LabelNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.CheckedList01 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList02 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList03 = New System.Windows.Forms.CheckedListBox()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.CheckedList04 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList05 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList06 = New System.Windows.Forms.CheckedListBox()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.ContourLabel01 = New RenlevoControls.LabelNC()
        Me.ContourLabel02 = New RenlevoControls.LabelNC()
        Me.ContourLabel03 = New RenlevoControls.LabelNC()
        Me.ContourSplitButton01 = New RenlevoControls.SplitButton()
        Me.ContourHeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.ContourTextBox01 = New RenlevoControls.TextBoxNC()
        Me.ContourButton01 = New RenlevoControls.ButtonNC()
        Me.ContourButton02 = New RenlevoControls.ButtonNC()
        Me.ContourTabPage01 = New System.Windows.Forms.TabPage()
        Me.ContourPanel01 = New RenlevoControls.PanelNC()
        Me.ContourHeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.ContourButton03 = New RenlevoControls.ButtonNC()
        Me.ContourCheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.ContourCheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.ContourCheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.ContourPanel02 = New RenlevoControls.PanelNC()
        Me.ContourSpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.ContourHeadingUnderline03 = New RenlevoControls.HeadingUnderline()
        Me.ContourLabel04 = New RenlevoControls.LabelNC()
        Me.ContourComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ContourTabPage02 = New System.Windows.Forms.TabPage()
        Me.ContourPanel03 = New RenlevoControls.PanelNC()
        Me.ContourTabPage03 = New System.Windows.Forms.TabPage()
        Me.ContourPanel04 = New RenlevoControls.PanelNC()
        Me.ContourPanel05 = New RenlevoControls.PanelNC()
        Me.ContourPanel06 = New RenlevoControls.PanelNC()
        Me.ContourLabel05 = New RenlevoControls.LabelNC()
        Me.ContourComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ContourButton04 = New RenlevoControls.ButtonNC()
        Me.ContourButton05 = New RenlevoControls.ButtonNC()
        Me.ContourHeadingUnderline04 = New RenlevoControls.HeadingUnderline()
        Me.ContourPanel07 = New RenlevoControls.PanelNC()
        Me.ContourLabel06 = New RenlevoControls.LabelNC()
        Me.ContourComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ContourButton06 = New RenlevoControls.ButtonNC()
        Me.ContourButton07 = New RenlevoControls.ButtonNC()
        Me.ContourHeadingUnderline05 = New RenlevoControls.HeadingUnderline()
        Me.ContourPanel08 = New RenlevoControls.PanelNC()
        Me.ContourPanel09 = New RenlevoControls.PanelNC()
        Me.ContourSpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.ContourSpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.ContourButton08 = New RenlevoControls.ButtonNC()
        Me.ContourButton09 = New RenlevoControls.ButtonNC()
        Me.ContourLabel07 = New RenlevoControls.LabelNC()
        Me.ContourCheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.ContourCheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.ContourCheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.ContourCheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.ContourHeadingUnderline06 = New RenlevoControls.HeadingUnderline()
        Me.ContourPanel10 = New RenlevoControls.PanelNC()
        Me.ContourPanel11 = New RenlevoControls.PanelNC()
        Me.ContourSpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.ContourLabel08 = New RenlevoControls.LabelNC()
        Me.ContourSpinBox05 = New RenlevoControls.SpinBoxNC()
        Me._comboExYMax = New RenlevoControls.ComboBoxNC()
        Me._comboExYMin = New RenlevoControls.ComboBoxNC()
        Me._panel24Nc = New RenlevoControls.PanelNC()
        Me._exNewDataButton = New RenlevoControls.ButtonNC()
        Me._panel67Nc = New RenlevoControls.PanelNC()
        Me._checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me._backgroundFrameSplit = New RenlevoControls.SplitButton()
        Me._panel70Nc = New RenlevoControls.PanelNC()
        Me._checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me._panel80Nc = New RenlevoControls.PanelNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._panel71Nc = New RenlevoControls.PanelNC()
        Me._panel104Nc = New RenlevoControls.PanelNC()
        Me._panelPicBox = New RenlevoControls.PanelNC()
        Me._checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me._panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me._exHideButton = New RenlevoControls.ButtonNC()
        Me._panel108Nc = New RenlevoControls.PanelNC()
        Me._panel105Nc = New RenlevoControls.PanelNC()
        Me._threadWorker = New System.ComponentModel.BackgroundWorker()
        Me._detachButton = New RenlevoControls.ButtonNC()
        Me._dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me._panel110Nc = New RenlevoControls.PanelNC()
        Me._richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me._panel112Nc = New RenlevoControls.PanelNC()
        Me._menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me._comboLegendDataSymLabel = New RenlevoControls.ComboBoxNC()
        Me._spinGradientResolution = New RenlevoControls.SpinBoxNC()
        Me._checkShowGradient = New RenlevoControls.CheckBoxNC()
        Me._panel30Nc = New RenlevoControls.PanelNC()
        Me._spinGradientTransparency = New RenlevoControls.SpinBoxNC()
        Me._gradientFillSplit = New RenlevoControls.SplitButton()
        Me._tabPage5Alt = New System.Windows.Forms.TabPage()
        Me._panel26Nc = New RenlevoControls.PanelNC()
        Me._checkShowGradientLegend = New RenlevoControls.CheckBoxNC()
        Me._gradientLegendFrameSplit = New RenlevoControls.SplitButton()
        Me._checkGradientLegendFrame = New RenlevoControls.CheckBoxNC()
        Me._gradientLegendLabelFontButton = New RenlevoControls.ButtonNC()
        Me._checkGradientLegendLabels = New RenlevoControls.CheckBoxNC()
        Me._dropDownGradientLegendLocation = New RenlevoControls.ComboBoxNC()
        Me._radioGradientRangeCustom = New RenlevoControls.RadioButtonNC()
        Me._radioGradientRangeMinMax = New RenlevoControls.RadioButtonNC()
        Me._radioGradientRangeAuto = New RenlevoControls.RadioButtonNC()
        Me._panel33Nc = New RenlevoControls.PanelNC()
        Me._textBoxGradientRangeCustomMax = New RenlevoControls.TextBoxNC()
        Me._textBoxGradientRangeCustomMin = New RenlevoControls.TextBoxNC()
        Me._radioGradientLegendLabelList = New RenlevoControls.RadioButtonNC()
        Me._radioGradientLegendLabelNumber = New RenlevoControls.RadioButtonNC()
        Me._textBoxGradientLegendLabelList = New RenlevoControls.TextBoxNC()
        Me._panel36Nc = New RenlevoControls.PanelNC()
        Me._spinGradientLegendLabelNumber = New RenlevoControls.SpinBoxNC()
        Me._textBoxGradientLegendLabelMax = New RenlevoControls.TextBoxNC()
        Me._textBoxGradientLegendLabelMin = New RenlevoControls.TextBoxNC()
        Me._panel42Nc = New RenlevoControls.PanelNC()
        Me._spinGradientLegendWidth = New RenlevoControls.SpinBoxNC()
        Me._checkGradientLegendTitle = New RenlevoControls.CheckBoxNC()
        Me._panel44Nc = New RenlevoControls.PanelNC()
        Me._dropDownGradientLegendTitleOrientation = New RenlevoControls.ComboBoxNC()
        Me._comboGradientLegendTitle = New RenlevoControls.ComboBoxNC()
        Me._gradientLegendTitleFontButton = New RenlevoControls.ButtonNC()
        Me._panel49Nc = New RenlevoControls.PanelNC()
        Me._spinGradientLegendRightMargin = New RenlevoControls.SpinBoxNC()
        Me._spinGradientLegendLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SmoothCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxEight = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxThree = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxTwo2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFive = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFour2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSeven = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSix = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxThree2 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.LegendCheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFour = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot80 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot32 = New RenlevoControls.CheckBoxNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.PanelSix2 = New RenlevoControls.PanelNC()
        Me.PanelThree = New RenlevoControls.PanelNC()
        Me.PanelFive2 = New RenlevoControls.PanelNC()
        Me.PanelSeven = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.PanelOne = New RenlevoControls.PanelNC()
        Me.PanelEight = New RenlevoControls.PanelNC()
        Me.PanelNine = New RenlevoControls.PanelNC()
        Me.PanelTwo = New RenlevoControls.PanelNC()
        Me.LegendPanel01 = New RenlevoControls.PanelNC()
        Me.LegendPanel02 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.PanelSix = New RenlevoControls.PanelNC()
        Me.PanelFour2 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel74 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot10 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot74 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot82 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot92 = New RenlevoControls.PanelNC()
        Me.RunSplitButton = New RenlevoControls.SplitButton()
        Me.SplitButtonTen = New RenlevoControls.SplitButton()
        Me.SplitButtonNine = New RenlevoControls.SplitButton()
        Me.SplitButtonSix = New RenlevoControls.SplitButton()
        Me.SplitButtonFive = New RenlevoControls.SplitButton()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot24 = New RenlevoControls.SplitButton()
        Me.ButtonNineteen = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.ButtonEighteen = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThree = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.ButtonOrange17 = New RenlevoControls.ButtonOrange()
        Me.PanelLabelTop18 = New RenlevoControls.PanelLabelTop()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton22 = New RenlevoControls.RadioButtonNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.TextBox24 = New RenlevoControls.TextBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.Panel26 = New RenlevoControls.PanelNC()
        Me.SpinBox27 = New RenlevoControls.SpinBoxNC()
        Me.TextBox28 = New RenlevoControls.TextBoxNC()
        Me.Label29 = New RenlevoControls.LabelNC()
        Me.TextBox30 = New RenlevoControls.TextBoxNC()
        Me.Label31 = New RenlevoControls.LabelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.Label36 = New RenlevoControls.LabelNC()
        Me.ComboBox37 = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.ComboBox39 = New RenlevoControls.ComboBoxNC()
        Me.Label40 = New RenlevoControls.LabelNC()
        Me.Button41 = New RenlevoControls.ButtonNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.ComboBox44 = New RenlevoControls.ComboBoxNC()
        Me.Label45 = New RenlevoControls.LabelNC()
        Me.ComboBox46 = New RenlevoControls.ComboBoxNC()
        Me.Button47 = New RenlevoControls.ButtonNC()
        Me.Button48 = New RenlevoControls.ButtonNC()
        Me.Button49 = New RenlevoControls.ButtonNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox51 = New RenlevoControls.CheckBoxNC()
        Me.Label52 = New RenlevoControls.LabelNC()
        Me.legendFontButton = New RenlevoControls.ButtonNC()
        Me.titleTop1FontButton = New RenlevoControls.ButtonNC()
        Me.legendCheck = New RenlevoControls.CheckBoxNC()
        Me.titleTop1Check = New RenlevoControls.CheckBoxNC()
        Me.titleBottom2FontButton = New RenlevoControls.ButtonNC()
        Me.titleTop2FontButton = New RenlevoControls.ButtonNC()
        Me.titleBottom2Combo = New RenlevoControls.ComboBoxNC()
        Me.titleTop2Check = New RenlevoControls.CheckBoxNC()
        Me.titleBottom1Combo = New RenlevoControls.ComboBoxNC()
        Me.titleTop2Combo = New RenlevoControls.ComboBoxNC()
        Me.titleBottom2Check = New RenlevoControls.CheckBoxNC()
        Me.titleBottom1Check = New RenlevoControls.CheckBoxNC()
        Me.titleTop1Combo = New RenlevoControls.ComboBoxNC()
        Me.titleBottom1FontButton = New RenlevoControls.ButtonNC()
        Me.interiorFillSplit = New RenlevoControls.SplitButton()
        Me.backgroundFillSplit = New RenlevoControls.SplitButton()
        Me.majorGridXCheck = New RenlevoControls.CheckBoxNC()
        Me.minorGridXCheck = New RenlevoControls.CheckBoxNC()
        Me.line1HortCheck = New RenlevoControls.CheckBoxNC()
        Me.line2VertCheck = New RenlevoControls.CheckBoxNC()
        Me.majorGridYCheck = New RenlevoControls.CheckBoxNC()
        Me.line1VertCheck = New RenlevoControls.CheckBoxNC()
        Me.minorGridYCheck = New RenlevoControls.CheckBoxNC()
        Me.line2HortCheck = New RenlevoControls.CheckBoxNC()
        Me.dataSymbolsCheck = New RenlevoControls.CheckBoxNC()
        Me.panel7Nc = New RenlevoControls.PanelNC()
        Me.leftAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.leftLabelCombo = New RenlevoControls.ComboBoxNC()
        Me.topAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.topLabelCombo = New RenlevoControls.ComboBoxNC()
        Me.bottomLabelCheck = New RenlevoControls.CheckBoxNC()
        Me.rightLabelCheck = New RenlevoControls.CheckBoxNC()
        Me.leftLabelCheck = New RenlevoControls.CheckBoxNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.rightLineCheck = New RenlevoControls.CheckBoxNC()
        Me.leftLineCheck = New RenlevoControls.CheckBoxNC()
        Me.topMinorTickButton = New RenlevoControls.ButtonNC()
        Me.topMajorTickButton = New RenlevoControls.ButtonNC()
        Me.leftMajorTickButton = New RenlevoControls.ButtonNC()
        Me.leftMinorTickButton = New RenlevoControls.ButtonNC()
        Me.leftRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.bottomRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.majorTicksRightCheck = New RenlevoControls.CheckBoxNC()
        Me.majorTicksLeftCheck = New RenlevoControls.CheckBoxNC()
        Me.minorTicksRightCheck = New RenlevoControls.CheckBoxNC()
        Me.minorTicksLeftCheck = New RenlevoControls.CheckBoxNC()
        Me.tickLabelsRightCheck = New RenlevoControls.CheckBoxNC()
        Me.tickLabelsLeftCheck = New RenlevoControls.CheckBoxNC()
        Me.bottomLineCheck = New RenlevoControls.CheckBoxNC()
        Me.topLineCheck = New RenlevoControls.CheckBoxNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC7 = New RenlevoControls.ComboBoxNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_DataSymbols = New RenlevoControls.CheckBoxNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_TopMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.Btn_RightRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.Btn_TopRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleRight2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleRight1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.Btn_TitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TMS6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spin_LegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TSM2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
        Me.Radio_14 = New RenlevoControls.RadioButtonNC()
        Me.Radio_9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
        Me.Radio_18 = New RenlevoControls.RadioButtonNC()
        Me.Radio_13 = New RenlevoControls.RadioButtonNC()
        Me.Radio_8 = New RenlevoControls.RadioButtonNC()
        Me.Radio_21 = New RenlevoControls.RadioButtonNC()
        Me.Radio_20 = New RenlevoControls.RadioButtonNC()
        Me.Radio_19 = New RenlevoControls.RadioButtonNC()
        Me.Radio_3 = New RenlevoControls.RadioButtonNC()
        Me.Radio_2 = New RenlevoControls.RadioButtonNC()
        Me.Radio_1 = New RenlevoControls.RadioButtonNC()
        Me.Radio_17 = New RenlevoControls.RadioButtonNC()
        Me.Radio_16 = New RenlevoControls.RadioButtonNC()
        Me.Radio_15 = New RenlevoControls.RadioButtonNC()
        Me.Radio_12 = New RenlevoControls.RadioButtonNC()
        Me.Radio_11 = New RenlevoControls.RadioButtonNC()
        Me.Radio_10 = New RenlevoControls.RadioButtonNC()
        Me.Radio_7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_6 = New RenlevoControls.RadioButtonNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.LabelNC49 = New RenlevoControls.LabelNC()
        Me.LabelNC46 = New RenlevoControls.LabelNC()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.LabelNC50 = New RenlevoControls.LabelNC()
        Me.LabelNC51 = New RenlevoControls.LabelNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.LabelNC53 = New RenlevoControls.LabelNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.LabelNC55 = New RenlevoControls.LabelNC()
        Me.LabelNC57 = New RenlevoControls.LabelNC()
        Me.LabelNC59 = New RenlevoControls.LabelNC()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Spin_GLabelLineLength = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendWidthSourceGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.Label50 = New RenlevoControls.LabelNC()
        Me.DropDown_LogBaseX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatX = New RenlevoControls.ComboBoxNC()
        Me.Label153 = New RenlevoControls.LabelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.Combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ExNewData = New RenlevoControls.ButtonNC()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.Spin_GLabelLineWidth = New RenlevoControls.SpinBoxNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.Spin_GLabelLineWidthI = New RenlevoControls.SpinBoxNC()
        Me.Check_GLabelCustomLineWidth = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabelLineLengthI = New RenlevoControls.SpinBoxNC()
        Me.Check_GLabelCustomLineLength = New RenlevoControls.CheckBoxNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_DataSym = New RenlevoControls.SplitButton()
        Me.Btn_GLabelFormat = New RenlevoControls.ButtonNC()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.Spin_LegendDataSymCustomSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendDataSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendDataSymDisplayAs = New RenlevoControls.ComboBoxNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.LabelNC69 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendDataSymLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_LegendDataSymLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_LegendDataSymLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.Check_LegendDataSymShow = New RenlevoControls.CheckBoxNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.Combo_ExZMax = New RenlevoControls.ComboBoxNC()
        Me.Check_ExZIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Combo_ExZMin = New RenlevoControls.ComboBoxNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.Combo_LengendDataSymLabel = New RenlevoControls.ComboBoxNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.Spin_GradientResolution = New RenlevoControls.SpinBoxNC()
        Me.Check_ShowGradient = New RenlevoControls.CheckBoxNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.Spin_GradientTransparency = New RenlevoControls.SpinBoxNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.Btn_GradientFill = New RenlevoControls.SplitButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.Check_ShowGradientLegend = New RenlevoControls.CheckBoxNC()
        Me.Btn_GradientLegendFrame = New RenlevoControls.SplitButton()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.Check_GradientLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_GradientLegendLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_GradientLegendLabels = New RenlevoControls.CheckBoxNC()
        Me.LabelNC73 = New RenlevoControls.LabelNC()
        Me.DropDown_GradientLegendLocation = New RenlevoControls.ComboBoxNC()
        Me.Radio_GradientRangeCustom = New RenlevoControls.RadioButtonNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.Radio_GradientRangeMinMax = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientRangeAuto = New RenlevoControls.RadioButtonNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.TextBox_GradientRangeCustomMax = New RenlevoControls.TextBoxNC()
        Me.LabelNC75 = New RenlevoControls.LabelNC()
        Me.TextBox_GradientRangeCustomMin = New RenlevoControls.TextBoxNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.Radio_GradientLegendLabelList = New RenlevoControls.RadioButtonNC()
        Me.Radio_GradientLegendLabelNumber = New RenlevoControls.RadioButtonNC()
        Me.TextBox_GradientLegendLabelList = New RenlevoControls.TextBoxNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.Spin_GradientLegendLabelNumber = New RenlevoControls.SpinBoxNC()
        Me.TextBox_GradientLegendLabelMax = New RenlevoControls.TextBoxNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.TextBox_GradientLegendLabelMin = New RenlevoControls.TextBoxNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.Spin_GradientLegendWidth = New RenlevoControls.SpinBoxNC()
        Me.LabelNC89 = New RenlevoControls.LabelNC()
        Me.Check_GradientLegendTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.LabelNC91 = New RenlevoControls.LabelNC()
        Me.DropDown_GradientLegendTitleOrientation = New RenlevoControls.ComboBoxNC()
        Me.Combo_GradientLegendTitle = New RenlevoControls.ComboBoxNC()
        Me.Btn_GradientLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.Spin_GradientLegendRightMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC93 = New RenlevoControls.LabelNC()
        Me.Spin_GradientLegendLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.LabelNC94 = New RenlevoControls.LabelNC()
        Me.LabelNC95 = New RenlevoControls.LabelNC()
        Me.DropDown_GradientLegendTitleLocation = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GradientLegendLabelLocation = New RenlevoControls.ComboBoxNC()
        Me.Spin_GradientLegendTitleRightMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC96 = New RenlevoControls.LabelNC()
        Me.Spin_GradientLegendTitleLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC97 = New RenlevoControls.LabelNC()
        Me.Spin_GradientLegendLabelRightMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC98 = New RenlevoControls.LabelNC()
        Me.Spin_GradientLegendLabelLeftMargin = New RenlevoControls.SpinBoxNC()
        Me.LabelNC99 = New RenlevoControls.LabelNC()
        Me.Btn_GradientLegendLabelsFormat = New RenlevoControls.ButtonNC()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.RB_ZSlicesList = New RenlevoControls.RadioButtonNC()
        Me.RB_ZSlicesNumber = New RenlevoControls.RadioButtonNC()
        Me.LabelNC88 = New RenlevoControls.LabelNC()
        Me.TextBox_CustomContourVals = New RenlevoControls.TextBoxNC()
        Me.Spin_XSlices = New RenlevoControls.SpinBoxNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.Spin_ZSlices = New RenlevoControls.SpinBoxNC()
        Me.TextBox_ZAxisMax = New RenlevoControls.TextBoxNC()
        Me.LabelNC79 = New RenlevoControls.LabelNC()
        Me.TextBox_ZAxisMin = New RenlevoControls.TextBoxNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.Combo_SmoothFactor = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.Combo_ObsPerGridPt = New RenlevoControls.ComboBoxNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.Btn_MainLinesFormat = New RenlevoControls.ButtonNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.LabelNC82 = New RenlevoControls.LabelNC()
        Me.DropDown_ContourValsLabType = New RenlevoControls.ComboBoxNC()
        Me.LabelNC81 = New RenlevoControls.LabelNC()
        Me.DropDown_ContourValsColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_ContourValsFormat = New RenlevoControls.ButtonNC()
        Me.Btn_ContourValsLayout = New RenlevoControls.ButtonNC()
        Me.Btn_ContourValsFont = New RenlevoControls.ButtonNC()
        Me.Check_MainLines = New RenlevoControls.CheckBoxNC()
        Me.Check_ContourVals = New RenlevoControls.CheckBoxNC()
        Me.LabelNC83 = New RenlevoControls.LabelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.tickLabelsBottomCheck = New RenlevoControls.CheckBoxNC()
        Me.tickLabelsTopCheck = New RenlevoControls.CheckBoxNC()
        Me.majorTicksBottomCheck = New RenlevoControls.CheckBoxNC()
        Me.majorTicksTopCheck = New RenlevoControls.CheckBoxNC()
        Me.minorTicksBottomCheck = New RenlevoControls.CheckBoxNC()
        Me.minorTicksTopCheck = New RenlevoControls.CheckBoxNC()
        Me.topLabelCheck = New RenlevoControls.CheckBoxNC()
        Me.panel19Nc = New RenlevoControls.PanelNC()
        Me.leftAxisLineSplit = New RenlevoControls.SplitButton()
        Me.bottomAxisLineSplit = New RenlevoControls.SplitButton()
        Me.line2VertSplit = New RenlevoControls.SplitButton()
        Me.line1VertSplit = New RenlevoControls.SplitButton()
        Me.gridMinorVSplit = New RenlevoControls.SplitButton()
        Me.gridMajorVSplit = New RenlevoControls.SplitButton()
        Me.line2HortSplit = New RenlevoControls.SplitButton()
        Me.line1HortSplit = New RenlevoControls.SplitButton()
        Me.gridMinorHSplit = New RenlevoControls.SplitButton()
        Me.gridMajorHSplit = New RenlevoControls.SplitButton()
        Me.panel27Nc = New RenlevoControls.PanelNC()
        Me.panel17Nc = New RenlevoControls.PanelNC()
        Me.topLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.leftLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.titleBottom2ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleTop1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleBottom1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleTop2ShiftButton = New RenlevoControls.ButtonNC()
        Me.leftRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.bottomRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.legendShiftButton = New RenlevoControls.ButtonNC()
        Me.panel1Nc = New RenlevoControls.PanelNC()
        Me.panel9Nc = New RenlevoControls.PanelNC()
        Me.bottomLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.bottomLabelCombo = New RenlevoControls.ComboBoxNC()
        Me.bottomAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.panel11Nc = New RenlevoControls.PanelNC()
        Me.rightLabelShiftButton = New RenlevoControls.ButtonNC()
        Me.rightLabelCombo = New RenlevoControls.ComboBoxNC()
        Me.rightAxisLabelFontButton = New RenlevoControls.ButtonNC()
        Me.panel3Nc = New RenlevoControls.PanelNC()
        Me.rightAxisLineSplit = New RenlevoControls.SplitButton()
        Me.topAxisLineSplit = New RenlevoControls.SplitButton()
        Me.panel34Nc = New RenlevoControls.PanelNC()
        Me.rightRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.rightRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.panel35Nc = New RenlevoControls.PanelNC()
        Me.topRefLabShiftButton = New RenlevoControls.ButtonNC()
        Me.topRefLabFontButton = New RenlevoControls.ButtonNC()
        Me.rightMinorTickButton = New RenlevoControls.ButtonNC()
        Me.rightMajorTickButton = New RenlevoControls.ButtonNC()
        Me.bottomMinorTickButton = New RenlevoControls.ButtonNC()
        Me.bottomMajorTickButton = New RenlevoControls.ButtonNC()
        Me.titleRight2ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleRight2Combo = New RenlevoControls.ComboBoxNC()
        Me.titleRight2FontButton = New RenlevoControls.ButtonNC()
        Me.titleRight1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleRight1Combo = New RenlevoControls.ComboBoxNC()
        Me.titleRight1FontButton = New RenlevoControls.ButtonNC()
        Me.titleRight1Check = New RenlevoControls.CheckBoxNC()
        Me.titleRight2Check = New RenlevoControls.CheckBoxNC()
        Me.titleLeft2ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleLeft2Combo = New RenlevoControls.ComboBoxNC()
        Me.titleLeft2FontButton = New RenlevoControls.ButtonNC()
        Me.titleLeft1ShiftButton = New RenlevoControls.ButtonNC()
        Me.titleLeft1Combo = New RenlevoControls.ComboBoxNC()
        Me.titleLeft1FontButton = New RenlevoControls.ButtonNC()
        Me.titleLeft1Check = New RenlevoControls.CheckBoxNC()
        Me.titleLeft2Check = New RenlevoControls.CheckBoxNC()
        Me.panel12Nc = New RenlevoControls.PanelNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.tabPage9 = New System.Windows.Forms.TabPage()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.panel40Nc = New RenlevoControls.PanelNC()
        Me.panel10Nc = New RenlevoControls.PanelNC()
        Me.panel37Nc = New RenlevoControls.PanelNC()
        Me.panel32Nc = New RenlevoControls.PanelNC()
        Me.panel31Nc = New RenlevoControls.PanelNC()
        Me.panel28Nc = New RenlevoControls.PanelNC()
        Me.panel15Nc = New RenlevoControls.PanelNC()
        Me.panel8Nc = New RenlevoControls.PanelNC()
        Me.panel39Nc = New RenlevoControls.PanelNC()
        Me.panel38Nc = New RenlevoControls.PanelNC()
        Me.panel47Nc = New RenlevoControls.PanelNC()
        Me.panel46Nc = New RenlevoControls.PanelNC()
        Me.panel61Nc = New RenlevoControls.PanelNC()
        Me.panel62Nc = New RenlevoControls.PanelNC()
        Me.panel65Nc = New RenlevoControls.PanelNC()
        Me.Radio20 = New RenlevoControls.RadioButtonNC()
        Me.Radio19 = New RenlevoControls.RadioButtonNC()
        Me.Radio3 = New RenlevoControls.RadioButtonNC()
        Me.Radio2 = New RenlevoControls.RadioButtonNC()
        Me.Radio1 = New RenlevoControls.RadioButtonNC()
        Me.Radio17 = New RenlevoControls.RadioButtonNC()
        Me.Radio16 = New RenlevoControls.RadioButtonNC()
        Me.Radio15 = New RenlevoControls.RadioButtonNC()
        Me.Radio12 = New RenlevoControls.RadioButtonNC()
        Me.Radio11 = New RenlevoControls.RadioButtonNC()
        Me.Radio10 = New RenlevoControls.RadioButtonNC()
        Me.Radio7 = New RenlevoControls.RadioButtonNC()
        Me.Radio6 = New RenlevoControls.RadioButtonNC()
        Me.Panel115Nc = New RenlevoControls.PanelNC()
        Me.GLabelFontIButton = New RenlevoControls.ButtonNC()
        Me.Panel120Nc = New RenlevoControls.PanelNC()
        Me.Panel127Nc = New RenlevoControls.PanelNC()
        Me.Panel128Nc = New RenlevoControls.PanelNC()
        Me.TextBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.RefLineSplit = New RenlevoControls.SplitButton()
        Me.AddLineButton = New RenlevoControls.ButtonNC()
        Me.Panel129Nc = New RenlevoControls.PanelNC()
        Me.AddCommentButton = New RenlevoControls.ButtonNC()
        Me.Panel131Nc = New RenlevoControls.PanelNC()
        Me.CommentFontButton = New RenlevoControls.ButtonNC()
        Me.TextBoxComment = New RenlevoControls.TextBoxNC()
        Me.TextBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.SpinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.SpinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.SpinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.AddSymbolButton = New RenlevoControls.ButtonNC()
        Me.Panel73Nc = New RenlevoControls.PanelNC()
        Me.TextBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.panel159Nc = New RenlevoControls.PanelNC()
        Me.tabPage1Alt = New System.Windows.Forms.TabPage()
        Me.panel45Nc = New RenlevoControls.PanelNC()
        Me.tabPage7Alt = New System.Windows.Forms.TabPage()
        Me.numberMajorTicksXButton = New RenlevoControls.ButtonNC()
        Me.numberMajorTicksYButton = New RenlevoControls.ButtonNC()
        Me.extendYAxisButton = New RenlevoControls.ButtonNC()
        Me.extendXAxisButton = New RenlevoControls.ButtonNC()
        Me.panel4NcAlt = New RenlevoControls.PanelNC()
        Me.panel16NcAlt = New RenlevoControls.PanelNC()
        Me.numberMinorTicksXButton = New RenlevoControls.ButtonNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.panel41Nc = New RenlevoControls.PanelNC()
        Me.dropDownLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.panel18Nc = New RenlevoControls.PanelNC()
        Me.panel20Nc = New RenlevoControls.PanelNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.panel29Nc = New RenlevoControls.PanelNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.panel43Nc = New RenlevoControls.PanelNC()
        Me.numberMinorTicksYButton = New RenlevoControls.ButtonNC()
        Me.legendOrderDownButton = New RenlevoControls.ButtonNC()
        Me.legendOrderUpButton = New RenlevoControls.ButtonNC()
        Me.legendEntryOrderDownButton = New RenlevoControls.ButtonNC()
        Me.legendEntryOrderUpButton = New RenlevoControls.ButtonNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.deleteLineButton = New RenlevoControls.ButtonNC()
        Me.deleteSymbolButton = New RenlevoControls.ButtonNC()
        Me.deleteCommentButton = New RenlevoControls.ButtonNC()
        Me.panel66Nc = New RenlevoControls.PanelNC()
        Me.paintDownButton = New RenlevoControls.ButtonNC()
        Me.paintUpButton = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.paintLastButton = New RenlevoControls.ButtonNC()
        Me.paintFirstButton = New RenlevoControls.ButtonNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.SecondarySplitter = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.SecondBlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.SecondNcPanel = New RenlevoControls.PanelNC()
        Me.ButtonNc = New RenlevoControls.ButtonNC()
        Me.SecondButtonNc = New RenlevoControls.ButtonNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.SecondOrangeButton = New RenlevoControls.ButtonOrange()
        Me.ThirdOrangeButton = New RenlevoControls.ButtonOrange()
        Me.FourthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.FifthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.SixthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.SeventhOrangeButton = New RenlevoControls.ButtonOrange()
        Me.ContourTabControl = New System.Windows.Forms.TabControl()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel = New RenlevoControls.PanelLabelTop()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.SecondLabelTopPanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.ThirdLabelTopPanel = New RenlevoControls.PanelLabelTop()
        Me.FourthTabPage = New System.Windows.Forms.TabPage()
        Me.FifthTabPage = New System.Windows.Forms.TabPage()
        Me.FourthLabelTopPanel = New RenlevoControls.PanelLabelTop()
        Me.FifthLabelTopPanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdNcPanel = New RenlevoControls.PanelNC()
        Me.FourthNcPanel = New RenlevoControls.PanelNC()
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.LabelNc = New RenlevoControls.LabelNC()
        Me.SecondLabelNc = New RenlevoControls.LabelNC()
        Me.HeadingLine = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.ThirdLabelNc = New RenlevoControls.LabelNC()
        Me.FourthLabelNc = New RenlevoControls.LabelNC()
        Me.ComboBoxNc = New RenlevoControls.ComboBoxNC()
        Me.SecondComboBoxNc = New RenlevoControls.ComboBoxNC()
        Me.FifthLabelNc = New RenlevoControls.LabelNC()
        Me.FifthNcPanel = New RenlevoControls.PanelNC()
        Me.CheckBoxNc = New RenlevoControls.CheckBoxNC()
        Me.SecondCheckBoxNc = New RenlevoControls.CheckBoxNC()
        Me.ThirdComboBoxNc = New RenlevoControls.ComboBoxNC()
        Me.ThirdButtonNc = New RenlevoControls.ButtonNC()
        Me.SixthNcPanel = New RenlevoControls.PanelNC()
        Me.ThirdCheckBoxNc = New RenlevoControls.CheckBoxNC()
        Me.FourthCheckBoxNc = New RenlevoControls.CheckBoxNC()
        Me.FourthComboBoxNc = New RenlevoControls.ComboBoxNC()
        Me.FourthButtonNc = New RenlevoControls.ButtonNC()
        Me.FifthComboBoxNc = New RenlevoControls.ComboBoxNC()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpButton = New RenlevoControls.ButtonNC()
        Me.panel12NcAlt2 = New RenlevoControls.PanelNC()
        Me.spinGLabelLineWidth = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelLineWidthI = New RenlevoControls.SpinBoxNC()
        Me.checkGLabelCustomLineWidth = New RenlevoControls.CheckBoxNC()
        Me.spinGLabelLineLengthI = New RenlevoControls.SpinBoxNC()
        Me.checkGLabelCustomLineLength = New RenlevoControls.CheckBoxNC()
        Me.panel14NcAlt = New RenlevoControls.PanelNC()
        Me.leftRefLabFormatButton = New RenlevoControls.ButtonNC()
        Me.rightRefLabFormatButton = New RenlevoControls.ButtonNC()
        Me.topRefLabFormatButton = New RenlevoControls.ButtonNC()
        Me.bottomRefLabFormatButton = New RenlevoControls.ButtonNC()
        Me.dataSymSplit = New RenlevoControls.SplitButton()
        Me.gLabelFormatButton = New RenlevoControls.ButtonNC()
        Me.tabPage3Alt = New System.Windows.Forms.TabPage()
        Me.panel13NcAlt = New RenlevoControls.PanelNC()
        Me.spinLegendDataSymCustomSize = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendDataSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendDataSymDisplayAs = New RenlevoControls.ComboBoxNC()
        Me.panel25Nc = New RenlevoControls.PanelNC()
        Me.dropDownLegendDataSymLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.legendDataSymLabelLayoutButton = New RenlevoControls.ButtonNC()
        Me.legendDataSymLabelFontButton = New RenlevoControls.ButtonNC()
        Me.checkLegendDataSymShow = New RenlevoControls.CheckBoxNC()
        Me.comboExZMax = New RenlevoControls.ComboBoxNC()
        Me.checkExZIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.comboExZMin = New RenlevoControls.ComboBoxNC()
        Me.panel21Nc = New RenlevoControls.PanelNC()
        Me.SplitButton022 = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot16 = New RenlevoControls.SplitButton()
        Me.SpinBoxNCSlot12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot06 = New RenlevoControls.SpinBoxNC()
        Me.PanelNCSlot46 = New RenlevoControls.PanelNC()
        Me.RadioButtonNCSlot44 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNCSlot42 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNCSlot38 = New RenlevoControls.RadioButtonNC()
        Me.TextBoxNCSlot52 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNCSlot48 = New RenlevoControls.TextBoxNC()
        Me.ComboBoxNCSlot36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot86 = New RenlevoControls.ComboBoxNC()
        Me.SpinBoxNCSlot76 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot64 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNCSlot88 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNCSlot90 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot30 = New RenlevoControls.ButtonNC()
        Me.TextBoxNCSlot70 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNCSlot66 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNCSlot60 = New RenlevoControls.TextBoxNC()
        Me.SpinBoxNCSlot98 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot94 = New RenlevoControls.SpinBoxNC()
        Me.ButtonFour2 = New RenlevoControls.ButtonNC()
        Me.ButtonSix = New RenlevoControls.ButtonNC()
        Me.ButtonFive = New RenlevoControls.ButtonNC()
        Me.ButtonThree = New RenlevoControls.ButtonNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.TitleButton11 = New RenlevoControls.ButtonNC()
        Me.TitleButton10 = New RenlevoControls.ButtonNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.PaletteComboBox = New RenlevoControls.ComboBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.LegendComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.LegendButton02 = New RenlevoControls.ButtonNC()
        Me.ButtonNine = New RenlevoControls.ButtonNC()
        Me.LegendButton01 = New RenlevoControls.ButtonNC()
        Me.LegendComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.LegendSpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.LegendSpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.LegendSpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.LegendSpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ButtonE = New RenlevoControls.ButtonNC()
        Me.ButtonD = New RenlevoControls.ButtonNC()
        Me.ButtonFive2 = New RenlevoControls.ButtonNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.PanelThree2 = New RenlevoControls.PanelNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.PanelTwo2 = New RenlevoControls.PanelNC()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.ButtonC = New RenlevoControls.ButtonNC()
        Me.ButtonB = New RenlevoControls.ButtonNC()
        Me.GroupButton13 = New RenlevoControls.ButtonNC()
        Me.GroupCheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.GroupCheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.GroupSpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.GroupCheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.GroupButton04 = New RenlevoControls.ButtonNC()
        Me.GroupButton03 = New RenlevoControls.ButtonNC()
        Me.ComboBoxNCSlot02 = New RenlevoControls.ComboBoxNC()
        Me.ButtonSeven2 = New RenlevoControls.ButtonNC()
        Me.ButtonSix2 = New RenlevoControls.ButtonNC()
        Me.ComboBoxThree = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxOne = New RenlevoControls.ComboBoxNC()
        Me.SpinBoxFour = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxTwo = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.VariableCheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.VariableSpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.VariableCheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.VariableButton06 = New RenlevoControls.ButtonNC()
        Me.VariableButton05 = New RenlevoControls.ButtonNC()
        Me.SymbolComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.SymbolSpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SymbolComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.SymbolCheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.SymbolCheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.SymbolButton12 = New RenlevoControls.ButtonNC()
        Me.SymbolCheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.SymbolCheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.SymbolSpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SymbolCheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.SymbolSpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SymbolButton08 = New RenlevoControls.ButtonNC()
        Me.SymbolButton07 = New RenlevoControls.ButtonNC()
        Me.ComboBoxD = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxC = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxB = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxA = New RenlevoControls.ComboBoxNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.AxisComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.AxisComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxTwo2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxOne2 = New RenlevoControls.ComboBoxNC()
        Me.ButtonThirteen = New RenlevoControls.ButtonNC()
        Me.ButtonEleven = New RenlevoControls.ButtonNC()
        Me.ButtonTwo = New RenlevoControls.ButtonNC()
        Me.ButtonTwelve = New RenlevoControls.ButtonNC()
        Me.ButtonOne2 = New RenlevoControls.ButtonNC()
        Me.ButtonTen = New RenlevoControls.ButtonNC()
        Me.SplitButtonOne = New RenlevoControls.SplitButton()
        Me.SplitButtonEleven = New RenlevoControls.SplitButton()
        Me.SplitButtonTwelve = New RenlevoControls.SplitButton()
        Me.SplitButtonTwo = New RenlevoControls.SplitButton()
        Me.ComboBoxI = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxJ = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxL = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxK = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxF = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxH = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxE = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxG = New RenlevoControls.ComboBoxNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.ButtonFifteen = New RenlevoControls.ButtonNC()
        Me.ButtonSeventeen = New RenlevoControls.ButtonNC()
        Me.ButtonSeven = New RenlevoControls.ButtonNC()
        Me.ButtonFourteen = New RenlevoControls.ButtonNC()
        Me.ButtonSixteen = New RenlevoControls.ButtonNC()
        Me.ButtonEight = New RenlevoControls.ButtonNC()
        Me.ButtonOne = New RenlevoControls.ButtonNC()
        Me.ButtonTwo2 = New RenlevoControls.ButtonNC()
        Me.ButtonThree2 = New RenlevoControls.ButtonNC()
        Me.ButtonFour = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.ButtonA = New RenlevoControls.ButtonNC()
        Me.SplitButtonFour = New RenlevoControls.SplitButton()
        Me.SplitButtonThree = New RenlevoControls.SplitButton()
        Me.SplitButtonEight = New RenlevoControls.SplitButton()
        Me.SplitButtonSeven = New RenlevoControls.SplitButton()
        Me.ComboBoxP = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxM = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxO = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxN = New RenlevoControls.ComboBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.ButtonJ = New RenlevoControls.ButtonNC()
        Me.ButtonI = New RenlevoControls.ButtonNC()
        Me.ButtonL = New RenlevoControls.ButtonNC()
        Me.ButtonK = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.ButtonF = New RenlevoControls.ButtonNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.ButtonG = New RenlevoControls.ButtonNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.ButtonH = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxR = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxQ = New RenlevoControls.ComboBoxNC()
        Me.LevelComboBox = New RenlevoControls.ComboBoxNC()
        Me.UnitComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFive = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFour = New RenlevoControls.ComboBoxNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.AxisPanel = New RenlevoControls.PanelNC()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ContoursCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PreviewPictureBox = New RenlevoControls.PictureBoxNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.SecondaryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadingLineFour = New RenlevoControls.HeadingLine()
        Me.Label152 = New RenlevoControls.LabelNC()
        Me.Label64 = New RenlevoControls.LabelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.RenderWorker = New System.ComponentModel.BackgroundWorker()
        Me.RenderWorker.WorkerSupportsCancellation = True
        Me.HeadingLineOne = New RenlevoControls.HeadingLine()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.CheckCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton42 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton32 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton08 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton04 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton03 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton02 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton07 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton06 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton05 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton01 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.SplitButtonSlot25 = New RenlevoControls.SplitButton()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.RadioButtonNCSlot58 = New RenlevoControls.RadioButtonNC()
        Me.PanelNCSlot62 = New RenlevoControls.PanelNC()
        Me.RadioButtonNCSlot56 = New RenlevoControls.RadioButtonNC()
        Me.Panel54 = New RenlevoControls.PanelNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.ListBoxB = New System.Windows.Forms.ListBox()
        Me.ListBox = New System.Windows.Forms.ListBox()
        Me.ButtonNCSlot91 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot31 = New RenlevoControls.ButtonNC()
        Me.SuspendLayout()
        Me.PanelNc01.Name = "PanelNc01"
        Me.PanelNc02.Name = "PanelNc02"
        Me.OrangeButton01.Name = "OrangeButton01"
        Me.OrangeButton02.Name = "OrangeButton02"
        Me.TabPage01.Name = "TabPage01"
        Me.TabPage02.Name = "TabPage02"
        Me.LabelTopPanel01.Name = "LabelTopPanel01"
        Me.LabelTopPanel02.Name = "LabelTopPanel02"
        Me.PanelNc03.Name = "PanelNc03"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.PanelNc04.Name = "PanelNc04"
        Me.HeadingUnderline02.Name = "HeadingUnderline02"
        Me.PanelNc05.Name = "PanelNc05"
        Me.HeadingUnderline03.Name = "HeadingUnderline03"
        Me.PanelNc06.Name = "PanelNc06"
        Me.HeadingUnderline04.Name = "HeadingUnderline04"
        Me.PanelNc07.Name = "PanelNc07"
        Me.HeadingUnderline05.Name = "HeadingUnderline05"
        Me.PanelNc08.Name = "PanelNc08"
        Me.HeadingUnderline06.Name = "HeadingUnderline06"
        Me.PanelNc09.Name = "PanelNc09"
        Me.HeadingUnderline07.Name = "HeadingUnderline07"
        Me.PanelNc10.Name = "PanelNc10"
        Me.HeadingUnderline08.Name = "HeadingUnderline08"
        Me.LabelNc01.Name = "LabelNc01"
        Me.PanelNc11.Name = "PanelNc11"
        Me.HeadingUnderline09.Name = "HeadingUnderline09"
        Me.LabelNc02.Name = "LabelNc02"
        Me.LabelNc03.Name = "LabelNc03"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.SpinBoxNc01.Name = "SpinBoxNc01"
        Me.SpinBoxNc02.Name = "SpinBoxNc02"
        Me.LabelNc04.Name = "LabelNc04"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.LabelNc05.Name = "LabelNc05"
        Me.LabelNc06.Name = "LabelNc06"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.CheckBoxNc01.Name = "CheckBoxNc01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SpinBoxNc03.Name = "SpinBoxNc03"
        Me.LabelNc07.Name = "LabelNc07"
        Me.SplitButton02.Name = "SplitButton02"
        Me.CheckBoxNc02.Name = "CheckBoxNc02"
        Me.PanelNc12.Name = "PanelNc12"
        Me.ContextMenuStrip01.Name = "ContextMenuStrip01"
        Me.ToolStripItem01.Name = "ToolStripItem01"
        Me.ToolStripItem02.Name = "ToolStripItem02"
        Me.ToolStripItem03.Name = "ToolStripItem03"
        Me.ToolStripItem04.Name = "ToolStripItem04"
        Me.ToolStripItem05.Name = "ToolStripItem05"
        Me._dropDownVLabelWidthSource.Name = "_dropDownVLabelWidthSource"
        Me._panel98Nc.Name = "_panel98Nc"
        Me._panel99Nc.Name = "_panel99Nc"
        Me._sLabelShiftIButton.Name = "_sLabelShiftIButton"
        Me._sLabelFontIButton.Name = "_sLabelFontIButton"
        Me._checkSLabCustomLayout.Name = "_checkSLabCustomLayout"
        Me._checkSLabCustomFont.Name = "_checkSLabCustomFont"
        Me._panel14Nc.Name = "_panel14Nc"
        Me._textBoxValueLineLabel.Name = "_textBoxValueLineLabel"
        Me._textBoxRefSymbolLabel.Name = "_textBoxRefSymbolLabel"
        Me._radio25.Name = "_radio25"
        Me._radio24.Name = "_radio24"
        Me._radio23.Name = "_radio23"
        Me._radio22.Name = "_radio22"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._spinLegendSpacingAfter.Name = "_spinLegendSpacingAfter"
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._panel134Nc.Name = "_panel134Nc"
        Me._panel133Nc.Name = "_panel133Nc"
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._panel136Nc.Name = "_panel136Nc"
        Me._spinBoxNc5.Name = "_spinBoxNc5"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownLegendWidthSourceGrp.Name = "_dropDownLegendWidthSourceGrp"
        Me._dropDownLegendDispLineGrp.Name = "_dropDownLegendDispLineGrp"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendShowGroups.Name = "_checkLegendShowGroups"
        Me._panel135Nc.Name = "_panel135Nc"
        Me._panel140Nc.Name = "_panel140Nc"
        Me._spinBoxNc11.Name = "_spinBoxNc11"
        Me.tms6Item6.Name = "tms6Item6"
        Me.tms6Item7.Name = "tms6Item7"
        Me.tms6Item8.Name = "tms6Item8"
        Me.tms6Item9.Name = "tms6Item9"
        Me.tms6Item10.Name = "tms6Item10"
        Me.tms6Item11.Name = "tms6Item11"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.tsm2Item1.Name = "tsm2Item1"
        Me.tsm2Item2.Name = "tsm2Item2"
        Me.tsm2Item3.Name = "tsm2Item3"
        Me.tsm2Item4.Name = "tsm2Item4"
        Me.tsm2Item5.Name = "tsm2Item5"
        Me.tsm2Item6.Name = "tsm2Item6"
        Me.tsm2Item7.Name = "tsm2Item7"
        Me.tsm2Item8.Name = "tsm2Item8"
        Me.tsm2Item9.Name = "tsm2Item9"
        Me.tsm2Item10.Name = "tsm2Item10"
        Me.tsm2Item11.Name = "tsm2Item11"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.panel7NcAlt.Name = "panel7NcAlt"
        Me.panel8NcAlt.Name = "panel8NcAlt"
        Me.tabPage4Alt.Name = "tabPage4Alt"
        Me.tabPage8Alt.Name = "tabPage8Alt"
        Me.panel1NcAlt.Name = "panel1NcAlt"
        Me.panel111Nc.Name = "panel111Nc"
        Me.radio5.Name = "radio5"
        Me.radio14.Name = "radio14"
        Me.radio9.Name = "radio9"
        Me.radio4.Name = "radio4"
        Me.radio18.Name = "radio18"
        Me.radio13.Name = "radio13"
        Me.radio8.Name = "radio8"
        Me.radio21.Name = "radio21"
        Me.FirstLabel.Name = "FirstLabel"
        Me.CheckBox01.Name = "CheckBox01"
        Me.ComboBox01.Name = "ComboBox01"
        Me.Label02.Name = "Label02"
        Me.ComboBox02.Name = "ComboBox02"
        Me.Label03.Name = "Label03"
        Me.Label04.Name = "Label04"
        Me.Label05.Name = "Label05"
        Me.SpinBox01.Name = "SpinBox01"
        Me.Label06.Name = "Label06"
        Me.SpinBox02.Name = "SpinBox02"
        Me.ComboBox03.Name = "ComboBox03"
        Me.Label07.Name = "Label07"
        Me.Label08.Name = "Label08"
        Me.ComboBox04.Name = "ComboBox04"
        Me.CheckBox02.Name = "CheckBox02"
        Me.Label09.Name = "Label09"
        Me.Panel01.Name = "Panel01"
        Me.CheckBox03.Name = "CheckBox03"
        Me.Panel02.Name = "Panel02"
        Me.Button01.Name = "Button01"
        Me.ComboBox05.Name = "ComboBox05"
        Me.Button02.Name = "Button02"
        Me.CheckBox04.Name = "CheckBox04"
        Me.SpinBox03.Name = "SpinBox03"
        Me.CheckBox05.Name = "CheckBox05"
        Me.SpinBox04.Name = "SpinBox04"
        Me.CheckBox06.Name = "CheckBox06"
        Me.SpinBox05.Name = "SpinBox05"
        Me.CheckBox07.Name = "CheckBox07"
        Me.SpinBox06.Name = "SpinBox06"
        Me.Label10.Name = "Label10"
        Me.CheckedList01.Name = "CheckedList01"
        Me.CheckedList02.Name = "CheckedList02"
        Me.CheckedList03.Name = "CheckedList03"
        Me.Label11.Name = "Label11"
        Me.CheckedList04.Name = "CheckedList04"
        Me.CheckedList05.Name = "CheckedList05"
        Me.CheckedList06.Name = "CheckedList06"
        Me.Panel03.Name = "Panel03"
        Me.Panel04.Name = "Panel04"
        Me.TextBox01.Name = "TextBox01"
        Me.CheckBox08.Name = "CheckBox08"
        Me.Button03.Name = "Button03"
        Me.Button04.Name = "Button04"
        Me.Panel05.Name = "Panel05"
        Me.Button05.Name = "Button05"
        Me.Button06.Name = "Button06"
        Me.TextBox02.Name = "TextBox02"
        Me.CheckBox09.Name = "CheckBox09"
        Me.Panel06.Name = "Panel06"
        Me.Button07.Name = "Button07"
        Me.Button08.Name = "Button08"
        Me.TextBox03.Name = "TextBox03"
        Me.CheckBox10.Name = "CheckBox10"
        Me.ContourLabel01.Name = "ContourLabel01"
        Me.ContourLabel02.Name = "ContourLabel02"
        Me.ContourLabel03.Name = "ContourLabel03"
        Me.ContourSplitButton01.Name = "ContourSplitButton01"
        Me.ContourHeadingUnderline01.Name = "ContourHeadingUnderline01"
        Me.ContourTextBox01.Name = "ContourTextBox01"
        Me.ContourButton01.Name = "ContourButton01"
        Me.ContourButton02.Name = "ContourButton02"
        Me.ContourTabPage01.Name = "ContourTabPage01"
        Me.ContourPanel01.Name = "ContourPanel01"
        Me.ContourHeadingUnderline02.Name = "ContourHeadingUnderline02"
        Me.ContourButton03.Name = "ContourButton03"
        Me.ContourCheckBox01.Name = "ContourCheckBox01"
        Me.ContourCheckBox02.Name = "ContourCheckBox02"
        Me.ContourCheckBox03.Name = "ContourCheckBox03"
        Me.ContourPanel02.Name = "ContourPanel02"
        Me.ContourSpinBox01.Name = "ContourSpinBox01"
        Me.ContourHeadingUnderline03.Name = "ContourHeadingUnderline03"
        Me.ContourLabel04.Name = "ContourLabel04"
        Me.ContourComboBox01.Name = "ContourComboBox01"
        Me.ContourTabPage02.Name = "ContourTabPage02"
        Me.ContourPanel03.Name = "ContourPanel03"
        Me.ContourTabPage03.Name = "ContourTabPage03"
        Me.ContourPanel04.Name = "ContourPanel04"
        Me.ContourPanel05.Name = "ContourPanel05"
        Me.ContourPanel06.Name = "ContourPanel06"
        Me.ContourLabel05.Name = "ContourLabel05"
        Me.ContourComboBox02.Name = "ContourComboBox02"
        Me.ContourButton04.Name = "ContourButton04"
        Me.ContourButton05.Name = "ContourButton05"
        Me.ContourHeadingUnderline04.Name = "ContourHeadingUnderline04"
        Me.ContourPanel07.Name = "ContourPanel07"
        Me.ContourLabel06.Name = "ContourLabel06"
        Me.ContourComboBox03.Name = "ContourComboBox03"
        Me.ContourButton06.Name = "ContourButton06"
        Me.ContourButton07.Name = "ContourButton07"
        Me.ContourHeadingUnderline05.Name = "ContourHeadingUnderline05"
        Me.ContourPanel08.Name = "ContourPanel08"
        Me.ContourPanel09.Name = "ContourPanel09"
        Me.ContourSpinBox02.Name = "ContourSpinBox02"
        Me.ContourSpinBox03.Name = "ContourSpinBox03"
        Me.ContourButton08.Name = "ContourButton08"
        Me.ContourButton09.Name = "ContourButton09"
        Me.ContourLabel07.Name = "ContourLabel07"
        Me.ContourCheckBox04.Name = "ContourCheckBox04"
        Me.ContourCheckBox05.Name = "ContourCheckBox05"
        Me.ContourCheckBox06.Name = "ContourCheckBox06"
        Me.ContourCheckBox07.Name = "ContourCheckBox07"
        Me.ContourHeadingUnderline06.Name = "ContourHeadingUnderline06"
        Me.ContourPanel10.Name = "ContourPanel10"
        Me.ContourPanel11.Name = "ContourPanel11"
        Me.ContourSpinBox04.Name = "ContourSpinBox04"
        Me.ContourLabel08.Name = "ContourLabel08"
        Me.ContourSpinBox05.Name = "ContourSpinBox05"
        Me._comboExYMax.Name = "_comboExYMax"
        Me._comboExYMin.Name = "_comboExYMin"
        Me._panel24Nc.Name = "_panel24Nc"
        Me._exNewDataButton.Name = "_exNewDataButton"
        Me._panel67Nc.Name = "_panel67Nc"
        Me._checkBackgroundFrame.Name = "_checkBackgroundFrame"
        Me._backgroundFrameSplit.Name = "_backgroundFrameSplit"
        Me._panel70Nc.Name = "_panel70Nc"
        Me._checkBackgroundFill.Name = "_checkBackgroundFill"
        Me._panel80Nc.Name = "_panel80Nc"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._panel71Nc.Name = "_panel71Nc"
        Me._panel104Nc.Name = "_panel104Nc"
        Me._panelPicBox.Name = "_panelPicBox"
        Me._checkExActualSize.Name = "_checkExActualSize"
        Me._panelCurvedExHide.Name = "_panelCurvedExHide"
        Me._exHideButton.Name = "_exHideButton"
        Me._panel108Nc.Name = "_panel108Nc"
        Me._panel105Nc.Name = "_panel105Nc"
        Me._detachButton.Name = "_detachButton"
        Me._dropDownShowLegend.Name = "_dropDownShowLegend"
        Me._panel110Nc.Name = "_panel110Nc"
        Me._richTextBoxNotes.Name = "_richTextBoxNotes"
        Me._panel112Nc.Name = "_panel112Nc"
        Me._menuFile.Name = "_menuFile"
        Me._menuFileNew.Name = "_menuFileNew"
        Me._toolStripSeparator1.Name = "_toolStripSeparator1"
        Me._menuFileLoad.Name = "_menuFileLoad"
        Me._menuFileSave.Name = "_menuFileSave"
        Me._menuFileSeparator15.Name = "_menuFileSeparator15"
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me._comboLegendDataSymLabel.Name = "_comboLegendDataSymLabel"
        Me._spinGradientResolution.Name = "_spinGradientResolution"
        Me._checkShowGradient.Name = "_checkShowGradient"
        Me._panel30Nc.Name = "_panel30Nc"
        Me._spinGradientTransparency.Name = "_spinGradientTransparency"
        Me._gradientFillSplit.Name = "_gradientFillSplit"
        Me._tabPage5Alt.Name = "_tabPage5Alt"
        Me._panel26Nc.Name = "_panel26Nc"
        Me._checkShowGradientLegend.Name = "_checkShowGradientLegend"
        Me._gradientLegendFrameSplit.Name = "_gradientLegendFrameSplit"
        Me._checkGradientLegendFrame.Name = "_checkGradientLegendFrame"
        Me._gradientLegendLabelFontButton.Name = "_gradientLegendLabelFontButton"
        Me._checkGradientLegendLabels.Name = "_checkGradientLegendLabels"
        Me._dropDownGradientLegendLocation.Name = "_dropDownGradientLegendLocation"
        Me._radioGradientRangeCustom.Name = "_radioGradientRangeCustom"
        Me._radioGradientRangeMinMax.Name = "_radioGradientRangeMinMax"
        Me._radioGradientRangeAuto.Name = "_radioGradientRangeAuto"
        Me._panel33Nc.Name = "_panel33Nc"
        Me._textBoxGradientRangeCustomMax.Name = "_textBoxGradientRangeCustomMax"
        Me._textBoxGradientRangeCustomMin.Name = "_textBoxGradientRangeCustomMin"
        Me._radioGradientLegendLabelList.Name = "_radioGradientLegendLabelList"
        Me._radioGradientLegendLabelNumber.Name = "_radioGradientLegendLabelNumber"
        Me._textBoxGradientLegendLabelList.Name = "_textBoxGradientLegendLabelList"
        Me._panel36Nc.Name = "_panel36Nc"
        Me._spinGradientLegendLabelNumber.Name = "_spinGradientLegendLabelNumber"
        Me._textBoxGradientLegendLabelMax.Name = "_textBoxGradientLegendLabelMax"
        Me._textBoxGradientLegendLabelMin.Name = "_textBoxGradientLegendLabelMin"
        Me._panel42Nc.Name = "_panel42Nc"
        Me._spinGradientLegendWidth.Name = "_spinGradientLegendWidth"
        Me._checkGradientLegendTitle.Name = "_checkGradientLegendTitle"
        Me._panel44Nc.Name = "_panel44Nc"
        Me._dropDownGradientLegendTitleOrientation.Name = "_dropDownGradientLegendTitleOrientation"
        Me._comboGradientLegendTitle.Name = "_comboGradientLegendTitle"
        Me._gradientLegendTitleFontButton.Name = "_gradientLegendTitleFontButton"
        Me._panel49Nc.Name = "_panel49Nc"
        Me._spinGradientLegendRightMargin.Name = "_spinGradientLegendRightMargin"
        Me._spinGradientLegendLeftMargin.Name = "_spinGradientLegendLeftMargin"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.LabelsCheckBox.Name = "LabelsCheckBox"
        Me.SmoothCheckBox.Name = "SmoothCheckBox"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBoxEight.Name = "CheckBoxEight"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBoxThree.Name = "CheckBoxThree"
        Me.CheckBoxTwo2.Name = "CheckBoxTwo2"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBoxFive.Name = "CheckBoxFive"
        Me.CheckBoxFour2.Name = "CheckBoxFour2"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBoxSeven.Name = "CheckBoxSeven"
        Me.CheckBoxSix.Name = "CheckBoxSix"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox13.Name = "CheckBox13"
        Me.LegendCheckBox04.Name = "LegendCheckBox04"
        Me.LegendCheckBox03.Name = "LegendCheckBox03"
        Me.LegendCheckBox02.Name = "LegendCheckBox02"
        Me.LegendCheckBox05.Name = "LegendCheckBox05"
        Me.LegendCheckBox06.Name = "LegendCheckBox06"
        Me.LegendCheckBox07.Name = "LegendCheckBox07"
        Me.LegendCheckBox08.Name = "LegendCheckBox08"
        Me.LegendCheckBox09.Name = "LegendCheckBox09"
        Me.LegendCheckBox10.Name = "LegendCheckBox10"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.CheckBoxThree2.Name = "CheckBoxThree2"
        Me.LegendCheckBox22.Name = "LegendCheckBox22"
        Me.LegendCheckBox12.Name = "LegendCheckBox12"
        Me.LegendCheckBox01.Name = "LegendCheckBox01"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBoxA.Name = "CheckBoxA"
        Me.CheckBoxB.Name = "CheckBoxB"
        Me.CheckBoxFour.Name = "CheckBoxFour"
        Me.CheckBoxNCSlot08.Name = "CheckBoxNCSlot08"
        Me.CheckBoxNCSlot22.Name = "CheckBoxNCSlot22"
        Me.CheckBoxNCSlot28.Name = "CheckBoxNCSlot28"
        Me.CheckBoxNCSlot80.Name = "CheckBoxNCSlot80"
        Me.CheckBoxNCSlot32.Name = "CheckBoxNCSlot32"
        Me.FooterPanel.Name = "FooterPanel"
        Me.LegendPanel.Name = "LegendPanel"
        Me.PanelSix2.Name = "PanelSix2"
        Me.PanelThree.Name = "PanelThree"
        Me.PanelFive2.Name = "PanelFive2"
        Me.PanelSeven.Name = "PanelSeven"
        Me.Panel132.Name = "Panel132"
        Me.PanelOne.Name = "PanelOne"
        Me.PanelEight.Name = "PanelEight"
        Me.PanelNine.Name = "PanelNine"
        Me.PanelTwo.Name = "PanelTwo"
        Me.LegendPanel01.Name = "LegendPanel01"
        Me.LegendPanel02.Name = "LegendPanel02"
        Me.Panel72.Name = "Panel72"
        Me.PanelSix.Name = "PanelSix"
        Me.PanelFour2.Name = "PanelFour2"
        Me.Panel82.Name = "Panel82"
        Me.Panel9.Name = "Panel9"
        Me.Panel74.Name = "Panel74"
        Me.Panel62.Name = "Panel62"
        Me.Panel10.Name = "Panel10"
        Me.PanelNCSlot10.Name = "PanelNCSlot10"
        Me.PanelNCSlot74.Name = "PanelNCSlot74"
        Me.PanelNCSlot82.Name = "PanelNCSlot82"
        Me.PanelNCSlot92.Name = "PanelNCSlot92"
        Me.RunSplitButton.Name = "RunSplitButton"
        Me.SplitButtonTen.Name = "SplitButtonTen"
        Me.SplitButtonNine.Name = "SplitButtonNine"
        Me.SplitButtonSix.Name = "SplitButtonSix"
        Me.SplitButtonFive.Name = "SplitButtonFive"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButtonSlot24.Name = "SplitButtonSlot24"
        Me.ButtonNineteen.Name = "ButtonNineteen"
        Me.Button09.Name = "Button09"
        Me.Button32.Name = "Button32"
        Me.Button11.Name = "Button11"
        Me.ButtonEighteen.Name = "ButtonEighteen"
        Me.Button23.Name = "Button23"
        Me.Button13.Name = "Button13"
        Me.Button24.Name = "Button24"
        Me.Button12.Name = "Button12"
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.SpinBoxThree.Name = "SpinBoxThree"
        Me.SpinBox1.Name = "SpinBox1"
        Me.Label2.Name = "Label2"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox6.Name = "ComboBox6"
        Me.SpinBox7.Name = "SpinBox7"
        Me.Label8.Name = "Label8"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox11.Name = "SpinBox11"
        Me.Label12.Name = "Label12"
        Me.SpinBox13.Name = "SpinBox13"
        Me.Label14.Name = "Label14"
        Me.Button15.Name = "Button15"
        Me.TabPage16.Name = "TabPage16"
        Me.ButtonOrange17.Name = "ButtonOrange17"
        Me.PanelLabelTop18.Name = "PanelLabelTop18"
        Me.Panel19.Name = "Panel19"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton22.Name = "RadioButton22"
        Me.Label23.Name = "Label23"
        Me.TextBox24.Name = "TextBox24"
        Me.SpinBox25.Name = "SpinBox25"
        Me.Panel26.Name = "Panel26"
        Me.SpinBox27.Name = "SpinBox27"
        Me.TextBox28.Name = "TextBox28"
        Me.Label29.Name = "Label29"
        Me.TextBox30.Name = "TextBox30"
        Me.Label31.Name = "Label31"
        Me.Panel32.Name = "Panel32"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.Button34.Name = "Button34"
        Me.Panel35.Name = "Panel35"
        Me.Label36.Name = "Label36"
        Me.ComboBox37.Name = "ComboBox37"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.ComboBox39.Name = "ComboBox39"
        Me.Label40.Name = "Label40"
        Me.Button41.Name = "Button41"
        Me.Panel42.Name = "Panel42"
        Me.Label43.Name = "Label43"
        Me.ComboBox44.Name = "ComboBox44"
        Me.Label45.Name = "Label45"
        Me.ComboBox46.Name = "ComboBox46"
        Me.Button47.Name = "Button47"
        Me.Button48.Name = "Button48"
        Me.Button49.Name = "Button49"
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox51.Name = "CheckBox51"
        Me.Label52.Name = "Label52"
        Me.legendFontButton.Name = "legendFontButton"
        Me.titleTop1FontButton.Name = "titleTop1FontButton"
        Me.legendCheck.Name = "legendCheck"
        Me.titleTop1Check.Name = "titleTop1Check"
        Me.titleBottom2FontButton.Name = "titleBottom2FontButton"
        Me.titleTop2FontButton.Name = "titleTop2FontButton"
        Me.titleBottom2Combo.Name = "titleBottom2Combo"
        Me.titleTop2Check.Name = "titleTop2Check"
        Me.titleBottom1Combo.Name = "titleBottom1Combo"
        Me.titleTop2Combo.Name = "titleTop2Combo"
        Me.titleBottom2Check.Name = "titleBottom2Check"
        Me.titleBottom1Check.Name = "titleBottom1Check"
        Me.titleTop1Combo.Name = "titleTop1Combo"
        Me.titleBottom1FontButton.Name = "titleBottom1FontButton"
        Me.interiorFillSplit.Name = "interiorFillSplit"
        Me.backgroundFillSplit.Name = "backgroundFillSplit"
        Me.majorGridXCheck.Name = "majorGridXCheck"
        Me.minorGridXCheck.Name = "minorGridXCheck"
        Me.line1HortCheck.Name = "line1HortCheck"
        Me.line2VertCheck.Name = "line2VertCheck"
        Me.majorGridYCheck.Name = "majorGridYCheck"
        Me.line1VertCheck.Name = "line1VertCheck"
        Me.minorGridYCheck.Name = "minorGridYCheck"
        Me.line2HortCheck.Name = "line2HortCheck"
        Me.dataSymbolsCheck.Name = "dataSymbolsCheck"
        Me.panel7Nc.Name = "panel7Nc"
        Me.leftAxisLabelFontButton.Name = "leftAxisLabelFontButton"
        Me.leftLabelCombo.Name = "leftLabelCombo"
        Me.topAxisLabelFontButton.Name = "topAxisLabelFontButton"
        Me.topLabelCombo.Name = "topLabelCombo"
        Me.bottomLabelCheck.Name = "bottomLabelCheck"
        Me.rightLabelCheck.Name = "rightLabelCheck"
        Me.leftLabelCheck.Name = "leftLabelCheck"
        Me.panel50.Name = "panel50"
        Me.rightLineCheck.Name = "rightLineCheck"
        Me.leftLineCheck.Name = "leftLineCheck"
        Me.topMinorTickButton.Name = "topMinorTickButton"
        Me.topMajorTickButton.Name = "topMajorTickButton"
        Me.leftMajorTickButton.Name = "leftMajorTickButton"
        Me.leftMinorTickButton.Name = "leftMinorTickButton"
        Me.leftRefLabFontButton.Name = "leftRefLabFontButton"
        Me.bottomRefLabFontButton.Name = "bottomRefLabFontButton"
        Me.tabPage4.Name = "tabPage4"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPage7.Name = "tabPage7"
        Me.tabPanel7.Name = "tabPanel7"
        Me.majorTicksRightCheck.Name = "majorTicksRightCheck"
        Me.majorTicksLeftCheck.Name = "majorTicksLeftCheck"
        Me.minorTicksRightCheck.Name = "minorTicksRightCheck"
        Me.minorTicksLeftCheck.Name = "minorTicksLeftCheck"
        Me.tickLabelsRightCheck.Name = "tickLabelsRightCheck"
        Me.tickLabelsLeftCheck.Name = "tickLabelsLeftCheck"
        Me.bottomLineCheck.Name = "bottomLineCheck"
        Me.topLineCheck.Name = "topLineCheck"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1200, 900)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_OK.Name = "Btn_OK"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.Panel4.Name = "Panel4"
        Me.Panel15.Name = "Panel15"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.Label1.Name = "Label1"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.Label5.Name = "Label5"
        Me.Panel33.Name = "Panel33"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox3.Name = "CheckBox3"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.Button1.Name = "Button1"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox5.Name = "CheckBox5"
        Me.ComboBoxNC7.Name = "ComboBoxNC7"
        Me.Button10.Name = "Button10"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Check_DataSymbols.Name = "Check_DataSymbols"
        Me.PanelNC7.Name = "PanelNC7"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Btn_TopMinorTick.Name = "Btn_TopMinorTick"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_TopLine.Name = "Check_TopLine"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_TickLabelsTop.Name = "Check_TickLabelsTop"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_MinorTicksBottom.Name = "Check_MinorTicksBottom"
        Me.Check_MinorTicksTop.Name = "Check_MinorTicksTop"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.PanelNC19.Name = "PanelNC19"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_GridMinorH.Name = "Btn_GridMinorH"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC17.Name = "PanelNC17"
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Panel1.Name = "Panel1"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.PanelNC9.Name = "PanelNC9"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Panel3.Name = "Panel3"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.PanelNC34.Name = "PanelNC34"
        Me.Btn_RightRefLabShift.Name = "Btn_RightRefLabShift"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.PanelNC35.Name = "PanelNC35"
        Me.Btn_TopRefLabShift.Name = "Btn_TopRefLabShift"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_BottomMinorTick.Name = "Btn_BottomMinorTick"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_TitleRight2Shift.Name = "Btn_TitleRight2Shift"
        Me.Combo_TitleRight2.Name = "Combo_TitleRight2"
        Me.Btn_TitleRight2Font.Name = "Btn_TitleRight2Font"
        Me.Btn_TitleRight1Shift.Name = "Btn_TitleRight1Shift"
        Me.Combo_TitleRight1.Name = "Combo_TitleRight1"
        Me.Btn_TitleRight1Font.Name = "Btn_TitleRight1Font"
        Me.Check_TitleRight1.Name = "Check_TitleRight1"
        Me.Check_TitleRight2.Name = "Check_TitleRight2"
        Me.Btn_TitleLeft2Shift.Name = "Btn_TitleLeft2Shift"
        Me.Combo_TitleLeft2.Name = "Combo_TitleLeft2"
        Me.Btn_TitleLeft2Font.Name = "Btn_TitleLeft2Font"
        Me.Btn_TitleLeft1Shift.Name = "Btn_TitleLeft1Shift"
        Me.Combo_TitleLeft1.Name = "Combo_TitleLeft1"
        Me.Btn_TitleLeft1Font.Name = "Btn_TitleLeft1Font"
        Me.Check_TitleLeft1.Name = "Check_TitleLeft1"
        Me.Check_TitleLeft2.Name = "Check_TitleLeft2"
        Me.Panel12.Name = "Panel12"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.Label146.Name = "Label146"
        Me.Label151.Name = "Label151"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC40.Name = "PanelNC40"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC6.Name = "LabelNC6"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC63.Name = "PanelNC63"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.PanelNC2.Name = "PanelNC2"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.PanelNC3.Name = "PanelNC3"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.PanelNC23.Name = "PanelNC23"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.PanelNC48.Name = "PanelNC48"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC74.Name = "PanelNC74"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.PanelNC5.Name = "PanelNC5"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.PanelNC77.Name = "PanelNC77"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.LabelNC10.Name = "LabelNC10"
        Me.PanelNC106.Name = "PanelNC106"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Label20.Name = "Label20"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Label157.Name = "Label157"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.PanelNC109.Name = "PanelNC109"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.TMS6_1.Name = "TMS6_1"
        Me.TMS6_2.Name = "TMS6_2"
        Me.TMS6_3.Name = "TMS6_3"
        Me.TMS6_4.Name = "TMS6_4"
        Me.TMS6_5.Name = "TMS6_5"
        Me.TMS6_6.Name = "TMS6_6"
        Me.TMS6_7.Name = "TMS6_7"
        Me.TMS6_8.Name = "TMS6_8"
        Me.TMS6_9.Name = "TMS6_9"
        Me.TMS6_10.Name = "TMS6_10"
        Me.TMS6_11.Name = "TMS6_11"
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.TSM2_1.Name = "TSM2_1"
        Me.TSM2_2.Name = "TSM2_2"
        Me.TSM2_3.Name = "TSM2_3"
        Me.TSM2_4.Name = "TSM2_4"
        Me.TSM2_5.Name = "TSM2_5"
        Me.TSM2_6.Name = "TSM2_6"
        Me.TSM2_7.Name = "TSM2_7"
        Me.TSM2_8.Name = "TSM2_8"
        Me.TSM2_9.Name = "TSM2_9"
        Me.TSM2_10.Name = "TSM2_10"
        Me.TSM2_11.Name = "TSM2_11"
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Label167.Name = "Label167"
        Me.Panel7.Name = "Panel7"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabPage8.Name = "TabPage8"
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC111.Name = "PanelNC111"
        Me.Radio_5.Name = "Radio_5"
        Me.Radio_14.Name = "Radio_14"
        Me.Radio_9.Name = "Radio_9"
        Me.Radio_4.Name = "Radio_4"
        Me.Radio_18.Name = "Radio_18"
        Me.Radio_13.Name = "Radio_13"
        Me.Radio_8.Name = "Radio_8"
        Me.Radio_21.Name = "Radio_21"
        Me.Radio_20.Name = "Radio_20"
        Me.Radio_19.Name = "Radio_19"
        Me.Radio_3.Name = "Radio_3"
        Me.Radio_2.Name = "Radio_2"
        Me.Radio_1.Name = "Radio_1"
        Me.Radio_17.Name = "Radio_17"
        Me.Radio_16.Name = "Radio_16"
        Me.Radio_15.Name = "Radio_15"
        Me.Radio_12.Name = "Radio_12"
        Me.Radio_11.Name = "Radio_11"
        Me.Radio_10.Name = "Radio_10"
        Me.Radio_7.Name = "Radio_7"
        Me.Radio_6.Name = "Radio_6"
        Me.PanelNC115.Name = "PanelNC115"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.PanelNC120.Name = "PanelNC120"
        Me.PanelNC127.Name = "PanelNC127"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.PanelNC128.Name = "PanelNC128"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.LabelNC38.Name = "LabelNC38"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.LabelNC43.Name = "LabelNC43"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.LabelNC44.Name = "LabelNC44"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC14.Name = "LabelNC14"
        Me.LabelNC47.Name = "LabelNC47"
        Me.LabelNC48.Name = "LabelNC48"
        Me.LabelNC49.Name = "LabelNC49"
        Me.LabelNC46.Name = "LabelNC46"
        Me.PanelNC129.Name = "PanelNC129"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.PanelNC131.Name = "PanelNC131"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Label170.Name = "Label170"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Label172.Name = "Label172"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.PanelNC73.Name = "PanelNC73"
        Me.LabelNC50.Name = "LabelNC50"
        Me.LabelNC51.Name = "LabelNC51"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.LabelNC53.Name = "LabelNC53"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.LabelNC55.Name = "LabelNC55"
        Me.LabelNC57.Name = "LabelNC57"
        Me.LabelNC59.Name = "LabelNC59"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.Panel2.Name = "Panel2"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Panel5.Name = "Panel5"
        Me.Spin_GLabelLineLength.Name = "Spin_GLabelLineLength"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.Label173.Name = "Label173"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.TabPage17.Name = "TabPage17"
        Me.PanelNC78.Name = "PanelNC78"
        Me.TabPage18.Name = "TabPage18"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC92.Name = "PanelNC92"
        Me.Panel13.Name = "Panel13"
        Me.Label202.Name = "Label202"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.Panel16.Name = "Panel16"
        Me.Label208.Name = "Label208"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC81.Name = "PanelNC81"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Label186.Name = "Label186"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.Panel11.Name = "Panel11"
        Me.PanelNC96.Name = "PanelNC96"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Label205.Name = "Label205"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.Panel14.Name = "Panel14"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Label216.Name = "Label216"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Label217.Name = "Label217"
        Me.PanelNC134.Name = "PanelNC134"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.PanelNC133.Name = "PanelNC133"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.Label218.Name = "Label218"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Label219.Name = "Label219"
        Me.Label220.Name = "Label220"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.PanelNC136.Name = "PanelNC136"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Label229.Name = "Label229"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.LabelNC64.Name = "LabelNC64"
        Me.DropDown_LegendWidthSourceGrp.Name = "DropDown_LegendWidthSourceGrp"
        Me.DropDown_LegendDispLineGrp.Name = "DropDown_LegendDispLineGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC140.Name = "PanelNC140"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Label222.Name = "Label222"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.LabelNC66.Name = "LabelNC66"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.LabelNC67.Name = "LabelNC67"
        Me.Label215.Name = "Label215"
        Me.Label221.Name = "Label221"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Label203.Name = "Label203"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.Label230.Name = "Label230"
        Me.LabelNC58.Name = "LabelNC58"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Label231.Name = "Label231"
        Me.PanelNC139.Name = "PanelNC139"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.PanelNC101.Name = "PanelNC101"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Label174.Name = "Label174"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.Label177.Name = "Label177"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.PanelNC72.Name = "PanelNC72"
        Me.PanelNC103.Name = "PanelNC103"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.PanelNC118.Name = "PanelNC118"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.PanelNC130.Name = "PanelNC130"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.TabPage1.Name = "TabPage1"
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.TabPage2.Name = "TabPage2"
        Me.Label22.Name = "Label22"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label104.Name = "Label104"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.PanelNC4.Name = "PanelNC4"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC1.Name = "LabelNC1"
        Me.PanelNC16.Name = "PanelNC16"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.LabelNC9.Name = "LabelNC9"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
        Me.PanelNC41.Name = "PanelNC41"
        Me.Label50.Name = "Label50"
        Me.DropDown_LogBaseX.Name = "DropDown_LogBaseX"
        Me.DropDown_LogFormatX.Name = "DropDown_LogFormatX"
        Me.Label153.Name = "Label153"
        Me.LabelNC18.Name = "LabelNC18"
        Me.PanelNC18.Name = "PanelNC18"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.PanelNC20.Name = "PanelNC20"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.LabelNC17.Name = "LabelNC17"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.PanelNC29.Name = "PanelNC29"
        Me.Label47.Name = "Label47"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Label51.Name = "Label51"
        Me.LabelNC19.Name = "LabelNC19"
        Me.LabelNC20.Name = "LabelNC20"
        Me.LabelNC21.Name = "LabelNC21"
        Me.PanelNC43.Name = "PanelNC43"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Label107.Name = "Label107"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.PanelNC66.Name = "PanelNC66"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Label111.Name = "Label111"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Label108.Name = "Label108"
        Me.Combo_XAxisMax.Name = "Combo_XAxisMax"
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.LabelNC35.Name = "LabelNC35"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.LabelNC36.Name = "LabelNC36"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.LabelNC52.Name = "LabelNC52"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.LabelNC60.Name = "LabelNC60"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.PanelNC24.Name = "PanelNC24"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.Btn_ExNewData.Name = "Btn_ExNewData"
        Me.PanelNC67.Name = "PanelNC67"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.PanelNC70.Name = "PanelNC70"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.PanelNC71.Name = "PanelNC71"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PicBox.Name = "PicBox"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelNC105.Name = "PanelNC105"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.LabelNC61.Name = "LabelNC61"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.PanelNC112.Name = "PanelNC112"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Btn_Help.Name = "Btn_Help"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.Spin_GLabelLineWidth.Name = "Spin_GLabelLineWidth"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC62.Name = "LabelNC62"
        Me.Spin_GLabelLineWidthI.Name = "Spin_GLabelLineWidthI"
        Me.Check_GLabelCustomLineWidth.Name = "Check_GLabelCustomLineWidth"
        Me.Spin_GLabelLineLengthI.Name = "Spin_GLabelLineLengthI"
        Me.Check_GLabelCustomLineLength.Name = "Check_GLabelCustomLineLength"
        Me.PanelNC14.Name = "PanelNC14"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.Btn_DataSym.Name = "Btn_DataSym"
        Me.Btn_GLabelFormat.Name = "Btn_GLabelFormat"
        Me.TabPage3.Name = "TabPage3"
        Me.PanelNC13.Name = "PanelNC13"
        Me.LabelNC28.Name = "LabelNC28"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.LabelNC40.Name = "LabelNC40"
        Me.Spin_LegendDataSymCustomSize.Name = "Spin_LegendDataSymCustomSize"
        Me.DropDown_LegendDataSymSizeSource.Name = "DropDown_LegendDataSymSizeSource"
        Me.LabelNC41.Name = "LabelNC41"
        Me.DropDown_LegendDataSymDisplayAs.Name = "DropDown_LegendDataSymDisplayAs"
        Me.LabelNC68.Name = "LabelNC68"
        Me.PanelNC25.Name = "PanelNC25"
        Me.LabelNC69.Name = "LabelNC69"
        Me.DropDown_LegendDataSymLabelColorSource.Name = "DropDown_LegendDataSymLabelColorSource"
        Me.Btn_LegendDataSymLabelLayout.Name = "Btn_LegendDataSymLabelLayout"
        Me.Btn_LegendDataSymLabelFont.Name = "Btn_LegendDataSymLabelFont"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.Check_LegendDataSymShow.Name = "Check_LegendDataSymShow"
        Me.LabelNC70.Name = "LabelNC70"
        Me.LabelNC32.Name = "LabelNC32"
        Me.LabelNC63.Name = "LabelNC63"
        Me.Combo_ExZMax.Name = "Combo_ExZMax"
        Me.Check_ExZIntsOnly.Name = "Check_ExZIntsOnly"
        Me.Combo_ExZMin.Name = "Combo_ExZMin"
        Me.Label169.Name = "Label169"
        Me.PanelNC21.Name = "PanelNC21"
        Me.Combo_LengendDataSymLabel.Name = "Combo_LengendDataSymLabel"
        Me.LabelNC71.Name = "LabelNC71"
        Me.Spin_GradientResolution.Name = "Spin_GradientResolution"
        Me.Check_ShowGradient.Name = "Check_ShowGradient"
        Me.PanelNC30.Name = "PanelNC30"
        Me.Spin_GradientTransparency.Name = "Spin_GradientTransparency"
        Me.LabelNC72.Name = "LabelNC72"
        Me.Btn_GradientFill.Name = "Btn_GradientFill"
        Me.TabPage5.Name = "TabPage5"
        Me.PanelNC26.Name = "PanelNC26"
        Me.Check_ShowGradientLegend.Name = "Check_ShowGradientLegend"
        Me.Btn_GradientLegendFrame.Name = "Btn_GradientLegendFrame"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.Check_GradientLegendFrame.Name = "Check_GradientLegendFrame"
        Me.Btn_GradientLegendLabelFont.Name = "Btn_GradientLegendLabelFont"
        Me.Check_GradientLegendLabels.Name = "Check_GradientLegendLabels"
        Me.LabelNC73.Name = "LabelNC73"
        Me.DropDown_GradientLegendLocation.Name = "DropDown_GradientLegendLocation"
        Me.Radio_GradientRangeCustom.Name = "Radio_GradientRangeCustom"
        Me.LabelNC74.Name = "LabelNC74"
        Me.Radio_GradientRangeMinMax.Name = "Radio_GradientRangeMinMax"
        Me.Radio_GradientRangeAuto.Name = "Radio_GradientRangeAuto"
        Me.PanelNC33.Name = "PanelNC33"
        Me.TextBox_GradientRangeCustomMax.Name = "TextBox_GradientRangeCustomMax"
        Me.LabelNC75.Name = "LabelNC75"
        Me.TextBox_GradientRangeCustomMin.Name = "TextBox_GradientRangeCustomMin"
        Me.LabelNC80.Name = "LabelNC80"
        Me.Radio_GradientLegendLabelList.Name = "Radio_GradientLegendLabelList"
        Me.Radio_GradientLegendLabelNumber.Name = "Radio_GradientLegendLabelNumber"
        Me.TextBox_GradientLegendLabelList.Name = "TextBox_GradientLegendLabelList"
        Me.PanelNC36.Name = "PanelNC36"
        Me.Spin_GradientLegendLabelNumber.Name = "Spin_GradientLegendLabelNumber"
        Me.TextBox_GradientLegendLabelMax.Name = "TextBox_GradientLegendLabelMax"
        Me.LabelNC84.Name = "LabelNC84"
        Me.TextBox_GradientLegendLabelMin.Name = "TextBox_GradientLegendLabelMin"
        Me.LabelNC85.Name = "LabelNC85"
        Me.PanelNC42.Name = "PanelNC42"
        Me.Spin_GradientLegendWidth.Name = "Spin_GradientLegendWidth"
        Me.LabelNC89.Name = "LabelNC89"
        Me.Check_GradientLegendTitle.Name = "Check_GradientLegendTitle"
        Me.PanelNC44.Name = "PanelNC44"
        Me.LabelNC91.Name = "LabelNC91"
        Me.DropDown_GradientLegendTitleOrientation.Name = "DropDown_GradientLegendTitleOrientation"
        Me.Combo_GradientLegendTitle.Name = "Combo_GradientLegendTitle"
        Me.Btn_GradientLegendTitleFont.Name = "Btn_GradientLegendTitleFont"
        Me.PanelNC49.Name = "PanelNC49"
        Me.Spin_GradientLegendRightMargin.Name = "Spin_GradientLegendRightMargin"
        Me.LabelNC93.Name = "LabelNC93"
        Me.Spin_GradientLegendLeftMargin.Name = "Spin_GradientLegendLeftMargin"
        Me.LabelNC92.Name = "LabelNC92"
        Me.LabelNC94.Name = "LabelNC94"
        Me.LabelNC95.Name = "LabelNC95"
        Me.DropDown_GradientLegendTitleLocation.Name = "DropDown_GradientLegendTitleLocation"
        Me.DropDown_GradientLegendLabelLocation.Name = "DropDown_GradientLegendLabelLocation"
        Me.Spin_GradientLegendTitleRightMargin.Name = "Spin_GradientLegendTitleRightMargin"
        Me.LabelNC96.Name = "LabelNC96"
        Me.Spin_GradientLegendTitleLeftMargin.Name = "Spin_GradientLegendTitleLeftMargin"
        Me.LabelNC97.Name = "LabelNC97"
        Me.Spin_GradientLegendLabelRightMargin.Name = "Spin_GradientLegendLabelRightMargin"
        Me.LabelNC98.Name = "LabelNC98"
        Me.Spin_GradientLegendLabelLeftMargin.Name = "Spin_GradientLegendLabelLeftMargin"
        Me.LabelNC99.Name = "LabelNC99"
        Me.Btn_GradientLegendLabelsFormat.Name = "Btn_GradientLegendLabelsFormat"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.PanelNC54.Name = "PanelNC54"
        Me.HeadingUnderline31.Name = "HeadingUnderline31"
        Me.RB_ZSlicesList.Name = "RB_ZSlicesList"
        Me.RB_ZSlicesNumber.Name = "RB_ZSlicesNumber"
        Me.LabelNC88.Name = "LabelNC88"
        Me.TextBox_CustomContourVals.Name = "TextBox_CustomContourVals"
        Me.Spin_XSlices.Name = "Spin_XSlices"
        Me.PanelNC6.Name = "PanelNC6"
        Me.Spin_ZSlices.Name = "Spin_ZSlices"
        Me.TextBox_ZAxisMax.Name = "TextBox_ZAxisMax"
        Me.LabelNC79.Name = "LabelNC79"
        Me.TextBox_ZAxisMin.Name = "TextBox_ZAxisMin"
        Me.LabelNC78.Name = "LabelNC78"
        Me.PanelNC51.Name = "PanelNC51"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.PanelNC52.Name = "PanelNC52"
        Me.LabelNC77.Name = "LabelNC77"
        Me.Combo_SmoothFactor.Name = "Combo_SmoothFactor"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.Combo_ObsPerGridPt.Name = "Combo_ObsPerGridPt"
        Me.LabelNC76.Name = "LabelNC76"
        Me.Btn_MainLinesFormat.Name = "Btn_MainLinesFormat"
        Me.PanelNC22.Name = "PanelNC22"
        Me.LabelNC82.Name = "LabelNC82"
        Me.DropDown_ContourValsLabType.Name = "DropDown_ContourValsLabType"
        Me.LabelNC81.Name = "LabelNC81"
        Me.DropDown_ContourValsColorSource.Name = "DropDown_ContourValsColorSource"
        Me.Btn_ContourValsFormat.Name = "Btn_ContourValsFormat"
        Me.Btn_ContourValsLayout.Name = "Btn_ContourValsLayout"
        Me.Btn_ContourValsFont.Name = "Btn_ContourValsFont"
        Me.Check_MainLines.Name = "Check_MainLines"
        Me.Check_ContourVals.Name = "Check_ContourVals"
        Me.LabelNC83.Name = "LabelNC83"
        Me.PanelNC53.Name = "PanelNC53"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.tickLabelsBottomCheck.Name = "tickLabelsBottomCheck"
        Me.tickLabelsTopCheck.Name = "tickLabelsTopCheck"
        Me.majorTicksBottomCheck.Name = "majorTicksBottomCheck"
        Me.majorTicksTopCheck.Name = "majorTicksTopCheck"
        Me.minorTicksBottomCheck.Name = "minorTicksBottomCheck"
        Me.minorTicksTopCheck.Name = "minorTicksTopCheck"
        Me.topLabelCheck.Name = "topLabelCheck"
        Me.panel19Nc.Name = "panel19Nc"
        Me.leftAxisLineSplit.Name = "leftAxisLineSplit"
        Me.bottomAxisLineSplit.Name = "bottomAxisLineSplit"
        Me.line2VertSplit.Name = "line2VertSplit"
        Me.line1VertSplit.Name = "line1VertSplit"
        Me.gridMinorVSplit.Name = "gridMinorVSplit"
        Me.gridMajorVSplit.Name = "gridMajorVSplit"
        Me.line2HortSplit.Name = "line2HortSplit"
        Me.line1HortSplit.Name = "line1HortSplit"
        Me.gridMinorHSplit.Name = "gridMinorHSplit"
        Me.gridMajorHSplit.Name = "gridMajorHSplit"
        Me.panel27Nc.Name = "panel27Nc"
        Me.panel17Nc.Name = "panel17Nc"
        Me.topLabelShiftButton.Name = "topLabelShiftButton"
        Me.leftLabelShiftButton.Name = "leftLabelShiftButton"
        Me.titleBottom2ShiftButton.Name = "titleBottom2ShiftButton"
        Me.titleTop1ShiftButton.Name = "titleTop1ShiftButton"
        Me.titleBottom1ShiftButton.Name = "titleBottom1ShiftButton"
        Me.titleTop2ShiftButton.Name = "titleTop2ShiftButton"
        Me.leftRefLabShiftButton.Name = "leftRefLabShiftButton"
        Me.bottomRefLabShiftButton.Name = "bottomRefLabShiftButton"
        Me.legendShiftButton.Name = "legendShiftButton"
        Me.panel1Nc.Name = "panel1Nc"
        Me.panel9Nc.Name = "panel9Nc"
        Me.bottomLabelShiftButton.Name = "bottomLabelShiftButton"
        Me.bottomLabelCombo.Name = "bottomLabelCombo"
        Me.bottomAxisLabelFontButton.Name = "bottomAxisLabelFontButton"
        Me.panel11Nc.Name = "panel11Nc"
        Me.rightLabelShiftButton.Name = "rightLabelShiftButton"
        Me.rightLabelCombo.Name = "rightLabelCombo"
        Me.rightAxisLabelFontButton.Name = "rightAxisLabelFontButton"
        Me.panel3Nc.Name = "panel3Nc"
        Me.rightAxisLineSplit.Name = "rightAxisLineSplit"
        Me.topAxisLineSplit.Name = "topAxisLineSplit"
        Me.panel34Nc.Name = "panel34Nc"
        Me.rightRefLabShiftButton.Name = "rightRefLabShiftButton"
        Me.rightRefLabFontButton.Name = "rightRefLabFontButton"
        Me.panel35Nc.Name = "panel35Nc"
        Me.topRefLabShiftButton.Name = "topRefLabShiftButton"
        Me.topRefLabFontButton.Name = "topRefLabFontButton"
        Me.rightMinorTickButton.Name = "rightMinorTickButton"
        Me.rightMajorTickButton.Name = "rightMajorTickButton"
        Me.bottomMinorTickButton.Name = "bottomMinorTickButton"
        Me.bottomMajorTickButton.Name = "bottomMajorTickButton"
        Me.titleRight2ShiftButton.Name = "titleRight2ShiftButton"
        Me.titleRight2Combo.Name = "titleRight2Combo"
        Me.titleRight2FontButton.Name = "titleRight2FontButton"
        Me.titleRight1ShiftButton.Name = "titleRight1ShiftButton"
        Me.titleRight1Combo.Name = "titleRight1Combo"
        Me.titleRight1FontButton.Name = "titleRight1FontButton"
        Me.titleRight1Check.Name = "titleRight1Check"
        Me.titleRight2Check.Name = "titleRight2Check"
        Me.titleLeft2ShiftButton.Name = "titleLeft2ShiftButton"
        Me.titleLeft2Combo.Name = "titleLeft2Combo"
        Me.titleLeft2FontButton.Name = "titleLeft2FontButton"
        Me.titleLeft1ShiftButton.Name = "titleLeft1ShiftButton"
        Me.titleLeft1Combo.Name = "titleLeft1Combo"
        Me.titleLeft1FontButton.Name = "titleLeft1FontButton"
        Me.titleLeft1Check.Name = "titleLeft1Check"
        Me.titleLeft2Check.Name = "titleLeft2Check"
        Me.panel12Nc.Name = "panel12Nc"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.tabButton9.Name = "tabButton9"
        Me.tabPage9.Name = "tabPage9"
        Me.tabPanel9.Name = "tabPanel9"
        Me.panel40Nc.Name = "panel40Nc"
        Me.panel10Nc.Name = "panel10Nc"
        Me.panel37Nc.Name = "panel37Nc"
        Me.panel32Nc.Name = "panel32Nc"
        Me.panel31Nc.Name = "panel31Nc"
        Me.panel28Nc.Name = "panel28Nc"
        Me.panel15Nc.Name = "panel15Nc"
        Me.panel8Nc.Name = "panel8Nc"
        Me.panel39Nc.Name = "panel39Nc"
        Me.panel38Nc.Name = "panel38Nc"
        Me.panel47Nc.Name = "panel47Nc"
        Me.panel46Nc.Name = "panel46Nc"
        Me.panel61Nc.Name = "panel61Nc"
        Me.panel62Nc.Name = "panel62Nc"
        Me.panel65Nc.Name = "panel65Nc"
        Me.Radio20.Name = "Radio20"
        Me.Radio19.Name = "Radio19"
        Me.Radio3.Name = "Radio3"
        Me.Radio2.Name = "Radio2"
        Me.Radio1.Name = "Radio1"
        Me.Radio17.Name = "Radio17"
        Me.Radio16.Name = "Radio16"
        Me.Radio15.Name = "Radio15"
        Me.Radio12.Name = "Radio12"
        Me.Radio11.Name = "Radio11"
        Me.Radio10.Name = "Radio10"
        Me.Radio7.Name = "Radio7"
        Me.Radio6.Name = "Radio6"
        Me.Panel115Nc.Name = "Panel115Nc"
        Me.GLabelFontIButton.Name = "GLabelFontIButton"
        Me.Panel120Nc.Name = "Panel120Nc"
        Me.Panel127Nc.Name = "Panel127Nc"
        Me.Panel128Nc.Name = "Panel128Nc"
        Me.TextBoxRefLineY2.Name = "TextBoxRefLineY2"
        Me.TextBoxRefLineX2.Name = "TextBoxRefLineX2"
        Me.TextBoxRefLineY1.Name = "TextBoxRefLineY1"
        Me.TextBoxRefLineX1.Name = "TextBoxRefLineX1"
        Me.RefLineSplit.Name = "RefLineSplit"
        Me.AddLineButton.Name = "AddLineButton"
        Me.Panel129Nc.Name = "Panel129Nc"
        Me.AddCommentButton.Name = "AddCommentButton"
        Me.Panel131Nc.Name = "Panel131Nc"
        Me.CommentFontButton.Name = "CommentFontButton"
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxCommentLocationH.Name = "TextBoxCommentLocationH"
        Me.TextBoxCommentLocationV.Name = "TextBoxCommentLocationV"
        Me.SpinCommentAngle.Name = "SpinCommentAngle"
        Me.SpinCommentShiftV.Name = "SpinCommentShiftV"
        Me.SpinCommentShiftH.Name = "SpinCommentShiftH"
        Me.AddSymbolButton.Name = "AddSymbolButton"
        Me.Panel73Nc.Name = "Panel73Nc"
        Me.TextBoxRefSymbolY.Name = "TextBoxRefSymbolY"
        Me.TextBoxRefSymbolX.Name = "TextBoxRefSymbolX"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.panel159Nc.Name = "panel159Nc"
        Me.tabPage1Alt.Name = "tabPage1Alt"
        Me.panel45Nc.Name = "panel45Nc"
        Me.tabPage7Alt.Name = "tabPage7Alt"
        Me.numberMajorTicksXButton.Name = "numberMajorTicksXButton"
        Me.numberMajorTicksYButton.Name = "numberMajorTicksYButton"
        Me.extendYAxisButton.Name = "extendYAxisButton"
        Me.extendXAxisButton.Name = "extendXAxisButton"
        Me.panel4NcAlt.Name = "panel4NcAlt"
        Me.panel16NcAlt.Name = "panel16NcAlt"
        Me.numberMinorTicksXButton.Name = "numberMinorTicksXButton"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.panel41Nc.Name = "panel41Nc"
        Me.dropDownLogBaseX.Name = "dropDownLogBaseX"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.panel18Nc.Name = "panel18Nc"
        Me.panel20Nc.Name = "panel20Nc"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.panel29Nc.Name = "panel29Nc"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.panel43Nc.Name = "panel43Nc"
        Me.numberMinorTicksYButton.Name = "numberMinorTicksYButton"
        Me.legendOrderDownButton.Name = "legendOrderDownButton"
        Me.legendOrderUpButton.Name = "legendOrderUpButton"
        Me.legendEntryOrderDownButton.Name = "legendEntryOrderDownButton"
        Me.legendEntryOrderUpButton.Name = "legendEntryOrderUpButton"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.deleteLineButton.Name = "deleteLineButton"
        Me.deleteSymbolButton.Name = "deleteSymbolButton"
        Me.deleteCommentButton.Name = "deleteCommentButton"
        Me.panel66Nc.Name = "panel66Nc"
        Me.paintDownButton.Name = "paintDownButton"
        Me.paintUpButton.Name = "paintUpButton"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.paintLastButton.Name = "paintLastButton"
        Me.paintFirstButton.Name = "paintFirstButton"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.comboXLineMax.Name = "comboXLineMax"
        Me.comboXLineMin.Name = "comboXLineMin"
        Me.comboYLineMax.Name = "comboYLineMax"
        Me.comboYLineMin.Name = "comboYLineMin"
        Me.comboYCrossesXLeft.Name = "comboYCrossesXLeft"
        Me.comboYCrossesXRight.Name = "comboYCrossesXRight"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkExXIntsOnly.Name = "checkExXIntsOnly"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.spinExNumPoints.Name = "spinExNumPoints"
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.SecondarySplitter.Name = "SecondarySplitter"
        Me.SecondarySplitter.Size = New System.Drawing.Size(1200, 900)
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.NcPanel.Name = "NcPanel"
        Me.SecondBlueBorderPanel.Name = "SecondBlueBorderPanel"
        Me.SecondNcPanel.Name = "SecondNcPanel"
        Me.ButtonNc.Name = "ButtonNc"
        Me.SecondButtonNc.Name = "SecondButtonNc"
        Me.OrangeButton.Name = "OrangeButton"
        Me.SecondOrangeButton.Name = "SecondOrangeButton"
        Me.ThirdOrangeButton.Name = "ThirdOrangeButton"
        Me.FourthOrangeButton.Name = "FourthOrangeButton"
        Me.FifthOrangeButton.Name = "FifthOrangeButton"
        Me.SixthOrangeButton.Name = "SixthOrangeButton"
        Me.SeventhOrangeButton.Name = "SeventhOrangeButton"
        Me.ContourTabControl.Name = "ContourTabControl"
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.LabelTopPanel.Name = "LabelTopPanel"
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.SecondLabelTopPanel.Name = "SecondLabelTopPanel"
        Me.ThirdTabPage.Name = "ThirdTabPage"
        Me.ThirdLabelTopPanel.Name = "ThirdLabelTopPanel"
        Me.FourthTabPage.Name = "FourthTabPage"
        Me.FifthTabPage.Name = "FifthTabPage"
        Me.FourthLabelTopPanel.Name = "FourthLabelTopPanel"
        Me.FifthLabelTopPanel.Name = "FifthLabelTopPanel"
        Me.ThirdNcPanel.Name = "ThirdNcPanel"
        Me.FourthNcPanel.Name = "FourthNcPanel"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.LabelNc.Name = "LabelNc"
        Me.SecondLabelNc.Name = "SecondLabelNc"
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingUnderline.Name = "HeadingUnderline"
        Me.SecondHeadingUnderline.Name = "SecondHeadingUnderline"
        Me.ThirdLabelNc.Name = "ThirdLabelNc"
        Me.FourthLabelNc.Name = "FourthLabelNc"
        Me.ComboBoxNc.Name = "ComboBoxNc"
        Me.SecondComboBoxNc.Name = "SecondComboBoxNc"
        Me.FifthLabelNc.Name = "FifthLabelNc"
        Me.FifthNcPanel.Name = "FifthNcPanel"
        Me.CheckBoxNc.Name = "CheckBoxNc"
        Me.SecondCheckBoxNc.Name = "SecondCheckBoxNc"
        Me.ThirdComboBoxNc.Name = "ThirdComboBoxNc"
        Me.ThirdButtonNc.Name = "ThirdButtonNc"
        Me.SixthNcPanel.Name = "SixthNcPanel"
        Me.ThirdCheckBoxNc.Name = "ThirdCheckBoxNc"
        Me.FourthCheckBoxNc.Name = "FourthCheckBoxNc"
        Me.FourthComboBoxNc.Name = "FourthComboBoxNc"
        Me.FourthButtonNc.Name = "FourthButtonNc"
        Me.FifthComboBoxNc.Name = "FifthComboBoxNc"
        Me.menuFileOk.Name = "menuFileOk"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelpPlot.Name = "menuHelpPlot"
        Me.panelHelp.Name = "panelHelp"
        Me.menuFileCancel.Name = "menuFileCancel"
        Me.helpButton.Name = "helpButton"
        Me.panel12NcAlt2.Name = "panel12NcAlt2"
        Me.spinGLabelLineWidth.Name = "spinGLabelLineWidth"
        Me.spinGLabelLineWidthI.Name = "spinGLabelLineWidthI"
        Me.checkGLabelCustomLineWidth.Name = "checkGLabelCustomLineWidth"
        Me.spinGLabelLineLengthI.Name = "spinGLabelLineLengthI"
        Me.checkGLabelCustomLineLength.Name = "checkGLabelCustomLineLength"
        Me.panel14NcAlt.Name = "panel14NcAlt"
        Me.leftRefLabFormatButton.Name = "leftRefLabFormatButton"
        Me.rightRefLabFormatButton.Name = "rightRefLabFormatButton"
        Me.topRefLabFormatButton.Name = "topRefLabFormatButton"
        Me.bottomRefLabFormatButton.Name = "bottomRefLabFormatButton"
        Me.dataSymSplit.Name = "dataSymSplit"
        Me.gLabelFormatButton.Name = "gLabelFormatButton"
        Me.tabPage3Alt.Name = "tabPage3Alt"
        Me.panel13NcAlt.Name = "panel13NcAlt"
        Me.spinLegendDataSymCustomSize.Name = "spinLegendDataSymCustomSize"
        Me.dropDownLegendDataSymSizeSource.Name = "dropDownLegendDataSymSizeSource"
        Me.dropDownLegendDataSymDisplayAs.Name = "dropDownLegendDataSymDisplayAs"
        Me.panel25Nc.Name = "panel25Nc"
        Me.dropDownLegendDataSymLabelColorSource.Name = "dropDownLegendDataSymLabelColorSource"
        Me.legendDataSymLabelLayoutButton.Name = "legendDataSymLabelLayoutButton"
        Me.legendDataSymLabelFontButton.Name = "legendDataSymLabelFontButton"
        Me.checkLegendDataSymShow.Name = "checkLegendDataSymShow"
        Me.comboExZMax.Name = "comboExZMax"
        Me.checkExZIntsOnly.Name = "checkExZIntsOnly"
        Me.comboExZMin.Name = "comboExZMin"
        Me.panel21Nc.Name = "panel21Nc"
        Me.SplitButton022.Name = "SplitButton022"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButtonSlot16.Name = "SplitButtonSlot16"
        Me.SpinBoxNCSlot12.Name = "SpinBoxNCSlot12"
        Me.SpinBoxNCSlot06.Name = "SpinBoxNCSlot06"
        Me.PanelNCSlot46.Name = "PanelNCSlot46"
        Me.RadioButtonNCSlot44.Name = "RadioButtonNCSlot44"
        Me.RadioButtonNCSlot42.Name = "RadioButtonNCSlot42"
        Me.RadioButtonNCSlot38.Name = "RadioButtonNCSlot38"
        Me.TextBoxNCSlot52.Name = "TextBoxNCSlot52"
        Me.TextBoxNCSlot48.Name = "TextBoxNCSlot48"
        Me.ComboBoxNCSlot36.Name = "ComboBoxNCSlot36"
        Me.ComboBoxNCSlot86.Name = "ComboBoxNCSlot86"
        Me.SpinBoxNCSlot76.Name = "SpinBoxNCSlot76"
        Me.SpinBoxNCSlot64.Name = "SpinBoxNCSlot64"
        Me.ComboBoxNCSlot88.Name = "ComboBoxNCSlot88"
        Me.ButtonNCSlot90.Name = "ButtonNCSlot90"
        Me.ButtonNCSlot30.Name = "ButtonNCSlot30"
        Me.TextBoxNCSlot70.Name = "TextBoxNCSlot70"
        Me.TextBoxNCSlot66.Name = "TextBoxNCSlot66"
        Me.TextBoxNCSlot60.Name = "TextBoxNCSlot60"
        Me.SpinBoxNCSlot98.Name = "SpinBoxNCSlot98"
        Me.SpinBoxNCSlot94.Name = "SpinBoxNCSlot94"
        Me.ButtonFour2.Name = "ButtonFour2"
        Me.ButtonSix.Name = "ButtonSix"
        Me.ButtonFive.Name = "ButtonFive"
        Me.ButtonThree.Name = "ButtonThree"
        Me.ComboBox4.Name = "ComboBox4"
        Me.TitleButton11.Name = "TitleButton11"
        Me.TitleButton10.Name = "TitleButton10"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Button9.Name = "Button9"
        Me.Button8.Name = "Button8"
        Me.ComboBox22.Name = "ComboBox22"
        Me.Button7.Name = "Button7"
        Me.Button6.Name = "Button6"
        Me.ComboBox12.Name = "ComboBox12"
        Me.Button5.Name = "Button5"
        Me.Button42.Name = "Button42"
        Me.PaletteComboBox.Name = "PaletteComboBox"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox5.Name = "SpinBox5"
        Me.LegendComboBox05.Name = "LegendComboBox05"
        Me.LegendButton02.Name = "LegendButton02"
        Me.ButtonNine.Name = "ButtonNine"
        Me.LegendButton01.Name = "LegendButton01"
        Me.LegendComboBox03.Name = "LegendComboBox03"
        Me.LegendComboBox04.Name = "LegendComboBox04"
        Me.SpinBox10.Name = "SpinBox10"
        Me.LegendSpinBox9.Name = "LegendSpinBox9"
        Me.SpinBox8.Name = "SpinBox8"
        Me.LegendSpinBox7.Name = "LegendSpinBox7"
        Me.SpinBox6.Name = "SpinBox6"
        Me.LegendSpinBox02.Name = "LegendSpinBox02"
        Me.LegendSpinBox13.Name = "LegendSpinBox13"
        Me.SpinBox22.Name = "SpinBox22"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ButtonE.Name = "ButtonE"
        Me.ButtonD.Name = "ButtonD"
        Me.ButtonFive2.Name = "ButtonFive2"
        Me.ComboBox42.Name = "ComboBox42"
        Me.PanelThree2.Name = "PanelThree2"
        Me.ComboBox32.Name = "ComboBox32"
        Me.PanelTwo2.Name = "PanelTwo2"
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.ButtonC.Name = "ButtonC"
        Me.ButtonB.Name = "ButtonB"
        Me.GroupButton13.Name = "GroupButton13"
        Me.GroupCheckBox02.Name = "GroupCheckBox02"
        Me.GroupCheckBox05.Name = "GroupCheckBox05"
        Me.GroupSpinBox03.Name = "GroupSpinBox03"
        Me.GroupCheckBox08.Name = "GroupCheckBox08"
        Me.GroupButton04.Name = "GroupButton04"
        Me.GroupButton03.Name = "GroupButton03"
        Me.ComboBoxNCSlot02.Name = "ComboBoxNCSlot02"
        Me.ButtonSeven2.Name = "ButtonSeven2"
        Me.ButtonSix2.Name = "ButtonSix2"
        Me.ComboBoxThree.Name = "ComboBoxThree"
        Me.ComboBoxOne.Name = "ComboBoxOne"
        Me.SpinBoxFour.Name = "SpinBoxFour"
        Me.ComboBoxTwo.Name = "ComboBoxTwo"
        Me.ComboBox1.Name = "ComboBox1"
        Me.TextBox1.Name = "TextBox1"
        Me.VariableCheckBox06.Name = "VariableCheckBox06"
        Me.VariableSpinBox04.Name = "VariableSpinBox04"
        Me.VariableCheckBox09.Name = "VariableCheckBox09"
        Me.VariableButton06.Name = "VariableButton06"
        Me.VariableButton05.Name = "VariableButton05"
        Me.SymbolComboBox02.Name = "SymbolComboBox02"
        Me.SymbolSpinBox01.Name = "SymbolSpinBox01"
        Me.SymbolComboBox01.Name = "SymbolComboBox01"
        Me.Panel24.Name = "Panel24"
        Me.TextBox2.Name = "TextBox2"
        Me.SymbolCheckBox22.Name = "SymbolCheckBox22"
        Me.SymbolCheckBox12.Name = "SymbolCheckBox12"
        Me.SymbolButton12.Name = "SymbolButton12"
        Me.SymbolCheckBox01.Name = "SymbolCheckBox01"
        Me.SymbolCheckBox07.Name = "SymbolCheckBox07"
        Me.SymbolSpinBox05.Name = "SymbolSpinBox05"
        Me.SymbolCheckBox10.Name = "SymbolCheckBox10"
        Me.SymbolSpinBox11.Name = "SymbolSpinBox11"
        Me.SymbolButton08.Name = "SymbolButton08"
        Me.SymbolButton07.Name = "SymbolButton07"
        Me.ComboBoxD.Name = "ComboBoxD"
        Me.ComboBoxC.Name = "ComboBoxC"
        Me.ComboBoxB.Name = "ComboBoxB"
        Me.ComboBoxA.Name = "ComboBoxA"
        Me.Button33.Name = "Button33"
        Me.Button43.Name = "Button43"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox13.Name = "ComboBox13"
        Me.AxisComboBox5.Name = "AxisComboBox5"
        Me.ComboBox23.Name = "ComboBox23"
        Me.AxisComboBox6.Name = "AxisComboBox6"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBoxTwo2.Name = "ComboBoxTwo2"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBoxOne2.Name = "ComboBoxOne2"
        Me.ButtonThirteen.Name = "ButtonThirteen"
        Me.ButtonEleven.Name = "ButtonEleven"
        Me.ButtonTwo.Name = "ButtonTwo"
        Me.ButtonTwelve.Name = "ButtonTwelve"
        Me.ButtonOne2.Name = "ButtonOne2"
        Me.ButtonTen.Name = "ButtonTen"
        Me.SplitButtonOne.Name = "SplitButtonOne"
        Me.SplitButtonEleven.Name = "SplitButtonEleven"
        Me.SplitButtonTwelve.Name = "SplitButtonTwelve"
        Me.SplitButtonTwo.Name = "SplitButtonTwo"
        Me.ComboBoxI.Name = "ComboBoxI"
        Me.ComboBoxJ.Name = "ComboBoxJ"
        Me.ComboBoxL.Name = "ComboBoxL"
        Me.ComboBoxK.Name = "ComboBoxK"
        Me.ComboBoxF.Name = "ComboBoxF"
        Me.ComboBoxH.Name = "ComboBoxH"
        Me.ComboBoxE.Name = "ComboBoxE"
        Me.ComboBoxG.Name = "ComboBoxG"
        Me.Button2.Name = "Button2"
        Me.ButtonFifteen.Name = "ButtonFifteen"
        Me.ButtonSeventeen.Name = "ButtonSeventeen"
        Me.ButtonSeven.Name = "ButtonSeven"
        Me.ButtonFourteen.Name = "ButtonFourteen"
        Me.ButtonSixteen.Name = "ButtonSixteen"
        Me.ButtonEight.Name = "ButtonEight"
        Me.ButtonOne.Name = "ButtonOne"
        Me.ButtonTwo2.Name = "ButtonTwo2"
        Me.ButtonThree2.Name = "ButtonThree2"
        Me.ButtonFour.Name = "ButtonFour"
        Me.Button52.Name = "Button52"
        Me.ButtonA.Name = "ButtonA"
        Me.SplitButtonFour.Name = "SplitButtonFour"
        Me.SplitButtonThree.Name = "SplitButtonThree"
        Me.SplitButtonEight.Name = "SplitButtonEight"
        Me.SplitButtonSeven.Name = "SplitButtonSeven"
        Me.ComboBoxP.Name = "ComboBoxP"
        Me.ComboBoxM.Name = "ComboBoxM"
        Me.ComboBoxO.Name = "ComboBoxO"
        Me.ComboBoxN.Name = "ComboBoxN"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox33.Name = "SpinBox33"
        Me.ButtonJ.Name = "ButtonJ"
        Me.ButtonI.Name = "ButtonI"
        Me.ButtonL.Name = "ButtonL"
        Me.ButtonK.Name = "ButtonK"
        Me.Button22.Name = "Button22"
        Me.ButtonF.Name = "ButtonF"
        Me.SplitButton1.Name = "SplitButton1"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox12.Name = "TextBox12"
        Me.Button53.Name = "Button53"
        Me.ButtonG.Name = "ButtonG"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox8.Name = "TextBox8"
        Me.Button3.Name = "Button3"
        Me.ButtonH.Name = "ButtonH"
        Me.Button4.Name = "Button4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox6.Name = "TextBox6"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox.Name = "SpinBox"
        Me.ComboBoxR.Name = "ComboBoxR"
        Me.ComboBoxQ.Name = "ComboBoxQ"
        Me.LevelComboBox.Name = "LevelComboBox"
        Me.UnitComboBox.Name = "UnitComboBox"
        Me.ComboBoxFive.Name = "ComboBoxFive"
        Me.ComboBoxFour.Name = "ComboBoxFour"
        Me.ExportButton.Name = "ExportButton"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.AxisPanel.Name = "AxisPanel"
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.ContoursCheckBox.Name = "ContoursCheckBox"
        Me.PreviewPictureBox.Name = "PreviewPictureBox"
        Me.ContentPanel.Name = "ContentPanel"
        Me.SecondaryMenuItem.Name = "SecondaryMenuItem"
        Me.HeadingLineFour.Name = "HeadingLineFour"
        Me.Label152.Name = "Label152"
        Me.Label64.Name = "Label64"
        Me.Label16.Name = "Label16"
        Me.Label17.Name = "Label17"
        Me.HeadingLineOne.Name = "HeadingLineOne"
        Me.CancelButton.Name = "CancelButton"
        Me.CheckCancelInteractive.Name = "CheckCancelInteractive"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton08.Name = "RadioButton08"
        Me.RadioButton04.Name = "RadioButton04"
        Me.RadioButton03.Name = "RadioButton03"
        Me.RadioButton02.Name = "RadioButton02"
        Me.RadioButton07.Name = "RadioButton07"
        Me.RadioButton06.Name = "RadioButton06"
        Me.RadioButton05.Name = "RadioButton05"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton01.Name = "RadioButton01"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton9.Name = "RadioButton9"
        Me.SplitButtonSlot25.Name = "SplitButtonSlot25"
        Me.Panel43.Name = "Panel43"
        Me.Panel6.Name = "Panel6"
        Me.RadioButtonNCSlot58.Name = "RadioButtonNCSlot58"
        Me.PanelNCSlot62.Name = "PanelNCSlot62"
        Me.RadioButtonNCSlot56.Name = "RadioButtonNCSlot56"
        Me.Panel54.Name = "Panel54"
        Me.Panel83.Name = "Panel83"
        Me.ListBoxB.Name = "ListBoxB"
        Me.ListBox.Name = "ListBox"
        Me.ButtonNCSlot91.Name = "ButtonNCSlot91"
        Me.ButtonNCSlot31.Name = "ButtonNCSlot31"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage01)
        Me.TabControl1.Controls.Add(Me.TabPage02)
        Me.TabControl1.Controls.Add(Me.tabPage4Alt)
        Me.TabControl1.Controls.Add(Me.tabPage8Alt)
        Me.TabControl1.Controls.Add(Me.ContourTabPage01)
        Me.TabControl1.Controls.Add(Me.ContourTabPage02)
        Me.TabControl1.Controls.Add(Me.ContourTabPage03)
        Me.TabControl1.Controls.Add(Me._tabPage5Alt)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.tabPage4)
        Me.TabControl1.Controls.Add(Me.tabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.TabControl1.Controls.Add(Me.TabPage18)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.tabPage9)
        Me.TabControl1.Controls.Add(Me.tabPage1Alt)
        Me.TabControl1.Controls.Add(Me.tabPage7Alt)
        Me.TabControl1.Controls.Add(Me.FirstTabPage)
        Me.TabControl1.Controls.Add(Me.SecondTabPage)
        Me.TabControl1.Controls.Add(Me.ThirdTabPage)
        Me.TabControl1.Controls.Add(Me.FourthTabPage)
        Me.TabControl1.Controls.Add(Me.FifthTabPage)
        Me.TabControl1.Controls.Add(Me.tabPage3Alt)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripItem01)
        Me.MenuStrip1.Items.Add(Me.ToolStripItem02)
        Me.MenuStrip1.Items.Add(Me.ToolStripItem03)
        Me.MenuStrip1.Items.Add(Me.ToolStripItem04)
        Me.MenuStrip1.Items.Add(Me.ToolStripItem05)
        Me.MenuStrip1.Items.Add(Me.tms6Item6)
        Me.MenuStrip1.Items.Add(Me.tms6Item7)
        Me.MenuStrip1.Items.Add(Me.tms6Item8)
        Me.MenuStrip1.Items.Add(Me.tms6Item9)
        Me.MenuStrip1.Items.Add(Me.tms6Item10)
        Me.MenuStrip1.Items.Add(Me.tms6Item11)
        Me.MenuStrip1.Items.Add(Me.tsm2Item1)
        Me.MenuStrip1.Items.Add(Me.tsm2Item2)
        Me.MenuStrip1.Items.Add(Me.tsm2Item3)
        Me.MenuStrip1.Items.Add(Me.tsm2Item4)
        Me.MenuStrip1.Items.Add(Me.tsm2Item5)
        Me.MenuStrip1.Items.Add(Me.tsm2Item6)
        Me.MenuStrip1.Items.Add(Me.tsm2Item7)
        Me.MenuStrip1.Items.Add(Me.tsm2Item8)
        Me.MenuStrip1.Items.Add(Me.tsm2Item9)
        Me.MenuStrip1.Items.Add(Me.tsm2Item10)
        Me.MenuStrip1.Items.Add(Me.tsm2Item11)
        Me.MenuStrip1.Items.Add(Me._menuFile)
        Me.MenuStrip1.Items.Add(Me._menuFileNew)
        Me.MenuStrip1.Items.Add(Me._toolStripSeparator1)
        Me.MenuStrip1.Items.Add(Me._menuFileLoad)
        Me.MenuStrip1.Items.Add(Me._menuFileSave)
        Me.MenuStrip1.Items.Add(Me._menuFileSeparator15)
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.MenuStrip1.Items.Add(Me._MnuFile_15)
        Me.MenuStrip1.Items.Add(Me.Menu_Help)
        Me.MenuStrip1.Items.Add(Me.menuFileOk)
        Me.MenuStrip1.Items.Add(Me.menuHelp)
        Me.MenuStrip1.Items.Add(Me.menuHelpPlot)
        Me.MenuStrip1.Items.Add(Me.menuFileCancel)
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Shapes.Add(Me.RectangleShape1)
        '
        'ContourTabControl
        '
        Me.ContourTabControl.Controls.Add(Me.TabPage_3)
        Me.ContourTabControl.Controls.Add(Me.TabPage_5)
        Me.ContourTabControl.Controls.Add(Me.TabPage_1)
        Me.ContourTabControl.Controls.Add(Me.TabPage_10)
        Me.ContourTabControl.Controls.Add(Me.TabPage_8)
        Me.ContourTabControl.Controls.Add(Me.TabPage_4)
        Me.ContourTabControl.Controls.Add(Me.TabPage_7)
        Me.ContourTabControl.Controls.Add(Me.TabPage_9)
        Me.ContourTabControl.Controls.Add(Me.TabPage_6)
        Me.ContourTabControl.Controls.Add(Me.TabPage_11)
        Me.ContourTabControl.Controls.Add(Me.TabPage_2)
        Me.TabPage_3.Controls.Add(Me.LabelTopPanel01)
        Me.TabPage_5.Controls.Add(Me.LabelTopPanel02)
        Me.TabPage_1.Controls.Add(Me.PanelLabelTop18)
        Me.TabPage_10.Controls.Add(Me.tabPanel4)
        Me.TabPage_8.Controls.Add(Me.tabPanel7)
        Me.TabPage_4.Controls.Add(Me.TabPanel_3)
        Me.TabPage_7.Controls.Add(Me.TabPanel_5)
        Me.TabPage_9.Controls.Add(Me.TabPanel_1)
        Me.TabPage_6.Controls.Add(Me.TabPanel_8)
        Me.TabPage_11.Controls.Add(Me.TabPanel_10)
        Me.TabPage_2.Controls.Add(Me.TabPanel_4)
        Me.TabPage_3.Controls.Add(Me.TabPanel_7)
        Me.TabPage_5.Controls.Add(Me.TabPanel_9)
        Me.TabPage_1.Controls.Add(Me.TabPanel_6)
        Me.TabPage_10.Controls.Add(Me.TabPanel_11)
        Me.TabPage_8.Controls.Add(Me.TabPanel_2)
        Me.TabPage_4.Controls.Add(Me.tabPanel9)
        Me.TabPage_7.Controls.Add(Me.LabelTopPanel)
        Me.TabPage_9.Controls.Add(Me.SecondLabelTopPanel)
        Me.TabPage_6.Controls.Add(Me.ThirdLabelTopPanel)
        Me.TabPage_11.Controls.Add(Me.FourthLabelTopPanel)
        Me.TabPage_2.Controls.Add(Me.FifthLabelTopPanel)
        '
        'NcPanel
        '
        Me.NcPanel.Controls.Add(Me.TabButton_10)
        Me.NcPanel.Controls.Add(Me.TabButton_8)
        Me.NcPanel.Controls.Add(Me.TabButton_4)
        Me.NcPanel.Controls.Add(Me.TabButton_1)
        Me.NcPanel.Controls.Add(Me.TabButton_7)
        Me.NcPanel.Controls.Add(Me.TabButton_3)
        Me.NcPanel.Controls.Add(Me.TabButton_5)
        Me.NcPanel.Controls.Add(Me.TabButton_9)
        Me.NcPanel.Controls.Add(Me.TabButton_11)
        Me.NcPanel.Controls.Add(Me.TabButton_6)
        Me.NcPanel.Controls.Add(Me.TabButton_2)
        Me.NcPanel.Controls.Add(Me.tabButton9)
        '
        'ContourPlotFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.PanelNc01)
        Me.Controls.Add(Me.PanelNc02)
        Me.Controls.Add(Me.OrangeButton01)
        Me.Controls.Add(Me.OrangeButton02)
        Me.Controls.Add(Me.PanelNc03)
        Me.Controls.Add(Me.HeadingUnderline01)
        Me.Controls.Add(Me.PanelNc04)
        Me.Controls.Add(Me.HeadingUnderline02)
        Me.Controls.Add(Me.PanelNc05)
        Me.Controls.Add(Me.HeadingUnderline03)
        Me.Controls.Add(Me.PanelNc06)
        Me.Controls.Add(Me.HeadingUnderline04)
        Me.Controls.Add(Me.PanelNc07)
        Me.Controls.Add(Me.HeadingUnderline05)
        Me.Controls.Add(Me.PanelNc08)
        Me.Controls.Add(Me.HeadingUnderline06)
        Me.Controls.Add(Me.PanelNc09)
        Me.Controls.Add(Me.HeadingUnderline07)
        Me.Controls.Add(Me.PanelNc10)
        Me.Controls.Add(Me.HeadingUnderline08)
        Me.Controls.Add(Me.LabelNc01)
        Me.Controls.Add(Me.PanelNc11)
        Me.Controls.Add(Me.HeadingUnderline09)
        Me.Controls.Add(Me.LabelNc02)
        Me.Controls.Add(Me.LabelNc03)
        Me.Controls.Add(Me.HeadingUnderline10)
        Me.Controls.Add(Me.SpinBoxNc01)
        Me.Controls.Add(Me.SpinBoxNc02)
        Me.Controls.Add(Me.LabelNc04)
        Me.Controls.Add(Me.HeadingUnderline11)
        Me.Controls.Add(Me.LabelNc05)
        Me.Controls.Add(Me.LabelNc06)
        Me.Controls.Add(Me.HeadingUnderline12)
        Me.Controls.Add(Me.CheckBoxNc01)
        Me.Controls.Add(Me.SplitButton012)
        Me.Controls.Add(Me.SpinBoxNc03)
        Me.Controls.Add(Me.LabelNc07)
        Me.Controls.Add(Me.SplitButton02)
        Me.Controls.Add(Me.CheckBoxNc02)
        Me.Controls.Add(Me.PanelNc12)
        Me.Controls.Add(Me._dropDownVLabelWidthSource)
        Me.Controls.Add(Me._panel98Nc)
        Me.Controls.Add(Me._panel99Nc)
        Me.Controls.Add(Me._sLabelShiftIButton)
        Me.Controls.Add(Me._sLabelFontIButton)
        Me.Controls.Add(Me._checkSLabCustomLayout)
        Me.Controls.Add(Me._checkSLabCustomFont)
        Me.Controls.Add(Me._panel14Nc)
        Me.Controls.Add(Me._textBoxValueLineLabel)
        Me.Controls.Add(Me._textBoxRefSymbolLabel)
        Me.Controls.Add(Me._radio25)
        Me.Controls.Add(Me._radio24)
        Me.Controls.Add(Me._radio23)
        Me.Controls.Add(Me._radio22)
        Me.Controls.Add(Me._checkLegendSymbolDisplay)
        Me.Controls.Add(Me._spinLegendSpacingAfter)
        Me.Controls.Add(Me._spinLegendSpacingBefore)
        Me.Controls.Add(Me._panel134Nc)
        Me.Controls.Add(Me._panel133Nc)
        Me.Controls.Add(Me._spinLegendMarginRight)
        Me.Controls.Add(Me._spinLegendMarginTop)
        Me.Controls.Add(Me._panel136Nc)
        Me.Controls.Add(Me._spinBoxNc5)
        Me.Controls.Add(Me._spinLegMargInBetweenColumns)
        Me.Controls.Add(Me._spinLegMargInBottom)
        Me.Controls.Add(Me._spinLegMargInTop)
        Me.Controls.Add(Me._spinLegMargInRight)
        Me.Controls.Add(Me._spinLegMargInLeft)
        Me.Controls.Add(Me._dropDownLegendVertSpacingGrp)
        Me.Controls.Add(Me._dropDownLegendWidthSourceGrp)
        Me.Controls.Add(Me._dropDownLegendDispLineGrp)
        Me.Controls.Add(Me._checkLegendNewColValue)
        Me.Controls.Add(Me._checkLegendNewColRefSym)
        Me.Controls.Add(Me._checkLegendShowGroups)
        Me.Controls.Add(Me._panel135Nc)
        Me.Controls.Add(Me._panel140Nc)
        Me.Controls.Add(Me._spinBoxNc11)
        Me.Controls.Add(Me.spinLegendShiftH)
        Me.Controls.Add(Me.spinLegendShiftV)
        Me.Controls.Add(Me.spinDataWidth)
        Me.Controls.Add(Me.spinDataHeight)
        Me.Controls.Add(Me.spinLegendMarginLeft)
        Me.Controls.Add(Me.panel7NcAlt)
        Me.Controls.Add(Me.panel8NcAlt)
        Me.Controls.Add(Me.panel1NcAlt)
        Me.Controls.Add(Me.panel111Nc)
        Me.Controls.Add(Me.radio5)
        Me.Controls.Add(Me.radio14)
        Me.Controls.Add(Me.radio9)
        Me.Controls.Add(Me.radio4)
        Me.Controls.Add(Me.radio18)
        Me.Controls.Add(Me.radio13)
        Me.Controls.Add(Me.radio8)
        Me.Controls.Add(Me.radio21)
        Me.Controls.Add(Me.FirstLabel)
        Me.Controls.Add(Me.CheckBox01)
        Me.Controls.Add(Me.ComboBox01)
        Me.Controls.Add(Me.Label02)
        Me.Controls.Add(Me.ComboBox02)
        Me.Controls.Add(Me.Label03)
        Me.Controls.Add(Me.Label04)
        Me.Controls.Add(Me.Label05)
        Me.Controls.Add(Me.SpinBox01)
        Me.Controls.Add(Me.Label06)
        Me.Controls.Add(Me.SpinBox02)
        Me.Controls.Add(Me.ComboBox03)
        Me.Controls.Add(Me.Label07)
        Me.Controls.Add(Me.Label08)
        Me.Controls.Add(Me.ComboBox04)
        Me.Controls.Add(Me.CheckBox02)
        Me.Controls.Add(Me.Label09)
        Me.Controls.Add(Me.Panel01)
        Me.Controls.Add(Me.CheckBox03)
        Me.Controls.Add(Me.Panel02)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.ComboBox05)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.CheckBox04)
        Me.Controls.Add(Me.SpinBox03)
        Me.Controls.Add(Me.CheckBox05)
        Me.Controls.Add(Me.SpinBox04)
        Me.Controls.Add(Me.CheckBox06)
        Me.Controls.Add(Me.SpinBox05)
        Me.Controls.Add(Me.CheckBox07)
        Me.Controls.Add(Me.SpinBox06)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CheckedList01)
        Me.Controls.Add(Me.CheckedList02)
        Me.Controls.Add(Me.CheckedList03)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CheckedList04)
        Me.Controls.Add(Me.CheckedList05)
        Me.Controls.Add(Me.CheckedList06)
        Me.Controls.Add(Me.Panel03)
        Me.Controls.Add(Me.Panel04)
        Me.Controls.Add(Me.TextBox01)
        Me.Controls.Add(Me.CheckBox08)
        Me.Controls.Add(Me.Button03)
        Me.Controls.Add(Me.Button04)
        Me.Controls.Add(Me.Panel05)
        Me.Controls.Add(Me.Button05)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.TextBox02)
        Me.Controls.Add(Me.CheckBox09)
        Me.Controls.Add(Me.Panel06)
        Me.Controls.Add(Me.Button07)
        Me.Controls.Add(Me.Button08)
        Me.Controls.Add(Me.TextBox03)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.ContourLabel01)
        Me.Controls.Add(Me.ContourLabel02)
        Me.Controls.Add(Me.ContourLabel03)
        Me.Controls.Add(Me.ContourSplitButton01)
        Me.Controls.Add(Me.ContourHeadingUnderline01)
        Me.Controls.Add(Me.ContourTextBox01)
        Me.Controls.Add(Me.ContourButton01)
        Me.Controls.Add(Me.ContourButton02)
        Me.Controls.Add(Me.ContourPanel01)
        Me.Controls.Add(Me.ContourHeadingUnderline02)
        Me.Controls.Add(Me.ContourButton03)
        Me.Controls.Add(Me.ContourCheckBox01)
        Me.Controls.Add(Me.ContourCheckBox02)
        Me.Controls.Add(Me.ContourCheckBox03)
        Me.Controls.Add(Me.ContourPanel02)
        Me.Controls.Add(Me.ContourSpinBox01)
        Me.Controls.Add(Me.ContourHeadingUnderline03)
        Me.Controls.Add(Me.ContourLabel04)
        Me.Controls.Add(Me.ContourComboBox01)
        Me.Controls.Add(Me.ContourPanel03)
        Me.Controls.Add(Me.ContourPanel04)
        Me.Controls.Add(Me.ContourPanel05)
        Me.Controls.Add(Me.ContourPanel06)
        Me.Controls.Add(Me.ContourLabel05)
        Me.Controls.Add(Me.ContourComboBox02)
        Me.Controls.Add(Me.ContourButton04)
        Me.Controls.Add(Me.ContourButton05)
        Me.Controls.Add(Me.ContourHeadingUnderline04)
        Me.Controls.Add(Me.ContourPanel07)
        Me.Controls.Add(Me.ContourLabel06)
        Me.Controls.Add(Me.ContourComboBox03)
        Me.Controls.Add(Me.ContourButton06)
        Me.Controls.Add(Me.ContourButton07)
        Me.Controls.Add(Me.ContourHeadingUnderline05)
        Me.Controls.Add(Me.ContourPanel08)
        Me.Controls.Add(Me.ContourPanel09)
        Me.Controls.Add(Me.ContourSpinBox02)
        Me.Controls.Add(Me.ContourSpinBox03)
        Me.Controls.Add(Me.ContourButton08)
        Me.Controls.Add(Me.ContourButton09)
        Me.Controls.Add(Me.ContourLabel07)
        Me.Controls.Add(Me.ContourCheckBox04)
        Me.Controls.Add(Me.ContourCheckBox05)
        Me.Controls.Add(Me.ContourCheckBox06)
        Me.Controls.Add(Me.ContourCheckBox07)
        Me.Controls.Add(Me.ContourHeadingUnderline06)
        Me.Controls.Add(Me.ContourPanel10)
        Me.Controls.Add(Me.ContourPanel11)
        Me.Controls.Add(Me.ContourSpinBox04)
        Me.Controls.Add(Me.ContourLabel08)
        Me.Controls.Add(Me.ContourSpinBox05)
        Me.Controls.Add(Me._comboExYMax)
        Me.Controls.Add(Me._comboExYMin)
        Me.Controls.Add(Me._panel24Nc)
        Me.Controls.Add(Me._exNewDataButton)
        Me.Controls.Add(Me._panel67Nc)
        Me.Controls.Add(Me._checkBackgroundFrame)
        Me.Controls.Add(Me._backgroundFrameSplit)
        Me.Controls.Add(Me._panel70Nc)
        Me.Controls.Add(Me._checkBackgroundFill)
        Me.Controls.Add(Me._panel80Nc)
        Me.Controls.Add(Me._checkInteriorFill)
        Me.Controls.Add(Me._panel71Nc)
        Me.Controls.Add(Me._panel104Nc)
        Me.Controls.Add(Me._panelPicBox)
        Me.Controls.Add(Me._checkExActualSize)
        Me.Controls.Add(Me._panelCurvedExHide)
        Me.Controls.Add(Me._exHideButton)
        Me.Controls.Add(Me._panel108Nc)
        Me.Controls.Add(Me._panel105Nc)
        Me.Controls.Add(Me._detachButton)
        Me.Controls.Add(Me._dropDownShowLegend)
        Me.Controls.Add(Me._panel110Nc)
        Me.Controls.Add(Me._richTextBoxNotes)
        Me.Controls.Add(Me._panel112Nc)
        Me.Controls.Add(Me.ShapeContainer2)
        Me.Controls.Add(Me._comboLegendDataSymLabel)
        Me.Controls.Add(Me._spinGradientResolution)
        Me.Controls.Add(Me._checkShowGradient)
        Me.Controls.Add(Me._panel30Nc)
        Me.Controls.Add(Me._spinGradientTransparency)
        Me.Controls.Add(Me._gradientFillSplit)
        Me.Controls.Add(Me._panel26Nc)
        Me.Controls.Add(Me._checkShowGradientLegend)
        Me.Controls.Add(Me._gradientLegendFrameSplit)
        Me.Controls.Add(Me._checkGradientLegendFrame)
        Me.Controls.Add(Me._gradientLegendLabelFontButton)
        Me.Controls.Add(Me._checkGradientLegendLabels)
        Me.Controls.Add(Me._dropDownGradientLegendLocation)
        Me.Controls.Add(Me._radioGradientRangeCustom)
        Me.Controls.Add(Me._radioGradientRangeMinMax)
        Me.Controls.Add(Me._radioGradientRangeAuto)
        Me.Controls.Add(Me._panel33Nc)
        Me.Controls.Add(Me._textBoxGradientRangeCustomMax)
        Me.Controls.Add(Me._textBoxGradientRangeCustomMin)
        Me.Controls.Add(Me._radioGradientLegendLabelList)
        Me.Controls.Add(Me._radioGradientLegendLabelNumber)
        Me.Controls.Add(Me._textBoxGradientLegendLabelList)
        Me.Controls.Add(Me._panel36Nc)
        Me.Controls.Add(Me._spinGradientLegendLabelNumber)
        Me.Controls.Add(Me._textBoxGradientLegendLabelMax)
        Me.Controls.Add(Me._textBoxGradientLegendLabelMin)
        Me.Controls.Add(Me._panel42Nc)
        Me.Controls.Add(Me._spinGradientLegendWidth)
        Me.Controls.Add(Me._checkGradientLegendTitle)
        Me.Controls.Add(Me._panel44Nc)
        Me.Controls.Add(Me._dropDownGradientLegendTitleOrientation)
        Me.Controls.Add(Me._comboGradientLegendTitle)
        Me.Controls.Add(Me._gradientLegendTitleFontButton)
        Me.Controls.Add(Me._panel49Nc)
        Me.Controls.Add(Me._spinGradientLegendRightMargin)
        Me.Controls.Add(Me._spinGradientLegendLeftMargin)
        Me.Controls.Add(Me.GridCheckBox)
        Me.Controls.Add(Me.LabelsCheckBox)
        Me.Controls.Add(Me.SmoothCheckBox)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBoxEight)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.CheckBoxThree)
        Me.Controls.Add(Me.CheckBoxTwo2)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.CheckBoxFive)
        Me.Controls.Add(Me.CheckBoxFour2)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.CheckBoxSeven)
        Me.Controls.Add(Me.CheckBoxSix)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.LegendCheckBox04)
        Me.Controls.Add(Me.LegendCheckBox03)
        Me.Controls.Add(Me.LegendCheckBox02)
        Me.Controls.Add(Me.LegendCheckBox05)
        Me.Controls.Add(Me.LegendCheckBox06)
        Me.Controls.Add(Me.LegendCheckBox07)
        Me.Controls.Add(Me.LegendCheckBox08)
        Me.Controls.Add(Me.LegendCheckBox09)
        Me.Controls.Add(Me.LegendCheckBox10)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBoxOne)
        Me.Controls.Add(Me.CheckBoxTwo)
        Me.Controls.Add(Me.CheckBoxThree2)
        Me.Controls.Add(Me.LegendCheckBox22)
        Me.Controls.Add(Me.LegendCheckBox12)
        Me.Controls.Add(Me.LegendCheckBox01)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBoxA)
        Me.Controls.Add(Me.CheckBoxB)
        Me.Controls.Add(Me.CheckBoxFour)
        Me.Controls.Add(Me.CheckBoxNCSlot08)
        Me.Controls.Add(Me.CheckBoxNCSlot22)
        Me.Controls.Add(Me.CheckBoxNCSlot28)
        Me.Controls.Add(Me.CheckBoxNCSlot80)
        Me.Controls.Add(Me.CheckBoxNCSlot32)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.LegendPanel)
        Me.Controls.Add(Me.PanelSix2)
        Me.Controls.Add(Me.PanelThree)
        Me.Controls.Add(Me.PanelFive2)
        Me.Controls.Add(Me.PanelSeven)
        Me.Controls.Add(Me.Panel132)
        Me.Controls.Add(Me.PanelOne)
        Me.Controls.Add(Me.PanelEight)
        Me.Controls.Add(Me.PanelNine)
        Me.Controls.Add(Me.PanelTwo)
        Me.Controls.Add(Me.LegendPanel01)
        Me.Controls.Add(Me.LegendPanel02)
        Me.Controls.Add(Me.Panel72)
        Me.Controls.Add(Me.PanelSix)
        Me.Controls.Add(Me.PanelFour2)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel74)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.PanelNCSlot10)
        Me.Controls.Add(Me.PanelNCSlot74)
        Me.Controls.Add(Me.PanelNCSlot82)
        Me.Controls.Add(Me.PanelNCSlot92)
        Me.Controls.Add(Me.RunSplitButton)
        Me.Controls.Add(Me.SplitButtonTen)
        Me.Controls.Add(Me.SplitButtonNine)
        Me.Controls.Add(Me.SplitButtonSix)
        Me.Controls.Add(Me.SplitButtonFive)
        Me.Controls.Add(Me.SplitButton)
        Me.Controls.Add(Me.SplitButtonSlot24)
        Me.Controls.Add(Me.ButtonNineteen)
        Me.Controls.Add(Me.Button09)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.ButtonEighteen)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.SpinBoxTwo)
        Me.Controls.Add(Me.SpinBoxThree)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.SpinBox7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.SpinBox9)
        Me.Controls.Add(Me.SpinBox11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.ButtonOrange17)
        Me.Controls.Add(Me.Panel19)
        Me.Controls.Add(Me.HeadingUnderline20)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioButton22)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBox24)
        Me.Controls.Add(Me.SpinBox25)
        Me.Controls.Add(Me.Panel26)
        Me.Controls.Add(Me.SpinBox27)
        Me.Controls.Add(Me.TextBox28)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox30)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Panel32)
        Me.Controls.Add(Me.HeadingUnderline33)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.Panel35)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.ComboBox37)
        Me.Controls.Add(Me.HeadingUnderline38)
        Me.Controls.Add(Me.ComboBox39)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.Panel42)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.ComboBox44)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.ComboBox46)
        Me.Controls.Add(Me.Button47)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.Button49)
        Me.Controls.Add(Me.CheckBox50)
        Me.Controls.Add(Me.CheckBox51)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.legendFontButton)
        Me.Controls.Add(Me.titleTop1FontButton)
        Me.Controls.Add(Me.legendCheck)
        Me.Controls.Add(Me.titleTop1Check)
        Me.Controls.Add(Me.titleBottom2FontButton)
        Me.Controls.Add(Me.titleTop2FontButton)
        Me.Controls.Add(Me.titleBottom2Combo)
        Me.Controls.Add(Me.titleTop2Check)
        Me.Controls.Add(Me.titleBottom1Combo)
        Me.Controls.Add(Me.titleTop2Combo)
        Me.Controls.Add(Me.titleBottom2Check)
        Me.Controls.Add(Me.titleBottom1Check)
        Me.Controls.Add(Me.titleTop1Combo)
        Me.Controls.Add(Me.titleBottom1FontButton)
        Me.Controls.Add(Me.interiorFillSplit)
        Me.Controls.Add(Me.backgroundFillSplit)
        Me.Controls.Add(Me.majorGridXCheck)
        Me.Controls.Add(Me.minorGridXCheck)
        Me.Controls.Add(Me.line1HortCheck)
        Me.Controls.Add(Me.line2VertCheck)
        Me.Controls.Add(Me.majorGridYCheck)
        Me.Controls.Add(Me.line1VertCheck)
        Me.Controls.Add(Me.minorGridYCheck)
        Me.Controls.Add(Me.line2HortCheck)
        Me.Controls.Add(Me.dataSymbolsCheck)
        Me.Controls.Add(Me.panel7Nc)
        Me.Controls.Add(Me.leftAxisLabelFontButton)
        Me.Controls.Add(Me.leftLabelCombo)
        Me.Controls.Add(Me.topAxisLabelFontButton)
        Me.Controls.Add(Me.topLabelCombo)
        Me.Controls.Add(Me.bottomLabelCheck)
        Me.Controls.Add(Me.rightLabelCheck)
        Me.Controls.Add(Me.leftLabelCheck)
        Me.Controls.Add(Me.panel50)
        Me.Controls.Add(Me.rightLineCheck)
        Me.Controls.Add(Me.leftLineCheck)
        Me.Controls.Add(Me.topMinorTickButton)
        Me.Controls.Add(Me.topMajorTickButton)
        Me.Controls.Add(Me.leftMajorTickButton)
        Me.Controls.Add(Me.leftMinorTickButton)
        Me.Controls.Add(Me.leftRefLabFontButton)
        Me.Controls.Add(Me.bottomRefLabFontButton)
        Me.Controls.Add(Me.majorTicksRightCheck)
        Me.Controls.Add(Me.majorTicksLeftCheck)
        Me.Controls.Add(Me.minorTicksRightCheck)
        Me.Controls.Add(Me.minorTicksLeftCheck)
        Me.Controls.Add(Me.tickLabelsRightCheck)
        Me.Controls.Add(Me.tickLabelsLeftCheck)
        Me.Controls.Add(Me.bottomLineCheck)
        Me.Controls.Add(Me.topLineCheck)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.PanelBlueBorder1)
        Me.Controls.Add(Me.TabButtonsPanel)
        Me.Controls.Add(Me.PanelBlueBorder2)
        Me.Controls.Add(Me.Panel_Buttons)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.PanelBlueTop1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.HeadingLine3)
        Me.Controls.Add(Me.HeadingUnderline27)
        Me.Controls.Add(Me.HeadingUnderline28)
        Me.Controls.Add(Me.ComboBoxNC4)
        Me.Controls.Add(Me.ComboBoxNC5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel33)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.ComboBoxNC6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.ComboBoxNC7)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Combo_Legend)
        Me.Controls.Add(Me.Btn_LegendFont)
        Me.Controls.Add(Me.Btn_TitleTop1Font)
        Me.Controls.Add(Me.Check_Legend)
        Me.Controls.Add(Me.Check_TitleTop1)
        Me.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.Controls.Add(Me.Btn_TitleTop2Font)
        Me.Controls.Add(Me.Combo_TitleBottom2)
        Me.Controls.Add(Me.Check_TitleTop2)
        Me.Controls.Add(Me.Combo_TitleBottom1)
        Me.Controls.Add(Me.Combo_TitleTop2)
        Me.Controls.Add(Me.Check_TitleBottom2)
        Me.Controls.Add(Me.Check_TitleBottom1)
        Me.Controls.Add(Me.Combo_TitleTop1)
        Me.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.Controls.Add(Me.Btn_InteriorFill)
        Me.Controls.Add(Me.Btn_BackgroundFill)
        Me.Controls.Add(Me.Check_MajorGridX)
        Me.Controls.Add(Me.Check_MinorGridX)
        Me.Controls.Add(Me.Check_Line1Hort)
        Me.Controls.Add(Me.Check_Line2Vert)
        Me.Controls.Add(Me.Check_MajorGridY)
        Me.Controls.Add(Me.Check_Line1Vert)
        Me.Controls.Add(Me.Check_MinorGridY)
        Me.Controls.Add(Me.Check_Line2Hort)
        Me.Controls.Add(Me.Check_DataSymbols)
        Me.Controls.Add(Me.PanelNC7)
        Me.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.Controls.Add(Me.Combo_LeftLabel)
        Me.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.Controls.Add(Me.Combo_TopLabel)
        Me.Controls.Add(Me.Check_BottomLabel)
        Me.Controls.Add(Me.Check_RightLabel)
        Me.Controls.Add(Me.Check_LeftLabel)
        Me.Controls.Add(Me.Check_RightLine)
        Me.Controls.Add(Me.Check_LeftLine)
        Me.Controls.Add(Me.Btn_TopMinorTick)
        Me.Controls.Add(Me.Btn_TopMajorTick)
        Me.Controls.Add(Me.Btn_LeftMajorTick)
        Me.Controls.Add(Me.Btn_LeftMinorTick)
        Me.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksRight)
        Me.Controls.Add(Me.Check_MajorTicksLeft)
        Me.Controls.Add(Me.Check_MinorTicksRight)
        Me.Controls.Add(Me.Check_MinorTicksLeft)
        Me.Controls.Add(Me.Check_TickLabelsRight)
        Me.Controls.Add(Me.Check_TickLabelsLeft)
        Me.Controls.Add(Me.Check_BottomLine)
        Me.Controls.Add(Me.Check_TopLine)
        Me.Controls.Add(Me.Check_TickLabelsBottom)
        Me.Controls.Add(Me.Check_TickLabelsTop)
        Me.Controls.Add(Me.Check_MajorTicksBottom)
        Me.Controls.Add(Me.Check_MajorTicksTop)
        Me.Controls.Add(Me.Check_MinorTicksBottom)
        Me.Controls.Add(Me.Check_MinorTicksTop)
        Me.Controls.Add(Me.Check_TopLabel)
        Me.Controls.Add(Me.PanelNC19)
        Me.Controls.Add(Me.Btn_LeftAxisLine)
        Me.Controls.Add(Me.Btn_BottomAxisLine)
        Me.Controls.Add(Me.Btn_Line2Vert)
        Me.Controls.Add(Me.Btn_Line1Vert)
        Me.Controls.Add(Me.Btn_GridMinorV)
        Me.Controls.Add(Me.Btn_GridMajorV)
        Me.Controls.Add(Me.Btn_Line2Hort)
        Me.Controls.Add(Me.Btn_Line1Hort)
        Me.Controls.Add(Me.Btn_GridMinorH)
        Me.Controls.Add(Me.Btn_GridMajorH)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.PanelNC27)
        Me.Controls.Add(Me.PanelNC17)
        Me.Controls.Add(Me.Btn_TopLabelShift)
        Me.Controls.Add(Me.Btn_LeftLabelShift)
        Me.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.Controls.Add(Me.Btn_LegendShift)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.PanelNC9)
        Me.Controls.Add(Me.Btn_BottomLabelShift)
        Me.Controls.Add(Me.Combo_BottomLabel)
        Me.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.Controls.Add(Me.Btn_RightLabelShift)
        Me.Controls.Add(Me.Combo_RightLabel)
        Me.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Btn_RightAxisLine)
        Me.Controls.Add(Me.Btn_TopAxisLine)
        Me.Controls.Add(Me.PanelNC34)
        Me.Controls.Add(Me.Btn_RightRefLabShift)
        Me.Controls.Add(Me.Btn_RightRefLabFont)
        Me.Controls.Add(Me.PanelNC35)
        Me.Controls.Add(Me.Btn_TopRefLabShift)
        Me.Controls.Add(Me.Btn_TopRefLabFont)
        Me.Controls.Add(Me.Btn_RightMinorTick)
        Me.Controls.Add(Me.Btn_RightMajorTick)
        Me.Controls.Add(Me.Btn_BottomMinorTick)
        Me.Controls.Add(Me.Btn_BottomMajorTick)
        Me.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.Controls.Add(Me.Combo_TitleRight2)
        Me.Controls.Add(Me.Btn_TitleRight2Font)
        Me.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.Controls.Add(Me.Combo_TitleRight1)
        Me.Controls.Add(Me.Btn_TitleRight1Font)
        Me.Controls.Add(Me.Check_TitleRight1)
        Me.Controls.Add(Me.Check_TitleRight2)
        Me.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.Controls.Add(Me.Combo_TitleLeft2)
        Me.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.Controls.Add(Me.Combo_TitleLeft1)
        Me.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.Controls.Add(Me.Check_TitleLeft1)
        Me.Controls.Add(Me.Check_TitleLeft2)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.HeadingUnderline14)
        Me.Controls.Add(Me.Label146)
        Me.Controls.Add(Me.Label151)
        Me.Controls.Add(Me.Label160)
        Me.Controls.Add(Me.Label161)
        Me.Controls.Add(Me.Spin_BorderTop)
        Me.Controls.Add(Me.Spin_BorderBottom)
        Me.Controls.Add(Me.Spin_BorderRight)
        Me.Controls.Add(Me.Spin_BorderLeft)
        Me.Controls.Add(Me.PanelBlueBorder3)
        Me.Controls.Add(Me.PanelNC40)
        Me.Controls.Add(Me.HeadingUnderline17)
        Me.Controls.Add(Me.LabelNC29)
        Me.Controls.Add(Me.LabelNC30)
        Me.Controls.Add(Me.LabelNC31)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.LabelNC6)
        Me.Controls.Add(Me.PanelNC37)
        Me.Controls.Add(Me.PanelNC32)
        Me.Controls.Add(Me.PanelNC31)
        Me.Controls.Add(Me.PanelNC28)
        Me.Controls.Add(Me.PanelNC15)
        Me.Controls.Add(Me.PanelNC8)
        Me.Controls.Add(Me.PanelNC39)
        Me.Controls.Add(Me.PanelNC38)
        Me.Controls.Add(Me.PanelNC47)
        Me.Controls.Add(Me.PanelNC46)
        Me.Controls.Add(Me.PanelNC61)
        Me.Controls.Add(Me.PanelNC62)
        Me.Controls.Add(Me.PanelNC65)
        Me.Controls.Add(Me.PanelNC64)
        Me.Controls.Add(Me.PanelNC63)
        Me.Controls.Add(Me.PanelNC2)
        Me.Controls.Add(Me.HeadingUnderline5)
        Me.Controls.Add(Me.PanelNC3)
        Me.Controls.Add(Me.HeadingUnderline15)
        Me.Controls.Add(Me.PanelNC23)
        Me.Controls.Add(Me.HeadingUnderline19)
        Me.Controls.Add(Me.PanelNC48)
        Me.Controls.Add(Me.HeadingUnderline22)
        Me.Controls.Add(Me.PanelNC69)
        Me.Controls.Add(Me.HeadingUnderline26)
        Me.Controls.Add(Me.PanelNC74)
        Me.Controls.Add(Me.HeadingUnderline29)
        Me.Controls.Add(Me.PanelNC5)
        Me.Controls.Add(Me.HeadingUnderline36)
        Me.Controls.Add(Me.PanelNC77)
        Me.Controls.Add(Me.HeadingUnderline37)
        Me.Controls.Add(Me.LabelNC10)
        Me.Controls.Add(Me.PanelNC106)
        Me.Controls.Add(Me.HeadingUnderline46)
        Me.Controls.Add(Me.LabelNC11)
        Me.Controls.Add(Me.LabelNC16)
        Me.Controls.Add(Me.HeadingUnderline42)
        Me.Controls.Add(Me.Spin_IntTransparency)
        Me.Controls.Add(Me.Spin_BGTransparency)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.HeadingUnderline44)
        Me.Controls.Add(Me.Label162)
        Me.Controls.Add(Me.Label163)
        Me.Controls.Add(Me.HeadingUnderline43)
        Me.Controls.Add(Me.Check_LegendFrame)
        Me.Controls.Add(Me.Btn_LegendFrame)
        Me.Controls.Add(Me.Spin_LegendTransparency)
        Me.Controls.Add(Me.Label157)
        Me.Controls.Add(Me.Btn_LegendFill)
        Me.Controls.Add(Me.Check_LegendFill)
        Me.Controls.Add(Me.PanelNC109)
        Me.Controls.Add(Me.Spin_LegendShiftH)
        Me.Controls.Add(Me.Spin_LegendShiftV)
        Me.Controls.Add(Me.Spin_DataWidth)
        Me.Controls.Add(Me.Spin_DataHeight)
        Me.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.Controls.Add(Me.Label167)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.HeadingUnderline50)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.HeadingUnderline51)
        Me.Controls.Add(Me.TabControlNC1)
        Me.Controls.Add(Me.PanelNC1)
        Me.Controls.Add(Me.PanelNC111)
        Me.Controls.Add(Me.Radio_5)
        Me.Controls.Add(Me.Radio_14)
        Me.Controls.Add(Me.Radio_9)
        Me.Controls.Add(Me.Radio_4)
        Me.Controls.Add(Me.Radio_18)
        Me.Controls.Add(Me.Radio_13)
        Me.Controls.Add(Me.Radio_8)
        Me.Controls.Add(Me.Radio_21)
        Me.Controls.Add(Me.Radio_20)
        Me.Controls.Add(Me.Radio_19)
        Me.Controls.Add(Me.Radio_3)
        Me.Controls.Add(Me.Radio_2)
        Me.Controls.Add(Me.Radio_1)
        Me.Controls.Add(Me.Radio_17)
        Me.Controls.Add(Me.Radio_16)
        Me.Controls.Add(Me.Radio_15)
        Me.Controls.Add(Me.Radio_12)
        Me.Controls.Add(Me.Radio_11)
        Me.Controls.Add(Me.Radio_10)
        Me.Controls.Add(Me.Radio_7)
        Me.Controls.Add(Me.Radio_6)
        Me.Controls.Add(Me.PanelNC115)
        Me.Controls.Add(Me.Btn_GLabelFontI)
        Me.Controls.Add(Me.PanelNC120)
        Me.Controls.Add(Me.PanelNC127)
        Me.Controls.Add(Me.HeadingUnderline25)
        Me.Controls.Add(Me.PanelNC128)
        Me.Controls.Add(Me.TextBox_RefLineY2)
        Me.Controls.Add(Me.LabelNC38)
        Me.Controls.Add(Me.TextBox_RefLineX2)
        Me.Controls.Add(Me.LabelNC43)
        Me.Controls.Add(Me.TextBox_RefLineY1)
        Me.Controls.Add(Me.LabelNC44)
        Me.Controls.Add(Me.TextBox_RefLineX1)
        Me.Controls.Add(Me.Btn_RefLine)
        Me.Controls.Add(Me.Btn_AddLine)
        Me.Controls.Add(Me.LabelNC2)
        Me.Controls.Add(Me.LabelNC3)
        Me.Controls.Add(Me.LabelNC14)
        Me.Controls.Add(Me.LabelNC47)
        Me.Controls.Add(Me.LabelNC48)
        Me.Controls.Add(Me.LabelNC49)
        Me.Controls.Add(Me.LabelNC46)
        Me.Controls.Add(Me.PanelNC129)
        Me.Controls.Add(Me.Btn_AddComment)
        Me.Controls.Add(Me.PanelNC131)
        Me.Controls.Add(Me.Btn_CommentFont)
        Me.Controls.Add(Me.TextBox_Comment)
        Me.Controls.Add(Me.TextBox_CommentLocationH)
        Me.Controls.Add(Me.TextBox_CommentLocationV)
        Me.Controls.Add(Me.Spin_CommentAngle)
        Me.Controls.Add(Me.Label170)
        Me.Controls.Add(Me.Spin_CommentShiftV)
        Me.Controls.Add(Me.Spin_CommentShiftH)
        Me.Controls.Add(Me.Label172)
        Me.Controls.Add(Me.Btn_AddSymbol)
        Me.Controls.Add(Me.PanelNC73)
        Me.Controls.Add(Me.LabelNC50)
        Me.Controls.Add(Me.LabelNC51)
        Me.Controls.Add(Me.TextBox_RefSymbolY)
        Me.Controls.Add(Me.LabelNC53)
        Me.Controls.Add(Me.TextBox_RefSymbolX)
        Me.Controls.Add(Me.LabelNC55)
        Me.Controls.Add(Me.LabelNC57)
        Me.Controls.Add(Me.LabelNC59)
        Me.Controls.Add(Me.Btn_RefSym)
        Me.Controls.Add(Me.HeadingUnderline54)
        Me.Controls.Add(Me.TextBox_GLabelText)
        Me.Controls.Add(Me.Btn_GLabelFont)
        Me.Controls.Add(Me.Btn_GLabelShiftI)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Btn_GLabelShift)
        Me.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.Controls.Add(Me.Check_GLabelCustomFont)
        Me.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Spin_GLabelLineLength)
        Me.Controls.Add(Me.HeadingUnderline39)
        Me.Controls.Add(Me.Label173)
        Me.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.Controls.Add(Me.PanelNC78)
        Me.Controls.Add(Me.PanelNC82)
        Me.Controls.Add(Me.PanelNC92)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Label202)
        Me.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.Controls.Add(Me.Btn_VLabelShift)
        Me.Controls.Add(Me.Btn_VLabelFont)
        Me.Controls.Add(Me.HeadingUnderline60)
        Me.Controls.Add(Me.Panel16)
        Me.Controls.Add(Me.Label208)
        Me.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.Controls.Add(Me.Btn_SLabelShift)
        Me.Controls.Add(Me.Btn_SLabelFont)
        Me.Controls.Add(Me.HeadingUnderline63)
        Me.Controls.Add(Me.PanelNC79)
        Me.Controls.Add(Me.PanelNC81)
        Me.Controls.Add(Me.Spin_VLabelLengthI)
        Me.Controls.Add(Me.Spin_VLabelWidthI)
        Me.Controls.Add(Me.Btn_VLabelShiftI)
        Me.Controls.Add(Me.Btn_VLabelFontI)
        Me.Controls.Add(Me.Label186)
        Me.Controls.Add(Me.Check_VLabCustomLength)
        Me.Controls.Add(Me.Check_VLabCustomWidth)
        Me.Controls.Add(Me.Check_VLabCustomLayout)
        Me.Controls.Add(Me.Check_VLabCustomFont)
        Me.Controls.Add(Me.HeadingUnderline58)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.PanelNC96)
        Me.Controls.Add(Me.Spin_VLabelWidth)
        Me.Controls.Add(Me.Label192)
        Me.Controls.Add(Me.Spin_VLabelLength)
        Me.Controls.Add(Me.Label193)
        Me.Controls.Add(Me.LabelNC54)
        Me.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.Controls.Add(Me.HeadingUnderline59)
        Me.Controls.Add(Me.PanelNC98)
        Me.Controls.Add(Me.PanelNC99)
        Me.Controls.Add(Me.Btn_SLabelShiftI)
        Me.Controls.Add(Me.Btn_SLabelFontI)
        Me.Controls.Add(Me.Label205)
        Me.Controls.Add(Me.Check_SLabCustomLayout)
        Me.Controls.Add(Me.Check_SLabCustomFont)
        Me.Controls.Add(Me.HeadingUnderline62)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.HeadingUnderline61)
        Me.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.Controls.Add(Me.Radio_25)
        Me.Controls.Add(Me.Radio_24)
        Me.Controls.Add(Me.Radio_23)
        Me.Controls.Add(Me.Radio_22)
        Me.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.Controls.Add(Me.Label216)
        Me.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.Controls.Add(Me.Label217)
        Me.Controls.Add(Me.PanelNC134)
        Me.Controls.Add(Me.HeadingUnderline65)
        Me.Controls.Add(Me.PanelNC133)
        Me.Controls.Add(Me.HeadingUnderline64)
        Me.Controls.Add(Me.Label218)
        Me.Controls.Add(Me.Spin_LegendMarginRight)
        Me.Controls.Add(Me.Label219)
        Me.Controls.Add(Me.Label220)
        Me.Controls.Add(Me.Spin_LegendMarginTop)
        Me.Controls.Add(Me.PanelNC136)
        Me.Controls.Add(Me.HeadingUnderline67)
        Me.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.Controls.Add(Me.Label229)
        Me.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.Controls.Add(Me.Spin_LegMargInBottom)
        Me.Controls.Add(Me.Spin_LegMargInTop)
        Me.Controls.Add(Me.Spin_LegMargInRight)
        Me.Controls.Add(Me.Spin_LegMargInLeft)
        Me.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.Controls.Add(Me.LabelNC64)
        Me.Controls.Add(Me.DropDown_LegendWidthSourceGrp)
        Me.Controls.Add(Me.DropDown_LegendDispLineGrp)
        Me.Controls.Add(Me.LabelNC65)
        Me.Controls.Add(Me.Check_LegendNewColValue)
        Me.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.Controls.Add(Me.Check_LegendShowGroups)
        Me.Controls.Add(Me.PanelNC135)
        Me.Controls.Add(Me.PanelNC140)
        Me.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.Controls.Add(Me.Label222)
        Me.Controls.Add(Me.Check_SLabelCustomSize)
        Me.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.Controls.Add(Me.LabelNC66)
        Me.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.Controls.Add(Me.LabelNC67)
        Me.Controls.Add(Me.Label215)
        Me.Controls.Add(Me.Label221)
        Me.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.Controls.Add(Me.Label203)
        Me.Controls.Add(Me.Spin_LegendMargSymText)
        Me.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.Controls.Add(Me.Label230)
        Me.Controls.Add(Me.LabelNC58)
        Me.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.Controls.Add(Me.Check_LegendNewColGroup)
        Me.Controls.Add(Me.Label231)
        Me.Controls.Add(Me.PanelNC139)
        Me.Controls.Add(Me.Check_LegendShowTitle2)
        Me.Controls.Add(Me.PanelNC101)
        Me.Controls.Add(Me.Btn_Legend2Shift)
        Me.Controls.Add(Me.Combo_Legend2)
        Me.Controls.Add(Me.Btn_Legend2Font)
        Me.Controls.Add(Me.Check_LegendShowTitle)
        Me.Controls.Add(Me.Spin_GLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.Spin_RLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.Controls.Add(Me.Label174)
        Me.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.Controls.Add(Me.ListBox_GroupLegend)
        Me.Controls.Add(Me.Label177)
        Me.Controls.Add(Me.ListBox_ExtraLines)
        Me.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.Controls.Add(Me.ListBox_Comment)
        Me.Controls.Add(Me.PanelNC72)
        Me.Controls.Add(Me.PanelNC103)
        Me.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.Controls.Add(Me.Check_LegendTitleGroup)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.Controls.Add(Me.PanelNC118)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.Controls.Add(Me.Check_LegendTitleValue)
        Me.Controls.Add(Me.PanelNC130)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.Controls.Add(Me.PanelNC159)
        Me.Controls.Add(Me.HeadingUnderline8)
        Me.Controls.Add(Me.LabelNC4)
        Me.Controls.Add(Me.LabelNC5)
        Me.Controls.Add(Me.LabelNC7)
        Me.Controls.Add(Me.LabelNC8)
        Me.Controls.Add(Me.LabelNC12)
        Me.Controls.Add(Me.LabelNC26)
        Me.Controls.Add(Me.LabelNC42)
        Me.Controls.Add(Me.LabelNC45)
        Me.Controls.Add(Me.LabelNC56)
        Me.Controls.Add(Me.TabControlNC2)
        Me.Controls.Add(Me.PanelNC45)
        Me.Controls.Add(Me.HeadingUnderline21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label104)
        Me.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.Controls.Add(Me.Btn_ExtendYAxis)
        Me.Controls.Add(Me.Btn_ExtendXAxis)
        Me.Controls.Add(Me.PanelNC4)
        Me.Controls.Add(Me.HeadingUnderline2)
        Me.Controls.Add(Me.LabelNC13)
        Me.Controls.Add(Me.LabelNC15)
        Me.Controls.Add(Me.LabelNC1)
        Me.Controls.Add(Me.PanelNC16)
        Me.Controls.Add(Me.HeadingUnderline13)
        Me.Controls.Add(Me.LabelNC9)
        Me.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.Controls.Add(Me.DropDown_ScaleX)
        Me.Controls.Add(Me.PanelNC41)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.DropDown_LogBaseX)
        Me.Controls.Add(Me.DropDown_LogFormatX)
        Me.Controls.Add(Me.Label153)
        Me.Controls.Add(Me.LabelNC18)
        Me.Controls.Add(Me.PanelNC18)
        Me.Controls.Add(Me.HeadingUnderline4)
        Me.Controls.Add(Me.PanelNC20)
        Me.Controls.Add(Me.HeadingUnderline18)
        Me.Controls.Add(Me.LabelNC17)
        Me.Controls.Add(Me.DropDown_ScaleY)
        Me.Controls.Add(Me.PanelNC29)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.DropDown_LogBaseY)
        Me.Controls.Add(Me.DropDown_LogFormatY)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.LabelNC19)
        Me.Controls.Add(Me.LabelNC20)
        Me.Controls.Add(Me.LabelNC21)
        Me.Controls.Add(Me.PanelNC43)
        Me.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.Controls.Add(Me.Btn_LegendOrderDown)
        Me.Controls.Add(Me.Btn_LegendOrderUp)
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.Controls.Add(Me.Btn_DeleteLine)
        Me.Controls.Add(Me.Btn_DeleteSymbol)
        Me.Controls.Add(Me.Btn_DeleteComment)
        Me.Controls.Add(Me.PanelNC66)
        Me.Controls.Add(Me.Btn_PaintDown)
        Me.Controls.Add(Me.Btn_PaintUp)
        Me.Controls.Add(Me.ListBox_DrawOrder)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.HeadingLine4)
        Me.Controls.Add(Me.Btn_PaintLast)
        Me.Controls.Add(Me.Btn_PaintFirst)
        Me.Controls.Add(Me.Label108)
        Me.Controls.Add(Me.Combo_XAxisMax)
        Me.Controls.Add(Me.Combo_XAxisMin)
        Me.Controls.Add(Me.Combo_YAxisMax)
        Me.Controls.Add(Me.Combo_YAxisMin)
        Me.Controls.Add(Me.Combo_XLineMax)
        Me.Controls.Add(Me.Combo_XLineMin)
        Me.Controls.Add(Me.Combo_YLineMax)
        Me.Controls.Add(Me.Combo_YLineMin)
        Me.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.Controls.Add(Me.Combo_YCrossesXRight)
        Me.Controls.Add(Me.Combo_XCrossesYTop)
        Me.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.Controls.Add(Me.Combo_XGrid2)
        Me.Controls.Add(Me.Combo_YGrid2)
        Me.Controls.Add(Me.Combo_YGrid1)
        Me.Controls.Add(Me.Combo_XGrid1)
        Me.Controls.Add(Me.LabelNC23)
        Me.Controls.Add(Me.LabelNC22)
        Me.Controls.Add(Me.LabelNC24)
        Me.Controls.Add(Me.LabelNC27)
        Me.Controls.Add(Me.LabelNC25)
        Me.Controls.Add(Me.HeadingUnderline6)
        Me.Controls.Add(Me.Check_ExXIntsOnly)
        Me.Controls.Add(Me.Check_ExYIntsOnly)
        Me.Controls.Add(Me.Spin_ExNumPoints)
        Me.Controls.Add(Me.LabelNC35)
        Me.Controls.Add(Me.Combo_ExXMax)
        Me.Controls.Add(Me.LabelNC36)
        Me.Controls.Add(Me.Combo_ExXMin)
        Me.Controls.Add(Me.LabelNC52)
        Me.Controls.Add(Me.Combo_ExYMax)
        Me.Controls.Add(Me.LabelNC60)
        Me.Controls.Add(Me.Combo_ExYMin)
        Me.Controls.Add(Me.PanelNC24)
        Me.Controls.Add(Me.HeadingUnderline9)
        Me.Controls.Add(Me.Btn_ExNewData)
        Me.Controls.Add(Me.PanelNC67)
        Me.Controls.Add(Me.Check_BackgroundFrame)
        Me.Controls.Add(Me.Btn_BackgroundFrame)
        Me.Controls.Add(Me.PanelNC70)
        Me.Controls.Add(Me.HeadingUnderline30)
        Me.Controls.Add(Me.Check_BackgroundFill)
        Me.Controls.Add(Me.PanelNC80)
        Me.Controls.Add(Me.LabelNC33)
        Me.Controls.Add(Me.Check_InteriorFill)
        Me.Controls.Add(Me.PanelNC71)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Controls.Add(Me.PanelBlueBorder4)
        Me.Controls.Add(Me.PanelNC104)
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.Panel_PicBox)
        Me.Controls.Add(Me.Check_ExActualSize)
        Me.Controls.Add(Me.PanelCurved_ExHide)
        Me.Controls.Add(Me.Btn_ExHide)
        Me.Controls.Add(Me.PanelNC108)
        Me.Controls.Add(Me.PanelBlueBorder6)
        Me.Controls.Add(Me.PanelNC105)
        Me.Controls.Add(Me.Btn_Detach)
        Me.Controls.Add(Me.LabelNC61)
        Me.Controls.Add(Me.DropDown_ShowLegend)
        Me.Controls.Add(Me.PanelNC110)
        Me.Controls.Add(Me.RichTextBox_Notes)
        Me.Controls.Add(Me.PanelNC112)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.HeadingLine5)
        Me.Controls.Add(Me.HeadingLine7)
        Me.Controls.Add(Me.HeadingLine6)
        Me.Controls.Add(Me.HeadingLine8)
        Me.Controls.Add(Me.HeadingLine9)
        Me.Controls.Add(Me.Spin_GLabelLineWidth)
        Me.Controls.Add(Me.LabelNC37)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.LabelNC62)
        Me.Controls.Add(Me.Spin_GLabelLineWidthI)
        Me.Controls.Add(Me.Check_GLabelCustomLineWidth)
        Me.Controls.Add(Me.Spin_GLabelLineLengthI)
        Me.Controls.Add(Me.Check_GLabelCustomLineLength)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.Controls.Add(Me.Btn_DataSym)
        Me.Controls.Add(Me.Btn_GLabelFormat)
        Me.Controls.Add(Me.PanelNC13)
        Me.Controls.Add(Me.LabelNC28)
        Me.Controls.Add(Me.HeadingUnderline3)
        Me.Controls.Add(Me.LabelNC40)
        Me.Controls.Add(Me.Spin_LegendDataSymCustomSize)
        Me.Controls.Add(Me.DropDown_LegendDataSymSizeSource)
        Me.Controls.Add(Me.LabelNC41)
        Me.Controls.Add(Me.DropDown_LegendDataSymDisplayAs)
        Me.Controls.Add(Me.LabelNC68)
        Me.Controls.Add(Me.PanelNC25)
        Me.Controls.Add(Me.LabelNC69)
        Me.Controls.Add(Me.DropDown_LegendDataSymLabelColorSource)
        Me.Controls.Add(Me.Btn_LegendDataSymLabelLayout)
        Me.Controls.Add(Me.Btn_LegendDataSymLabelFont)
        Me.Controls.Add(Me.HeadingUnderline7)
        Me.Controls.Add(Me.Check_LegendDataSymShow)
        Me.Controls.Add(Me.LabelNC70)
        Me.Controls.Add(Me.LabelNC32)
        Me.Controls.Add(Me.LabelNC63)
        Me.Controls.Add(Me.Combo_ExZMax)
        Me.Controls.Add(Me.Check_ExZIntsOnly)
        Me.Controls.Add(Me.Combo_ExZMin)
        Me.Controls.Add(Me.Label169)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.Combo_LengendDataSymLabel)
        Me.Controls.Add(Me.LabelNC71)
        Me.Controls.Add(Me.Spin_GradientResolution)
        Me.Controls.Add(Me.Check_ShowGradient)
        Me.Controls.Add(Me.PanelNC30)
        Me.Controls.Add(Me.Spin_GradientTransparency)
        Me.Controls.Add(Me.LabelNC72)
        Me.Controls.Add(Me.Btn_GradientFill)
        Me.Controls.Add(Me.PanelNC26)
        Me.Controls.Add(Me.Check_ShowGradientLegend)
        Me.Controls.Add(Me.Btn_GradientLegendFrame)
        Me.Controls.Add(Me.HeadingUnderline23)
        Me.Controls.Add(Me.Check_GradientLegendFrame)
        Me.Controls.Add(Me.Btn_GradientLegendLabelFont)
        Me.Controls.Add(Me.Check_GradientLegendLabels)
        Me.Controls.Add(Me.LabelNC73)
        Me.Controls.Add(Me.DropDown_GradientLegendLocation)
        Me.Controls.Add(Me.Radio_GradientRangeCustom)
        Me.Controls.Add(Me.LabelNC74)
        Me.Controls.Add(Me.Radio_GradientRangeMinMax)
        Me.Controls.Add(Me.Radio_GradientRangeAuto)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.TextBox_GradientRangeCustomMax)
        Me.Controls.Add(Me.LabelNC75)
        Me.Controls.Add(Me.TextBox_GradientRangeCustomMin)
        Me.Controls.Add(Me.LabelNC80)
        Me.Controls.Add(Me.Radio_GradientLegendLabelList)
        Me.Controls.Add(Me.Radio_GradientLegendLabelNumber)
        Me.Controls.Add(Me.TextBox_GradientLegendLabelList)
        Me.Controls.Add(Me.PanelNC36)
        Me.Controls.Add(Me.Spin_GradientLegendLabelNumber)
        Me.Controls.Add(Me.TextBox_GradientLegendLabelMax)
        Me.Controls.Add(Me.LabelNC84)
        Me.Controls.Add(Me.TextBox_GradientLegendLabelMin)
        Me.Controls.Add(Me.LabelNC85)
        Me.Controls.Add(Me.PanelNC42)
        Me.Controls.Add(Me.Spin_GradientLegendWidth)
        Me.Controls.Add(Me.LabelNC89)
        Me.Controls.Add(Me.Check_GradientLegendTitle)
        Me.Controls.Add(Me.PanelNC44)
        Me.Controls.Add(Me.LabelNC91)
        Me.Controls.Add(Me.DropDown_GradientLegendTitleOrientation)
        Me.Controls.Add(Me.Combo_GradientLegendTitle)
        Me.Controls.Add(Me.Btn_GradientLegendTitleFont)
        Me.Controls.Add(Me.PanelNC49)
        Me.Controls.Add(Me.Spin_GradientLegendRightMargin)
        Me.Controls.Add(Me.LabelNC93)
        Me.Controls.Add(Me.Spin_GradientLegendLeftMargin)
        Me.Controls.Add(Me.LabelNC92)
        Me.Controls.Add(Me.LabelNC94)
        Me.Controls.Add(Me.LabelNC95)
        Me.Controls.Add(Me.DropDown_GradientLegendTitleLocation)
        Me.Controls.Add(Me.DropDown_GradientLegendLabelLocation)
        Me.Controls.Add(Me.Spin_GradientLegendTitleRightMargin)
        Me.Controls.Add(Me.LabelNC96)
        Me.Controls.Add(Me.Spin_GradientLegendTitleLeftMargin)
        Me.Controls.Add(Me.LabelNC97)
        Me.Controls.Add(Me.Spin_GradientLegendLabelRightMargin)
        Me.Controls.Add(Me.LabelNC98)
        Me.Controls.Add(Me.Spin_GradientLegendLabelLeftMargin)
        Me.Controls.Add(Me.LabelNC99)
        Me.Controls.Add(Me.Btn_GradientLegendLabelsFormat)
        Me.Controls.Add(Me.PanelNC54)
        Me.Controls.Add(Me.HeadingUnderline31)
        Me.Controls.Add(Me.RB_ZSlicesList)
        Me.Controls.Add(Me.RB_ZSlicesNumber)
        Me.Controls.Add(Me.LabelNC88)
        Me.Controls.Add(Me.TextBox_CustomContourVals)
        Me.Controls.Add(Me.Spin_XSlices)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.Spin_ZSlices)
        Me.Controls.Add(Me.TextBox_ZAxisMax)
        Me.Controls.Add(Me.LabelNC79)
        Me.Controls.Add(Me.TextBox_ZAxisMin)
        Me.Controls.Add(Me.LabelNC78)
        Me.Controls.Add(Me.PanelNC51)
        Me.Controls.Add(Me.HeadingUnderline16)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.PanelNC52)
        Me.Controls.Add(Me.LabelNC77)
        Me.Controls.Add(Me.Combo_SmoothFactor)
        Me.Controls.Add(Me.HeadingUnderline24)
        Me.Controls.Add(Me.Combo_ObsPerGridPt)
        Me.Controls.Add(Me.LabelNC76)
        Me.Controls.Add(Me.Btn_MainLinesFormat)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.LabelNC82)
        Me.Controls.Add(Me.DropDown_ContourValsLabType)
        Me.Controls.Add(Me.LabelNC81)
        Me.Controls.Add(Me.DropDown_ContourValsColorSource)
        Me.Controls.Add(Me.Btn_ContourValsFormat)
        Me.Controls.Add(Me.Btn_ContourValsLayout)
        Me.Controls.Add(Me.Btn_ContourValsFont)
        Me.Controls.Add(Me.Check_MainLines)
        Me.Controls.Add(Me.Check_ContourVals)
        Me.Controls.Add(Me.LabelNC83)
        Me.Controls.Add(Me.PanelNC53)
        Me.Controls.Add(Me.HeadingUnderline32)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.tickLabelsBottomCheck)
        Me.Controls.Add(Me.tickLabelsTopCheck)
        Me.Controls.Add(Me.majorTicksBottomCheck)
        Me.Controls.Add(Me.majorTicksTopCheck)
        Me.Controls.Add(Me.minorTicksBottomCheck)
        Me.Controls.Add(Me.minorTicksTopCheck)
        Me.Controls.Add(Me.topLabelCheck)
        Me.Controls.Add(Me.panel19Nc)
        Me.Controls.Add(Me.leftAxisLineSplit)
        Me.Controls.Add(Me.bottomAxisLineSplit)
        Me.Controls.Add(Me.line2VertSplit)
        Me.Controls.Add(Me.line1VertSplit)
        Me.Controls.Add(Me.gridMinorVSplit)
        Me.Controls.Add(Me.gridMajorVSplit)
        Me.Controls.Add(Me.line2HortSplit)
        Me.Controls.Add(Me.line1HortSplit)
        Me.Controls.Add(Me.gridMinorHSplit)
        Me.Controls.Add(Me.gridMajorHSplit)
        Me.Controls.Add(Me.panel27Nc)
        Me.Controls.Add(Me.panel17Nc)
        Me.Controls.Add(Me.topLabelShiftButton)
        Me.Controls.Add(Me.leftLabelShiftButton)
        Me.Controls.Add(Me.titleBottom2ShiftButton)
        Me.Controls.Add(Me.titleTop1ShiftButton)
        Me.Controls.Add(Me.titleBottom1ShiftButton)
        Me.Controls.Add(Me.titleTop2ShiftButton)
        Me.Controls.Add(Me.leftRefLabShiftButton)
        Me.Controls.Add(Me.bottomRefLabShiftButton)
        Me.Controls.Add(Me.legendShiftButton)
        Me.Controls.Add(Me.panel1Nc)
        Me.Controls.Add(Me.panel9Nc)
        Me.Controls.Add(Me.bottomLabelShiftButton)
        Me.Controls.Add(Me.bottomLabelCombo)
        Me.Controls.Add(Me.bottomAxisLabelFontButton)
        Me.Controls.Add(Me.panel11Nc)
        Me.Controls.Add(Me.rightLabelShiftButton)
        Me.Controls.Add(Me.rightLabelCombo)
        Me.Controls.Add(Me.rightAxisLabelFontButton)
        Me.Controls.Add(Me.panel3Nc)
        Me.Controls.Add(Me.rightAxisLineSplit)
        Me.Controls.Add(Me.topAxisLineSplit)
        Me.Controls.Add(Me.panel34Nc)
        Me.Controls.Add(Me.rightRefLabShiftButton)
        Me.Controls.Add(Me.rightRefLabFontButton)
        Me.Controls.Add(Me.panel35Nc)
        Me.Controls.Add(Me.topRefLabShiftButton)
        Me.Controls.Add(Me.topRefLabFontButton)
        Me.Controls.Add(Me.rightMinorTickButton)
        Me.Controls.Add(Me.rightMajorTickButton)
        Me.Controls.Add(Me.bottomMinorTickButton)
        Me.Controls.Add(Me.bottomMajorTickButton)
        Me.Controls.Add(Me.titleRight2ShiftButton)
        Me.Controls.Add(Me.titleRight2Combo)
        Me.Controls.Add(Me.titleRight2FontButton)
        Me.Controls.Add(Me.titleRight1ShiftButton)
        Me.Controls.Add(Me.titleRight1Combo)
        Me.Controls.Add(Me.titleRight1FontButton)
        Me.Controls.Add(Me.titleRight1Check)
        Me.Controls.Add(Me.titleRight2Check)
        Me.Controls.Add(Me.titleLeft2ShiftButton)
        Me.Controls.Add(Me.titleLeft2Combo)
        Me.Controls.Add(Me.titleLeft2FontButton)
        Me.Controls.Add(Me.titleLeft1ShiftButton)
        Me.Controls.Add(Me.titleLeft1Combo)
        Me.Controls.Add(Me.titleLeft1FontButton)
        Me.Controls.Add(Me.titleLeft1Check)
        Me.Controls.Add(Me.titleLeft2Check)
        Me.Controls.Add(Me.panel12Nc)
        Me.Controls.Add(Me.spinBorderTop)
        Me.Controls.Add(Me.spinBorderBottom)
        Me.Controls.Add(Me.spinBorderRight)
        Me.Controls.Add(Me.spinBorderLeft)
        Me.Controls.Add(Me.panel40Nc)
        Me.Controls.Add(Me.panel10Nc)
        Me.Controls.Add(Me.panel37Nc)
        Me.Controls.Add(Me.panel32Nc)
        Me.Controls.Add(Me.panel31Nc)
        Me.Controls.Add(Me.panel28Nc)
        Me.Controls.Add(Me.panel15Nc)
        Me.Controls.Add(Me.panel8Nc)
        Me.Controls.Add(Me.panel39Nc)
        Me.Controls.Add(Me.panel38Nc)
        Me.Controls.Add(Me.panel47Nc)
        Me.Controls.Add(Me.panel46Nc)
        Me.Controls.Add(Me.panel61Nc)
        Me.Controls.Add(Me.panel62Nc)
        Me.Controls.Add(Me.panel65Nc)
        Me.Controls.Add(Me.Radio20)
        Me.Controls.Add(Me.Radio19)
        Me.Controls.Add(Me.Radio3)
        Me.Controls.Add(Me.Radio2)
        Me.Controls.Add(Me.Radio1)
        Me.Controls.Add(Me.Radio17)
        Me.Controls.Add(Me.Radio16)
        Me.Controls.Add(Me.Radio15)
        Me.Controls.Add(Me.Radio12)
        Me.Controls.Add(Me.Radio11)
        Me.Controls.Add(Me.Radio10)
        Me.Controls.Add(Me.Radio7)
        Me.Controls.Add(Me.Radio6)
        Me.Controls.Add(Me.Panel115Nc)
        Me.Controls.Add(Me.GLabelFontIButton)
        Me.Controls.Add(Me.Panel120Nc)
        Me.Controls.Add(Me.Panel127Nc)
        Me.Controls.Add(Me.Panel128Nc)
        Me.Controls.Add(Me.TextBoxRefLineY2)
        Me.Controls.Add(Me.TextBoxRefLineX2)
        Me.Controls.Add(Me.TextBoxRefLineY1)
        Me.Controls.Add(Me.TextBoxRefLineX1)
        Me.Controls.Add(Me.RefLineSplit)
        Me.Controls.Add(Me.AddLineButton)
        Me.Controls.Add(Me.Panel129Nc)
        Me.Controls.Add(Me.AddCommentButton)
        Me.Controls.Add(Me.Panel131Nc)
        Me.Controls.Add(Me.CommentFontButton)
        Me.Controls.Add(Me.TextBoxComment)
        Me.Controls.Add(Me.TextBoxCommentLocationH)
        Me.Controls.Add(Me.TextBoxCommentLocationV)
        Me.Controls.Add(Me.SpinCommentAngle)
        Me.Controls.Add(Me.SpinCommentShiftV)
        Me.Controls.Add(Me.SpinCommentShiftH)
        Me.Controls.Add(Me.AddSymbolButton)
        Me.Controls.Add(Me.Panel73Nc)
        Me.Controls.Add(Me.TextBoxRefSymbolY)
        Me.Controls.Add(Me.TextBoxRefSymbolX)
        Me.Controls.Add(Me.checkLegendTitleRefSym)
        Me.Controls.Add(Me.panel159Nc)
        Me.Controls.Add(Me.panel45Nc)
        Me.Controls.Add(Me.numberMajorTicksXButton)
        Me.Controls.Add(Me.numberMajorTicksYButton)
        Me.Controls.Add(Me.extendYAxisButton)
        Me.Controls.Add(Me.extendXAxisButton)
        Me.Controls.Add(Me.panel4NcAlt)
        Me.Controls.Add(Me.panel16NcAlt)
        Me.Controls.Add(Me.numberMinorTicksXButton)
        Me.Controls.Add(Me.dropDownScaleX)
        Me.Controls.Add(Me.panel41Nc)
        Me.Controls.Add(Me.dropDownLogBaseX)
        Me.Controls.Add(Me.dropDownLogFormatX)
        Me.Controls.Add(Me.panel18Nc)
        Me.Controls.Add(Me.panel20Nc)
        Me.Controls.Add(Me.dropDownScaleY)
        Me.Controls.Add(Me.panel29Nc)
        Me.Controls.Add(Me.dropDownLogBaseY)
        Me.Controls.Add(Me.dropDownLogFormatY)
        Me.Controls.Add(Me.panel43Nc)
        Me.Controls.Add(Me.numberMinorTicksYButton)
        Me.Controls.Add(Me.legendOrderDownButton)
        Me.Controls.Add(Me.legendOrderUpButton)
        Me.Controls.Add(Me.legendEntryOrderDownButton)
        Me.Controls.Add(Me.legendEntryOrderUpButton)
        Me.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.Controls.Add(Me.deleteLineButton)
        Me.Controls.Add(Me.deleteSymbolButton)
        Me.Controls.Add(Me.deleteCommentButton)
        Me.Controls.Add(Me.panel66Nc)
        Me.Controls.Add(Me.paintDownButton)
        Me.Controls.Add(Me.paintUpButton)
        Me.Controls.Add(Me.listBoxDrawOrder)
        Me.Controls.Add(Me.paintLastButton)
        Me.Controls.Add(Me.paintFirstButton)
        Me.Controls.Add(Me.comboXAxisMax)
        Me.Controls.Add(Me.comboXAxisMin)
        Me.Controls.Add(Me.comboYAxisMax)
        Me.Controls.Add(Me.comboYAxisMin)
        Me.Controls.Add(Me.comboXLineMax)
        Me.Controls.Add(Me.comboXLineMin)
        Me.Controls.Add(Me.comboYLineMax)
        Me.Controls.Add(Me.comboYLineMin)
        Me.Controls.Add(Me.comboYCrossesXLeft)
        Me.Controls.Add(Me.comboYCrossesXRight)
        Me.Controls.Add(Me.comboXCrossesYTop)
        Me.Controls.Add(Me.comboXCrossesYBottom)
        Me.Controls.Add(Me.comboXGrid2)
        Me.Controls.Add(Me.comboYGrid2)
        Me.Controls.Add(Me.comboYGrid1)
        Me.Controls.Add(Me.comboXGrid1)
        Me.Controls.Add(Me.checkExXIntsOnly)
        Me.Controls.Add(Me.checkExYIntsOnly)
        Me.Controls.Add(Me.spinExNumPoints)
        Me.Controls.Add(Me.comboExXMax)
        Me.Controls.Add(Me.comboExXMin)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.SecondarySplitter)
        Me.Controls.Add(Me.BlueBorderPanel)
        Me.Controls.Add(Me.NcPanel)
        Me.Controls.Add(Me.SecondBlueBorderPanel)
        Me.Controls.Add(Me.SecondNcPanel)
        Me.Controls.Add(Me.ButtonNc)
        Me.Controls.Add(Me.SecondButtonNc)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.SecondOrangeButton)
        Me.Controls.Add(Me.ThirdOrangeButton)
        Me.Controls.Add(Me.FourthOrangeButton)
        Me.Controls.Add(Me.FifthOrangeButton)
        Me.Controls.Add(Me.SixthOrangeButton)
        Me.Controls.Add(Me.SeventhOrangeButton)
        Me.Controls.Add(Me.ContourTabControl)
        Me.Controls.Add(Me.ThirdNcPanel)
        Me.Controls.Add(Me.FourthNcPanel)
        Me.Controls.Add(Me.BlueTopPanel)
        Me.Controls.Add(Me.LabelNc)
        Me.Controls.Add(Me.SecondLabelNc)
        Me.Controls.Add(Me.HeadingLine)
        Me.Controls.Add(Me.HeadingUnderline)
        Me.Controls.Add(Me.SecondHeadingUnderline)
        Me.Controls.Add(Me.ThirdLabelNc)
        Me.Controls.Add(Me.FourthLabelNc)
        Me.Controls.Add(Me.ComboBoxNc)
        Me.Controls.Add(Me.SecondComboBoxNc)
        Me.Controls.Add(Me.FifthLabelNc)
        Me.Controls.Add(Me.FifthNcPanel)
        Me.Controls.Add(Me.CheckBoxNc)
        Me.Controls.Add(Me.SecondCheckBoxNc)
        Me.Controls.Add(Me.ThirdComboBoxNc)
        Me.Controls.Add(Me.ThirdButtonNc)
        Me.Controls.Add(Me.SixthNcPanel)
        Me.Controls.Add(Me.ThirdCheckBoxNc)
        Me.Controls.Add(Me.FourthCheckBoxNc)
        Me.Controls.Add(Me.FourthComboBoxNc)
        Me.Controls.Add(Me.FourthButtonNc)
        Me.Controls.Add(Me.FifthComboBoxNc)
        Me.Controls.Add(Me.panelHelp)
        Me.Controls.Add(Me.helpButton)
        Me.Controls.Add(Me.panel12NcAlt2)
        Me.Controls.Add(Me.spinGLabelLineWidth)
        Me.Controls.Add(Me.spinGLabelLineWidthI)
        Me.Controls.Add(Me.checkGLabelCustomLineWidth)
        Me.Controls.Add(Me.spinGLabelLineLengthI)
        Me.Controls.Add(Me.checkGLabelCustomLineLength)
        Me.Controls.Add(Me.panel14NcAlt)
        Me.Controls.Add(Me.leftRefLabFormatButton)
        Me.Controls.Add(Me.rightRefLabFormatButton)
        Me.Controls.Add(Me.topRefLabFormatButton)
        Me.Controls.Add(Me.bottomRefLabFormatButton)
        Me.Controls.Add(Me.dataSymSplit)
        Me.Controls.Add(Me.gLabelFormatButton)
        Me.Controls.Add(Me.panel13NcAlt)
        Me.Controls.Add(Me.spinLegendDataSymCustomSize)
        Me.Controls.Add(Me.dropDownLegendDataSymSizeSource)
        Me.Controls.Add(Me.dropDownLegendDataSymDisplayAs)
        Me.Controls.Add(Me.panel25Nc)
        Me.Controls.Add(Me.dropDownLegendDataSymLabelColorSource)
        Me.Controls.Add(Me.legendDataSymLabelLayoutButton)
        Me.Controls.Add(Me.legendDataSymLabelFontButton)
        Me.Controls.Add(Me.checkLegendDataSymShow)
        Me.Controls.Add(Me.comboExZMax)
        Me.Controls.Add(Me.checkExZIntsOnly)
        Me.Controls.Add(Me.comboExZMin)
        Me.Controls.Add(Me.panel21Nc)
        Me.Controls.Add(Me.SplitButton022)
        Me.Controls.Add(Me.SplitButton01)
        Me.Controls.Add(Me.SplitButtonSlot16)
        Me.Controls.Add(Me.SpinBoxNCSlot12)
        Me.Controls.Add(Me.SpinBoxNCSlot06)
        Me.Controls.Add(Me.PanelNCSlot46)
        Me.Controls.Add(Me.RadioButtonNCSlot44)
        Me.Controls.Add(Me.RadioButtonNCSlot42)
        Me.Controls.Add(Me.RadioButtonNCSlot38)
        Me.Controls.Add(Me.TextBoxNCSlot52)
        Me.Controls.Add(Me.TextBoxNCSlot48)
        Me.Controls.Add(Me.ComboBoxNCSlot36)
        Me.Controls.Add(Me.ComboBoxNCSlot86)
        Me.Controls.Add(Me.SpinBoxNCSlot76)
        Me.Controls.Add(Me.SpinBoxNCSlot64)
        Me.Controls.Add(Me.ComboBoxNCSlot88)
        Me.Controls.Add(Me.ButtonNCSlot90)
        Me.Controls.Add(Me.ButtonNCSlot30)
        Me.Controls.Add(Me.TextBoxNCSlot70)
        Me.Controls.Add(Me.TextBoxNCSlot66)
        Me.Controls.Add(Me.TextBoxNCSlot60)
        Me.Controls.Add(Me.SpinBoxNCSlot98)
        Me.Controls.Add(Me.SpinBoxNCSlot94)
        Me.Controls.Add(Me.ButtonFour2)
        Me.Controls.Add(Me.ButtonSix)
        Me.Controls.Add(Me.ButtonFive)
        Me.Controls.Add(Me.ButtonThree)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.TitleButton11)
        Me.Controls.Add(Me.TitleButton10)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.PaletteComboBox)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.SpinBox42)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.LegendComboBox05)
        Me.Controls.Add(Me.LegendButton02)
        Me.Controls.Add(Me.ButtonNine)
        Me.Controls.Add(Me.LegendButton01)
        Me.Controls.Add(Me.LegendComboBox03)
        Me.Controls.Add(Me.LegendComboBox04)
        Me.Controls.Add(Me.SpinBox10)
        Me.Controls.Add(Me.LegendSpinBox9)
        Me.Controls.Add(Me.SpinBox8)
        Me.Controls.Add(Me.LegendSpinBox7)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.LegendSpinBox02)
        Me.Controls.Add(Me.LegendSpinBox13)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ButtonE)
        Me.Controls.Add(Me.ButtonD)
        Me.Controls.Add(Me.ButtonFive2)
        Me.Controls.Add(Me.ComboBox42)
        Me.Controls.Add(Me.PanelThree2)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.PanelTwo2)
        Me.Controls.Add(Me.SpinBoxOne)
        Me.Controls.Add(Me.ButtonC)
        Me.Controls.Add(Me.ButtonB)
        Me.Controls.Add(Me.GroupButton13)
        Me.Controls.Add(Me.GroupCheckBox02)
        Me.Controls.Add(Me.GroupCheckBox05)
        Me.Controls.Add(Me.GroupSpinBox03)
        Me.Controls.Add(Me.GroupCheckBox08)
        Me.Controls.Add(Me.GroupButton04)
        Me.Controls.Add(Me.GroupButton03)
        Me.Controls.Add(Me.ComboBoxNCSlot02)
        Me.Controls.Add(Me.ButtonSeven2)
        Me.Controls.Add(Me.ButtonSix2)
        Me.Controls.Add(Me.ComboBoxThree)
        Me.Controls.Add(Me.ComboBoxOne)
        Me.Controls.Add(Me.SpinBoxFour)
        Me.Controls.Add(Me.ComboBoxTwo)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.VariableCheckBox06)
        Me.Controls.Add(Me.VariableSpinBox04)
        Me.Controls.Add(Me.VariableCheckBox09)
        Me.Controls.Add(Me.VariableButton06)
        Me.Controls.Add(Me.VariableButton05)
        Me.Controls.Add(Me.SymbolComboBox02)
        Me.Controls.Add(Me.SymbolSpinBox01)
        Me.Controls.Add(Me.SymbolComboBox01)
        Me.Controls.Add(Me.Panel24)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.SymbolCheckBox22)
        Me.Controls.Add(Me.SymbolCheckBox12)
        Me.Controls.Add(Me.SymbolButton12)
        Me.Controls.Add(Me.SymbolCheckBox01)
        Me.Controls.Add(Me.SymbolCheckBox07)
        Me.Controls.Add(Me.SymbolSpinBox05)
        Me.Controls.Add(Me.SymbolCheckBox10)
        Me.Controls.Add(Me.SymbolSpinBox11)
        Me.Controls.Add(Me.SymbolButton08)
        Me.Controls.Add(Me.SymbolButton07)
        Me.Controls.Add(Me.ComboBoxD)
        Me.Controls.Add(Me.ComboBoxC)
        Me.Controls.Add(Me.ComboBoxB)
        Me.Controls.Add(Me.ComboBoxA)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.ComboBox43)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.AxisComboBox5)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.AxisComboBox6)
        Me.Controls.Add(Me.ComboBox33)
        Me.Controls.Add(Me.ComboBoxTwo2)
        Me.Controls.Add(Me.ComboBox06)
        Me.Controls.Add(Me.ComboBoxOne2)
        Me.Controls.Add(Me.ButtonThirteen)
        Me.Controls.Add(Me.ButtonEleven)
        Me.Controls.Add(Me.ButtonTwo)
        Me.Controls.Add(Me.ButtonTwelve)
        Me.Controls.Add(Me.ButtonOne2)
        Me.Controls.Add(Me.ButtonTen)
        Me.Controls.Add(Me.SplitButtonOne)
        Me.Controls.Add(Me.SplitButtonEleven)
        Me.Controls.Add(Me.SplitButtonTwelve)
        Me.Controls.Add(Me.SplitButtonTwo)
        Me.Controls.Add(Me.ComboBoxI)
        Me.Controls.Add(Me.ComboBoxJ)
        Me.Controls.Add(Me.ComboBoxL)
        Me.Controls.Add(Me.ComboBoxK)
        Me.Controls.Add(Me.ComboBoxF)
        Me.Controls.Add(Me.ComboBoxH)
        Me.Controls.Add(Me.ComboBoxE)
        Me.Controls.Add(Me.ComboBoxG)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButtonFifteen)
        Me.Controls.Add(Me.ButtonSeventeen)
        Me.Controls.Add(Me.ButtonSeven)
        Me.Controls.Add(Me.ButtonFourteen)
        Me.Controls.Add(Me.ButtonSixteen)
        Me.Controls.Add(Me.ButtonEight)
        Me.Controls.Add(Me.ButtonOne)
        Me.Controls.Add(Me.ButtonTwo2)
        Me.Controls.Add(Me.ButtonThree2)
        Me.Controls.Add(Me.ButtonFour)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.ButtonA)
        Me.Controls.Add(Me.SplitButtonFour)
        Me.Controls.Add(Me.SplitButtonThree)
        Me.Controls.Add(Me.SplitButtonEight)
        Me.Controls.Add(Me.SplitButtonSeven)
        Me.Controls.Add(Me.ComboBoxP)
        Me.Controls.Add(Me.ComboBoxM)
        Me.Controls.Add(Me.ComboBoxO)
        Me.Controls.Add(Me.ComboBoxN)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox23)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.ButtonJ)
        Me.Controls.Add(Me.ButtonI)
        Me.Controls.Add(Me.ButtonL)
        Me.Controls.Add(Me.ButtonK)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.ButtonF)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Button53)
        Me.Controls.Add(Me.ButtonG)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ButtonH)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.SpinBox)
        Me.Controls.Add(Me.ComboBoxR)
        Me.Controls.Add(Me.ComboBoxQ)
        Me.Controls.Add(Me.LevelComboBox)
        Me.Controls.Add(Me.UnitComboBox)
        Me.Controls.Add(Me.ComboBoxFive)
        Me.Controls.Add(Me.ComboBoxFour)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.AxisPanel)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.ContoursCheckBox)
        Me.Controls.Add(Me.PreviewPictureBox)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.HeadingLineFour)
        Me.Controls.Add(Me.Label152)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.HeadingLineOne)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.CheckCancelInteractive)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton42)
        Me.Controls.Add(Me.RadioButton32)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton08)
        Me.Controls.Add(Me.RadioButton04)
        Me.Controls.Add(Me.RadioButton03)
        Me.Controls.Add(Me.RadioButton02)
        Me.Controls.Add(Me.RadioButton07)
        Me.Controls.Add(Me.RadioButton06)
        Me.Controls.Add(Me.RadioButton05)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton01)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.SplitButtonSlot25)
        Me.Controls.Add(Me.Panel43)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.RadioButtonNCSlot58)
        Me.Controls.Add(Me.PanelNCSlot62)
        Me.Controls.Add(Me.RadioButtonNCSlot56)
        Me.Controls.Add(Me.Panel54)
        Me.Controls.Add(Me.Panel83)
        Me.Controls.Add(Me.ListBoxB)
        Me.Controls.Add(Me.ListBox)
        Me.Controls.Add(Me.ButtonNCSlot91)
        Me.Controls.Add(Me.ButtonNCSlot31)
        Me.Name = "ContourPlotFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.SecondaryMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.SecondaryMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
