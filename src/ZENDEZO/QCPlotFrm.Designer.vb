Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents CheckTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc19 As RenlevoControls.PanelNC
    Friend WithEvents BtnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents BtnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents BtnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents BtnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents BtnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents BtnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents PanelNc27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc17 As RenlevoControls.PanelNC
    Friend WithEvents BtnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnLeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc9 As RenlevoControls.PanelNC
    Friend WithEvents BtnBottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents ComboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc11 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents ComboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents BtnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents PanelNc34 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc35 As RenlevoControls.PanelNC
    Friend WithEvents BtnTopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTopRefLabFont As RenlevoControls.ButtonNC
#End Region
    Friend WithEvents ButtonDone As RenlevoControls.ButtonNC
    Friend WithEvents XAxisCB As RenlevoControls.SplitButton
    Friend WithEvents YAxisCB As RenlevoControls.SplitButton
    Friend WithEvents XAxisTB As RenlevoControls.SplitButton
    Friend WithEvents YAxisRB As RenlevoControls.SplitButton
    Friend WithEvents XGridMajorCB As RenlevoControls.SplitButton
    Friend WithEvents XGridMinorCB As RenlevoControls.SplitButton
    Friend WithEvents XGridLine1 As RenlevoControls.SplitButton
    Friend WithEvents XGridLine2 As RenlevoControls.SplitButton
    Friend WithEvents YGridMajorCB As RenlevoControls.SplitButton
    Friend WithEvents YGridMinorCB As RenlevoControls.SplitButton
    Friend WithEvents YGridLine1 As RenlevoControls.SplitButton
    Friend WithEvents YGridLine2 As RenlevoControls.SplitButton
    Friend WithEvents BackFrameButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton20 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton19 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot35 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents CheckedListFour As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox162 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel40 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Title1Item2Button As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox123 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel39 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents Title2Item2Button As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel38 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox132 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Title1Item3Button As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox152 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel37 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox112 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Title2Item3Button As RenlevoControls.ButtonNC
    Friend WithEvents NcCheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel36 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox18 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButton19 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton17 As RenlevoControls.ButtonNC
    Friend WithEvents NcCheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel35 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButton16 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton14 As RenlevoControls.ButtonNC
    Friend WithEvents NcCheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel42 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButton11 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton09 As RenlevoControls.ButtonNC
    Friend WithEvents NcCheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel41 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButton08 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton06 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents LineWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendShiftVSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ZoomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC52 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents LegendLabelButton3 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxSlot31 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot36 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot37 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxSlot33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC92 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC112 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button64 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonAlt1 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxAlt1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents CheckedListTwo As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxAlt1 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxAlt2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxAlt3 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC10 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonAlt3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonAlt2 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxAlt3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxAlt2 As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelAlt7 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxAlt4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxAlt3 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxAlt4 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxAlt5 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonAlt5 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxAlt4 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonAlt4 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxAlt7 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxAlt1 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxAlt6 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxAlt2 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC11 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents Button46 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonAlt7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonAlt6 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxAlt5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC12 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC72 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckedListOne As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxNC1 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNC72 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC12 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC16 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC10 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC12 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents TextBox32 As RenlevoControls.TextBoxNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonAlt8 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxAlt6 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBoxNC8 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxNC3 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNC112 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC10 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC92 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC8 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC11 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC132 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button73 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox34 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox36 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel29 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis1LabelPanel As RenlevoControls.LabelNC
    Friend WithEvents Axis2LabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis2LabelPanel As RenlevoControls.LabelNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis3LabelPanel As RenlevoControls.LabelNC
    Friend WithEvents ComboBox31 As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis1LabelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3LabelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents AxisLabelButton2 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents AxisLabelButton4 As RenlevoControls.ButtonNC
    Friend WithEvents AxisLabelButton5 As RenlevoControls.ButtonNC
    Friend WithEvents AxisLabelButton6 As RenlevoControls.ButtonNC
    Friend WithEvents AxisLabelButton7 As RenlevoControls.ButtonNC
    Friend WithEvents AxisLabelButton8 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox39 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel37 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox38 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis1LinePanel As RenlevoControls.PanelNC
    Friend WithEvents Axis2LineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel44 As RenlevoControls.PanelNC
    Friend WithEvents Axis3LineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel43 As RenlevoControls.PanelNC
    Friend WithEvents Axis0CrossesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis1CrossesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3CrossesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis2CrossesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis0RefMinComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis0RefMaxComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox51 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button422 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox50 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcButton03 As RenlevoControls.ButtonNC
    Friend WithEvents Axis2TickMajorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Button41 As RenlevoControls.ButtonNC
    Friend WithEvents Axis3TickMajorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcButton05 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Axis0RefCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis0RefPanel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis1RefPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis2RefCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis2RefPanel As RenlevoControls.PanelNC
    Friend WithEvents Axis3RefCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis3RefPanel As RenlevoControls.PanelNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents RefButton2 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton01 As RenlevoControls.ButtonNC
    Friend WithEvents Button45 As RenlevoControls.ButtonNC
    Friend WithEvents RefButton5 As RenlevoControls.ButtonNC
    Friend WithEvents RefButton6 As RenlevoControls.ButtonNC
    Friend WithEvents RefButton7 As RenlevoControls.ButtonNC
    Friend WithEvents RefButton8 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox522 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcButton02 As RenlevoControls.ButtonNC
    Friend WithEvents Axis2TickMinorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Button40 As RenlevoControls.ButtonNC
    Friend WithEvents Axis3TickMinorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcButton04 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis0GridMajorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis0GridMinorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents CheckBox262 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel48 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel47 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis3GridMajorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents Axis3GridMinorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel46 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel49 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents GridLine1Item1SplitButton As RenlevoControls.SplitButton
    Friend WithEvents GridLine2Item1SplitButton As RenlevoControls.SplitButton
    Friend WithEvents GridLine1Item0SplitButton As RenlevoControls.SplitButton
    Friend WithEvents GridLine2Item0SplitButton As RenlevoControls.SplitButton
    Friend WithEvents GridLine1Item0ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents GridLine2Item0ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents GridLine1Item1ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents GridLine2Item1ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents BackgroundFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents BackgroundFillPanel As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxSlot25 As RenlevoControls.SpinBoxNC
    Friend WithEvents BackgroundFrameCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents InteriorFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents InteriorFillPanel As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxSlot24 As RenlevoControls.SpinBoxNC
    Friend WithEvents DataHeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents DataWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents CheckedListFive As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox42 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox8 As RenlevoControls.TextBoxNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents RadioButton22 As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents CollapseButton As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelZoomMain As RenlevoControls.PanelNC
    Friend WithEvents PanelZoomOuter As RenlevoControls.PanelNC
    Friend WithEvents SplitContainerGraphicsMain As System.Windows.Forms.SplitContainer
    Friend WithEvents ButtonCancel As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxShowAll As RenlevoControls.CheckBoxNC
    Friend WithEvents PictureBoxShow As System.Windows.Forms.PictureBox
    Friend WithEvents NoUIChkBx As RenlevoControls.CheckBoxNC
    Friend WithEvents CovarianceBoxPB As System.Windows.Forms.PictureBox
    Friend WithEvents StartWaitLbl As RenlevoControls.LabelNC
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GLabFontCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents GLabLabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents GLabLayoutCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TLabFontCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNc5 As RenlevoControls.ButtonNC
    Friend WithEvents TLabLayoutCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TLabLayoutButton As RenlevoControls.ButtonNC
    Friend WithEvents TLabWidthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TLabLengthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OptTitle1 As RenlevoControls.ButtonNC
    Friend WithEvents OptTitle2 As RenlevoControls.ButtonNC
    Friend WithEvents OptTitle3 As RenlevoControls.ButtonNC
    Friend WithEvents OptTitle4 As RenlevoControls.ButtonNC
    Friend WithEvents OptXVal1 As RenlevoControls.ButtonNC
    Friend WithEvents OptYVal1 As RenlevoControls.ButtonNC
    Friend WithEvents OptZVal1 As RenlevoControls.ButtonNC
    Friend WithEvents OptWVal1 As RenlevoControls.ButtonNC
    Friend WithEvents OptXValR As RenlevoControls.ButtonNC
    Friend WithEvents OptYValR As RenlevoControls.ButtonNC
    Friend WithEvents OptZValR As RenlevoControls.ButtonNC
    Friend WithEvents OptWValR As RenlevoControls.ButtonNC
    Friend WithEvents OptLab1 As RenlevoControls.ButtonNC
    Friend WithEvents OptY31 As RenlevoControls.ButtonNC
    Friend WithEvents OptGL33 As RenlevoControls.ButtonNC
    Friend WithEvents OptGL43 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcText1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcText2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcText4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcText6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcText8 As RenlevoControls.ButtonNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox2 As RenlevoControls.ListBoxNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Ex1LabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex3LabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex0MaxLineStrCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex0MinLineStrCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex3CrossesAxisCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex2CrossesAxisCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex0CrossesAxisCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents Ex1CrossesAxisCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents BottomGridLine1Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents BottomGridLine2Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents LeftGridLine1Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents LeftGridLine2Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxNcB4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcB1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcB3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcB2 As RenlevoControls.SpinBoxNC
    Friend WithEvents RadioOptionThirteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTwelve As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionEleven As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionNine As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionEight As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFour As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionThree As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionTwo As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSeven As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSix As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFive As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionOne As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSixteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFifteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionFourteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOptionSeventeen As RenlevoControls.RadioButtonNC
    Friend WithEvents ComboBoxNc5Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc6Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc3Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNc7Alt As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxNc1Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel73 As RenlevoControls.PanelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Label19 As RenlevoControls.LabelNC
    Friend WithEvents Panel64 As RenlevoControls.PanelNC
    Friend WithEvents PlotWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button47 As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButton50 As RenlevoControls.ButtonOrange

    Friend Function GetComboBoxNc4() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC4
    End Function
    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function
    Friend Function GetComboBox17() As RenlevoControls.ComboBoxNC
        Return ComboBox17
    End Function
    Friend Function GetCheckedListTwo() As System.Windows.Forms.CheckedListBox
        Return CheckedListTwo
    End Function
    Friend Function GetPanelNc10() As RenlevoControls.PanelNC
        Return PanelNC10
    End Function
    Friend Function GetCheckedListOne() As System.Windows.Forms.CheckedListBox
        Return CheckedListOne
    End Function
    Friend Function GetPanelNC3() As RenlevoControls.PanelNC
        Return PanelNC3
    End Function
    Friend Function GetCheckedListBox2() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox2
    End Function
    Friend Function GetPanelNC11() As RenlevoControls.PanelNC
        Return PanelNc11
    End Function
    Friend Function GetCheckedListThree() As System.Windows.Forms.CheckedListBox
        Return CheckedListThree
    End Function
    Friend Function GetPanel42() As RenlevoControls.PanelNC
        Return Panel42
    End Function
    Friend Function GetCheckedListFour() As System.Windows.Forms.CheckedListBox
        Return CheckedListFour
    End Function
    Friend Function GetPanel7() As RenlevoControls.PanelNC
        Return Panel7
    End Function
    Friend Function GetCheckedListFive() As System.Windows.Forms.CheckedListBox
        Return CheckedListFive
    End Function
    Friend Function GetPanel62() As RenlevoControls.PanelNC
        Return Panel62
    End Function
    Friend Function GetTextBox42() As RenlevoControls.TextBoxNC
        Return TextBox42
    End Function
    Friend Function GetTextBox22() As RenlevoControls.TextBoxNC
        Return TextBox22
    End Function
    Friend Function GetTextBox3() As RenlevoControls.TextBoxNC
        Return TextBox3
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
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
    Friend Function GetTextBox9() As RenlevoControls.TextBoxNC
        Return TextBox9
    End Function
    Friend Function GetTextBox8() As RenlevoControls.TextBoxNC
        Return TextBox8
    End Function
    Friend Function GetTextBox10() As RenlevoControls.TextBoxNC
        Return TextBox10
    End Function
    Friend Function GetTextBoxNC1() As RenlevoControls.TextBoxNC
        Return TextBoxNC1
    End Function
    Friend Function GetTextBoxNC3() As RenlevoControls.TextBoxNC
        Return TextBoxNC3
    End Function
    Friend Function GetTextBox12() As RenlevoControls.TextBoxNC
        Return TextBox12
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetTextBox32() As RenlevoControls.TextBoxNC
        Return TextBox32
    End Function
    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function
    Friend Function GetSpinBoxNC7() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC7
    End Function
    Friend Function GetSpinBox23() As RenlevoControls.SpinBoxNC
        Return SpinBox23
    End Function
    Friend Function GetSpinBoxNC10() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC10
    End Function
    Friend Function GetSpinBoxNC11() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC11
    End Function
    Friend Function GetSpinBoxNC12() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC12
    End Function
    Friend Function GetSpinBoxNC132() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC132
    End Function
    Friend Function GetSpinBoxNC3() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC3
    End Function
    Friend Function GetSpinBoxNC16() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC16
    End Function
    Friend Function GetRadioOptionThirteen() As RenlevoControls.RadioButtonNC
        Return RadioOptionThirteen
    End Function
    Friend Function GetRadioOptionTwelve() As RenlevoControls.RadioButtonNC
        Return RadioOptionTwelve
    End Function
    Friend Function GetRadioOptionEleven() As RenlevoControls.RadioButtonNC
        Return RadioOptionEleven
    End Function
    Friend Function GetRadioOptionTen() As RenlevoControls.RadioButtonNC
        Return RadioOptionTen
    End Function
    Friend Function GetRadioOptionNine() As RenlevoControls.RadioButtonNC
        Return RadioOptionNine
    End Function
    Friend Function GetRadioOptionEight() As RenlevoControls.RadioButtonNC
        Return RadioOptionEight
    End Function
    Friend Function GetRadioOptionFour() As RenlevoControls.RadioButtonNC
        Return RadioOptionFour
    End Function
    Friend Function GetRadioOptionThree() As RenlevoControls.RadioButtonNC
        Return RadioOptionThree
    End Function
    Friend Function GetRadioOptionTwo() As RenlevoControls.RadioButtonNC
        Return RadioOptionTwo
    End Function
    Friend Function GetRadioOptionSeven() As RenlevoControls.RadioButtonNC
        Return RadioOptionSeven
    End Function
    Friend Function GetRadioOptionSix() As RenlevoControls.RadioButtonNC
        Return RadioOptionSix
    End Function
    Friend Function GetRadioOptionFive() As RenlevoControls.RadioButtonNC
        Return RadioOptionFive
    End Function
    Friend Function GetRadioButtonNC7() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC7
    End Function
    Friend Function GetRadioButtonNC5() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC5
    End Function
    Friend Function GetRadioButtonNC3() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC3
    End Function
    Friend Function GetRadioButtonNC1() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC1
    End Function
    Friend Function GetRadioOptionOne() As RenlevoControls.RadioButtonNC
        Return RadioOptionOne
    End Function
    Friend Function GetRadioButton4() As RenlevoControls.RadioButtonNC
        Return RadioButton4
    End Function
    Friend Function GetRadioButton3() As RenlevoControls.RadioButtonNC
        Return RadioButton3
    End Function
    Friend Function GetRadioOptionSixteen() As RenlevoControls.RadioButtonNC
        Return RadioOptionSixteen
    End Function
    Friend Function GetRadioOptionFifteen() As RenlevoControls.RadioButtonNC
        Return RadioOptionFifteen
    End Function
    Friend Function GetRadioOptionFourteen() As RenlevoControls.RadioButtonNC
        Return RadioOptionFourteen
    End Function
    Friend Function GetRadioButton2() As RenlevoControls.RadioButtonNC
        Return RadioButton2
    End Function
    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function
    Friend Function GetRadioOptionSeventeen() As RenlevoControls.RadioButtonNC
        Return RadioOptionSeventeen
    End Function
    Friend Function GetComboBox13() As RenlevoControls.ComboBoxNC
        Return ComboBox13
    End Function
    Friend Function GetPanel122() As RenlevoControls.PanelNC
        Return Panel122
    End Function
    Friend Function GetCheckBox14() As RenlevoControls.CheckBoxNC
        Return CheckBox14
    End Function
    Friend Function GetCheckBox122() As RenlevoControls.CheckBoxNC
        Return CheckBox122
    End Function
    Friend Function GetCheckBox29() As RenlevoControls.CheckBoxNC
        Return CheckBox29
    End Function
    Friend Function GetCheckBox162() As RenlevoControls.CheckBoxNC
        Return CheckBox162
    End Function
    Friend Function GetCheckBox17() As RenlevoControls.CheckBoxNC
        Return CheckBox17
    End Function
    Friend Function GetListBox2() As RenlevoControls.ListBoxNC
        Return ListBox2
    End Function
    Friend Function GetListBox1() As RenlevoControls.ListBoxNC
        Return ListBox1
    End Function
    Friend Function GetCheckBox52() As RenlevoControls.CheckBoxNC
        Return CheckBox52
    End Function

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.tms6Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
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
        Me.label167 = New RenlevoControls.LabelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.tabControlNc1 = New RenlevoControls.TabControlNC()
        Me.tabPageAlt4 = New System.Windows.Forms.TabPage()
        Me.tabPageAlt8 = New System.Windows.Forms.TabPage()
        Me.panelNc1 = New RenlevoControls.PanelNC()
        Me.panelNc111 = New RenlevoControls.PanelNC()
        Me.tabPageAlt9 = New System.Windows.Forms.TabPage()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
        Me.radio14 = New RenlevoControls.RadioButtonNC()
        Me.radio9 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio18 = New RenlevoControls.RadioButtonNC()
        Me.radio13 = New RenlevoControls.RadioButtonNC()
        Me.radio8 = New RenlevoControls.RadioButtonNC()
        Me.radio21 = New RenlevoControls.RadioButtonNC()
        Me.radio20 = New RenlevoControls.RadioButtonNC()
        Me.radio19 = New RenlevoControls.RadioButtonNC()
        Me.radio3 = New RenlevoControls.RadioButtonNC()
        Me.radio2 = New RenlevoControls.RadioButtonNC()
        Me.radio1 = New RenlevoControls.RadioButtonNC()
        Me.radio17 = New RenlevoControls.RadioButtonNC()
        Me.radio16 = New RenlevoControls.RadioButtonNC()
        Me.radio15 = New RenlevoControls.RadioButtonNC()
        Me.radio12 = New RenlevoControls.RadioButtonNC()
        Me.radio11 = New RenlevoControls.RadioButtonNC()
        Me.radio10 = New RenlevoControls.RadioButtonNC()
        Me.radio7 = New RenlevoControls.RadioButtonNC()
        Me.radio6 = New RenlevoControls.RadioButtonNC()
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.panelNc128 = New RenlevoControls.PanelNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.labelNc38 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.labelNc43 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.labelNc44 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.labelNc2 = New RenlevoControls.LabelNC()
        Me.labelNc3 = New RenlevoControls.LabelNC()
        Me.labelNc14 = New RenlevoControls.LabelNC()
        Me.labelNc47 = New RenlevoControls.LabelNC()
        Me.labelNc48 = New RenlevoControls.LabelNC()
        Me.labelNc49 = New RenlevoControls.LabelNC()
        Me.labelNc46 = New RenlevoControls.LabelNC()
        Me.panelNc129 = New RenlevoControls.PanelNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.panelNc131 = New RenlevoControls.PanelNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.label170 = New RenlevoControls.LabelNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.label172 = New RenlevoControls.LabelNC()
        Me.btnAddSymbol = New RenlevoControls.ButtonNC()
        Me.panelNc73 = New RenlevoControls.PanelNC()
        Me.labelNc50 = New RenlevoControls.LabelNC()
        Me.labelNc51 = New RenlevoControls.LabelNC()
        Me.textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.labelNc53 = New RenlevoControls.LabelNC()
        Me.textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.labelNc55 = New RenlevoControls.LabelNC()
        Me.labelNc57 = New RenlevoControls.LabelNC()
        Me.labelNc59 = New RenlevoControls.LabelNC()
        Me.btnRefSym = New RenlevoControls.SplitButton()
        Me.headingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.btnGLabelFont = New RenlevoControls.ButtonNC()
        Me.btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.tabPage16 = New System.Windows.Forms.TabPage()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMinorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.tabButton13 = New RenlevoControls.ButtonOrange()
        Me.tabButton8 = New RenlevoControls.ButtonOrange()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.panelNc4 = New RenlevoControls.PanelNC()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.labelNc13 = New RenlevoControls.LabelNC()
        Me.labelNc15 = New RenlevoControls.LabelNC()
        Me.labelNc1 = New RenlevoControls.LabelNC()
        Me.panelNc16 = New RenlevoControls.PanelNC()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.labelNc9 = New RenlevoControls.LabelNC()
        Me.btnNumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.panelNc41 = New RenlevoControls.PanelNC()
        Me.label50 = New RenlevoControls.LabelNC()
        Me.comboLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.label153 = New RenlevoControls.LabelNC()
        Me.labelNc18 = New RenlevoControls.LabelNC()
        Me.panelNc18 = New RenlevoControls.PanelNC()
        Me.headingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.panelNc20 = New RenlevoControls.PanelNC()
        Me.headingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.labelNc17 = New RenlevoControls.LabelNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.panelNc29 = New RenlevoControls.PanelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.labelNc19 = New RenlevoControls.LabelNC()
        Me.labelNc20 = New RenlevoControls.LabelNC()
        Me.labelNc21 = New RenlevoControls.LabelNC()
        Me.panelNc43 = New RenlevoControls.PanelNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.label107 = New RenlevoControls.LabelNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.panelNc66 = New RenlevoControls.PanelNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.label111 = New RenlevoControls.LabelNC()
        Me.headingLine4 = New RenlevoControls.HeadingLine()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.ImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeButton2 = New RenlevoControls.ButtonOrange()
        Me.TitleLine = New RenlevoControls.HeadingLine()
        Me.SubtitleLine = New RenlevoControls.HeadingLine()
        Me.HeaderLine = New RenlevoControls.HeadingLine()
        Me.FooterLine = New RenlevoControls.HeadingLine()
        Me.LegendLine = New RenlevoControls.HeadingLine()
        Me.DataTab = New System.Windows.Forms.TabPage()
        Me.PlotTab = New System.Windows.Forms.TabPage()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SecondaryLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.ChartTypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.ControlPanel = New RenlevoControls.PanelNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.HeaderUnderline = New RenlevoControls.HeadingUnderline()
        Me.AxisPanel = New RenlevoControls.PanelNC()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SaveSplitButton = New RenlevoControls.SplitButton()
        Me.LegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ZoomSplitButton = New RenlevoControls.SplitButton()
        Me.MinSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ThemeSplitButton = New RenlevoControls.SplitButton()
        Me.AxisCheckBox = New RenlevoControls.CheckBoxNC()
        Me.MaxSpinBox = New RenlevoControls.SpinBoxNC()
        Me.StepSpinBox = New RenlevoControls.SpinBoxNC()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.HeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.OffsetSpinBox = New RenlevoControls.SpinBoxNC()
        Me.PrecisionSpinBox = New RenlevoControls.SpinBoxNC()
        Me._listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me._listExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me._textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me._btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me._textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me._btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me._textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me._btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me._textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me._tabPageAlt1 = New System.Windows.Forms.TabPage()
        Me._tabPageAlt2Two = New System.Windows.Forms.TabPage()
        Me._tabPageAlt7Two = New System.Windows.Forms.TabPage()
        Me._btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me._btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me._btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me._btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.panelConnectMeans = New RenlevoControls.PanelNC()
        Me.panelMeanLine = New RenlevoControls.PanelNC()
        Me.panelZoneCLines = New RenlevoControls.PanelNC()
        Me.panelZoneBLines = New RenlevoControls.PanelNC()
        Me.panelZoneALines = New RenlevoControls.PanelNC()
        Me.panelTrendline = New RenlevoControls.PanelNC()
        Me.panelSecondaryLimits = New RenlevoControls.PanelNC()
        Me.panelPrimaryLimits = New RenlevoControls.PanelNC()
        Me.panelSpecLimits = New RenlevoControls.PanelNC()
        Me.checkSpecLimitLines = New RenlevoControls.CheckBoxNC()
        Me.checkSpecLimitLinesFill = New RenlevoControls.CheckBoxNC()
        Me.btnSpecLimitLines = New RenlevoControls.SplitButton()
        Me.btnSpecLimitLinesFill = New RenlevoControls.SplitButton()
        Me.spinSpecLimitFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.labelNc86 = New RenlevoControls.LabelNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.panelLineValLabels = New RenlevoControls.PanelNC()
        Me.btnLineValLabelFont = New RenlevoControls.ButtonNC()
        Me.checkLineValLabels = New RenlevoControls.CheckBoxNC()
        Me.btnLineValLabelFormat = New RenlevoControls.ButtonNC()
        Me.labelNc28 = New RenlevoControls.LabelNC()
        Me.btnLineValLabelLayout = New RenlevoControls.ButtonNC()
        Me.dropdownLineValLabels = New RenlevoControls.ComboBoxNC()
        Me.panelLineValLabelSetup = New RenlevoControls.PanelNC()
        Me.panelLegendLineSym = New RenlevoControls.PanelNC()
        Me.panelNc26 = New RenlevoControls.PanelNC()
        Me.panel12 = New RenlevoControls.PanelNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.label146 = New RenlevoControls.LabelNC()
        Me.label151 = New RenlevoControls.LabelNC()
        Me.label160 = New RenlevoControls.LabelNC()
        Me.label161 = New RenlevoControls.LabelNC()
        Me.buttonNc1 = New RenlevoControls.ButtonNC()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.labelNc32 = New RenlevoControls.LabelNC()
        Me.checkDataPointLabels = New RenlevoControls.CheckBoxNC()
        Me.dropDownDataPointLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataPointLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataPointLabelFont = New RenlevoControls.ButtonNC()
        Me.panelNc6 = New RenlevoControls.PanelNC()
        Me.panelNc12 = New RenlevoControls.PanelNC()
        Me.btnLineStageHort = New RenlevoControls.SplitButton()
        Me.checkLineStageHort = New RenlevoControls.CheckBoxNC()
        Me.spinMeanLineFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnZoneCLinesFill = New RenlevoControls.SplitButton()
        Me.btnZoneBLinesFill = New RenlevoControls.SplitButton()
        Me.btnZoneALinesFill = New RenlevoControls.SplitButton()
        Me.btnTrendLineFill = New RenlevoControls.SplitButton()
        Me.btnSecondaryLimitLinesFill = New RenlevoControls.SplitButton()
        Me.btnPrimaryLimitLinesFill = New RenlevoControls.SplitButton()
        Me.btnMeanLineFill = New RenlevoControls.SplitButton()
        Me.btnZoneCLines = New RenlevoControls.SplitButton()
        Me.btnZoneBLines = New RenlevoControls.SplitButton()
        Me.btnZoneALines = New RenlevoControls.SplitButton()
        Me.btnTrendLine = New RenlevoControls.SplitButton()
        Me.btnSecondaryLimitLines = New RenlevoControls.SplitButton()
        Me.btnPrimaryLimitLines = New RenlevoControls.SplitButton()
        Me.btnMeansLineFormat = New RenlevoControls.SplitButton()
        Me.checkZoneCLinesFill = New RenlevoControls.CheckBoxNC()
        Me.checkZoneCLines = New RenlevoControls.CheckBoxNC()
        Me.checkZoneBLinesFill = New RenlevoControls.CheckBoxNC()
        Me.checkZoneBLines = New RenlevoControls.CheckBoxNC()
        Me.checkZoneALinesFill = New RenlevoControls.CheckBoxNC()
        Me.checkZoneALines = New RenlevoControls.CheckBoxNC()
        Me.checkMeansLineFill = New RenlevoControls.CheckBoxNC()
        Me.checkMeansLine = New RenlevoControls.CheckBoxNC()
        Me.checkTrendLineFill = New RenlevoControls.CheckBoxNC()
        Me.checkTrendLine = New RenlevoControls.CheckBoxNC()
        Me.checkSecondaryLimitLinesFill = New RenlevoControls.CheckBoxNC()
        Me.checkSecondaryLimitLines = New RenlevoControls.CheckBoxNC()
        Me.checkPrimaryLimitLinesFill = New RenlevoControls.CheckBoxNC()
        Me.checkPrimaryLimitLines = New RenlevoControls.CheckBoxNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.checkLabelRuns = New RenlevoControls.CheckBoxNC()
        Me.checkLabelOutsideLimits = New RenlevoControls.CheckBoxNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.CheckTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.CheckTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.CheckBottomLine = New RenlevoControls.CheckBoxNC()
        Me.CheckTopLine = New RenlevoControls.CheckBoxNC()
        Me.CheckTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.CheckTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.CheckMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.CheckMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.CheckMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.CheckMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.CheckTopLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelNc19 = New RenlevoControls.PanelNC()
        Me.BtnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.BtnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.BtnLine2Vert = New RenlevoControls.SplitButton()
        Me.BtnLine1Vert = New RenlevoControls.SplitButton()
        Me.BtnGridMinorV = New RenlevoControls.SplitButton()
        Me.BtnGridMajorV = New RenlevoControls.SplitButton()
        Me.BtnLine2Hort = New RenlevoControls.SplitButton()
        Me.BtnLine1Hort = New RenlevoControls.SplitButton()
        Me.BtnGridMinorH = New RenlevoControls.SplitButton()
        Me.BtnGridMajorH = New RenlevoControls.SplitButton()
        Me.PanelNc27 = New RenlevoControls.PanelNC()
        Me.PanelNc17 = New RenlevoControls.PanelNC()
        Me.BtnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.BtnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.BtnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.BtnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.BtnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.BtnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.BtnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.BtnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.BtnLegendShift = New RenlevoControls.ButtonNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc9 = New RenlevoControls.PanelNC()
        Me.BtnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.ComboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.BtnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.PanelNc11 = New RenlevoControls.PanelNC()
        Me.BtnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.ComboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.BtnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.BtnRightAxisLine = New RenlevoControls.SplitButton()
        Me.BtnTopAxisLine = New RenlevoControls.SplitButton()
        Me.PanelNc34 = New RenlevoControls.PanelNC()
        Me.BtnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.BtnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.PanelNc35 = New RenlevoControls.PanelNC()
        Me.BtnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.BtnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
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
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_TopMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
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
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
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
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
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
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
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
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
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
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.PanelNC75 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Label187 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.Spin_TLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Spin_TLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Spin_TLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Label178 = New RenlevoControls.LabelNC()
        Me.Spin_TLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.PanelNC76 = New RenlevoControls.PanelNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.Label185 = New RenlevoControls.LabelNC()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC91 = New RenlevoControls.PanelNC()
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
        Me.DropDown_LegendDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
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
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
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
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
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
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendLineSymSizeSource = New RenlevoControls.ComboBoxNC()
        Me.Panel_MainLine1G = New RenlevoControls.PanelNC()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.Panel_Symbols1G = New RenlevoControls.PanelNC()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.Panel_MeanSymbolFormats = New RenlevoControls.PanelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.Btn_OutofControlSymFormat = New RenlevoControls.SplitButton()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.Btn_InControlSymFormat = New RenlevoControls.SplitButton()
        Me.Check_MeanSymbols = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConnectMeansLineFormat = New RenlevoControls.SplitButton()
        Me.Check_ConnectMeansLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectMeansLineFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConnectMeansLineFillFormat = New RenlevoControls.SplitButton()
        Me.Spin_ConnectMeansFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Btn_RawDataSymFormat = New RenlevoControls.SplitButton()
        Me.Check_RawDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.Spin_ZoneCFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_ZoneBFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_ZoneAFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_TrendLineFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_SecondaryLimitFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_PrimaryLimitFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_MeanLineFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Btn_ZoneCLinesFill = New RenlevoControls.SplitButton()
        Me.Btn_ZoneBLinesFill = New RenlevoControls.SplitButton()
        Me.Btn_ZoneALinesFill = New RenlevoControls.SplitButton()
        Me.Btn_TrendLineFill = New RenlevoControls.SplitButton()
        Me.Btn_SecondaryLimitLinesFill = New RenlevoControls.SplitButton()
        Me.Btn_PrimaryLimitLinesFill = New RenlevoControls.SplitButton()
        Me.Btn_MeanLineFill = New RenlevoControls.SplitButton()
        Me.Btn_ZoneCLines = New RenlevoControls.SplitButton()
        Me.Btn_ZoneBLines = New RenlevoControls.SplitButton()
        Me.Btn_ZoneALines = New RenlevoControls.SplitButton()
        Me.Btn_TrendLine = New RenlevoControls.SplitButton()
        Me.Btn_SecondaryLimitLines = New RenlevoControls.SplitButton()
        Me.Btn_PrimaryLimitLines = New RenlevoControls.SplitButton()
        Me.Btn_MeansLineFormat = New RenlevoControls.SplitButton()
        Me.Check_ZoneCLinesFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ZoneCLines = New RenlevoControls.CheckBoxNC()
        Me.Check_ZoneBLinesFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ZoneBLines = New RenlevoControls.CheckBoxNC()
        Me.Check_ZoneALinesFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ZoneALines = New RenlevoControls.CheckBoxNC()
        Me.Check_MeansLineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_MeansLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TrendLineFill = New RenlevoControls.CheckBoxNC()
        Me.Check_TrendLine = New RenlevoControls.CheckBoxNC()
        Me.Check_SecondaryLimitLinesFill = New RenlevoControls.CheckBoxNC()
        Me.Check_SecondaryLimitLines = New RenlevoControls.CheckBoxNC()
        Me.Check_PrimaryLimitLinesFill = New RenlevoControls.CheckBoxNC()
        Me.Check_PrimaryLimitLines = New RenlevoControls.CheckBoxNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Label176 = New RenlevoControls.LabelNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.Check_LabelRuns = New RenlevoControls.CheckBoxNC()
        Me.Check_LabelOutsideLimits = New RenlevoControls.CheckBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Panel_ConnectMeans = New RenlevoControls.PanelNC()
        Me.Panel_MeanLine = New RenlevoControls.PanelNC()
        Me.Panel_ZoneCLines = New RenlevoControls.PanelNC()
        Me.Panel_ZoneBLines = New RenlevoControls.PanelNC()
        Me.Panel_ZoneALines = New RenlevoControls.PanelNC()
        Me.Panel_Trendline = New RenlevoControls.PanelNC()
        Me.Panel_SecondaryLimits = New RenlevoControls.PanelNC()
        Me.Panel_PrimaryLimits = New RenlevoControls.PanelNC()
        Me.Panel_SpecLimits = New RenlevoControls.PanelNC()
        Me.Check_SpecLimitLines = New RenlevoControls.CheckBoxNC()
        Me.Check_SpecLimitLinesFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_SpecLimitLines = New RenlevoControls.SplitButton()
        Me.Btn_SpecLimitLinesFill = New RenlevoControls.SplitButton()
        Me.Spin_SpecLimitFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Panel_LineValLabels = New RenlevoControls.PanelNC()
        Me.Btn_LineValLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_LineValLabels = New RenlevoControls.CheckBoxNC()
        Me.Btn_LineValLabelFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LineValLabelLayout = New RenlevoControls.ButtonNC()
        Me.Dropdown_LineValLabels = New RenlevoControls.ComboBoxNC()
        Me.Panel_LineValLabelSetup = New RenlevoControls.PanelNC()
        Me.Panel_LegendLineSym = New RenlevoControls.PanelNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_DataPointLabels = New RenlevoControls.CheckBoxNC()
        Me.DropDown_DataPointLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataPointLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataPointLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LineStageHort = New RenlevoControls.SplitButton()
        Me.Check_LineStageHort = New RenlevoControls.CheckBoxNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnTLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTLabelFont = New RenlevoControls.ButtonNC()
        Me.spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispLineGrp = New RenlevoControls.ComboBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC7 = New RenlevoControls.SpinBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me._checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me._btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me._comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me._btnLegend2Font = New RenlevoControls.ButtonNC()
        Me._checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me._spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me._spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me._spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me._spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me._spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me._listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.OuterSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.InnerSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.SecondBlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.SecondNcPanel = New RenlevoControls.PanelNC()
        Me.NcButton = New RenlevoControls.ButtonNC()
        Me.SecondNcButton = New RenlevoControls.ButtonNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.SecondOrangeButton = New RenlevoControls.ButtonOrange()
        Me.ThirdOrangeButton = New RenlevoControls.ButtonOrange()
        Me.FourthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.FifthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.SixthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.SeventhOrangeButton = New RenlevoControls.ButtonOrange()
        Me.EighthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.NinthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.TenthOrangeButton = New RenlevoControls.ButtonOrange()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.TopLabelPanel2 = New RenlevoControls.PanelLabelTop()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.SecondTopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.ThirdTopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.FourthTabPage = New System.Windows.Forms.TabPage()
        Me.FourthTopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.FifthTabPage = New System.Windows.Forms.TabPage()
        Me.SixthTabPage = New System.Windows.Forms.TabPage()
        Me.SeventhTopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.EighthTopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdNcPanel = New RenlevoControls.PanelNC()
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.NcLabel = New RenlevoControls.LabelNC()
        Me.SecondNcLabel = New RenlevoControls.LabelNC()
        Me.MainHeadingLine = New RenlevoControls.HeadingLine()
        Me.MainHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.ThirdNcLabel = New RenlevoControls.LabelNC()
        Me.FourthNcLabel = New RenlevoControls.LabelNC()
        Me.NcComboBox = New RenlevoControls.ComboBoxNC()
        Me.SecondNcComboBox = New RenlevoControls.ComboBoxNC()
        Me.FifthNcLabel = New RenlevoControls.LabelNC()
        Me.FourthNcPanel = New RenlevoControls.PanelNC()
        Me.NcCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SecondNcCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ThirdNcComboBox = New RenlevoControls.ComboBoxNC()
        Me.ThirdNcButton = New RenlevoControls.ButtonNC()
        Me.FifthNcPanel = New RenlevoControls.PanelNC()
        Me.ThirdNcCheckBox = New RenlevoControls.CheckBoxNC()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.tms6Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButton142 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.BackgroundFrameSplitButton = New RenlevoControls.SplitButton()
        Me.Axis0LineSplitButton = New RenlevoControls.SplitButton()
        Me.Axis1LineSplitButton = New RenlevoControls.SplitButton()
        Me.Axis2LineSplitButton = New RenlevoControls.SplitButton()
        Me.Axis3LineSplitButton = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot32 = New RenlevoControls.SplitButton()
        Me.MajorGridSplitButton = New RenlevoControls.SplitButton()
        Me.MinorGridSplitButton = New RenlevoControls.SplitButton()
        Me.VertMajorGridSplitButton = New RenlevoControls.SplitButton()
        Me.VertMinorGridSplitButton = New RenlevoControls.SplitButton()
        Me.HorzGridLines1SplitButton = New RenlevoControls.SplitButton()
        Me.HorzGridLines2SplitButton = New RenlevoControls.SplitButton()
        Me.VertGridLines1SplitButton = New RenlevoControls.SplitButton()
        Me.VertGridLines2SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton15 = New RenlevoControls.SplitButton()
        Me.CheckedListThree = New System.Windows.Forms.CheckedListBox()
        Me.ButtonDone = New RenlevoControls.ButtonNC()
        Me.XAxisCB = New RenlevoControls.SplitButton()
        Me.YAxisCB = New RenlevoControls.SplitButton()
        Me.XAxisTB = New RenlevoControls.SplitButton()
        Me.YAxisRB = New RenlevoControls.SplitButton()
        Me.XGridMajorCB = New RenlevoControls.SplitButton()
        Me.XGridMinorCB = New RenlevoControls.SplitButton()
        Me.XGridLine1 = New RenlevoControls.SplitButton()
        Me.XGridLine2 = New RenlevoControls.SplitButton()
        Me.YGridMajorCB = New RenlevoControls.SplitButton()
        Me.YGridMinorCB = New RenlevoControls.SplitButton()
        Me.YGridLine1 = New RenlevoControls.SplitButton()
        Me.YGridLine2 = New RenlevoControls.SplitButton()
        Me.BackFrameButton = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton20 = New RenlevoControls.SplitButton()
        Me.SplitButton19 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot35 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.CheckedListFour = New System.Windows.Forms.CheckedListBox()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel40 = New RenlevoControls.PanelNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Title1Item2Button = New RenlevoControls.ButtonNC()
        Me.CheckBox123 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel39 = New RenlevoControls.PanelNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.Title2Item2Button = New RenlevoControls.ButtonNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel38 = New RenlevoControls.PanelNC()
        Me.ComboBox132 = New RenlevoControls.ComboBoxNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Title1Item3Button = New RenlevoControls.ButtonNC()
        Me.CheckBox152 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel37 = New RenlevoControls.PanelNC()
        Me.ComboBox112 = New RenlevoControls.ComboBoxNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Title2Item3Button = New RenlevoControls.ButtonNC()
        Me.NcCheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel36 = New RenlevoControls.PanelNC()
        Me.NcComboBox18 = New RenlevoControls.ComboBoxNC()
        Me.NcButton19 = New RenlevoControls.ButtonNC()
        Me.NcButton17 = New RenlevoControls.ButtonNC()
        Me.NcCheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel35 = New RenlevoControls.PanelNC()
        Me.NcComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.NcButton16 = New RenlevoControls.ButtonNC()
        Me.NcButton14 = New RenlevoControls.ButtonNC()
        Me.NcCheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel42 = New RenlevoControls.PanelNC()
        Me.NcComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.NcButton11 = New RenlevoControls.ButtonNC()
        Me.NcButton09 = New RenlevoControls.ButtonNC()
        Me.NcCheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel41 = New RenlevoControls.PanelNC()
        Me.NcComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.NcButton08 = New RenlevoControls.ButtonNC()
        Me.NcButton06 = New RenlevoControls.ButtonNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.LineWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.LegendShiftVSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ZoomSpinBox = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC52 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.LegendLabelButton3 = New RenlevoControls.ButtonNC()
        Me.CheckBoxSlot31 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot36 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot37 = New RenlevoControls.PanelNC()
        Me.SpinBoxSlot33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC92 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC112 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button64 = New RenlevoControls.ButtonNC()
        Me.ButtonAlt1 = New RenlevoControls.ButtonNC()
        Me.ComboBoxAlt1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.CheckedListTwo = New System.Windows.Forms.CheckedListBox()
        Me.CheckBoxAlt1 = New RenlevoControls.CheckBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxAlt2 = New RenlevoControls.CheckBoxNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.CheckBoxAlt3 = New RenlevoControls.CheckBoxNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC10 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.ButtonAlt3 = New RenlevoControls.ButtonNC()
        Me.ButtonAlt2 = New RenlevoControls.ButtonNC()
        Me.ComboBoxAlt3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxAlt2 = New RenlevoControls.ComboBoxNC()
        Me.PanelAlt7 = New RenlevoControls.PanelNC()
        Me.SpinBoxAlt4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxAlt3 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxAlt4 = New RenlevoControls.ComboBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckBoxAlt5 = New RenlevoControls.CheckBoxNC()
        Me.ButtonAlt5 = New RenlevoControls.ButtonNC()
        Me.CheckBoxAlt4 = New RenlevoControls.CheckBoxNC()
        Me.ButtonAlt4 = New RenlevoControls.ButtonNC()
        Me.CheckBoxAlt7 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxAlt1 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxAlt6 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxAlt2 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC11 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.Button46 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.ButtonAlt7 = New RenlevoControls.ButtonNC()
        Me.ButtonAlt6 = New RenlevoControls.ButtonNC()
        Me.ComboBoxAlt5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC12 = New RenlevoControls.ComboBoxNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC72 = New RenlevoControls.SpinBoxNC()
        Me.CheckedListOne = New System.Windows.Forms.CheckedListBox()
        Me.TextBoxNC1 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNC72 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC12 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC16 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC10 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC12 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.TextBox32 = New RenlevoControls.TextBoxNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC22 = New RenlevoControls.ButtonNC()
        Me.ButtonAlt8 = New RenlevoControls.ButtonNC()
        Me.ComboBoxAlt6 = New RenlevoControls.ComboBoxNC()
        Me.SpinBoxNC8 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNC3 = New RenlevoControls.ComboBoxNC()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.TextBoxNC3 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNC112 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC10 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC92 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC8 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC11 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC132 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button73 = New RenlevoControls.ButtonNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox34 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox36 = New RenlevoControls.CheckBoxNC()
        Me.Panel29 = New RenlevoControls.PanelNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.Axis1LabelPanel = New RenlevoControls.LabelNC()
        Me.Axis2LabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis2LabelPanel = New RenlevoControls.LabelNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.Axis3LabelPanel = New RenlevoControls.LabelNC()
        Me.ComboBox31 = New RenlevoControls.ComboBoxNC()
        Me.Axis1LabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.Axis3LabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.AxisLabelButton2 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.AxisLabelButton4 = New RenlevoControls.ButtonNC()
        Me.AxisLabelButton5 = New RenlevoControls.ButtonNC()
        Me.AxisLabelButton6 = New RenlevoControls.ButtonNC()
        Me.AxisLabelButton7 = New RenlevoControls.ButtonNC()
        Me.AxisLabelButton8 = New RenlevoControls.ButtonNC()
        Me.CheckBox39 = New RenlevoControls.CheckBoxNC()
        Me.Panel37 = New RenlevoControls.PanelNC()
        Me.CheckBox38 = New RenlevoControls.CheckBoxNC()
        Me.Axis1LinePanel = New RenlevoControls.PanelNC()
        Me.Axis2LineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcPanel44 = New RenlevoControls.PanelNC()
        Me.Axis3LineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcPanel43 = New RenlevoControls.PanelNC()
        Me.Axis0CrossesComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis1CrossesComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis3CrossesComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis2CrossesComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.Axis0RefMinComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.Axis0RefMaxComboBox = New RenlevoControls.ComboBoxNC()
        Me.CheckBox51 = New RenlevoControls.CheckBoxNC()
        Me.Button422 = New RenlevoControls.ButtonNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.NcButton03 = New RenlevoControls.ButtonNC()
        Me.Axis2TickMajorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Button41 = New RenlevoControls.ButtonNC()
        Me.Axis3TickMajorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcButton05 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Axis0RefCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis0RefPanel = New RenlevoControls.PanelNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.Axis1RefPanel = New RenlevoControls.PanelNC()
        Me.Axis2RefCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis2RefPanel = New RenlevoControls.PanelNC()
        Me.Axis3RefCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Axis3RefPanel = New RenlevoControls.PanelNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.RefButton2 = New RenlevoControls.ButtonNC()
        Me.NcButton01 = New RenlevoControls.ButtonNC()
        Me.Button45 = New RenlevoControls.ButtonNC()
        Me.RefButton5 = New RenlevoControls.ButtonNC()
        Me.RefButton6 = New RenlevoControls.ButtonNC()
        Me.RefButton7 = New RenlevoControls.ButtonNC()
        Me.RefButton8 = New RenlevoControls.ButtonNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.CheckBox522 = New RenlevoControls.CheckBoxNC()
        Me.NcButton02 = New RenlevoControls.ButtonNC()
        Me.Axis2TickMinorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Button40 = New RenlevoControls.ButtonNC()
        Me.Axis3TickMinorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NcButton04 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.Axis0GridMajorSplitButton = New RenlevoControls.SplitButton()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.Axis0GridMinorSplitButton = New RenlevoControls.SplitButton()
        Me.CheckBox262 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel48 = New RenlevoControls.PanelNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel47 = New RenlevoControls.PanelNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.Axis3GridMajorSplitButton = New RenlevoControls.SplitButton()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.Axis3GridMinorSplitButton = New RenlevoControls.SplitButton()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel46 = New RenlevoControls.PanelNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel49 = New RenlevoControls.PanelNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.GridLine1Item1SplitButton = New RenlevoControls.SplitButton()
        Me.GridLine2Item1SplitButton = New RenlevoControls.SplitButton()
        Me.GridLine1Item0SplitButton = New RenlevoControls.SplitButton()
        Me.GridLine2Item0SplitButton = New RenlevoControls.SplitButton()
        Me.GridLine1Item0ComboBox = New RenlevoControls.ComboBoxNC()
        Me.GridLine2Item0ComboBox = New RenlevoControls.ComboBoxNC()
        Me.GridLine1Item1ComboBox = New RenlevoControls.ComboBoxNC()
        Me.GridLine2Item1ComboBox = New RenlevoControls.ComboBoxNC()
        Me.BackgroundFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.BackgroundFillPanel = New RenlevoControls.PanelNC()
        Me.SpinBoxSlot25 = New RenlevoControls.SpinBoxNC()
        Me.BackgroundFrameCheckBox = New RenlevoControls.CheckBoxNC()
        Me.InteriorFillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.InteriorFillPanel = New RenlevoControls.PanelNC()
        Me.SpinBoxSlot24 = New RenlevoControls.SpinBoxNC()
        Me.DataHeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.DataWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.CheckedListFive = New System.Windows.Forms.CheckedListBox()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.TextBox42 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.RadioButton22 = New RenlevoControls.RadioButtonNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.CollapseButton = New RenlevoControls.ButtonNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.PanelZoomMain = New RenlevoControls.PanelNC()
        Me.PanelZoomOuter = New RenlevoControls.PanelNC()
        Me.SplitContainerGraphicsMain = New System.Windows.Forms.SplitContainer()
        Me.ButtonCancel = New RenlevoControls.ButtonNC()
        Me.CheckBoxShowAll = New RenlevoControls.CheckBoxNC()
        Me.PictureBoxShow = New System.Windows.Forms.PictureBox()
        Me.NoUIChkBx = New RenlevoControls.CheckBoxNC()
        Me.CovarianceBoxPB = New System.Windows.Forms.PictureBox()
        Me.StartWaitLbl = New RenlevoControls.LabelNC()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.GLabFontCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GLabLabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GLabLayoutCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TLabFontCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ButtonNc5 = New RenlevoControls.ButtonNC()
        Me.TLabLayoutCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TLabLayoutButton = New RenlevoControls.ButtonNC()
        Me.TLabWidthCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TLabLengthCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OptTitle1 = New RenlevoControls.ButtonNC()
        Me.OptTitle2 = New RenlevoControls.ButtonNC()
        Me.OptTitle3 = New RenlevoControls.ButtonNC()
        Me.OptTitle4 = New RenlevoControls.ButtonNC()
        Me.OptXVal1 = New RenlevoControls.ButtonNC()
        Me.OptYVal1 = New RenlevoControls.ButtonNC()
        Me.OptZVal1 = New RenlevoControls.ButtonNC()
        Me.OptWVal1 = New RenlevoControls.ButtonNC()
        Me.OptXValR = New RenlevoControls.ButtonNC()
        Me.OptYValR = New RenlevoControls.ButtonNC()
        Me.OptZValR = New RenlevoControls.ButtonNC()
        Me.OptWValR = New RenlevoControls.ButtonNC()
        Me.OptLab1 = New RenlevoControls.ButtonNC()
        Me.OptY31 = New RenlevoControls.ButtonNC()
        Me.OptGL33 = New RenlevoControls.ButtonNC()
        Me.OptGL43 = New RenlevoControls.ButtonNC()
        Me.ButtonNcText1 = New RenlevoControls.ButtonNC()
        Me.ButtonNc3 = New RenlevoControls.ButtonNC()
        Me.ButtonNcText2 = New RenlevoControls.ButtonNC()
        Me.ButtonNcText4 = New RenlevoControls.ButtonNC()
        Me.ButtonNc7 = New RenlevoControls.ButtonNC()
        Me.ButtonNcText6 = New RenlevoControls.ButtonNC()
        Me.ButtonNcText8 = New RenlevoControls.ButtonNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.ListBox2 = New RenlevoControls.ListBoxNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Ex1LabelCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex3LabelCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex0MaxLineStrCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex0MinLineStrCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex3CrossesAxisCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex2CrossesAxisCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex0CrossesAxisCombo = New RenlevoControls.ComboBoxNC()
        Me.Ex1CrossesAxisCombo = New RenlevoControls.ComboBoxNC()
        Me.BottomGridLine1Combo = New RenlevoControls.ComboBoxNC()
        Me.BottomGridLine2Combo = New RenlevoControls.ComboBoxNC()
        Me.LeftGridLine1Combo = New RenlevoControls.ComboBoxNC()
        Me.LeftGridLine2Combo = New RenlevoControls.ComboBoxNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.SpinBoxNcB4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcB1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcB3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcB2 = New RenlevoControls.SpinBoxNC()
        Me.RadioOptionThirteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTwelve = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionEleven = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionNine = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionEight = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFour = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionThree = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionTwo = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSeven = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSix = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFive = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionOne = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSixteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFifteen = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionFourteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioOptionSeventeen = New RenlevoControls.RadioButtonNC()
        Me.ComboBoxNc5Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc6Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc3Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc2Alt = New RenlevoControls.ComboBoxNC()
        Me.PanelNc7Alt = New RenlevoControls.PanelNC()
        Me.ComboBoxNc1Alt = New RenlevoControls.ComboBoxNC()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel73 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Label19 = New RenlevoControls.LabelNC()
        Me.Panel64 = New RenlevoControls.PanelNC()
        Me.PlotWorker = New System.ComponentModel.BackgroundWorker()
        Me.PlotWorker.WorkerSupportsCancellation = True
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.Button47 = New RenlevoControls.ButtonNC()
        Me.OrangeButton50 = New RenlevoControls.ButtonOrange()
        Me.SuspendLayout()
        Me.tms6Item10.Name = "tms6Item10"
        Me.tms6Item11.Name = "tms6Item11"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.contextMenuStrip2.Name = "contextMenuStrip2"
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
        Me.label167.Name = "label167"
        Me.panel8.Name = "panel8"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.tabControlNc1.Name = "tabControlNc1"
        Me.tabPageAlt4.Name = "tabPageAlt4"
        Me.tabPageAlt8.Name = "tabPageAlt8"
        Me.panelNc1.Name = "panelNc1"
        Me.panelNc111.Name = "panelNc111"
        Me.tabPageAlt9.Name = "tabPageAlt9"
        Me.radio5.Name = "radio5"
        Me.radio14.Name = "radio14"
        Me.radio9.Name = "radio9"
        Me.radio4.Name = "radio4"
        Me.radio18.Name = "radio18"
        Me.radio13.Name = "radio13"
        Me.radio8.Name = "radio8"
        Me.radio21.Name = "radio21"
        Me.radio20.Name = "radio20"
        Me.radio19.Name = "radio19"
        Me.radio3.Name = "radio3"
        Me.radio2.Name = "radio2"
        Me.radio1.Name = "radio1"
        Me.radio17.Name = "radio17"
        Me.radio16.Name = "radio16"
        Me.radio15.Name = "radio15"
        Me.radio12.Name = "radio12"
        Me.radio11.Name = "radio11"
        Me.radio10.Name = "radio10"
        Me.radio7.Name = "radio7"
        Me.radio6.Name = "radio6"
        Me.panelNc115.Name = "panelNc115"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.panelNc120.Name = "panelNc120"
        Me.panelNc127.Name = "panelNc127"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.panelNc128.Name = "panelNc128"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.labelNc38.Name = "labelNc38"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.labelNc43.Name = "labelNc43"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.labelNc44.Name = "labelNc44"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnAddLine.Name = "btnAddLine"
        Me.labelNc2.Name = "labelNc2"
        Me.labelNc3.Name = "labelNc3"
        Me.labelNc14.Name = "labelNc14"
        Me.labelNc47.Name = "labelNc47"
        Me.labelNc48.Name = "labelNc48"
        Me.labelNc49.Name = "labelNc49"
        Me.labelNc46.Name = "labelNc46"
        Me.panelNc129.Name = "panelNc129"
        Me.btnAddComment.Name = "btnAddComment"
        Me.panelNc131.Name = "panelNc131"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.label170.Name = "label170"
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.label172.Name = "label172"
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.panelNc73.Name = "panelNc73"
        Me.labelNc50.Name = "labelNc50"
        Me.labelNc51.Name = "labelNc51"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.labelNc53.Name = "labelNc53"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.labelNc55.Name = "labelNc55"
        Me.labelNc57.Name = "labelNc57"
        Me.labelNc59.Name = "labelNc59"
        Me.btnRefSym.Name = "btnRefSym"
        Me.headingUnderline54.Name = "headingUnderline54"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        Me.tabPage16.Name = "tabPage16"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnBottomMinorTick.Name = "btnBottomMinorTick"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.btnTitleRight2Font.Name = "btnTitleRight2Font"
        Me.btnTitleRight1Shift.Name = "btnTitleRight1Shift"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.btnTitleRight1Font.Name = "btnTitleRight1Font"
        Me.checkTitleRight1.Name = "checkTitleRight1"
        Me.checkTitleRight2.Name = "checkTitleRight2"
        Me.btnTitleLeft2Shift.Name = "btnTitleLeft2Shift"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.btnTitleLeft2Font.Name = "btnTitleLeft2Font"
        Me.btnTitleLeft1Shift.Name = "btnTitleLeft1Shift"
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.btnTitleLeft1Font.Name = "btnTitleLeft1Font"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.tabButton11.Name = "tabButton11"
        Me.tabPage11.Name = "tabPage11"
        Me.tabPanel11.Name = "tabPanel11"
        Me.tabButton13.Name = "tabButton13"
        Me.tabButton8.Name = "tabButton8"
        Me.tabPage13.Name = "tabPage13"
        Me.tabPanel8.Name = "tabPanel8"
        Me.tabPanel13.Name = "tabPanel13"
        Me.panelNc4.Name = "panelNc4"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.labelNc13.Name = "labelNc13"
        Me.labelNc15.Name = "labelNc15"
        Me.labelNc1.Name = "labelNc1"
        Me.panelNc16.Name = "panelNc16"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.labelNc9.Name = "labelNc9"
        Me.btnNumberMinorTicksX.Name = "btnNumberMinorTicksX"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.panelNc41.Name = "panelNc41"
        Me.label50.Name = "label50"
        Me.comboLogBaseX.Name = "comboLogBaseX"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.label153.Name = "label153"
        Me.labelNc18.Name = "labelNc18"
        Me.panelNc18.Name = "panelNc18"
        Me.headingUnderline4.Name = "headingUnderline4"
        Me.panelNc20.Name = "panelNc20"
        Me.headingUnderline18.Name = "headingUnderline18"
        Me.labelNc17.Name = "labelNc17"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.panelNc29.Name = "panelNc29"
        Me.label47.Name = "label47"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.label51.Name = "label51"
        Me.labelNc19.Name = "labelNc19"
        Me.labelNc20.Name = "labelNc20"
        Me.labelNc21.Name = "labelNc21"
        Me.panelNc43.Name = "panelNc43"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.label107.Name = "label107"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.panelNc66.Name = "panelNc66"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.label111.Name = "label111"
        Me.headingLine4.Name = "headingLine4"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.label108.Name = "label108"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.comboXLineMax.Name = "comboXLineMax"
        Me.comboXLineMin.Name = "comboXLineMin"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.ExportMenuItem.Name = "ExportMenuItem"
        Me.FirstSeparator.Name = "FirstSeparator"
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.SecondSeparator.Name = "SecondSeparator"
        Me.OpenMenuItem.Name = "OpenMenuItem"
        Me.UndoMenuItem.Name = "UndoMenuItem"
        Me.CloseMenuItem.Name = "CloseMenuItem"
        Me.PlotPanel.Name = "PlotPanel"
        Me.ImageMenuItem.Name = "ImageMenuItem"
        Me.OrangeButton2.Name = "OrangeButton2"
        Me.TitleLine.Name = "TitleLine"
        Me.SubtitleLine.Name = "SubtitleLine"
        Me.HeaderLine.Name = "HeaderLine"
        Me.FooterLine.Name = "FooterLine"
        Me.LegendLine.Name = "LegendLine"
        Me.DataTab.Name = "DataTab"
        Me.PlotTab.Name = "PlotTab"
        Me.TopLabelPanel.Name = "TopLabelPanel"
        Me.SecondaryLabelPanel.Name = "SecondaryLabelPanel"
        Me.ResetButton.Name = "ResetButton"
        Me.ApplyButton.Name = "ApplyButton"
        Me.CancelButton.Name = "CancelButton"
        Me.OkButton.Name = "OkButton"
        Me.TitleLabel.Name = "TitleLabel"
        Me.ChartTypeComboBox.Name = "ChartTypeComboBox"
        Me.ControlPanel.Name = "ControlPanel"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.LegendPanel.Name = "LegendPanel"
        Me.HeaderUnderline.Name = "HeaderUnderline"
        Me.AxisPanel.Name = "AxisPanel"
        Me.AxisLabel.Name = "AxisLabel"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.StatusLabel.Name = "StatusLabel"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.SaveSplitButton.Name = "SaveSplitButton"
        Me.LegendCheckBox.Name = "LegendCheckBox"
        Me.LabelCheckBox.Name = "LabelCheckBox"
        Me.ZoomSplitButton.Name = "ZoomSplitButton"
        Me.MinSpinBox.Name = "MinSpinBox"
        Me.ThemeSplitButton.Name = "ThemeSplitButton"
        Me.AxisCheckBox.Name = "AxisCheckBox"
        Me.MaxSpinBox.Name = "MaxSpinBox"
        Me.StepSpinBox.Name = "StepSpinBox"
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.HeightSpinBox.Name = "HeightSpinBox"
        Me.OffsetSpinBox.Name = "OffsetSpinBox"
        Me.PrecisionSpinBox.Name = "PrecisionSpinBox"
        Me._listBoxLegendExtraSymbols.Name = "_listBoxLegendExtraSymbols"
        Me._listBoxLegendExtraLines.Name = "_listBoxLegendExtraLines"
        Me._listBoxGroupLegend.Name = "_listBoxGroupLegend"
        Me._listExtraLines.Name = "_listExtraLines"
        Me._listExtraSymbols.Name = "_listExtraSymbols"
        Me._listBoxComment.Name = "_listBoxComment"
        Me._textBoxLegendTitleGroup.Name = "_textBoxLegendTitleGroup"
        Me._checkLegendTitleGroup.Name = "_checkLegendTitleGroup"
        Me._btnLegendTitleLayoutGroup.Name = "_btnLegendTitleLayoutGroup"
        Me._btnLegendTitleFontGroup.Name = "_btnLegendTitleFontGroup"
        Me._btnLegendTitleLayoutTrend.Name = "_btnLegendTitleLayoutTrend"
        Me._btnLegendTitleFontTrend.Name = "_btnLegendTitleFontTrend"
        Me._textBoxLegendTitleTrend.Name = "_textBoxLegendTitleTrend"
        Me._checkLegendTitleTrend.Name = "_checkLegendTitleTrend"
        Me._btnLegendTitleLayoutValue.Name = "_btnLegendTitleLayoutValue"
        Me._btnLegendTitleFontValue.Name = "_btnLegendTitleFontValue"
        Me._textBoxLegendTitleValue.Name = "_textBoxLegendTitleValue"
        Me._checkLegendTitleValue.Name = "_checkLegendTitleValue"
        Me._btnLegendTitleLayoutRefSym.Name = "_btnLegendTitleLayoutRefSym"
        Me._btnLegendTitleFontRefSym.Name = "_btnLegendTitleFontRefSym"
        Me._textBoxLegendTitleRefSym.Name = "_textBoxLegendTitleRefSym"
        Me._checkLegendTitleRefSym.Name = "_checkLegendTitleRefSym"
        Me._tabPageAlt1.Name = "_tabPageAlt1"
        Me._tabPageAlt2Two.Name = "_tabPageAlt2Two"
        Me._tabPageAlt7Two.Name = "_tabPageAlt7Two"
        Me._btnNumberMajorTicksX.Name = "_btnNumberMajorTicksX"
        Me._btnNumberMajorTicksY.Name = "_btnNumberMajorTicksY"
        Me._btnExtendYAxis.Name = "_btnExtendYAxis"
        Me._btnExtendXAxis.Name = "_btnExtendXAxis"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.panelConnectMeans.Name = "panelConnectMeans"
        Me.panelMeanLine.Name = "panelMeanLine"
        Me.panelZoneCLines.Name = "panelZoneCLines"
        Me.panelZoneBLines.Name = "panelZoneBLines"
        Me.panelZoneALines.Name = "panelZoneALines"
        Me.panelTrendline.Name = "panelTrendline"
        Me.panelSecondaryLimits.Name = "panelSecondaryLimits"
        Me.panelPrimaryLimits.Name = "panelPrimaryLimits"
        Me.panelSpecLimits.Name = "panelSpecLimits"
        Me.checkSpecLimitLines.Name = "checkSpecLimitLines"
        Me.checkSpecLimitLinesFill.Name = "checkSpecLimitLinesFill"
        Me.btnSpecLimitLines.Name = "btnSpecLimitLines"
        Me.btnSpecLimitLinesFill.Name = "btnSpecLimitLinesFill"
        Me.spinSpecLimitFillTransparency.Name = "spinSpecLimitFillTransparency"
        Me.labelNc86.Name = "labelNc86"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.panelLineValLabels.Name = "panelLineValLabels"
        Me.btnLineValLabelFont.Name = "btnLineValLabelFont"
        Me.checkLineValLabels.Name = "checkLineValLabels"
        Me.btnLineValLabelFormat.Name = "btnLineValLabelFormat"
        Me.labelNc28.Name = "labelNc28"
        Me.btnLineValLabelLayout.Name = "btnLineValLabelLayout"
        Me.dropdownLineValLabels.Name = "dropdownLineValLabels"
        Me.panelLineValLabelSetup.Name = "panelLineValLabelSetup"
        Me.panelLegendLineSym.Name = "panelLegendLineSym"
        Me.panelNc26.Name = "panelNc26"
        Me.panel12.Name = "panel12"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.headingUnderline14.Name = "headingUnderline14"
        Me.label146.Name = "label146"
        Me.label151.Name = "label151"
        Me.label160.Name = "label160"
        Me.label161.Name = "label161"
        Me.buttonNc1.Name = "buttonNc1"
        Me.menuHelpCommonComponents.Name = "menuHelpCommonComponents"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.labelNc32.Name = "labelNc32"
        Me.checkDataPointLabels.Name = "checkDataPointLabels"
        Me.dropDownDataPointLabelPosition.Name = "dropDownDataPointLabelPosition"
        Me.btnDataPointLabelLayout.Name = "btnDataPointLabelLayout"
        Me.btnDataPointLabelFont.Name = "btnDataPointLabelFont"
        Me.panelNc6.Name = "panelNc6"
        Me.panelNc12.Name = "panelNc12"
        Me.btnLineStageHort.Name = "btnLineStageHort"
        Me.checkLineStageHort.Name = "checkLineStageHort"
        Me.spinMeanLineFillTransparency.Name = "spinMeanLineFillTransparency"
        Me.btnZoneCLinesFill.Name = "btnZoneCLinesFill"
        Me.btnZoneBLinesFill.Name = "btnZoneBLinesFill"
        Me.btnZoneALinesFill.Name = "btnZoneALinesFill"
        Me.btnTrendLineFill.Name = "btnTrendLineFill"
        Me.btnSecondaryLimitLinesFill.Name = "btnSecondaryLimitLinesFill"
        Me.btnPrimaryLimitLinesFill.Name = "btnPrimaryLimitLinesFill"
        Me.btnMeanLineFill.Name = "btnMeanLineFill"
        Me.btnZoneCLines.Name = "btnZoneCLines"
        Me.btnZoneBLines.Name = "btnZoneBLines"
        Me.btnZoneALines.Name = "btnZoneALines"
        Me.btnTrendLine.Name = "btnTrendLine"
        Me.btnSecondaryLimitLines.Name = "btnSecondaryLimitLines"
        Me.btnPrimaryLimitLines.Name = "btnPrimaryLimitLines"
        Me.btnMeansLineFormat.Name = "btnMeansLineFormat"
        Me.checkZoneCLinesFill.Name = "checkZoneCLinesFill"
        Me.checkZoneCLines.Name = "checkZoneCLines"
        Me.checkZoneBLinesFill.Name = "checkZoneBLinesFill"
        Me.checkZoneBLines.Name = "checkZoneBLines"
        Me.checkZoneALinesFill.Name = "checkZoneALinesFill"
        Me.checkZoneALines.Name = "checkZoneALines"
        Me.checkMeansLineFill.Name = "checkMeansLineFill"
        Me.checkMeansLine.Name = "checkMeansLine"
        Me.checkTrendLineFill.Name = "checkTrendLineFill"
        Me.checkTrendLine.Name = "checkTrendLine"
        Me.checkSecondaryLimitLinesFill.Name = "checkSecondaryLimitLinesFill"
        Me.checkSecondaryLimitLines.Name = "checkSecondaryLimitLines"
        Me.checkPrimaryLimitLinesFill.Name = "checkPrimaryLimitLinesFill"
        Me.checkPrimaryLimitLines.Name = "checkPrimaryLimitLines"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.comboExYMin.Name = "comboExYMin"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.radioExampleCustom.Name = "radioExampleCustom"
        Me.radioExampleAuto.Name = "radioExampleAuto"
        Me.checkLabelRuns.Name = "checkLabelRuns"
        Me.checkLabelOutsideLimits.Name = "checkLabelOutsideLimits"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.CheckTickLabelsRight.Name = "CheckTickLabelsRight"
        Me.CheckTickLabelsLeft.Name = "CheckTickLabelsLeft"
        Me.CheckBottomLine.Name = "CheckBottomLine"
        Me.CheckTopLine.Name = "CheckTopLine"
        Me.CheckTickLabelsBottom.Name = "CheckTickLabelsBottom"
        Me.CheckTickLabelsTop.Name = "CheckTickLabelsTop"
        Me.CheckMajorTicksBottom.Name = "CheckMajorTicksBottom"
        Me.CheckMajorTicksTop.Name = "CheckMajorTicksTop"
        Me.CheckMinorTicksBottom.Name = "CheckMinorTicksBottom"
        Me.CheckMinorTicksTop.Name = "CheckMinorTicksTop"
        Me.CheckTopLabel.Name = "CheckTopLabel"
        Me.PanelNc19.Name = "PanelNc19"
        Me.BtnLeftAxisLine.Name = "BtnLeftAxisLine"
        Me.BtnBottomAxisLine.Name = "BtnBottomAxisLine"
        Me.BtnLine2Vert.Name = "BtnLine2Vert"
        Me.BtnLine1Vert.Name = "BtnLine1Vert"
        Me.BtnGridMinorV.Name = "BtnGridMinorV"
        Me.BtnGridMajorV.Name = "BtnGridMajorV"
        Me.BtnLine2Hort.Name = "BtnLine2Hort"
        Me.BtnLine1Hort.Name = "BtnLine1Hort"
        Me.BtnGridMinorH.Name = "BtnGridMinorH"
        Me.BtnGridMajorH.Name = "BtnGridMajorH"
        Me.PanelNc27.Name = "PanelNc27"
        Me.PanelNc17.Name = "PanelNc17"
        Me.BtnTopLabelShift.Name = "BtnTopLabelShift"
        Me.BtnLeftLabelShift.Name = "BtnLeftLabelShift"
        Me.BtnTitleBottom2Shift.Name = "BtnTitleBottom2Shift"
        Me.BtnTitleTop1Shift.Name = "BtnTitleTop1Shift"
        Me.BtnTitleBottom1Shift.Name = "BtnTitleBottom1Shift"
        Me.BtnTitleTop2Shift.Name = "BtnTitleTop2Shift"
        Me.BtnLeftRefLabShift.Name = "BtnLeftRefLabShift"
        Me.BtnBottomRefLabShift.Name = "BtnBottomRefLabShift"
        Me.BtnLegendShift.Name = "BtnLegendShift"
        Me.Panel1.Name = "Panel1"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.PanelNc9.Name = "PanelNc9"
        Me.BtnBottomLabelShift.Name = "BtnBottomLabelShift"
        Me.ComboBottomLabel.Name = "ComboBottomLabel"
        Me.BtnBottomAxisLabelFont.Name = "BtnBottomAxisLabelFont"
        Me.PanelNc11.Name = "PanelNc11"
        Me.BtnRightLabelShift.Name = "BtnRightLabelShift"
        Me.ComboRightLabel.Name = "ComboRightLabel"
        Me.BtnRightAxisLabelFont.Name = "BtnRightAxisLabelFont"
        Me.Panel3.Name = "Panel3"
        Me.BtnRightAxisLine.Name = "BtnRightAxisLine"
        Me.BtnTopAxisLine.Name = "BtnTopAxisLine"
        Me.PanelNc34.Name = "PanelNc34"
        Me.BtnRightRefLabShift.Name = "BtnRightRefLabShift"
        Me.BtnRightRefLabFont.Name = "BtnRightRefLabFont"
        Me.PanelNc35.Name = "PanelNc35"
        Me.BtnTopRefLabShift.Name = "BtnTopRefLabShift"
        Me.BtnTopRefLabFont.Name = "BtnTopRefLabFont"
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
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.Panel4.Name = "Panel4"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.Label5.Name = "Label5"
        Me.Panel33.Name = "Panel33"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox3.Name = "CheckBox3"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.Button1.Name = "Button1"
        Me.Panel35.Name = "Panel35"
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
        Me.PanelNC7.Name = "PanelNC7"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Panel50.Name = "Panel50"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Btn_TopMinorTick.Name = "Btn_TopMinorTick"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel_9.Name = "TabPanel_9"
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
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.Btn_RightRefLabShift.Name = "Btn_RightRefLabShift"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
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
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC40.Name = "PanelNC40"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC34.Name = "LabelNC34"
        Me.PanelNC10.Name = "PanelNC10"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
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
        Me.TabButton_13.Name = "TabButton_13"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_13.Name = "TabPanel_13"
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
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage9.Name = "TabPage9"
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
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.Panel2.Name = "Panel2"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Panel5.Name = "Panel5"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.Label173.Name = "Label173"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.PanelNC75.Name = "PanelNC75"
        Me.PanelNC13.Name = "PanelNC13"
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.Panel9.Name = "Panel9"
        Me.Label187.Name = "Label187"
        Me.HeadingUnderline56.Name = "HeadingUnderline56"
        Me.Panel10.Name = "Panel10"
        Me.LabelNC40.Name = "LabelNC40"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.Label191.Name = "Label191"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.HeadingUnderline57.Name = "HeadingUnderline57"
        Me.Spin_TLabelWidthI.Name = "Spin_TLabelWidthI"
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Label178.Name = "Label178"
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.PanelNC76.Name = "PanelNC76"
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
        Me.Label185.Name = "Label185"
        Me.TabPage17.Name = "TabPage17"
        Me.PanelNC78.Name = "PanelNC78"
        Me.TabPage18.Name = "TabPage18"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC91.Name = "PanelNC91"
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
        Me.DropDown_LegendDispLineGrp.Name = "DropDown_LegendDispLineGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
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
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Label174.Name = "Label174"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.Label177.Name = "Label177"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.PanelNC103.Name = "PanelNC103"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.PanelNC114.Name = "PanelNC114"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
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
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        Me.TabPage7.Name = "TabPage7"
        Me.Label104.Name = "Label104"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
        Me.DropDown_LogBaseX.Name = "DropDown_LogBaseX"
        Me.DropDown_LogFormatX.Name = "DropDown_LogFormatX"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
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
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.LabelNC70.Name = "LabelNC70"
        Me.DropDown_LegendLineSymSizeSource.Name = "DropDown_LegendLineSymSizeSource"
        Me.Panel_MainLine1G.Name = "Panel_MainLine1G"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.Panel_Symbols1G.Name = "Panel_Symbols1G"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.Panel_MeanSymbolFormats.Name = "Panel_MeanSymbolFormats"
        Me.LabelNC77.Name = "LabelNC77"
        Me.Btn_OutofControlSymFormat.Name = "Btn_OutofControlSymFormat"
        Me.LabelNC76.Name = "LabelNC76"
        Me.Btn_InControlSymFormat.Name = "Btn_InControlSymFormat"
        Me.Check_MeanSymbols.Name = "Check_MeanSymbols"
        Me.Btn_ConnectMeansLineFormat.Name = "Btn_ConnectMeansLineFormat"
        Me.Check_ConnectMeansLine.Name = "Check_ConnectMeansLine"
        Me.Check_ConnectMeansLineFill.Name = "Check_ConnectMeansLineFill"
        Me.Btn_ConnectMeansLineFillFormat.Name = "Btn_ConnectMeansLineFillFormat"
        Me.Spin_ConnectMeansFillTransparency.Name = "Spin_ConnectMeansFillTransparency"
        Me.Btn_RawDataSymFormat.Name = "Btn_RawDataSymFormat"
        Me.Check_RawDataSymbols.Name = "Check_RawDataSymbols"
        Me.Spin_ZoneCFillTransparency.Name = "Spin_ZoneCFillTransparency"
        Me.Spin_ZoneBFillTransparency.Name = "Spin_ZoneBFillTransparency"
        Me.Spin_ZoneAFillTransparency.Name = "Spin_ZoneAFillTransparency"
        Me.Spin_TrendLineFillTransparency.Name = "Spin_TrendLineFillTransparency"
        Me.Spin_SecondaryLimitFillTransparency.Name = "Spin_SecondaryLimitFillTransparency"
        Me.Spin_PrimaryLimitFillTransparency.Name = "Spin_PrimaryLimitFillTransparency"
        Me.Spin_MeanLineFillTransparency.Name = "Spin_MeanLineFillTransparency"
        Me.Btn_ZoneCLinesFill.Name = "Btn_ZoneCLinesFill"
        Me.Btn_ZoneBLinesFill.Name = "Btn_ZoneBLinesFill"
        Me.Btn_ZoneALinesFill.Name = "Btn_ZoneALinesFill"
        Me.Btn_TrendLineFill.Name = "Btn_TrendLineFill"
        Me.Btn_SecondaryLimitLinesFill.Name = "Btn_SecondaryLimitLinesFill"
        Me.Btn_PrimaryLimitLinesFill.Name = "Btn_PrimaryLimitLinesFill"
        Me.Btn_MeanLineFill.Name = "Btn_MeanLineFill"
        Me.Btn_ZoneCLines.Name = "Btn_ZoneCLines"
        Me.Btn_ZoneBLines.Name = "Btn_ZoneBLines"
        Me.Btn_ZoneALines.Name = "Btn_ZoneALines"
        Me.Btn_TrendLine.Name = "Btn_TrendLine"
        Me.Btn_SecondaryLimitLines.Name = "Btn_SecondaryLimitLines"
        Me.Btn_PrimaryLimitLines.Name = "Btn_PrimaryLimitLines"
        Me.Btn_MeansLineFormat.Name = "Btn_MeansLineFormat"
        Me.Check_ZoneCLinesFill.Name = "Check_ZoneCLinesFill"
        Me.Check_ZoneCLines.Name = "Check_ZoneCLines"
        Me.Check_ZoneBLinesFill.Name = "Check_ZoneBLinesFill"
        Me.Check_ZoneBLines.Name = "Check_ZoneBLines"
        Me.Check_ZoneALinesFill.Name = "Check_ZoneALinesFill"
        Me.Check_ZoneALines.Name = "Check_ZoneALines"
        Me.Check_MeansLineFill.Name = "Check_MeansLineFill"
        Me.Check_MeansLine.Name = "Check_MeansLine"
        Me.Check_TrendLineFill.Name = "Check_TrendLineFill"
        Me.Check_TrendLine.Name = "Check_TrendLine"
        Me.Check_SecondaryLimitLinesFill.Name = "Check_SecondaryLimitLinesFill"
        Me.Check_SecondaryLimitLines.Name = "Check_SecondaryLimitLines"
        Me.Check_PrimaryLimitLinesFill.Name = "Check_PrimaryLimitLinesFill"
        Me.Check_PrimaryLimitLines.Name = "Check_PrimaryLimitLines"
        Me.PanelNC137.Name = "PanelNC137"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Label176.Name = "Label176"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.PanelNC21.Name = "PanelNC21"
        Me.PanelNC33.Name = "PanelNC33"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.LabelNC60.Name = "LabelNC60"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC52.Name = "LabelNC52"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.LabelNC36.Name = "LabelNC36"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.PanelNC57.Name = "PanelNC57"
        Me.Check_LabelRuns.Name = "Check_LabelRuns"
        Me.Check_LabelOutsideLimits.Name = "Check_LabelOutsideLimits"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Panel_ConnectMeans.Name = "Panel_ConnectMeans"
        Me.Panel_MeanLine.Name = "Panel_MeanLine"
        Me.Panel_ZoneCLines.Name = "Panel_ZoneCLines"
        Me.Panel_ZoneBLines.Name = "Panel_ZoneBLines"
        Me.Panel_ZoneALines.Name = "Panel_ZoneALines"
        Me.Panel_Trendline.Name = "Panel_Trendline"
        Me.Panel_SecondaryLimits.Name = "Panel_SecondaryLimits"
        Me.Panel_PrimaryLimits.Name = "Panel_PrimaryLimits"
        Me.Panel_SpecLimits.Name = "Panel_SpecLimits"
        Me.Check_SpecLimitLines.Name = "Check_SpecLimitLines"
        Me.Check_SpecLimitLinesFill.Name = "Check_SpecLimitLinesFill"
        Me.Btn_SpecLimitLines.Name = "Btn_SpecLimitLines"
        Me.Btn_SpecLimitLinesFill.Name = "Btn_SpecLimitLinesFill"
        Me.Spin_SpecLimitFillTransparency.Name = "Spin_SpecLimitFillTransparency"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Panel_LineValLabels.Name = "Panel_LineValLabels"
        Me.Btn_LineValLabelFont.Name = "Btn_LineValLabelFont"
        Me.Check_LineValLabels.Name = "Check_LineValLabels"
        Me.Btn_LineValLabelFormat.Name = "Btn_LineValLabelFormat"
        Me.Btn_LineValLabelLayout.Name = "Btn_LineValLabelLayout"
        Me.Dropdown_LineValLabels.Name = "Dropdown_LineValLabels"
        Me.Panel_LineValLabelSetup.Name = "Panel_LineValLabelSetup"
        Me.Panel_LegendLineSym.Name = "Panel_LegendLineSym"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_DataPointLabels.Name = "Check_DataPointLabels"
        Me.DropDown_DataPointLabelPosition.Name = "DropDown_DataPointLabelPosition"
        Me.Btn_DataPointLabelLayout.Name = "Btn_DataPointLabelLayout"
        Me.Btn_DataPointLabelFont.Name = "Btn_DataPointLabelFont"
        Me.Btn_LineStageHort.Name = "Btn_LineStageHort"
        Me.Check_LineStageHort.Name = "Check_LineStageHort"
        Me.comboLegend.Name = "comboLegend"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.checkLegend.Name = "checkLegend"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.tabPage6.Name = "tabPage6"
        Me.tabPanel6.Name = "tabPanel6"
        Me.tabPanel9.Name = "tabPanel9"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.dropDownTLabelWidthSource.Name = "dropDownTLabelWidthSource"
        Me.dropDownTLabelColorSource.Name = "dropDownTLabelColorSource"
        Me.btnTLabelShift.Name = "btnTLabelShift"
        Me.btnTLabelFont.Name = "btnTLabelFont"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.spinTLabelLength.Name = "spinTLabelLength"
        Me.spinTLabelWidth.Name = "spinTLabelWidth"
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.dropDownSLabelColorSource.Name = "dropDownSLabelColorSource"
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownLegendDispLineGrp.Name = "_dropDownLegendDispLineGrp"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me.SpinBoxNC7.Name = "SpinBoxNC7"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._spinSLabelSymbolSize.Name = "_spinSLabelSymbolSize"
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._dropDownNumLegendColumns.Name = "_dropDownNumLegendColumns"
        Me._dropDownLegendEntryOrder.Name = "_dropDownLegendEntryOrder"
        Me._checkLegendNewColGroup.Name = "_checkLegendNewColGroup"
        Me._checkLegendShowTitle2.Name = "_checkLegendShowTitle2"
        Me._btnLegend2Shift.Name = "_btnLegend2Shift"
        Me._comboLegend2.Name = "_comboLegend2"
        Me._btnLegend2Font.Name = "_btnLegend2Font"
        Me._checkLegendShowTitle.Name = "_checkLegendShowTitle"
        Me._checkLegendNewColTrend.Name = "_checkLegendNewColTrend"
        Me._spinGLabVSpace.Name = "_spinGLabVSpace"
        Me._checkLegendVSpaceGroup.Name = "_checkLegendVSpaceGroup"
        Me._spinTLabVSpace.Name = "_spinTLabVSpace"
        Me._checkLegendVSpaceTrend.Name = "_checkLegendVSpaceTrend"
        Me._spinVLabVSpace.Name = "_spinVLabVSpace"
        Me._checkLegendVSpaceValue.Name = "_checkLegendVSpaceValue"
        Me._spinRLabVSpace.Name = "_spinRLabVSpace"
        Me._checkLegendVSpaceRefSym.Name = "_checkLegendVSpaceRefSym"
        Me._spinLegendMargBetweenRows.Name = "_spinLegendMargBetweenRows"
        Me._listBoxTrendLines.Name = "_listBoxTrendLines"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.OuterSplitContainer.Name = "OuterSplitContainer"
        Me.OuterSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.InnerSplitContainer.Name = "InnerSplitContainer"
        Me.InnerSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.NcPanel.Name = "NcPanel"
        Me.SecondBlueBorderPanel.Name = "SecondBlueBorderPanel"
        Me.SecondNcPanel.Name = "SecondNcPanel"
        Me.NcButton.Name = "NcButton"
        Me.SecondNcButton.Name = "SecondNcButton"
        Me.OrangeButton.Name = "OrangeButton"
        Me.SecondOrangeButton.Name = "SecondOrangeButton"
        Me.ThirdOrangeButton.Name = "ThirdOrangeButton"
        Me.FourthOrangeButton.Name = "FourthOrangeButton"
        Me.FifthOrangeButton.Name = "FifthOrangeButton"
        Me.SixthOrangeButton.Name = "SixthOrangeButton"
        Me.SeventhOrangeButton.Name = "SeventhOrangeButton"
        Me.EighthOrangeButton.Name = "EighthOrangeButton"
        Me.NinthOrangeButton.Name = "NinthOrangeButton"
        Me.TenthOrangeButton.Name = "TenthOrangeButton"
        Me.MainTabControl.Name = "MainTabControl"
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.TopLabelPanel2.Name = "TopLabelPanel2"
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.SecondTopLabelPanel.Name = "SecondTopLabelPanel"
        Me.ThirdTabPage.Name = "ThirdTabPage"
        Me.ThirdTopLabelPanel.Name = "ThirdTopLabelPanel"
        Me.FourthTabPage.Name = "FourthTabPage"
        Me.FourthTopLabelPanel.Name = "FourthTopLabelPanel"
        Me.FifthTabPage.Name = "FifthTabPage"
        Me.SixthTabPage.Name = "SixthTabPage"
        Me.SeventhTopLabelPanel.Name = "SeventhTopLabelPanel"
        Me.EighthTopLabelPanel.Name = "EighthTopLabelPanel"
        Me.ThirdNcPanel.Name = "ThirdNcPanel"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.NcLabel.Name = "NcLabel"
        Me.SecondNcLabel.Name = "SecondNcLabel"
        Me.MainHeadingLine.Name = "MainHeadingLine"
        Me.MainHeadingUnderline.Name = "MainHeadingUnderline"
        Me.SecondHeadingUnderline.Name = "SecondHeadingUnderline"
        Me.ThirdNcLabel.Name = "ThirdNcLabel"
        Me.FourthNcLabel.Name = "FourthNcLabel"
        Me.NcComboBox.Name = "NcComboBox"
        Me.SecondNcComboBox.Name = "SecondNcComboBox"
        Me.FifthNcLabel.Name = "FifthNcLabel"
        Me.FourthNcPanel.Name = "FourthNcPanel"
        Me.NcCheckBox.Name = "NcCheckBox"
        Me.SecondNcCheckBox.Name = "SecondNcCheckBox"
        Me.ThirdNcComboBox.Name = "ThirdNcComboBox"
        Me.ThirdNcButton.Name = "ThirdNcButton"
        Me.FifthNcPanel.Name = "FifthNcPanel"
        Me.ThirdNcCheckBox.Name = "ThirdNcCheckBox"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.spinBgTransparency.Name = "spinBgTransparency"
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.tms6Item1.Name = "tms6Item1"
        Me.tms6Item2.Name = "tms6Item2"
        Me.tms6Item3.Name = "tms6Item3"
        Me.tms6Item4.Name = "tms6Item4"
        Me.tms6Item5.Name = "tms6Item5"
        Me.tms6Item6.Name = "tms6Item6"
        Me.tms6Item7.Name = "tms6Item7"
        Me.tms6Item8.Name = "tms6Item8"
        Me.tms6Item9.Name = "tms6Item9"
        Me.SplitButton142.Name = "SplitButton142"
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton14.Name = "SplitButton14"
        Me.SplitButton11.Name = "SplitButton11"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButton8.Name = "SplitButton8"
        Me.BackgroundFrameSplitButton.Name = "BackgroundFrameSplitButton"
        Me.Axis0LineSplitButton.Name = "Axis0LineSplitButton"
        Me.Axis1LineSplitButton.Name = "Axis1LineSplitButton"
        Me.Axis2LineSplitButton.Name = "Axis2LineSplitButton"
        Me.Axis3LineSplitButton.Name = "Axis3LineSplitButton"
        Me.SplitButtonSlot32.Name = "SplitButtonSlot32"
        Me.MajorGridSplitButton.Name = "MajorGridSplitButton"
        Me.MinorGridSplitButton.Name = "MinorGridSplitButton"
        Me.VertMajorGridSplitButton.Name = "VertMajorGridSplitButton"
        Me.VertMinorGridSplitButton.Name = "VertMinorGridSplitButton"
        Me.HorzGridLines1SplitButton.Name = "HorzGridLines1SplitButton"
        Me.HorzGridLines2SplitButton.Name = "HorzGridLines2SplitButton"
        Me.VertGridLines1SplitButton.Name = "VertGridLines1SplitButton"
        Me.VertGridLines2SplitButton.Name = "VertGridLines2SplitButton"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton15.Name = "SplitButton15"
        Me.CheckedListThree.Name = "CheckedListThree"
        Me.ButtonDone.Name = "ButtonDone"
        Me.XAxisCB.Name = "XAxisCB"
        Me.YAxisCB.Name = "YAxisCB"
        Me.XAxisTB.Name = "XAxisTB"
        Me.YAxisRB.Name = "YAxisRB"
        Me.XGridMajorCB.Name = "XGridMajorCB"
        Me.XGridMinorCB.Name = "XGridMinorCB"
        Me.XGridLine1.Name = "XGridLine1"
        Me.XGridLine2.Name = "XGridLine2"
        Me.YGridMajorCB.Name = "YGridMajorCB"
        Me.YGridMinorCB.Name = "YGridMinorCB"
        Me.YGridLine1.Name = "YGridLine1"
        Me.YGridLine2.Name = "YGridLine2"
        Me.BackFrameButton.Name = "BackFrameButton"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton23.Name = "SplitButton23"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton32.Name = "SplitButton32"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton20.Name = "SplitButton20"
        Me.SplitButton19.Name = "SplitButton19"
        Me.SplitButtonSlot35.Name = "SplitButtonSlot35"
        Me.SplitButton22.Name = "SplitButton22"
        Me.CheckedListFour.Name = "CheckedListFour"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox62.Name = "CheckBox62"
        Me.Panel15.Name = "Panel15"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox162.Name = "CheckBox162"
        Me.Button6.Name = "Button6"
        Me.ComboBox13.Name = "ComboBox13"
        Me.Button14.Name = "Button14"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Button53.Name = "Button53"
        Me.CheckBox42.Name = "CheckBox42"
        Me.ComboBox23.Name = "ComboBox23"
        Me.Button35.Name = "Button35"
        Me.Button2.Name = "Button2"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox72.Name = "CheckBox72"
        Me.SpinBox12.Name = "SpinBox12"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox11.Name = "CheckBox11"
        Me.SpinBox13.Name = "SpinBox13"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox08.Name = "CheckBox08"
        Me.NcPanel40.Name = "NcPanel40"
        Me.ComboBox17.Name = "ComboBox17"
        Me.Button06.Name = "Button06"
        Me.Title1Item2Button.Name = "Title1Item2Button"
        Me.CheckBox123.Name = "CheckBox123"
        Me.NcPanel39.Name = "NcPanel39"
        Me.ComboBox14.Name = "ComboBox14"
        Me.Title2Item2Button.Name = "Title2Item2Button"
        Me.CheckBox16.Name = "CheckBox16"
        Me.NcPanel38.Name = "NcPanel38"
        Me.ComboBox132.Name = "ComboBox132"
        Me.Button18.Name = "Button18"
        Me.Title1Item3Button.Name = "Title1Item3Button"
        Me.CheckBox152.Name = "CheckBox152"
        Me.NcPanel37.Name = "NcPanel37"
        Me.ComboBox112.Name = "ComboBox112"
        Me.Button09.Name = "Button09"
        Me.Title2Item3Button.Name = "Title2Item3Button"
        Me.NcCheckBox20.Name = "NcCheckBox20"
        Me.NcPanel36.Name = "NcPanel36"
        Me.NcComboBox18.Name = "NcComboBox18"
        Me.NcButton19.Name = "NcButton19"
        Me.NcButton17.Name = "NcButton17"
        Me.NcCheckBox21.Name = "NcCheckBox21"
        Me.NcPanel35.Name = "NcPanel35"
        Me.NcComboBox15.Name = "NcComboBox15"
        Me.NcButton16.Name = "NcButton16"
        Me.NcButton14.Name = "NcButton14"
        Me.NcCheckBox12.Name = "NcCheckBox12"
        Me.NcPanel42.Name = "NcPanel42"
        Me.NcComboBox10.Name = "NcComboBox10"
        Me.NcButton11.Name = "NcButton11"
        Me.NcButton09.Name = "NcButton09"
        Me.NcCheckBox13.Name = "NcCheckBox13"
        Me.NcPanel41.Name = "NcPanel41"
        Me.NcComboBox07.Name = "NcComboBox07"
        Me.NcButton08.Name = "NcButton08"
        Me.NcButton06.Name = "NcButton06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.LineWidthSpinBox.Name = "LineWidthSpinBox"
        Me.SpinBoxNC13.Name = "SpinBoxNC13"
        Me.SpinBoxNC15.Name = "SpinBoxNC15"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.LegendShiftVSpinBox.Name = "LegendShiftVSpinBox"
        Me.ZoomSpinBox.Name = "ZoomSpinBox"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.CheckBoxNC52.Name = "CheckBoxNC52"
        Me.PanelNC52.Name = "PanelNC52"
        Me.ComboBox04.Name = "ComboBox04"
        Me.Button05.Name = "Button05"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.LegendLabelButton3.Name = "LegendLabelButton3"
        Me.CheckBoxSlot31.Name = "CheckBoxSlot31"
        Me.CheckBoxSlot36.Name = "CheckBoxSlot36"
        Me.PanelSlot37.Name = "PanelSlot37"
        Me.SpinBoxSlot33.Name = "SpinBoxSlot33"
        Me.SpinBoxNC6.Name = "SpinBoxNC6"
        Me.SpinBoxNC52.Name = "SpinBoxNC52"
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC32.Name = "SpinBoxNC32"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC9.Name = "SpinBoxNC9"
        Me.SpinBoxNC14.Name = "SpinBoxNC14"
        Me.SpinBoxNC92.Name = "SpinBoxNC92"
        Me.SpinBoxNC112.Name = "SpinBoxNC112"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.Button42.Name = "Button42"
        Me.Button33.Name = "Button33"
        Me.Button64.Name = "Button64"
        Me.ButtonAlt1.Name = "ButtonAlt1"
        Me.ComboBoxAlt1.Name = "ComboBoxAlt1"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.Panel122.Name = "Panel122"
        Me.CheckedListTwo.Name = "CheckedListTwo"
        Me.CheckBoxAlt1.Name = "CheckBoxAlt1"
        Me.TextBox10.Name = "TextBox10"
        Me.CheckBoxAlt2.Name = "CheckBoxAlt2"
        Me.Button15.Name = "Button15"
        Me.CheckBoxAlt3.Name = "CheckBoxAlt3"
        Me.Button7.Name = "Button7"
        Me.CheckBox15.Name = "CheckBox15"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox23.Name = "SpinBox23"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.SpinBoxNC10.Name = "SpinBoxNC10"
        Me.CheckBox12.Name = "CheckBox12"
        Me.TextBox12.Name = "TextBox12"
        Me.Button22.Name = "Button22"
        Me.Button13.Name = "Button13"
        Me.ButtonAlt3.Name = "ButtonAlt3"
        Me.ButtonAlt2.Name = "ButtonAlt2"
        Me.ComboBoxAlt3.Name = "ComboBoxAlt3"
        Me.ComboBoxAlt2.Name = "ComboBoxAlt2"
        Me.PanelAlt7.Name = "PanelAlt7"
        Me.SpinBoxAlt4.Name = "SpinBoxAlt4"
        Me.SpinBoxAlt3.Name = "SpinBoxAlt3"
        Me.ComboBoxAlt4.Name = "ComboBoxAlt4"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckBoxAlt5.Name = "CheckBoxAlt5"
        Me.ButtonAlt5.Name = "ButtonAlt5"
        Me.CheckBoxAlt4.Name = "CheckBoxAlt4"
        Me.ButtonAlt4.Name = "ButtonAlt4"
        Me.CheckBoxAlt7.Name = "CheckBoxAlt7"
        Me.SpinBoxAlt1.Name = "SpinBoxAlt1"
        Me.CheckBoxAlt6.Name = "CheckBoxAlt6"
        Me.SpinBoxAlt2.Name = "SpinBoxAlt2"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.SpinBoxNC11.Name = "SpinBoxNC11"
        Me.CheckBox26.Name = "CheckBox26"
        Me.Panel25.Name = "Panel25"
        Me.TextBox2.Name = "TextBox2"
        Me.Button46.Name = "Button46"
        Me.Button34.Name = "Button34"
        Me.ButtonAlt7.Name = "ButtonAlt7"
        Me.ButtonAlt6.Name = "ButtonAlt6"
        Me.ComboBoxAlt5.Name = "ComboBoxAlt5"
        Me.ComboBoxNC12.Name = "ComboBoxNC12"
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.SpinBoxNC72.Name = "SpinBoxNC72"
        Me.CheckedListOne.Name = "CheckedListOne"
        Me.TextBoxNC1.Name = "TextBoxNC1"
        Me.CheckBoxNC72.Name = "CheckBoxNC72"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.CheckBoxNC12.Name = "CheckBoxNC12"
        Me.SpinBoxNC16.Name = "SpinBoxNC16"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.CheckBoxNC10.Name = "CheckBoxNC10"
        Me.SpinBoxNC12.Name = "SpinBoxNC12"
        Me.CheckBox32.Name = "CheckBox32"
        Me.Panel32.Name = "Panel32"
        Me.TextBox32.Name = "TextBox32"
        Me.Button62.Name = "Button62"
        Me.Button5.Name = "Button5"
        Me.ButtonNC22.Name = "ButtonNC22"
        Me.ButtonAlt8.Name = "ButtonAlt8"
        Me.ComboBoxAlt6.Name = "ComboBoxAlt6"
        Me.SpinBoxNC8.Name = "SpinBoxNC8"
        Me.ComboBoxNC3.Name = "ComboBoxNC3"
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.TextBoxNC3.Name = "TextBoxNC3"
        Me.CheckBoxNC112.Name = "CheckBoxNC112"
        Me.ButtonNC10.Name = "ButtonNC10"
        Me.CheckBoxNC92.Name = "CheckBoxNC92"
        Me.ButtonNC8.Name = "ButtonNC8"
        Me.CheckBoxNC32.Name = "CheckBoxNC32"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.CheckBoxNC11.Name = "CheckBoxNC11"
        Me.SpinBoxNC132.Name = "SpinBoxNC132"
        Me.CheckBox43.Name = "CheckBox43"
        Me.Panel45.Name = "Panel45"
        Me.TextBox4.Name = "TextBox4"
        Me.Button82.Name = "Button82"
        Me.Button73.Name = "Button73"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox7.Name = "ComboBox7"
        Me.Button112.Name = "Button112"
        Me.Button122.Name = "Button122"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox34.Name = "ComboBox34"
        Me.CheckBox36.Name = "CheckBox36"
        Me.Panel29.Name = "Panel29"
        Me.CheckBox35.Name = "CheckBox35"
        Me.Axis1LabelPanel.Name = "Axis1LabelPanel"
        Me.Axis2LabelCheckBox.Name = "Axis2LabelCheckBox"
        Me.Axis2LabelPanel.Name = "Axis2LabelPanel"
        Me.CheckBox34.Name = "CheckBox34"
        Me.Axis3LabelPanel.Name = "Axis3LabelPanel"
        Me.ComboBox31.Name = "ComboBox31"
        Me.Axis1LabelComboBox.Name = "Axis1LabelComboBox"
        Me.ComboBox33.Name = "ComboBox33"
        Me.Axis3LabelComboBox.Name = "Axis3LabelComboBox"
        Me.Button30.Name = "Button30"
        Me.AxisLabelButton2.Name = "AxisLabelButton2"
        Me.Button32.Name = "Button32"
        Me.AxisLabelButton4.Name = "AxisLabelButton4"
        Me.AxisLabelButton5.Name = "AxisLabelButton5"
        Me.AxisLabelButton6.Name = "AxisLabelButton6"
        Me.AxisLabelButton7.Name = "AxisLabelButton7"
        Me.AxisLabelButton8.Name = "AxisLabelButton8"
        Me.CheckBox39.Name = "CheckBox39"
        Me.Panel37.Name = "Panel37"
        Me.CheckBox38.Name = "CheckBox38"
        Me.Axis1LinePanel.Name = "Axis1LinePanel"
        Me.Axis2LineCheckBox.Name = "Axis2LineCheckBox"
        Me.NcPanel44.Name = "NcPanel44"
        Me.Axis3LineCheckBox.Name = "Axis3LineCheckBox"
        Me.NcPanel43.Name = "NcPanel43"
        Me.Axis0CrossesComboBox.Name = "Axis0CrossesComboBox"
        Me.Axis1CrossesComboBox.Name = "Axis1CrossesComboBox"
        Me.Axis3CrossesComboBox.Name = "Axis3CrossesComboBox"
        Me.Axis2CrossesComboBox.Name = "Axis2CrossesComboBox"
        Me.ComboBox12.Name = "ComboBox12"
        Me.Axis0RefMinComboBox.Name = "Axis0RefMinComboBox"
        Me.ComboBox11.Name = "ComboBox11"
        Me.Axis0RefMaxComboBox.Name = "Axis0RefMaxComboBox"
        Me.CheckBox51.Name = "CheckBox51"
        Me.Button422.Name = "Button422"
        Me.CheckBox50.Name = "CheckBox50"
        Me.NcButton03.Name = "NcButton03"
        Me.Axis2TickMajorCheckBox.Name = "Axis2TickMajorCheckBox"
        Me.Button41.Name = "Button41"
        Me.Axis3TickMajorCheckBox.Name = "Axis3TickMajorCheckBox"
        Me.NcButton05.Name = "NcButton05"
        Me.Button92.Name = "Button92"
        Me.Button103.Name = "Button103"
        Me.Axis0RefCheckBox.Name = "Axis0RefCheckBox"
        Me.Axis0RefPanel.Name = "Axis0RefPanel"
        Me.CheckBox54.Name = "CheckBox54"
        Me.Axis1RefPanel.Name = "Axis1RefPanel"
        Me.Axis2RefCheckBox.Name = "Axis2RefCheckBox"
        Me.Axis2RefPanel.Name = "Axis2RefPanel"
        Me.Axis3RefCheckBox.Name = "Axis3RefCheckBox"
        Me.Axis3RefPanel.Name = "Axis3RefPanel"
        Me.Button44.Name = "Button44"
        Me.RefButton2.Name = "RefButton2"
        Me.NcButton01.Name = "NcButton01"
        Me.Button45.Name = "Button45"
        Me.RefButton5.Name = "RefButton5"
        Me.RefButton6.Name = "RefButton6"
        Me.RefButton7.Name = "RefButton7"
        Me.RefButton8.Name = "RefButton8"
        Me.CheckBox53.Name = "CheckBox53"
        Me.Button43.Name = "Button43"
        Me.CheckBox522.Name = "CheckBox522"
        Me.NcButton02.Name = "NcButton02"
        Me.Axis2TickMinorCheckBox.Name = "Axis2TickMinorCheckBox"
        Me.Button40.Name = "Button40"
        Me.Axis3TickMinorCheckBox.Name = "Axis3TickMinorCheckBox"
        Me.NcButton04.Name = "NcButton04"
        Me.Button12.Name = "Button12"
        Me.Button25.Name = "Button25"
        Me.CheckBox25.Name = "CheckBox25"
        Me.Axis0GridMajorSplitButton.Name = "Axis0GridMajorSplitButton"
        Me.CheckBox27.Name = "CheckBox27"
        Me.Axis0GridMinorSplitButton.Name = "Axis0GridMinorSplitButton"
        Me.CheckBox262.Name = "CheckBox262"
        Me.NcPanel48.Name = "NcPanel48"
        Me.CheckBox24.Name = "CheckBox24"
        Me.NcPanel47.Name = "NcPanel47"
        Me.CheckBox21.Name = "CheckBox21"
        Me.Axis3GridMajorSplitButton.Name = "Axis3GridMajorSplitButton"
        Me.CheckBox22.Name = "CheckBox22"
        Me.Axis3GridMinorSplitButton.Name = "Axis3GridMinorSplitButton"
        Me.CheckBox23.Name = "CheckBox23"
        Me.NcPanel46.Name = "NcPanel46"
        Me.CheckBox28.Name = "CheckBox28"
        Me.NcPanel49.Name = "NcPanel49"
        Me.CheckBox7.Name = "CheckBox7"
        Me.GridLine1Item1SplitButton.Name = "GridLine1Item1SplitButton"
        Me.GridLine2Item1SplitButton.Name = "GridLine2Item1SplitButton"
        Me.GridLine1Item0SplitButton.Name = "GridLine1Item0SplitButton"
        Me.GridLine2Item0SplitButton.Name = "GridLine2Item0SplitButton"
        Me.GridLine1Item0ComboBox.Name = "GridLine1Item0ComboBox"
        Me.GridLine2Item0ComboBox.Name = "GridLine2Item0ComboBox"
        Me.GridLine1Item1ComboBox.Name = "GridLine1Item1ComboBox"
        Me.GridLine2Item1ComboBox.Name = "GridLine2Item1ComboBox"
        Me.BackgroundFillCheckBox.Name = "BackgroundFillCheckBox"
        Me.BackgroundFillPanel.Name = "BackgroundFillPanel"
        Me.SpinBoxSlot25.Name = "SpinBoxSlot25"
        Me.BackgroundFrameCheckBox.Name = "BackgroundFrameCheckBox"
        Me.InteriorFillCheckBox.Name = "InteriorFillCheckBox"
        Me.InteriorFillPanel.Name = "InteriorFillPanel"
        Me.SpinBoxSlot24.Name = "SpinBoxSlot24"
        Me.DataHeightSpinBox.Name = "DataHeightSpinBox"
        Me.DataWidthSpinBox.Name = "DataWidthSpinBox"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox22.Name = "SpinBox22"
        Me.Button9.Name = "Button9"
        Me.Button8.Name = "Button8"
        Me.Button11.Name = "Button11"
        Me.Button102.Name = "Button102"
        Me.CheckedListFive.Name = "CheckedListFive"
        Me.Button23.Name = "Button23"
        Me.Button54.Name = "Button54"
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox1.Name = "TextBox1"
        Me.Button52.Name = "Button52"
        Me.Button63.Name = "Button63"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox8.Name = "TextBox8"
        Me.Button3.Name = "Button3"
        Me.Button72.Name = "Button72"
        Me.Button4.Name = "Button4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox6.Name = "TextBox6"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox3.Name = "SpinBox3"
        Me.RadioButton22.Name = "RadioButton22"
        Me.Panel34.Name = "Panel34"
        Me.RadioButton12.Name = "RadioButton12"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox2.Name = "ComboBox2"
        Me.CollapseButton.Name = "CollapseButton"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.PanelZoomMain.Name = "PanelZoomMain"
        Me.PanelZoomOuter.Name = "PanelZoomOuter"
        Me.SplitContainerGraphicsMain.Name = "SplitContainerGraphicsMain"
        Me.SplitContainerGraphicsMain.Size = New System.Drawing.Size(1200, 900)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.CheckBoxShowAll.Name = "CheckBoxShowAll"
        Me.PictureBoxShow.Name = "PictureBoxShow"
        Me.NoUIChkBx.Name = "NoUIChkBx"
        Me.CovarianceBoxPB.Name = "CovarianceBoxPB"
        Me.StartWaitLbl.Name = "StartWaitLbl"
        Me.GLabFontCheckBox.Name = "GLabFontCheckBox"
        Me.GLabLabelCheckBox.Name = "GLabLabelCheckBox"
        Me.GLabLayoutCheckBox.Name = "GLabLayoutCheckBox"
        Me.TLabFontCheckBox.Name = "TLabFontCheckBox"
        Me.ButtonNc5.Name = "ButtonNc5"
        Me.TLabLayoutCheckBox.Name = "TLabLayoutCheckBox"
        Me.TLabLayoutButton.Name = "TLabLayoutButton"
        Me.TLabWidthCheckBox.Name = "TLabWidthCheckBox"
        Me.TLabLengthCheckBox.Name = "TLabLengthCheckBox"
        Me.OptTitle1.Name = "OptTitle1"
        Me.OptTitle2.Name = "OptTitle2"
        Me.OptTitle3.Name = "OptTitle3"
        Me.OptTitle4.Name = "OptTitle4"
        Me.OptXVal1.Name = "OptXVal1"
        Me.OptYVal1.Name = "OptYVal1"
        Me.OptZVal1.Name = "OptZVal1"
        Me.OptWVal1.Name = "OptWVal1"
        Me.OptXValR.Name = "OptXValR"
        Me.OptYValR.Name = "OptYValR"
        Me.OptZValR.Name = "OptZValR"
        Me.OptWValR.Name = "OptWValR"
        Me.OptLab1.Name = "OptLab1"
        Me.OptY31.Name = "OptY31"
        Me.OptGL33.Name = "OptGL33"
        Me.OptGL43.Name = "OptGL43"
        Me.ButtonNcText1.Name = "ButtonNcText1"
        Me.ButtonNc3.Name = "ButtonNc3"
        Me.ButtonNcText2.Name = "ButtonNcText2"
        Me.ButtonNcText4.Name = "ButtonNcText4"
        Me.ButtonNc7.Name = "ButtonNc7"
        Me.ButtonNcText6.Name = "ButtonNcText6"
        Me.ButtonNcText8.Name = "ButtonNcText8"
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox2.Name = "ListBox2"
        Me.Button24.Name = "Button24"
        Me.Ex1LabelCombo.Name = "Ex1LabelCombo"
        Me.Ex3LabelCombo.Name = "Ex3LabelCombo"
        Me.Ex0MaxLineStrCombo.Name = "Ex0MaxLineStrCombo"
        Me.Ex0MinLineStrCombo.Name = "Ex0MinLineStrCombo"
        Me.Ex3CrossesAxisCombo.Name = "Ex3CrossesAxisCombo"
        Me.Ex2CrossesAxisCombo.Name = "Ex2CrossesAxisCombo"
        Me.Ex0CrossesAxisCombo.Name = "Ex0CrossesAxisCombo"
        Me.Ex1CrossesAxisCombo.Name = "Ex1CrossesAxisCombo"
        Me.BottomGridLine1Combo.Name = "BottomGridLine1Combo"
        Me.BottomGridLine2Combo.Name = "BottomGridLine2Combo"
        Me.LeftGridLine1Combo.Name = "LeftGridLine1Combo"
        Me.LeftGridLine2Combo.Name = "LeftGridLine2Combo"
        Me.Panel42.Name = "Panel42"
        Me.Panel7.Name = "Panel7"
        Me.Panel62.Name = "Panel62"
        Me.SpinBoxNcB4.Name = "SpinBoxNcB4"
        Me.SpinBoxNcB1.Name = "SpinBoxNcB1"
        Me.SpinBoxNcB3.Name = "SpinBoxNcB3"
        Me.SpinBoxNcB2.Name = "SpinBoxNcB2"
        Me.RadioOptionThirteen.Name = "RadioOptionThirteen"
        Me.RadioOptionTwelve.Name = "RadioOptionTwelve"
        Me.RadioOptionEleven.Name = "RadioOptionEleven"
        Me.RadioOptionTen.Name = "RadioOptionTen"
        Me.RadioOptionNine.Name = "RadioOptionNine"
        Me.RadioOptionEight.Name = "RadioOptionEight"
        Me.RadioOptionFour.Name = "RadioOptionFour"
        Me.RadioOptionThree.Name = "RadioOptionThree"
        Me.RadioOptionTwo.Name = "RadioOptionTwo"
        Me.RadioOptionSeven.Name = "RadioOptionSeven"
        Me.RadioOptionSix.Name = "RadioOptionSix"
        Me.RadioOptionFive.Name = "RadioOptionFive"
        Me.RadioButtonNC7.Name = "RadioButtonNC7"
        Me.RadioButtonNC5.Name = "RadioButtonNC5"
        Me.RadioButtonNC3.Name = "RadioButtonNC3"
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.RadioOptionOne.Name = "RadioOptionOne"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioOptionSixteen.Name = "RadioOptionSixteen"
        Me.RadioOptionFifteen.Name = "RadioOptionFifteen"
        Me.RadioOptionFourteen.Name = "RadioOptionFourteen"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioOptionSeventeen.Name = "RadioOptionSeventeen"
        Me.ComboBoxNc5Alt.Name = "ComboBoxNc5Alt"
        Me.ComboBoxNc6Alt.Name = "ComboBoxNc6Alt"
        Me.ComboBoxNc3Alt.Name = "ComboBoxNc3Alt"
        Me.ComboBoxNc2Alt.Name = "ComboBoxNc2Alt"
        Me.PanelNc7Alt.Name = "PanelNc7Alt"
        Me.ComboBoxNc1Alt.Name = "ComboBoxNc1Alt"
        Me.PictureBox.Name = "PictureBox"
        Me.Panel18.Name = "Panel18"
        Me.Panel23.Name = "Panel23"
        Me.Panel82.Name = "Panel82"
        Me.Panel73.Name = "Panel73"
        Me.Panel6.Name = "Panel6"
        Me.Panel53.Name = "Panel53"
        Me.Panel43.Name = "Panel43"
        Me.Label19.Name = "Label19"
        Me.Panel64.Name = "Panel64"
        Me.CheckBox52.Name = "CheckBox52"
        Me.Button47.Name = "Button47"
        Me.OrangeButton50.Name = "OrangeButton50"
        '
        'MenuStrip1
        '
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
        Me.MenuStrip1.Items.Add(Me.ExportMenuItem)
        Me.MenuStrip1.Items.Add(Me.FirstSeparator)
        Me.MenuStrip1.Items.Add(Me.SaveMenuItem)
        Me.MenuStrip1.Items.Add(Me.PrintMenuItem)
        Me.MenuStrip1.Items.Add(Me.SecondSeparator)
        Me.MenuStrip1.Items.Add(Me.OpenMenuItem)
        Me.MenuStrip1.Items.Add(Me.CloseMenuItem)
        Me.MenuStrip1.Items.Add(Me.ImageMenuItem)
        Me.MenuStrip1.Items.Add(Me.menuHelpCommonComponents)
        Me.MenuStrip1.Items.Add(Me.TMS6_1)
        Me.MenuStrip1.Items.Add(Me.TMS6_2)
        Me.MenuStrip1.Items.Add(Me.TMS6_3)
        Me.MenuStrip1.Items.Add(Me.TMS6_4)
        Me.MenuStrip1.Items.Add(Me.TMS6_5)
        Me.MenuStrip1.Items.Add(Me.TMS6_6)
        Me.MenuStrip1.Items.Add(Me.TMS6_7)
        Me.MenuStrip1.Items.Add(Me.TMS6_8)
        Me.MenuStrip1.Items.Add(Me.TMS6_9)
        Me.MenuStrip1.Items.Add(Me.TMS6_10)
        Me.MenuStrip1.Items.Add(Me.TMS6_11)
        Me.MenuStrip1.Items.Add(Me.TSM2_1)
        Me.MenuStrip1.Items.Add(Me.TSM2_2)
        Me.MenuStrip1.Items.Add(Me.TSM2_3)
        Me.MenuStrip1.Items.Add(Me.TSM2_4)
        Me.MenuStrip1.Items.Add(Me.TSM2_5)
        Me.MenuStrip1.Items.Add(Me.TSM2_6)
        Me.MenuStrip1.Items.Add(Me.TSM2_7)
        Me.MenuStrip1.Items.Add(Me.TSM2_8)
        Me.MenuStrip1.Items.Add(Me.TSM2_9)
        Me.MenuStrip1.Items.Add(Me.TSM2_10)
        Me.MenuStrip1.Items.Add(Me.TSM2_11)
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.MenuStrip1.Items.Add(Me._MnuFile_15)
        Me.MenuStrip1.Items.Add(Me.Menu_Help)
        Me.MenuStrip1.Items.Add(Me.tms6Item1)
        Me.MenuStrip1.Items.Add(Me.tms6Item2)
        Me.MenuStrip1.Items.Add(Me.tms6Item3)
        Me.MenuStrip1.Items.Add(Me.tms6Item4)
        Me.MenuStrip1.Items.Add(Me.tms6Item5)
        Me.MenuStrip1.Items.Add(Me.tms6Item6)
        Me.MenuStrip1.Items.Add(Me.tms6Item7)
        Me.MenuStrip1.Items.Add(Me.tms6Item8)
        Me.MenuStrip1.Items.Add(Me.tms6Item9)
        '
        'tabControlNc1
        '
        Me.tabControlNc1.Controls.Add(Me.tabPageAlt4)
        Me.tabControlNc1.Controls.Add(Me.tabPageAlt8)
        Me.tabControlNc1.Controls.Add(Me.tabPageAlt9)
        Me.tabControlNc1.Controls.Add(Me.tabPage16)
        Me.tabControlNc1.Controls.Add(Me.tabPage11)
        Me.tabControlNc1.Controls.Add(Me.tabPage13)
        Me.tabControlNc1.Controls.Add(Me.DataTab)
        Me.tabControlNc1.Controls.Add(Me.PlotTab)
        Me.tabControlNc1.Controls.Add(Me._tabPageAlt1)
        Me.tabControlNc1.Controls.Add(Me._tabPageAlt2Two)
        Me.tabControlNc1.Controls.Add(Me._tabPageAlt7Two)
        Me.tabControlNc1.Controls.Add(Me.TabPage4)
        Me.tabControlNc1.Controls.Add(Me.TabPage8)
        Me.tabControlNc1.Controls.Add(Me.TabPage9)
        Me.tabControlNc1.Controls.Add(Me.TabPage17)
        Me.tabControlNc1.Controls.Add(Me.TabPage18)
        Me.tabControlNc1.Controls.Add(Me.TabPage1)
        Me.tabControlNc1.Controls.Add(Me.TabPage2)
        Me.tabControlNc1.Controls.Add(Me.TabPage7)
        Me.tabControlNc1.Controls.Add(Me.tabPage6)
        Me.tabControlNc1.Controls.Add(Me.FirstTabPage)
        Me.tabControlNc1.Controls.Add(Me.SecondTabPage)
        Me.tabControlNc1.Controls.Add(Me.ThirdTabPage)
        Me.tabControlNc1.Controls.Add(Me.FourthTabPage)
        Me.tabControlNc1.Controls.Add(Me.FifthTabPage)
        Me.tabControlNc1.Controls.Add(Me.SixthTabPage)
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.TabPage_5)
        Me.MainTabControl.Controls.Add(Me.TabPage_7)
        Me.MainTabControl.Controls.Add(Me.TabPage_2)
        Me.MainTabControl.Controls.Add(Me.TabPage_1)
        Me.MainTabControl.Controls.Add(Me.TabPage_12)
        Me.MainTabControl.Controls.Add(Me.TabPage_10)
        Me.MainTabControl.Controls.Add(Me.TabPage_6)
        Me.MainTabControl.Controls.Add(Me.TabPage_9)
        Me.MainTabControl.Controls.Add(Me.TabPage_11)
        Me.MainTabControl.Controls.Add(Me.TabPage_8)
        Me.MainTabControl.Controls.Add(Me.TabPage_13)
        Me.MainTabControl.Controls.Add(Me.TabPage_3)
        Me.MainTabControl.Controls.Add(Me.TabPage_4)
        Me.TabPage_5.Controls.Add(Me.tabPanel11)
        Me.TabPage_7.Controls.Add(Me.tabPanel8)
        Me.TabPage_2.Controls.Add(Me.tabPanel13)
        Me.TabPage_1.Controls.Add(Me.TopLabelPanel)
        Me.TabPage_12.Controls.Add(Me.SecondaryLabelPanel)
        Me.TabPage_10.Controls.Add(Me.TabPanel_5)
        Me.TabPage_6.Controls.Add(Me.TabPanel_7)
        Me.TabPage_9.Controls.Add(Me.TabPanel_2)
        Me.TabPage_11.Controls.Add(Me.TabPanel_1)
        Me.TabPage_8.Controls.Add(Me.TabPanel_10)
        Me.TabPage_13.Controls.Add(Me.TabPanel_12)
        Me.TabPage_3.Controls.Add(Me.TabPanel_6)
        Me.TabPage_4.Controls.Add(Me.TabPanel_9)
        Me.TabPage_5.Controls.Add(Me.TabPanel_11)
        Me.TabPage_7.Controls.Add(Me.TabPanel_8)
        Me.TabPage_2.Controls.Add(Me.TabPanel_13)
        Me.TabPage_1.Controls.Add(Me.TabPanel_3)
        Me.TabPage_12.Controls.Add(Me.TabPanel_4)
        Me.TabPage_10.Controls.Add(Me.tabPanel6)
        Me.TabPage_6.Controls.Add(Me.tabPanel9)
        Me.TabPage_9.Controls.Add(Me.TopLabelPanel2)
        Me.TabPage_11.Controls.Add(Me.SecondTopLabelPanel)
        Me.TabPage_8.Controls.Add(Me.ThirdTopLabelPanel)
        Me.TabPage_13.Controls.Add(Me.FourthTopLabelPanel)
        Me.TabPage_3.Controls.Add(Me.SeventhTopLabelPanel)
        Me.TabPage_4.Controls.Add(Me.EighthTopLabelPanel)
        '
        'NcPanel
        '
        Me.NcPanel.Controls.Add(Me.tabButton11)
        Me.NcPanel.Controls.Add(Me.tabButton13)
        Me.NcPanel.Controls.Add(Me.tabButton8)
        Me.NcPanel.Controls.Add(Me.TabButton_12)
        Me.NcPanel.Controls.Add(Me.TabButton_10)
        Me.NcPanel.Controls.Add(Me.TabButton_6)
        Me.NcPanel.Controls.Add(Me.TabButton_2)
        Me.NcPanel.Controls.Add(Me.TabButton_1)
        Me.NcPanel.Controls.Add(Me.TabButton_3)
        Me.NcPanel.Controls.Add(Me.TabButton_4)
        Me.NcPanel.Controls.Add(Me.TabButton_9)
        Me.NcPanel.Controls.Add(Me.TabButton_5)
        Me.NcPanel.Controls.Add(Me.TabButton_7)
        Me.NcPanel.Controls.Add(Me.TabButton_11)
        Me.NcPanel.Controls.Add(Me.TabButton_13)
        Me.NcPanel.Controls.Add(Me.TabButton_8)
        '
        'QCPlotFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.spinLegendShiftH)
        Me.Controls.Add(Me.spinLegendShiftV)
        Me.Controls.Add(Me.spinDataWidth)
        Me.Controls.Add(Me.spinDataHeight)
        Me.Controls.Add(Me.spinLegendMarginLeft)
        Me.Controls.Add(Me.label167)
        Me.Controls.Add(Me.panel8)
        Me.Controls.Add(Me.headingUnderline51)
        Me.Controls.Add(Me.tabControlNc1)
        Me.Controls.Add(Me.panelNc1)
        Me.Controls.Add(Me.panelNc111)
        Me.Controls.Add(Me.radio5)
        Me.Controls.Add(Me.radio14)
        Me.Controls.Add(Me.radio9)
        Me.Controls.Add(Me.radio4)
        Me.Controls.Add(Me.radio18)
        Me.Controls.Add(Me.radio13)
        Me.Controls.Add(Me.radio8)
        Me.Controls.Add(Me.radio21)
        Me.Controls.Add(Me.radio20)
        Me.Controls.Add(Me.radio19)
        Me.Controls.Add(Me.radio3)
        Me.Controls.Add(Me.radio2)
        Me.Controls.Add(Me.radio1)
        Me.Controls.Add(Me.radio17)
        Me.Controls.Add(Me.radio16)
        Me.Controls.Add(Me.radio15)
        Me.Controls.Add(Me.radio12)
        Me.Controls.Add(Me.radio11)
        Me.Controls.Add(Me.radio10)
        Me.Controls.Add(Me.radio7)
        Me.Controls.Add(Me.radio6)
        Me.Controls.Add(Me.panelNc115)
        Me.Controls.Add(Me.btnGLabelFontI)
        Me.Controls.Add(Me.panelNc120)
        Me.Controls.Add(Me.panelNc127)
        Me.Controls.Add(Me.headingUnderline25)
        Me.Controls.Add(Me.panelNc128)
        Me.Controls.Add(Me.textBoxRefLineY2)
        Me.Controls.Add(Me.labelNc38)
        Me.Controls.Add(Me.textBoxRefLineX2)
        Me.Controls.Add(Me.labelNc43)
        Me.Controls.Add(Me.textBoxRefLineY1)
        Me.Controls.Add(Me.labelNc44)
        Me.Controls.Add(Me.textBoxRefLineX1)
        Me.Controls.Add(Me.btnRefLine)
        Me.Controls.Add(Me.btnAddLine)
        Me.Controls.Add(Me.labelNc2)
        Me.Controls.Add(Me.labelNc3)
        Me.Controls.Add(Me.labelNc14)
        Me.Controls.Add(Me.labelNc47)
        Me.Controls.Add(Me.labelNc48)
        Me.Controls.Add(Me.labelNc49)
        Me.Controls.Add(Me.labelNc46)
        Me.Controls.Add(Me.panelNc129)
        Me.Controls.Add(Me.btnAddComment)
        Me.Controls.Add(Me.panelNc131)
        Me.Controls.Add(Me.btnCommentFont)
        Me.Controls.Add(Me.textBoxComment)
        Me.Controls.Add(Me.textBoxCommentLocationH)
        Me.Controls.Add(Me.textBoxCommentLocationV)
        Me.Controls.Add(Me.spinCommentAngle)
        Me.Controls.Add(Me.label170)
        Me.Controls.Add(Me.spinCommentShiftV)
        Me.Controls.Add(Me.spinCommentShiftH)
        Me.Controls.Add(Me.label172)
        Me.Controls.Add(Me.btnAddSymbol)
        Me.Controls.Add(Me.panelNc73)
        Me.Controls.Add(Me.labelNc50)
        Me.Controls.Add(Me.labelNc51)
        Me.Controls.Add(Me.textBoxRefSymbolY)
        Me.Controls.Add(Me.labelNc53)
        Me.Controls.Add(Me.textBoxRefSymbolX)
        Me.Controls.Add(Me.labelNc55)
        Me.Controls.Add(Me.labelNc57)
        Me.Controls.Add(Me.labelNc59)
        Me.Controls.Add(Me.btnRefSym)
        Me.Controls.Add(Me.headingUnderline54)
        Me.Controls.Add(Me.textBoxGLabelText)
        Me.Controls.Add(Me.btnGLabelFont)
        Me.Controls.Add(Me.btnGLabelShiftI)
        Me.Controls.Add(Me.btnRightMinorTick)
        Me.Controls.Add(Me.btnRightMajorTick)
        Me.Controls.Add(Me.btnBottomMinorTick)
        Me.Controls.Add(Me.btnBottomMajorTick)
        Me.Controls.Add(Me.btnTitleRight2Shift)
        Me.Controls.Add(Me.comboTitleRight2)
        Me.Controls.Add(Me.btnTitleRight2Font)
        Me.Controls.Add(Me.btnTitleRight1Shift)
        Me.Controls.Add(Me.comboTitleRight1)
        Me.Controls.Add(Me.btnTitleRight1Font)
        Me.Controls.Add(Me.checkTitleRight1)
        Me.Controls.Add(Me.checkTitleRight2)
        Me.Controls.Add(Me.btnTitleLeft2Shift)
        Me.Controls.Add(Me.comboTitleLeft2)
        Me.Controls.Add(Me.btnTitleLeft2Font)
        Me.Controls.Add(Me.btnTitleLeft1Shift)
        Me.Controls.Add(Me.comboTitleLeft1)
        Me.Controls.Add(Me.btnTitleLeft1Font)
        Me.Controls.Add(Me.checkTitleLeft1)
        Me.Controls.Add(Me.checkTitleLeft2)
        Me.Controls.Add(Me.panelNc4)
        Me.Controls.Add(Me.headingUnderline2)
        Me.Controls.Add(Me.labelNc13)
        Me.Controls.Add(Me.labelNc15)
        Me.Controls.Add(Me.labelNc1)
        Me.Controls.Add(Me.panelNc16)
        Me.Controls.Add(Me.headingUnderline13)
        Me.Controls.Add(Me.labelNc9)
        Me.Controls.Add(Me.btnNumberMinorTicksX)
        Me.Controls.Add(Me.dropDownScaleX)
        Me.Controls.Add(Me.panelNc41)
        Me.Controls.Add(Me.label50)
        Me.Controls.Add(Me.comboLogBaseX)
        Me.Controls.Add(Me.dropDownLogFormatX)
        Me.Controls.Add(Me.label153)
        Me.Controls.Add(Me.labelNc18)
        Me.Controls.Add(Me.panelNc18)
        Me.Controls.Add(Me.headingUnderline4)
        Me.Controls.Add(Me.panelNc20)
        Me.Controls.Add(Me.headingUnderline18)
        Me.Controls.Add(Me.labelNc17)
        Me.Controls.Add(Me.dropDownScaleY)
        Me.Controls.Add(Me.panelNc29)
        Me.Controls.Add(Me.label47)
        Me.Controls.Add(Me.dropDownLogBaseY)
        Me.Controls.Add(Me.dropDownLogFormatY)
        Me.Controls.Add(Me.label51)
        Me.Controls.Add(Me.labelNc19)
        Me.Controls.Add(Me.labelNc20)
        Me.Controls.Add(Me.labelNc21)
        Me.Controls.Add(Me.panelNc43)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.headingUnderline20)
        Me.Controls.Add(Me.label107)
        Me.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.Controls.Add(Me.btnDeleteLine)
        Me.Controls.Add(Me.btnDeleteSymbol)
        Me.Controls.Add(Me.btnDeleteComment)
        Me.Controls.Add(Me.panelNc66)
        Me.Controls.Add(Me.btnPaintDown)
        Me.Controls.Add(Me.btnPaintUp)
        Me.Controls.Add(Me.listBoxDrawOrder)
        Me.Controls.Add(Me.label111)
        Me.Controls.Add(Me.headingLine4)
        Me.Controls.Add(Me.btnPaintLast)
        Me.Controls.Add(Me.btnPaintFirst)
        Me.Controls.Add(Me.label108)
        Me.Controls.Add(Me.comboXAxisMax)
        Me.Controls.Add(Me.comboXAxisMin)
        Me.Controls.Add(Me.comboYAxisMax)
        Me.Controls.Add(Me.comboYAxisMin)
        Me.Controls.Add(Me.comboXLineMax)
        Me.Controls.Add(Me.comboXLineMin)
        Me.Controls.Add(Me.btnSLabelShift)
        Me.Controls.Add(Me.btnSLabelFont)
        Me.Controls.Add(Me.spinVLabelLengthI)
        Me.Controls.Add(Me.spinVLabelWidthI)
        Me.Controls.Add(Me.btnVLabelShiftI)
        Me.Controls.Add(Me.btnVLabelFontI)
        Me.Controls.Add(Me.checkVLabCustomLength)
        Me.Controls.Add(Me.checkVLabCustomWidth)
        Me.Controls.Add(Me.checkVLabCustomLayout)
        Me.Controls.Add(Me.checkVLabCustomFont)
        Me.Controls.Add(Me.spinVLabelWidth)
        Me.Controls.Add(Me.spinVLabelLength)
        Me.Controls.Add(Me.dropDownVLabelWidthSource)
        Me.Controls.Add(Me.btnSLabelShiftI)
        Me.Controls.Add(Me.btnSLabelFontI)
        Me.Controls.Add(Me.checkSLabCustomLayout)
        Me.Controls.Add(Me.checkSLabCustomFont)
        Me.Controls.Add(Me.textBoxValueLineLabel)
        Me.Controls.Add(Me.textBoxRefSymbolLabel)
        Me.Controls.Add(Me.radio25)
        Me.Controls.Add(Me.radio24)
        Me.Controls.Add(Me.radio23)
        Me.Controls.Add(Me.radio22)
        Me.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.Controls.Add(Me.spinLegendSpacingAfter)
        Me.Controls.Add(Me.spinLegendSpacingBefore)
        Me.Controls.Add(Me.spinLegendMarginRight)
        Me.Controls.Add(Me.spinLegendMarginTop)
        Me.Controls.Add(Me.PlotPanel)
        Me.Controls.Add(Me.OrangeButton2)
        Me.Controls.Add(Me.TitleLine)
        Me.Controls.Add(Me.SubtitleLine)
        Me.Controls.Add(Me.HeaderLine)
        Me.Controls.Add(Me.FooterLine)
        Me.Controls.Add(Me.LegendLine)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ChartTypeComboBox)
        Me.Controls.Add(Me.ControlPanel)
        Me.Controls.Add(Me.TitleUnderline)
        Me.Controls.Add(Me.LegendPanel)
        Me.Controls.Add(Me.HeaderUnderline)
        Me.Controls.Add(Me.AxisPanel)
        Me.Controls.Add(Me.AxisLabel)
        Me.Controls.Add(Me.ExportSplitButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.PrintSplitButton)
        Me.Controls.Add(Me.GridCheckBox)
        Me.Controls.Add(Me.SaveSplitButton)
        Me.Controls.Add(Me.LegendCheckBox)
        Me.Controls.Add(Me.LabelCheckBox)
        Me.Controls.Add(Me.ZoomSplitButton)
        Me.Controls.Add(Me.MinSpinBox)
        Me.Controls.Add(Me.ThemeSplitButton)
        Me.Controls.Add(Me.AxisCheckBox)
        Me.Controls.Add(Me.MaxSpinBox)
        Me.Controls.Add(Me.StepSpinBox)
        Me.Controls.Add(Me.WidthSpinBox)
        Me.Controls.Add(Me.HeightSpinBox)
        Me.Controls.Add(Me.OffsetSpinBox)
        Me.Controls.Add(Me.PrecisionSpinBox)
        Me.Controls.Add(Me._listBoxLegendExtraSymbols)
        Me.Controls.Add(Me._listBoxLegendExtraLines)
        Me.Controls.Add(Me._listBoxGroupLegend)
        Me.Controls.Add(Me._listExtraLines)
        Me.Controls.Add(Me._listExtraSymbols)
        Me.Controls.Add(Me._listBoxComment)
        Me.Controls.Add(Me._textBoxLegendTitleGroup)
        Me.Controls.Add(Me._checkLegendTitleGroup)
        Me.Controls.Add(Me._btnLegendTitleLayoutGroup)
        Me.Controls.Add(Me._btnLegendTitleFontGroup)
        Me.Controls.Add(Me._btnLegendTitleLayoutTrend)
        Me.Controls.Add(Me._btnLegendTitleFontTrend)
        Me.Controls.Add(Me._textBoxLegendTitleTrend)
        Me.Controls.Add(Me._checkLegendTitleTrend)
        Me.Controls.Add(Me._btnLegendTitleLayoutValue)
        Me.Controls.Add(Me._btnLegendTitleFontValue)
        Me.Controls.Add(Me._textBoxLegendTitleValue)
        Me.Controls.Add(Me._checkLegendTitleValue)
        Me.Controls.Add(Me._btnLegendTitleLayoutRefSym)
        Me.Controls.Add(Me._btnLegendTitleFontRefSym)
        Me.Controls.Add(Me._textBoxLegendTitleRefSym)
        Me.Controls.Add(Me._checkLegendTitleRefSym)
        Me.Controls.Add(Me._btnNumberMajorTicksX)
        Me.Controls.Add(Me._btnNumberMajorTicksY)
        Me.Controls.Add(Me._btnExtendYAxis)
        Me.Controls.Add(Me._btnExtendXAxis)
        Me.Controls.Add(Me.checkDataLabels)
        Me.Controls.Add(Me.panelConnectMeans)
        Me.Controls.Add(Me.panelMeanLine)
        Me.Controls.Add(Me.panelZoneCLines)
        Me.Controls.Add(Me.panelZoneBLines)
        Me.Controls.Add(Me.panelZoneALines)
        Me.Controls.Add(Me.panelTrendline)
        Me.Controls.Add(Me.panelSecondaryLimits)
        Me.Controls.Add(Me.panelPrimaryLimits)
        Me.Controls.Add(Me.panelSpecLimits)
        Me.Controls.Add(Me.checkSpecLimitLines)
        Me.Controls.Add(Me.checkSpecLimitLinesFill)
        Me.Controls.Add(Me.btnSpecLimitLines)
        Me.Controls.Add(Me.btnSpecLimitLinesFill)
        Me.Controls.Add(Me.spinSpecLimitFillTransparency)
        Me.Controls.Add(Me.labelNc86)
        Me.Controls.Add(Me.dropDownDataLabelPosition)
        Me.Controls.Add(Me.panelLineValLabels)
        Me.Controls.Add(Me.btnLineValLabelFont)
        Me.Controls.Add(Me.checkLineValLabels)
        Me.Controls.Add(Me.btnLineValLabelFormat)
        Me.Controls.Add(Me.labelNc28)
        Me.Controls.Add(Me.btnLineValLabelLayout)
        Me.Controls.Add(Me.dropdownLineValLabels)
        Me.Controls.Add(Me.panelLineValLabelSetup)
        Me.Controls.Add(Me.panelLegendLineSym)
        Me.Controls.Add(Me.panelNc26)
        Me.Controls.Add(Me.panel12)
        Me.Controls.Add(Me.spinBorderRight)
        Me.Controls.Add(Me.spinBorderLeft)
        Me.Controls.Add(Me.spinBorderBottom)
        Me.Controls.Add(Me.spinBorderTop)
        Me.Controls.Add(Me.headingUnderline14)
        Me.Controls.Add(Me.label146)
        Me.Controls.Add(Me.label151)
        Me.Controls.Add(Me.label160)
        Me.Controls.Add(Me.label161)
        Me.Controls.Add(Me.buttonNc1)
        Me.Controls.Add(Me.checkCancelInteractive)
        Me.Controls.Add(Me.shapeContainer2)
        Me.Controls.Add(Me.labelNc32)
        Me.Controls.Add(Me.checkDataPointLabels)
        Me.Controls.Add(Me.dropDownDataPointLabelPosition)
        Me.Controls.Add(Me.btnDataPointLabelLayout)
        Me.Controls.Add(Me.btnDataPointLabelFont)
        Me.Controls.Add(Me.panelNc6)
        Me.Controls.Add(Me.panelNc12)
        Me.Controls.Add(Me.btnLineStageHort)
        Me.Controls.Add(Me.checkLineStageHort)
        Me.Controls.Add(Me.spinMeanLineFillTransparency)
        Me.Controls.Add(Me.btnZoneCLinesFill)
        Me.Controls.Add(Me.btnZoneBLinesFill)
        Me.Controls.Add(Me.btnZoneALinesFill)
        Me.Controls.Add(Me.btnTrendLineFill)
        Me.Controls.Add(Me.btnSecondaryLimitLinesFill)
        Me.Controls.Add(Me.btnPrimaryLimitLinesFill)
        Me.Controls.Add(Me.btnMeanLineFill)
        Me.Controls.Add(Me.btnZoneCLines)
        Me.Controls.Add(Me.btnZoneBLines)
        Me.Controls.Add(Me.btnZoneALines)
        Me.Controls.Add(Me.btnTrendLine)
        Me.Controls.Add(Me.btnSecondaryLimitLines)
        Me.Controls.Add(Me.btnPrimaryLimitLines)
        Me.Controls.Add(Me.btnMeansLineFormat)
        Me.Controls.Add(Me.checkZoneCLinesFill)
        Me.Controls.Add(Me.checkZoneCLines)
        Me.Controls.Add(Me.checkZoneBLinesFill)
        Me.Controls.Add(Me.checkZoneBLines)
        Me.Controls.Add(Me.checkZoneALinesFill)
        Me.Controls.Add(Me.checkZoneALines)
        Me.Controls.Add(Me.checkMeansLineFill)
        Me.Controls.Add(Me.checkMeansLine)
        Me.Controls.Add(Me.checkTrendLineFill)
        Me.Controls.Add(Me.checkTrendLine)
        Me.Controls.Add(Me.checkSecondaryLimitLinesFill)
        Me.Controls.Add(Me.checkSecondaryLimitLines)
        Me.Controls.Add(Me.checkPrimaryLimitLinesFill)
        Me.Controls.Add(Me.checkPrimaryLimitLines)
        Me.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.Controls.Add(Me.checkGLabelCustomSize)
        Me.Controls.Add(Me.spinGLabelSymbolSize)
        Me.Controls.Add(Me.comboExYMin)
        Me.Controls.Add(Me.comboExYMax)
        Me.Controls.Add(Me.comboExXMax)
        Me.Controls.Add(Me.comboExXMin)
        Me.Controls.Add(Me.radioExampleCustom)
        Me.Controls.Add(Me.radioExampleAuto)
        Me.Controls.Add(Me.checkLabelRuns)
        Me.Controls.Add(Me.checkLabelOutsideLimits)
        Me.Controls.Add(Me.btnDataLabelLayout)
        Me.Controls.Add(Me.btnDataLabelFont)
        Me.Controls.Add(Me.CheckTickLabelsRight)
        Me.Controls.Add(Me.CheckTickLabelsLeft)
        Me.Controls.Add(Me.CheckBottomLine)
        Me.Controls.Add(Me.CheckTopLine)
        Me.Controls.Add(Me.CheckTickLabelsBottom)
        Me.Controls.Add(Me.CheckTickLabelsTop)
        Me.Controls.Add(Me.CheckMajorTicksBottom)
        Me.Controls.Add(Me.CheckMajorTicksTop)
        Me.Controls.Add(Me.CheckMinorTicksBottom)
        Me.Controls.Add(Me.CheckMinorTicksTop)
        Me.Controls.Add(Me.CheckTopLabel)
        Me.Controls.Add(Me.PanelNc19)
        Me.Controls.Add(Me.BtnLeftAxisLine)
        Me.Controls.Add(Me.BtnBottomAxisLine)
        Me.Controls.Add(Me.BtnLine2Vert)
        Me.Controls.Add(Me.BtnLine1Vert)
        Me.Controls.Add(Me.BtnGridMinorV)
        Me.Controls.Add(Me.BtnGridMajorV)
        Me.Controls.Add(Me.BtnLine2Hort)
        Me.Controls.Add(Me.BtnLine1Hort)
        Me.Controls.Add(Me.BtnGridMinorH)
        Me.Controls.Add(Me.BtnGridMajorH)
        Me.Controls.Add(Me.PanelNc27)
        Me.Controls.Add(Me.PanelNc17)
        Me.Controls.Add(Me.BtnTopLabelShift)
        Me.Controls.Add(Me.BtnLeftLabelShift)
        Me.Controls.Add(Me.BtnTitleBottom2Shift)
        Me.Controls.Add(Me.BtnTitleTop1Shift)
        Me.Controls.Add(Me.BtnTitleBottom1Shift)
        Me.Controls.Add(Me.BtnTitleTop2Shift)
        Me.Controls.Add(Me.BtnLeftRefLabShift)
        Me.Controls.Add(Me.BtnBottomRefLabShift)
        Me.Controls.Add(Me.BtnLegendShift)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.HeadingUnderline11)
        Me.Controls.Add(Me.PanelNc9)
        Me.Controls.Add(Me.BtnBottomLabelShift)
        Me.Controls.Add(Me.ComboBottomLabel)
        Me.Controls.Add(Me.BtnBottomAxisLabelFont)
        Me.Controls.Add(Me.PanelNc11)
        Me.Controls.Add(Me.BtnRightLabelShift)
        Me.Controls.Add(Me.ComboRightLabel)
        Me.Controls.Add(Me.BtnRightAxisLabelFont)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.BtnRightAxisLine)
        Me.Controls.Add(Me.BtnTopAxisLine)
        Me.Controls.Add(Me.PanelNc34)
        Me.Controls.Add(Me.BtnRightRefLabShift)
        Me.Controls.Add(Me.BtnRightRefLabFont)
        Me.Controls.Add(Me.PanelNc35)
        Me.Controls.Add(Me.BtnTopRefLabShift)
        Me.Controls.Add(Me.BtnTopRefLabFont)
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
        Me.Controls.Add(Me.PanelBlueTop1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.HeadingLine3)
        Me.Controls.Add(Me.HeadingUnderline27)
        Me.Controls.Add(Me.HeadingUnderline28)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxNC4)
        Me.Controls.Add(Me.ComboBoxNC5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel33)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.ComboBoxNC6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel35)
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
        Me.Controls.Add(Me.PanelNC7)
        Me.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.Controls.Add(Me.Combo_LeftLabel)
        Me.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.Controls.Add(Me.Combo_TopLabel)
        Me.Controls.Add(Me.Check_BottomLabel)
        Me.Controls.Add(Me.Check_RightLabel)
        Me.Controls.Add(Me.Check_LeftLabel)
        Me.Controls.Add(Me.Panel50)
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
        Me.Controls.Add(Me.Btn_TopLabelShift)
        Me.Controls.Add(Me.Btn_LeftLabelShift)
        Me.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.Controls.Add(Me.Btn_LegendShift)
        Me.Controls.Add(Me.Btn_BottomLabelShift)
        Me.Controls.Add(Me.Combo_BottomLabel)
        Me.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.Controls.Add(Me.Btn_RightLabelShift)
        Me.Controls.Add(Me.Combo_RightLabel)
        Me.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.Controls.Add(Me.Btn_RightAxisLine)
        Me.Controls.Add(Me.Btn_TopAxisLine)
        Me.Controls.Add(Me.Btn_RightRefLabShift)
        Me.Controls.Add(Me.Btn_RightRefLabFont)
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
        Me.Controls.Add(Me.PanelBlueBorder3)
        Me.Controls.Add(Me.PanelNC40)
        Me.Controls.Add(Me.HeadingUnderline17)
        Me.Controls.Add(Me.LabelNC29)
        Me.Controls.Add(Me.LabelNC30)
        Me.Controls.Add(Me.LabelNC31)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.PanelNC10)
        Me.Controls.Add(Me.HeadingUnderline12)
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
        Me.Controls.Add(Me.Btn_GLabelFontI)
        Me.Controls.Add(Me.TextBox_RefLineY2)
        Me.Controls.Add(Me.TextBox_RefLineX2)
        Me.Controls.Add(Me.TextBox_RefLineY1)
        Me.Controls.Add(Me.TextBox_RefLineX1)
        Me.Controls.Add(Me.Btn_RefLine)
        Me.Controls.Add(Me.Btn_AddLine)
        Me.Controls.Add(Me.Btn_AddComment)
        Me.Controls.Add(Me.Btn_CommentFont)
        Me.Controls.Add(Me.TextBox_Comment)
        Me.Controls.Add(Me.TextBox_CommentLocationH)
        Me.Controls.Add(Me.TextBox_CommentLocationV)
        Me.Controls.Add(Me.Spin_CommentAngle)
        Me.Controls.Add(Me.Spin_CommentShiftV)
        Me.Controls.Add(Me.Spin_CommentShiftH)
        Me.Controls.Add(Me.Btn_AddSymbol)
        Me.Controls.Add(Me.TextBox_RefSymbolY)
        Me.Controls.Add(Me.TextBox_RefSymbolX)
        Me.Controls.Add(Me.Btn_RefSym)
        Me.Controls.Add(Me.TextBox_GLabelText)
        Me.Controls.Add(Me.Btn_GLabelFont)
        Me.Controls.Add(Me.Btn_GLabelShiftI)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.HeadingUnderline38)
        Me.Controls.Add(Me.Btn_GLabelShift)
        Me.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.Controls.Add(Me.Check_GLabelCustomFont)
        Me.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.HeadingUnderline39)
        Me.Controls.Add(Me.Label173)
        Me.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.Controls.Add(Me.PanelNC75)
        Me.Controls.Add(Me.PanelNC13)
        Me.Controls.Add(Me.Check_TLabelCustomLayout)
        Me.Controls.Add(Me.Check_TLabelCustomFont)
        Me.Controls.Add(Me.HeadingUnderline52)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Label187)
        Me.Controls.Add(Me.HeadingUnderline56)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.LabelNC40)
        Me.Controls.Add(Me.DropDown_TLabelWidthSource)
        Me.Controls.Add(Me.Label191)
        Me.Controls.Add(Me.DropDown_TLabelColorSource)
        Me.Controls.Add(Me.Btn_TLabelShift)
        Me.Controls.Add(Me.Btn_TLabelFont)
        Me.Controls.Add(Me.HeadingUnderline57)
        Me.Controls.Add(Me.Spin_TLabelWidthI)
        Me.Controls.Add(Me.Btn_TLabelShiftI)
        Me.Controls.Add(Me.Btn_TLabelFontI)
        Me.Controls.Add(Me.Spin_TLabelLengthI)
        Me.Controls.Add(Me.Check_TLabelCustomLength)
        Me.Controls.Add(Me.Check_TLabelCustomWidth)
        Me.Controls.Add(Me.Spin_TLabelLength)
        Me.Controls.Add(Me.Label178)
        Me.Controls.Add(Me.Spin_TLabelWidth)
        Me.Controls.Add(Me.PanelNC76)
        Me.Controls.Add(Me.Combo_TrendLineLabel)
        Me.Controls.Add(Me.Label185)
        Me.Controls.Add(Me.PanelNC78)
        Me.Controls.Add(Me.PanelNC82)
        Me.Controls.Add(Me.PanelNC91)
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
        Me.Controls.Add(Me.DropDown_LegendDispLineGrp)
        Me.Controls.Add(Me.LabelNC65)
        Me.Controls.Add(Me.Check_LegendNewColValue)
        Me.Controls.Add(Me.Check_LegendNewColRefSym)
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
        Me.Controls.Add(Me.Check_LegendNewColTrend)
        Me.Controls.Add(Me.Spin_GLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.Controls.Add(Me.Spin_TLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.Spin_RLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.Controls.Add(Me.Label174)
        Me.Controls.Add(Me.ListBox_TrendLines)
        Me.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.Controls.Add(Me.ListBox_GroupLegend)
        Me.Controls.Add(Me.Label177)
        Me.Controls.Add(Me.ListBox_ExtraLines)
        Me.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.Controls.Add(Me.ListBox_Comment)
        Me.Controls.Add(Me.PanelNC103)
        Me.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.Controls.Add(Me.Check_LegendTitleGroup)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.Controls.Add(Me.PanelNC114)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutTrend)
        Me.Controls.Add(Me.Btn_LegendTitleFontTrend)
        Me.Controls.Add(Me.TextBox_LegendTitleTrend)
        Me.Controls.Add(Me.Check_LegendTitleTrend)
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
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label104)
        Me.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.Controls.Add(Me.Btn_ExtendYAxis)
        Me.Controls.Add(Me.Btn_ExtendXAxis)
        Me.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.Controls.Add(Me.DropDown_ScaleX)
        Me.Controls.Add(Me.DropDown_LogBaseX)
        Me.Controls.Add(Me.DropDown_LogFormatX)
        Me.Controls.Add(Me.DropDown_ScaleY)
        Me.Controls.Add(Me.DropDown_LogBaseY)
        Me.Controls.Add(Me.DropDown_LogFormatY)
        Me.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.Controls.Add(Me.Btn_DeleteLine)
        Me.Controls.Add(Me.Btn_DeleteSymbol)
        Me.Controls.Add(Me.Btn_DeleteComment)
        Me.Controls.Add(Me.Btn_PaintDown)
        Me.Controls.Add(Me.Btn_PaintUp)
        Me.Controls.Add(Me.ListBox_DrawOrder)
        Me.Controls.Add(Me.Btn_PaintLast)
        Me.Controls.Add(Me.Btn_PaintFirst)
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
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.Controls.Add(Me.LabelNC70)
        Me.Controls.Add(Me.DropDown_LegendLineSymSizeSource)
        Me.Controls.Add(Me.Panel_MainLine1G)
        Me.Controls.Add(Me.HeadingUnderline10)
        Me.Controls.Add(Me.Panel_Symbols1G)
        Me.Controls.Add(Me.HeadingUnderline24)
        Me.Controls.Add(Me.Panel_MeanSymbolFormats)
        Me.Controls.Add(Me.LabelNC77)
        Me.Controls.Add(Me.Btn_OutofControlSymFormat)
        Me.Controls.Add(Me.LabelNC76)
        Me.Controls.Add(Me.Btn_InControlSymFormat)
        Me.Controls.Add(Me.Check_MeanSymbols)
        Me.Controls.Add(Me.Btn_ConnectMeansLineFormat)
        Me.Controls.Add(Me.Check_ConnectMeansLine)
        Me.Controls.Add(Me.Check_ConnectMeansLineFill)
        Me.Controls.Add(Me.Btn_ConnectMeansLineFillFormat)
        Me.Controls.Add(Me.Spin_ConnectMeansFillTransparency)
        Me.Controls.Add(Me.Btn_RawDataSymFormat)
        Me.Controls.Add(Me.Check_RawDataSymbols)
        Me.Controls.Add(Me.Spin_ZoneCFillTransparency)
        Me.Controls.Add(Me.Spin_ZoneBFillTransparency)
        Me.Controls.Add(Me.Spin_ZoneAFillTransparency)
        Me.Controls.Add(Me.Spin_TrendLineFillTransparency)
        Me.Controls.Add(Me.Spin_SecondaryLimitFillTransparency)
        Me.Controls.Add(Me.Spin_PrimaryLimitFillTransparency)
        Me.Controls.Add(Me.Spin_MeanLineFillTransparency)
        Me.Controls.Add(Me.Btn_ZoneCLinesFill)
        Me.Controls.Add(Me.Btn_ZoneBLinesFill)
        Me.Controls.Add(Me.Btn_ZoneALinesFill)
        Me.Controls.Add(Me.Btn_TrendLineFill)
        Me.Controls.Add(Me.Btn_SecondaryLimitLinesFill)
        Me.Controls.Add(Me.Btn_PrimaryLimitLinesFill)
        Me.Controls.Add(Me.Btn_MeanLineFill)
        Me.Controls.Add(Me.Btn_ZoneCLines)
        Me.Controls.Add(Me.Btn_ZoneBLines)
        Me.Controls.Add(Me.Btn_ZoneALines)
        Me.Controls.Add(Me.Btn_TrendLine)
        Me.Controls.Add(Me.Btn_SecondaryLimitLines)
        Me.Controls.Add(Me.Btn_PrimaryLimitLines)
        Me.Controls.Add(Me.Btn_MeansLineFormat)
        Me.Controls.Add(Me.Check_ZoneCLinesFill)
        Me.Controls.Add(Me.Check_ZoneCLines)
        Me.Controls.Add(Me.Check_ZoneBLinesFill)
        Me.Controls.Add(Me.Check_ZoneBLines)
        Me.Controls.Add(Me.Check_ZoneALinesFill)
        Me.Controls.Add(Me.Check_ZoneALines)
        Me.Controls.Add(Me.Check_MeansLineFill)
        Me.Controls.Add(Me.Check_MeansLine)
        Me.Controls.Add(Me.Check_TrendLineFill)
        Me.Controls.Add(Me.Check_TrendLine)
        Me.Controls.Add(Me.Check_SecondaryLimitLinesFill)
        Me.Controls.Add(Me.Check_SecondaryLimitLines)
        Me.Controls.Add(Me.Check_PrimaryLimitLinesFill)
        Me.Controls.Add(Me.Check_PrimaryLimitLines)
        Me.Controls.Add(Me.PanelNC137)
        Me.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.Controls.Add(Me.Label176)
        Me.Controls.Add(Me.Check_GLabelCustomSize)
        Me.Controls.Add(Me.Label179)
        Me.Controls.Add(Me.Label180)
        Me.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.Combo_ExYMin)
        Me.Controls.Add(Me.LabelNC60)
        Me.Controls.Add(Me.Combo_ExYMax)
        Me.Controls.Add(Me.LabelNC35)
        Me.Controls.Add(Me.LabelNC52)
        Me.Controls.Add(Me.Combo_ExXMax)
        Me.Controls.Add(Me.Combo_ExXMin)
        Me.Controls.Add(Me.LabelNC36)
        Me.Controls.Add(Me.Radio_ExampleCustom)
        Me.Controls.Add(Me.Radio_ExampleAuto)
        Me.Controls.Add(Me.HeadingUnderline32)
        Me.Controls.Add(Me.PanelNC57)
        Me.Controls.Add(Me.Check_LabelRuns)
        Me.Controls.Add(Me.Check_LabelOutsideLimits)
        Me.Controls.Add(Me.Btn_DataLabelLayout)
        Me.Controls.Add(Me.Btn_DataLabelFont)
        Me.Controls.Add(Me.Check_DataLabels)
        Me.Controls.Add(Me.Panel_ConnectMeans)
        Me.Controls.Add(Me.Panel_MeanLine)
        Me.Controls.Add(Me.Panel_ZoneCLines)
        Me.Controls.Add(Me.Panel_ZoneBLines)
        Me.Controls.Add(Me.Panel_ZoneALines)
        Me.Controls.Add(Me.Panel_Trendline)
        Me.Controls.Add(Me.Panel_SecondaryLimits)
        Me.Controls.Add(Me.Panel_PrimaryLimits)
        Me.Controls.Add(Me.Panel_SpecLimits)
        Me.Controls.Add(Me.Check_SpecLimitLines)
        Me.Controls.Add(Me.Check_SpecLimitLinesFill)
        Me.Controls.Add(Me.Btn_SpecLimitLines)
        Me.Controls.Add(Me.Btn_SpecLimitLinesFill)
        Me.Controls.Add(Me.Spin_SpecLimitFillTransparency)
        Me.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.Controls.Add(Me.Panel_LineValLabels)
        Me.Controls.Add(Me.Btn_LineValLabelFont)
        Me.Controls.Add(Me.Check_LineValLabels)
        Me.Controls.Add(Me.Btn_LineValLabelFormat)
        Me.Controls.Add(Me.Btn_LineValLabelLayout)
        Me.Controls.Add(Me.Dropdown_LineValLabels)
        Me.Controls.Add(Me.Panel_LineValLabelSetup)
        Me.Controls.Add(Me.Panel_LegendLineSym)
        Me.Controls.Add(Me.Spin_BorderRight)
        Me.Controls.Add(Me.Spin_BorderLeft)
        Me.Controls.Add(Me.Spin_BorderBottom)
        Me.Controls.Add(Me.Spin_BorderTop)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.Check_DataPointLabels)
        Me.Controls.Add(Me.DropDown_DataPointLabelPosition)
        Me.Controls.Add(Me.Btn_DataPointLabelLayout)
        Me.Controls.Add(Me.Btn_DataPointLabelFont)
        Me.Controls.Add(Me.Btn_LineStageHort)
        Me.Controls.Add(Me.Check_LineStageHort)
        Me.Controls.Add(Me.comboLegend)
        Me.Controls.Add(Me.btnLegendFont)
        Me.Controls.Add(Me.btnTitleTop1Font)
        Me.Controls.Add(Me.checkLegend)
        Me.Controls.Add(Me.checkTitleTop1)
        Me.Controls.Add(Me.btnTitleBottom2Font)
        Me.Controls.Add(Me.btnTitleTop2Font)
        Me.Controls.Add(Me.comboTitleBottom2)
        Me.Controls.Add(Me.checkTitleTop2)
        Me.Controls.Add(Me.comboTitleBottom1)
        Me.Controls.Add(Me.comboTitleTop2)
        Me.Controls.Add(Me.checkTitleBottom2)
        Me.Controls.Add(Me.checkTitleBottom1)
        Me.Controls.Add(Me.comboTitleTop1)
        Me.Controls.Add(Me.btnTitleBottom1Font)
        Me.Controls.Add(Me.btnInteriorFill)
        Me.Controls.Add(Me.btnBackgroundFill)
        Me.Controls.Add(Me.checkMajorGridX)
        Me.Controls.Add(Me.checkMinorGridX)
        Me.Controls.Add(Me.checkLine1Hort)
        Me.Controls.Add(Me.checkLine2Vert)
        Me.Controls.Add(Me.checkMajorGridY)
        Me.Controls.Add(Me.checkLine1Vert)
        Me.Controls.Add(Me.checkMinorGridY)
        Me.Controls.Add(Me.checkLine2Hort)
        Me.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.Controls.Add(Me.comboLeftLabel)
        Me.Controls.Add(Me.btnTopAxisLabelFont)
        Me.Controls.Add(Me.comboTopLabel)
        Me.Controls.Add(Me.checkBottomLabel)
        Me.Controls.Add(Me.checkRightLabel)
        Me.Controls.Add(Me.checkLeftLabel)
        Me.Controls.Add(Me.checkRightLine)
        Me.Controls.Add(Me.checkLeftLine)
        Me.Controls.Add(Me.btnTopMinorTick)
        Me.Controls.Add(Me.btnTopMajorTick)
        Me.Controls.Add(Me.btnLeftMajorTick)
        Me.Controls.Add(Me.btnLeftMinorTick)
        Me.Controls.Add(Me.btnLeftRefLabFont)
        Me.Controls.Add(Me.btnBottomRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksRight)
        Me.Controls.Add(Me.checkMajorTicksLeft)
        Me.Controls.Add(Me.checkMinorTicksRight)
        Me.Controls.Add(Me.checkMinorTicksLeft)
        Me.Controls.Add(Me.btnGLabelShift)
        Me.Controls.Add(Me.checkGLabelCustomLabel)
        Me.Controls.Add(Me.checkGLabelCustomFont)
        Me.Controls.Add(Me.checkGLabelCustomLayout)
        Me.Controls.Add(Me.dropDownGLabelColorSource)
        Me.Controls.Add(Me.checkTLabelCustomLayout)
        Me.Controls.Add(Me.checkTLabelCustomFont)
        Me.Controls.Add(Me.dropDownTLabelWidthSource)
        Me.Controls.Add(Me.dropDownTLabelColorSource)
        Me.Controls.Add(Me.btnTLabelShift)
        Me.Controls.Add(Me.btnTLabelFont)
        Me.Controls.Add(Me.spinTLabelWidthI)
        Me.Controls.Add(Me.btnTLabelShiftI)
        Me.Controls.Add(Me.btnTLabelFontI)
        Me.Controls.Add(Me.spinTLabelLengthI)
        Me.Controls.Add(Me.checkTLabelCustomLength)
        Me.Controls.Add(Me.checkTLabelCustomWidth)
        Me.Controls.Add(Me.spinTLabelLength)
        Me.Controls.Add(Me.spinTLabelWidth)
        Me.Controls.Add(Me.comboTrendLineLabel)
        Me.Controls.Add(Me.dropDownVLabelColorSource)
        Me.Controls.Add(Me.btnVLabelShift)
        Me.Controls.Add(Me.btnVLabelFont)
        Me.Controls.Add(Me.dropDownSLabelColorSource)
        Me.Controls.Add(Me._spinLegendMarginBottom)
        Me.Controls.Add(Me._spinLegMargInBetweenColumns)
        Me.Controls.Add(Me._spinLegMargInBottom)
        Me.Controls.Add(Me._spinLegMargInTop)
        Me.Controls.Add(Me._spinLegMargInRight)
        Me.Controls.Add(Me._spinLegMargInLeft)
        Me.Controls.Add(Me._dropDownLegendVertSpacingGrp)
        Me.Controls.Add(Me._dropDownLegendDispLineGrp)
        Me.Controls.Add(Me._checkLegendNewColValue)
        Me.Controls.Add(Me._checkLegendNewColRefSym)
        Me.Controls.Add(Me.SpinBoxNC7)
        Me.Controls.Add(Me._checkSLabelCustomSize)
        Me.Controls.Add(Me._dropDownLegendDispSymRefSym)
        Me.Controls.Add(Me._dropDownLegendUseSizeRefSym)
        Me.Controls.Add(Me._spinSLabelSymbolSize)
        Me.Controls.Add(Me._spinLegendMargSymText)
        Me.Controls.Add(Me._dropDownNumLegendColumns)
        Me.Controls.Add(Me._dropDownLegendEntryOrder)
        Me.Controls.Add(Me._checkLegendNewColGroup)
        Me.Controls.Add(Me._checkLegendShowTitle2)
        Me.Controls.Add(Me._btnLegend2Shift)
        Me.Controls.Add(Me._comboLegend2)
        Me.Controls.Add(Me._btnLegend2Font)
        Me.Controls.Add(Me._checkLegendShowTitle)
        Me.Controls.Add(Me._checkLegendNewColTrend)
        Me.Controls.Add(Me._spinGLabVSpace)
        Me.Controls.Add(Me._checkLegendVSpaceGroup)
        Me.Controls.Add(Me._spinTLabVSpace)
        Me.Controls.Add(Me._checkLegendVSpaceTrend)
        Me.Controls.Add(Me._spinVLabVSpace)
        Me.Controls.Add(Me._checkLegendVSpaceValue)
        Me.Controls.Add(Me._spinRLabVSpace)
        Me.Controls.Add(Me._checkLegendVSpaceRefSym)
        Me.Controls.Add(Me._spinLegendMargBetweenRows)
        Me.Controls.Add(Me._listBoxTrendLines)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Controls.Add(Me.OuterSplitContainer)
        Me.Controls.Add(Me.InnerSplitContainer)
        Me.Controls.Add(Me.BlueBorderPanel)
        Me.Controls.Add(Me.NcPanel)
        Me.Controls.Add(Me.SecondBlueBorderPanel)
        Me.Controls.Add(Me.SecondNcPanel)
        Me.Controls.Add(Me.NcButton)
        Me.Controls.Add(Me.SecondNcButton)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.SecondOrangeButton)
        Me.Controls.Add(Me.ThirdOrangeButton)
        Me.Controls.Add(Me.FourthOrangeButton)
        Me.Controls.Add(Me.FifthOrangeButton)
        Me.Controls.Add(Me.SixthOrangeButton)
        Me.Controls.Add(Me.SeventhOrangeButton)
        Me.Controls.Add(Me.EighthOrangeButton)
        Me.Controls.Add(Me.NinthOrangeButton)
        Me.Controls.Add(Me.TenthOrangeButton)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.ThirdNcPanel)
        Me.Controls.Add(Me.BlueTopPanel)
        Me.Controls.Add(Me.NcLabel)
        Me.Controls.Add(Me.SecondNcLabel)
        Me.Controls.Add(Me.MainHeadingLine)
        Me.Controls.Add(Me.MainHeadingUnderline)
        Me.Controls.Add(Me.SecondHeadingUnderline)
        Me.Controls.Add(Me.ThirdNcLabel)
        Me.Controls.Add(Me.FourthNcLabel)
        Me.Controls.Add(Me.NcComboBox)
        Me.Controls.Add(Me.SecondNcComboBox)
        Me.Controls.Add(Me.FifthNcLabel)
        Me.Controls.Add(Me.FourthNcPanel)
        Me.Controls.Add(Me.NcCheckBox)
        Me.Controls.Add(Me.SecondNcCheckBox)
        Me.Controls.Add(Me.ThirdNcComboBox)
        Me.Controls.Add(Me.ThirdNcButton)
        Me.Controls.Add(Me.FifthNcPanel)
        Me.Controls.Add(Me.ThirdNcCheckBox)
        Me.Controls.Add(Me.spinIntTransparency)
        Me.Controls.Add(Me.spinBgTransparency)
        Me.Controls.Add(Me.checkLegendFrame)
        Me.Controls.Add(Me.btnLegendFrame)
        Me.Controls.Add(Me.spinLegendTransparency)
        Me.Controls.Add(Me.btnLegendFill)
        Me.Controls.Add(Me.checkLegendFill)
        Me.Controls.Add(Me.SplitButton142)
        Me.Controls.Add(Me.SplitButton13)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.SplitButton14)
        Me.Controls.Add(Me.SplitButton11)
        Me.Controls.Add(Me.SplitButton10)
        Me.Controls.Add(Me.SplitButton9)
        Me.Controls.Add(Me.SplitButton8)
        Me.Controls.Add(Me.BackgroundFrameSplitButton)
        Me.Controls.Add(Me.Axis0LineSplitButton)
        Me.Controls.Add(Me.Axis1LineSplitButton)
        Me.Controls.Add(Me.Axis2LineSplitButton)
        Me.Controls.Add(Me.Axis3LineSplitButton)
        Me.Controls.Add(Me.SplitButtonSlot32)
        Me.Controls.Add(Me.MajorGridSplitButton)
        Me.Controls.Add(Me.MinorGridSplitButton)
        Me.Controls.Add(Me.VertMajorGridSplitButton)
        Me.Controls.Add(Me.VertMinorGridSplitButton)
        Me.Controls.Add(Me.HorzGridLines1SplitButton)
        Me.Controls.Add(Me.HorzGridLines2SplitButton)
        Me.Controls.Add(Me.VertGridLines1SplitButton)
        Me.Controls.Add(Me.VertGridLines2SplitButton)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.SplitButton15)
        Me.Controls.Add(Me.CheckedListThree)
        Me.Controls.Add(Me.ButtonDone)
        Me.Controls.Add(Me.XAxisCB)
        Me.Controls.Add(Me.YAxisCB)
        Me.Controls.Add(Me.XAxisTB)
        Me.Controls.Add(Me.YAxisRB)
        Me.Controls.Add(Me.XGridMajorCB)
        Me.Controls.Add(Me.XGridMinorCB)
        Me.Controls.Add(Me.XGridLine1)
        Me.Controls.Add(Me.XGridLine2)
        Me.Controls.Add(Me.YGridMajorCB)
        Me.Controls.Add(Me.YGridMinorCB)
        Me.Controls.Add(Me.YGridLine1)
        Me.Controls.Add(Me.YGridLine2)
        Me.Controls.Add(Me.BackFrameButton)
        Me.Controls.Add(Me.SplitButton7)
        Me.Controls.Add(Me.SplitButton6)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.SplitButton23)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton32)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.SplitButton20)
        Me.Controls.Add(Me.SplitButton19)
        Me.Controls.Add(Me.SplitButtonSlot35)
        Me.Controls.Add(Me.SplitButton22)
        Me.Controls.Add(Me.CheckedListFour)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.CheckBox62)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox162)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Button53)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox72)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox122)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox33)
        Me.Controls.Add(Me.CheckBox29)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox08)
        Me.Controls.Add(Me.NcPanel40)
        Me.Controls.Add(Me.ComboBox17)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.Title1Item2Button)
        Me.Controls.Add(Me.CheckBox123)
        Me.Controls.Add(Me.NcPanel39)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.Title2Item2Button)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.NcPanel38)
        Me.Controls.Add(Me.ComboBox132)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Title1Item3Button)
        Me.Controls.Add(Me.CheckBox152)
        Me.Controls.Add(Me.NcPanel37)
        Me.Controls.Add(Me.ComboBox112)
        Me.Controls.Add(Me.Button09)
        Me.Controls.Add(Me.Title2Item3Button)
        Me.Controls.Add(Me.NcCheckBox20)
        Me.Controls.Add(Me.NcPanel36)
        Me.Controls.Add(Me.NcComboBox18)
        Me.Controls.Add(Me.NcButton19)
        Me.Controls.Add(Me.NcButton17)
        Me.Controls.Add(Me.NcCheckBox21)
        Me.Controls.Add(Me.NcPanel35)
        Me.Controls.Add(Me.NcComboBox15)
        Me.Controls.Add(Me.NcButton16)
        Me.Controls.Add(Me.NcButton14)
        Me.Controls.Add(Me.NcCheckBox12)
        Me.Controls.Add(Me.NcPanel42)
        Me.Controls.Add(Me.NcComboBox10)
        Me.Controls.Add(Me.NcButton11)
        Me.Controls.Add(Me.NcButton09)
        Me.Controls.Add(Me.NcCheckBox13)
        Me.Controls.Add(Me.NcPanel41)
        Me.Controls.Add(Me.NcComboBox07)
        Me.Controls.Add(Me.NcButton08)
        Me.Controls.Add(Me.NcButton06)
        Me.Controls.Add(Me.CheckBox07)
        Me.Controls.Add(Me.LineWidthSpinBox)
        Me.Controls.Add(Me.SpinBoxNC13)
        Me.Controls.Add(Me.SpinBoxNC15)
        Me.Controls.Add(Me.SpinBoxNC1)
        Me.Controls.Add(Me.LegendShiftVSpinBox)
        Me.Controls.Add(Me.ZoomSpinBox)
        Me.Controls.Add(Me.CheckBoxNC6)
        Me.Controls.Add(Me.CheckBoxNC52)
        Me.Controls.Add(Me.PanelNC52)
        Me.Controls.Add(Me.ComboBox04)
        Me.Controls.Add(Me.Button05)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.LegendLabelButton3)
        Me.Controls.Add(Me.CheckBoxSlot31)
        Me.Controls.Add(Me.CheckBoxSlot36)
        Me.Controls.Add(Me.PanelSlot37)
        Me.Controls.Add(Me.SpinBoxSlot33)
        Me.Controls.Add(Me.SpinBoxNC6)
        Me.Controls.Add(Me.SpinBoxNC52)
        Me.Controls.Add(Me.SpinBoxNC4)
        Me.Controls.Add(Me.SpinBoxNC32)
        Me.Controls.Add(Me.SpinBoxNC2)
        Me.Controls.Add(Me.SpinBoxNC9)
        Me.Controls.Add(Me.SpinBoxNC14)
        Me.Controls.Add(Me.SpinBoxNC92)
        Me.Controls.Add(Me.SpinBoxNC112)
        Me.Controls.Add(Me.ComboBoxNC1)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Button64)
        Me.Controls.Add(Me.ButtonAlt1)
        Me.Controls.Add(Me.ComboBoxAlt1)
        Me.Controls.Add(Me.ComboBoxNC2)
        Me.Controls.Add(Me.Panel122)
        Me.Controls.Add(Me.CheckedListTwo)
        Me.Controls.Add(Me.CheckBoxAlt1)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.CheckBoxAlt2)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.CheckBoxAlt3)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.SpinBox23)
        Me.Controls.Add(Me.CheckBoxNC4)
        Me.Controls.Add(Me.CheckBoxNC8)
        Me.Controls.Add(Me.SpinBoxNC10)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.ButtonAlt3)
        Me.Controls.Add(Me.ButtonAlt2)
        Me.Controls.Add(Me.ComboBoxAlt3)
        Me.Controls.Add(Me.ComboBoxAlt2)
        Me.Controls.Add(Me.PanelAlt7)
        Me.Controls.Add(Me.SpinBoxAlt4)
        Me.Controls.Add(Me.SpinBoxAlt3)
        Me.Controls.Add(Me.ComboBoxAlt4)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.CheckBoxAlt5)
        Me.Controls.Add(Me.ButtonAlt5)
        Me.Controls.Add(Me.CheckBoxAlt4)
        Me.Controls.Add(Me.ButtonAlt4)
        Me.Controls.Add(Me.CheckBoxAlt7)
        Me.Controls.Add(Me.SpinBoxAlt1)
        Me.Controls.Add(Me.CheckBoxAlt6)
        Me.Controls.Add(Me.SpinBoxAlt2)
        Me.Controls.Add(Me.CheckBoxNC7)
        Me.Controls.Add(Me.CheckBoxNC9)
        Me.Controls.Add(Me.SpinBoxNC11)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.Panel25)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button46)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.ButtonAlt7)
        Me.Controls.Add(Me.ButtonAlt6)
        Me.Controls.Add(Me.ComboBoxAlt5)
        Me.Controls.Add(Me.ComboBoxNC12)
        Me.Controls.Add(Me.SpinBoxNC5)
        Me.Controls.Add(Me.SpinBoxNC72)
        Me.Controls.Add(Me.CheckedListOne)
        Me.Controls.Add(Me.TextBoxNC1)
        Me.Controls.Add(Me.CheckBoxNC72)
        Me.Controls.Add(Me.ButtonNC6)
        Me.Controls.Add(Me.CheckBoxNC5)
        Me.Controls.Add(Me.ButtonNC4)
        Me.Controls.Add(Me.CheckBoxNC3)
        Me.Controls.Add(Me.SpinBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC12)
        Me.Controls.Add(Me.SpinBoxNC16)
        Me.Controls.Add(Me.CheckBoxNC1)
        Me.Controls.Add(Me.CheckBoxNC10)
        Me.Controls.Add(Me.SpinBoxNC12)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.Panel32)
        Me.Controls.Add(Me.TextBox32)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ButtonNC22)
        Me.Controls.Add(Me.ButtonAlt8)
        Me.Controls.Add(Me.ComboBoxAlt6)
        Me.Controls.Add(Me.SpinBoxNC8)
        Me.Controls.Add(Me.ComboBoxNC3)
        Me.Controls.Add(Me.CheckedListBox2)
        Me.Controls.Add(Me.TextBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC112)
        Me.Controls.Add(Me.ButtonNC10)
        Me.Controls.Add(Me.CheckBoxNC92)
        Me.Controls.Add(Me.ButtonNC8)
        Me.Controls.Add(Me.CheckBoxNC32)
        Me.Controls.Add(Me.CheckBoxNC2)
        Me.Controls.Add(Me.CheckBoxNC11)
        Me.Controls.Add(Me.SpinBoxNC132)
        Me.Controls.Add(Me.CheckBox43)
        Me.Controls.Add(Me.Panel45)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Button82)
        Me.Controls.Add(Me.Button73)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.ComboBox9)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.Button112)
        Me.Controls.Add(Me.Button122)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox15)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox34)
        Me.Controls.Add(Me.CheckBox36)
        Me.Controls.Add(Me.Panel29)
        Me.Controls.Add(Me.CheckBox35)
        Me.Controls.Add(Me.Axis1LabelPanel)
        Me.Controls.Add(Me.Axis2LabelCheckBox)
        Me.Controls.Add(Me.Axis2LabelPanel)
        Me.Controls.Add(Me.CheckBox34)
        Me.Controls.Add(Me.Axis3LabelPanel)
        Me.Controls.Add(Me.ComboBox31)
        Me.Controls.Add(Me.Axis1LabelComboBox)
        Me.Controls.Add(Me.ComboBox33)
        Me.Controls.Add(Me.Axis3LabelComboBox)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.AxisLabelButton2)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.AxisLabelButton4)
        Me.Controls.Add(Me.AxisLabelButton5)
        Me.Controls.Add(Me.AxisLabelButton6)
        Me.Controls.Add(Me.AxisLabelButton7)
        Me.Controls.Add(Me.AxisLabelButton8)
        Me.Controls.Add(Me.CheckBox39)
        Me.Controls.Add(Me.Panel37)
        Me.Controls.Add(Me.CheckBox38)
        Me.Controls.Add(Me.Axis1LinePanel)
        Me.Controls.Add(Me.Axis2LineCheckBox)
        Me.Controls.Add(Me.NcPanel44)
        Me.Controls.Add(Me.Axis3LineCheckBox)
        Me.Controls.Add(Me.NcPanel43)
        Me.Controls.Add(Me.Axis0CrossesComboBox)
        Me.Controls.Add(Me.Axis1CrossesComboBox)
        Me.Controls.Add(Me.Axis3CrossesComboBox)
        Me.Controls.Add(Me.Axis2CrossesComboBox)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.Axis0RefMinComboBox)
        Me.Controls.Add(Me.ComboBox11)
        Me.Controls.Add(Me.Axis0RefMaxComboBox)
        Me.Controls.Add(Me.CheckBox51)
        Me.Controls.Add(Me.Button422)
        Me.Controls.Add(Me.CheckBox50)
        Me.Controls.Add(Me.NcButton03)
        Me.Controls.Add(Me.Axis2TickMajorCheckBox)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.Axis3TickMajorCheckBox)
        Me.Controls.Add(Me.NcButton05)
        Me.Controls.Add(Me.Button92)
        Me.Controls.Add(Me.Button103)
        Me.Controls.Add(Me.Axis0RefCheckBox)
        Me.Controls.Add(Me.Axis0RefPanel)
        Me.Controls.Add(Me.CheckBox54)
        Me.Controls.Add(Me.Axis1RefPanel)
        Me.Controls.Add(Me.Axis2RefCheckBox)
        Me.Controls.Add(Me.Axis2RefPanel)
        Me.Controls.Add(Me.Axis3RefCheckBox)
        Me.Controls.Add(Me.Axis3RefPanel)
        Me.Controls.Add(Me.Button44)
        Me.Controls.Add(Me.RefButton2)
        Me.Controls.Add(Me.NcButton01)
        Me.Controls.Add(Me.Button45)
        Me.Controls.Add(Me.RefButton5)
        Me.Controls.Add(Me.RefButton6)
        Me.Controls.Add(Me.RefButton7)
        Me.Controls.Add(Me.RefButton8)
        Me.Controls.Add(Me.CheckBox53)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.CheckBox522)
        Me.Controls.Add(Me.NcButton02)
        Me.Controls.Add(Me.Axis2TickMinorCheckBox)
        Me.Controls.Add(Me.Button40)
        Me.Controls.Add(Me.Axis3TickMinorCheckBox)
        Me.Controls.Add(Me.NcButton04)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.Axis0GridMajorSplitButton)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.Axis0GridMinorSplitButton)
        Me.Controls.Add(Me.CheckBox262)
        Me.Controls.Add(Me.NcPanel48)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.NcPanel47)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.Axis3GridMajorSplitButton)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.Axis3GridMinorSplitButton)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.NcPanel46)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.NcPanel49)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.GridLine1Item1SplitButton)
        Me.Controls.Add(Me.GridLine2Item1SplitButton)
        Me.Controls.Add(Me.GridLine1Item0SplitButton)
        Me.Controls.Add(Me.GridLine2Item0SplitButton)
        Me.Controls.Add(Me.GridLine1Item0ComboBox)
        Me.Controls.Add(Me.GridLine2Item0ComboBox)
        Me.Controls.Add(Me.GridLine1Item1ComboBox)
        Me.Controls.Add(Me.GridLine2Item1ComboBox)
        Me.Controls.Add(Me.BackgroundFillCheckBox)
        Me.Controls.Add(Me.BackgroundFillPanel)
        Me.Controls.Add(Me.SpinBoxSlot25)
        Me.Controls.Add(Me.BackgroundFrameCheckBox)
        Me.Controls.Add(Me.InteriorFillCheckBox)
        Me.Controls.Add(Me.InteriorFillPanel)
        Me.Controls.Add(Me.SpinBoxSlot24)
        Me.Controls.Add(Me.DataHeightSpinBox)
        Me.Controls.Add(Me.DataWidthSpinBox)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button102)
        Me.Controls.Add(Me.CheckedListFive)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button54)
        Me.Controls.Add(Me.TextBox42)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.Button63)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button72)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.RadioButton22)
        Me.Controls.Add(Me.Panel34)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.ComboBox42)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.CollapseButton)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.PanelZoomMain)
        Me.Controls.Add(Me.PanelZoomOuter)
        Me.Controls.Add(Me.SplitContainerGraphicsMain)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.CheckBoxShowAll)
        Me.Controls.Add(Me.PictureBoxShow)
        Me.Controls.Add(Me.NoUIChkBx)
        Me.Controls.Add(Me.CovarianceBoxPB)
        Me.Controls.Add(Me.StartWaitLbl)
        Me.Controls.Add(Me.GLabFontCheckBox)
        Me.Controls.Add(Me.GLabLabelCheckBox)
        Me.Controls.Add(Me.GLabLayoutCheckBox)
        Me.Controls.Add(Me.TLabFontCheckBox)
        Me.Controls.Add(Me.ButtonNc5)
        Me.Controls.Add(Me.TLabLayoutCheckBox)
        Me.Controls.Add(Me.TLabLayoutButton)
        Me.Controls.Add(Me.TLabWidthCheckBox)
        Me.Controls.Add(Me.TLabLengthCheckBox)
        Me.Controls.Add(Me.OptTitle1)
        Me.Controls.Add(Me.OptTitle2)
        Me.Controls.Add(Me.OptTitle3)
        Me.Controls.Add(Me.OptTitle4)
        Me.Controls.Add(Me.OptXVal1)
        Me.Controls.Add(Me.OptYVal1)
        Me.Controls.Add(Me.OptZVal1)
        Me.Controls.Add(Me.OptWVal1)
        Me.Controls.Add(Me.OptXValR)
        Me.Controls.Add(Me.OptYValR)
        Me.Controls.Add(Me.OptZValR)
        Me.Controls.Add(Me.OptWValR)
        Me.Controls.Add(Me.OptLab1)
        Me.Controls.Add(Me.OptY31)
        Me.Controls.Add(Me.OptGL33)
        Me.Controls.Add(Me.OptGL43)
        Me.Controls.Add(Me.ButtonNcText1)
        Me.Controls.Add(Me.ButtonNc3)
        Me.Controls.Add(Me.ButtonNcText2)
        Me.Controls.Add(Me.ButtonNcText4)
        Me.Controls.Add(Me.ButtonNc7)
        Me.Controls.Add(Me.ButtonNcText6)
        Me.Controls.Add(Me.ButtonNcText8)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Ex1LabelCombo)
        Me.Controls.Add(Me.Ex3LabelCombo)
        Me.Controls.Add(Me.Ex0MaxLineStrCombo)
        Me.Controls.Add(Me.Ex0MinLineStrCombo)
        Me.Controls.Add(Me.Ex3CrossesAxisCombo)
        Me.Controls.Add(Me.Ex2CrossesAxisCombo)
        Me.Controls.Add(Me.Ex0CrossesAxisCombo)
        Me.Controls.Add(Me.Ex1CrossesAxisCombo)
        Me.Controls.Add(Me.BottomGridLine1Combo)
        Me.Controls.Add(Me.BottomGridLine2Combo)
        Me.Controls.Add(Me.LeftGridLine1Combo)
        Me.Controls.Add(Me.LeftGridLine2Combo)
        Me.Controls.Add(Me.Panel42)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.SpinBoxNcB4)
        Me.Controls.Add(Me.SpinBoxNcB1)
        Me.Controls.Add(Me.SpinBoxNcB3)
        Me.Controls.Add(Me.SpinBoxNcB2)
        Me.Controls.Add(Me.RadioOptionThirteen)
        Me.Controls.Add(Me.RadioOptionTwelve)
        Me.Controls.Add(Me.RadioOptionEleven)
        Me.Controls.Add(Me.RadioOptionTen)
        Me.Controls.Add(Me.RadioOptionNine)
        Me.Controls.Add(Me.RadioOptionEight)
        Me.Controls.Add(Me.RadioOptionFour)
        Me.Controls.Add(Me.RadioOptionThree)
        Me.Controls.Add(Me.RadioOptionTwo)
        Me.Controls.Add(Me.RadioOptionSeven)
        Me.Controls.Add(Me.RadioOptionSix)
        Me.Controls.Add(Me.RadioOptionFive)
        Me.Controls.Add(Me.RadioButtonNC7)
        Me.Controls.Add(Me.RadioButtonNC5)
        Me.Controls.Add(Me.RadioButtonNC3)
        Me.Controls.Add(Me.RadioButtonNC1)
        Me.Controls.Add(Me.RadioOptionOne)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioOptionSixteen)
        Me.Controls.Add(Me.RadioOptionFifteen)
        Me.Controls.Add(Me.RadioOptionFourteen)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioOptionSeventeen)
        Me.Controls.Add(Me.ComboBoxNc5Alt)
        Me.Controls.Add(Me.ComboBoxNc6Alt)
        Me.Controls.Add(Me.ComboBoxNc3Alt)
        Me.Controls.Add(Me.ComboBoxNc2Alt)
        Me.Controls.Add(Me.PanelNc7Alt)
        Me.Controls.Add(Me.ComboBoxNc1Alt)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Panel18)
        Me.Controls.Add(Me.Panel23)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.Panel73)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel53)
        Me.Controls.Add(Me.Panel43)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Panel64)
        Me.Controls.Add(Me.CheckBox52)
        Me.Controls.Add(Me.Button47)
        Me.Controls.Add(Me.OrangeButton50)
        Me.Name = "QCPlotFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.UndoMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.UndoMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
