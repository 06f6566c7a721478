Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelNc0 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc3 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc4 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc7 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc9 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc10 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc11 As RenlevoControls.PanelNC
    Friend WithEvents ButtonOrange12 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange13 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange14 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLabelTop18 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelLabelTop19 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelLabelTop20 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc23 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc25 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc27 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc29 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc31 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc33 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc35 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents ButtonOrange37 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage38 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLabelTop39 As RenlevoControls.PanelLabelTop
    Friend WithEvents LabelNc40 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc41 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc43 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc44 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinBoxNc46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc47 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNc48 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline49 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc50 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc51 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckBoxNc53 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc54 As RenlevoControls.PanelNC
    Friend WithEvents ActionButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton2 As RenlevoControls.ButtonNC
    Friend WithEvents AutoExampleRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents AxisPanel2 As RenlevoControls.PanelNC
    Friend WithEvents BackgroundWorker01 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BorderCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button013 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button023 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button033 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button043 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button053 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents Button063 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button073 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button28 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents Button31 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl02 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl07 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl09 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrange1 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSlot1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot9 As RenlevoControls.ButtonNC
    Friend WithEvents CancelInteractiveCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents CanvasPanel As RenlevoControls.PanelNC
    Friend WithEvents cboLegendGLabSel As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendSLabSel As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendTLabSel As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendVLabSel As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox013 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox023 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox033 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox103 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox262 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox49 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox522 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox73 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox92 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox16 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox17 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox18 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox20 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox21 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox22 As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkBarBorderShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarConnectMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarConnectSamples As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarFillShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarLab As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarLineShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarStack As RenlevoControls.CheckBoxNC
    Friend WithEvents chkBarSymbolShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkExtraLineAdd As RenlevoControls.CheckBoxNC
    Friend WithEvents chkExtraLineOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGLabFontShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGLabLabelShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGlabLayoutShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGLabNewCol As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGLabSizeShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGLabTitleShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGLabVertSpaceAdd As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideTitle1 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideXLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideXTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideYLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideYTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideZLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents chkHideZTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendFillShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendFrameShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendLab As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendLab2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkMinLine As RenlevoControls.CheckBoxNC
    Friend WithEvents chkOrderGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents chkShowAverageLine As RenlevoControls.CheckBoxNC
    Friend WithEvents chkShowAverageSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents chkShowBarE As RenlevoControls.CheckBoxNC
    Friend WithEvents chkShowOrdered As RenlevoControls.CheckBoxNC
    Friend WithEvents chkShowProp As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSLabFontShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSLabLayoutShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSLabNewCol As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSLabSizeShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSLabTitleShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSLabVertSpaceAdd As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSubBackFillShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSubBackFrameShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkSubBorderFillShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTicksShowWAxMaj As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTicksShowXAxMaj As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTicksShowXAxMin As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTicksShowYAxMaj As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTicksShowYAxMin As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTicksShowZAxMaj As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleWAxBoxShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleWAxLineShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleWAxRefShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleXAxBoxShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleXAxLineShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleXAxRefShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleYAxBoxShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleYAxLineShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleYAxRefShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleZAxBoxShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleZAxLineShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTitleZAxRefShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTLabFontShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTlabLayoutShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTLabLineLengthShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTLabNewCol As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTLabTitleShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTLabVertSpaceAdd As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTLabWidthShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabFontShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabLayoutShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabLineLengthShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabLineWidthShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabNewCol As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabTitleShow As RenlevoControls.CheckBoxNC
    Friend WithEvents chkVLabVertSpaceAdd As RenlevoControls.CheckBoxNC
    Friend WithEvents chkXGridShowMaj As RenlevoControls.CheckBoxNC
    Friend WithEvents chkXGridShowMin As RenlevoControls.CheckBoxNC
    Friend WithEvents chkYGridShowMaj As RenlevoControls.CheckBoxNC
    Friend WithEvents chkYGridShowMin As RenlevoControls.CheckBoxNC
    Friend WithEvents chkZeroLine As RenlevoControls.CheckBoxNC
    Friend WithEvents ColorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ColorSourceCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox013 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox023 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox122 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox20 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox24 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox38 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox48 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox62 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox72 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot8 As RenlevoControls.ComboBoxNC
    Friend WithEvents CopyButton As RenlevoControls.ButtonNC
    Friend WithEvents CustomFontCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents CustomLayoutCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents CustomLengthCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents CustomTitleCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents CustomWidthCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents ExitButton As RenlevoControls.ButtonNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents FontComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FooterCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FooterHeadingRule As RenlevoControls.HeadingUnderline
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents FootHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents ForestButton As RenlevoControls.ButtonNC
    Friend WithEvents ForestButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents ForestPanelSeven As RenlevoControls.PanelNC
    Friend WithEvents ForestRadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents ForestRectangleShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ForestSpinBoxTwo As RenlevoControls.SpinBoxNC
    Friend WithEvents ForestSplitButton As RenlevoControls.SplitButton
    Friend WithEvents ForestTabPageTwo As System.Windows.Forms.TabPage
    Friend WithEvents ForestTextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents ForestTextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents ForestTextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents ForestTextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents FramePanel As RenlevoControls.PanelNC
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents GridCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeaderBandPanel As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline02 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline033 As RenlevoControls.HeadingUnderline
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoPanel As RenlevoControls.PanelNC
    Friend WithEvents Label102 As RenlevoControls.LabelNC
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents Label25 As RenlevoControls.LabelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents LabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents LabelFontPanel As RenlevoControls.PanelNC
    Friend WithEvents LabelLengthPanel As RenlevoControls.PanelNC
    Friend WithEvents LabelLengthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents LabelWidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LayoutFontButton As RenlevoControls.ButtonNC
    Friend WithEvents LayoutPanel As RenlevoControls.PanelNC
    Friend WithEvents LayoutShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents LegendPanel2 As RenlevoControls.PanelNC
    Friend WithEvents LinearRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents LinearRadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents ListBoxSlot1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxSlot2 As RenlevoControls.ListBoxNC
    Friend WithEvents LogRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents LogRadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents MainHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents OptionCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OrderComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel053 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents Panel064 As RenlevoControls.PanelNC
    Friend WithEvents Panel072 As RenlevoControls.PanelNC
    Friend WithEvents Panel073 As RenlevoControls.PanelNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents Panel083 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel092 As RenlevoControls.PanelNC
    Friend WithEvents Panel093 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel103 As RenlevoControls.PanelNC
    Friend WithEvents Panel104 As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel114 As RenlevoControls.PanelNC
    Friend WithEvents Panel115 As RenlevoControls.PanelNC
    Friend WithEvents Panel116 As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel123 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel152 As RenlevoControls.PanelNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel29 As RenlevoControls.PanelNC
    Friend WithEvents Panel31 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents Panel51 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl01 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl02 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl03 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl05 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl06 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl07 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl08 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl09 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved01 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelSlot3 As RenlevoControls.PanelNC
    Friend WithEvents PictureBox01 As RenlevoControls.PictureBoxNC
    Friend WithEvents PrintPreviewSplitButton As RenlevoControls.SplitButton
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
    Friend WithEvents RadioButton01 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton02 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton03 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton04 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ResultPanel As RenlevoControls.PanelNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveSplitButton As RenlevoControls.SplitButton
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ScaleSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SelectorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ShiftPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SortComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox013 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox023 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox032 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox033 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox042 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox043 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxA As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxC As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxD As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxE As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxF As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxG As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonA As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonB As RenlevoControls.SplitButton
    Friend WithEvents SplitContainer01 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage52 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox012 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox022 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox04 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox05 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox06 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox25 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox32 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox37 As RenlevoControls.TextBoxNC
    Friend WithEvents TickCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents ToolbarPanel2 As RenlevoControls.PanelNC
    Friend WithEvents TrendLineLabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents WeightComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents WidthSourceCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents WidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents btnAdd2 As RenlevoControls.ButtonNC
    Friend WithEvents pnlDataLabel As RenlevoControls.LabelNC
    Friend WithEvents pnlGLabLabelShow As RenlevoControls.LabelNC
    Friend WithEvents pnlHideTitle1 As RenlevoControls.PanelNC
    Friend WithEvents pnlHideTitle2 As RenlevoControls.PanelNC
    Friend WithEvents pnlHideXLabel As RenlevoControls.LabelNC
    Friend WithEvents pnlHideYLabel As RenlevoControls.LabelNC
    Friend WithEvents pnlHideZLabel As RenlevoControls.LabelNC
    Friend WithEvents pnlLegendLab2 As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleWAxBoxShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleXAxBoxShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleYAxBoxShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleZAxBoxShow As RenlevoControls.PanelNC
    Friend WithEvents RunButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents btnAverageSymbol As RenlevoControls.ButtonNC
    Friend WithEvents btnBarSymbolShow As RenlevoControls.ButtonNC
    Friend WithEvents pnlBarBorderShow As RenlevoControls.PanelNC
    Friend WithEvents pnlBarConnectMeans As RenlevoControls.PanelNC
    Friend WithEvents pnlBarConnectSamples As RenlevoControls.PanelNC
    Friend WithEvents pnlBarFillShow As RenlevoControls.PanelNC
    Friend WithEvents pnlBarLineShow As RenlevoControls.PanelNC
    Friend WithEvents pnlExtraLineAdd As RenlevoControls.PanelNC
    Friend WithEvents pnlExtraLineOnly As RenlevoControls.PanelNC
    Friend WithEvents pnlGLabFontShow As RenlevoControls.PanelNC
    Friend WithEvents pnlGlabLayoutShow As RenlevoControls.PanelNC
    Friend WithEvents pnlGLabSizeShow As RenlevoControls.PanelNC
    Friend WithEvents pnlGLabTitleShow As RenlevoControls.PanelNC
    Friend WithEvents pnlGLabVertSpaceAdd As RenlevoControls.PanelNC
    Friend WithEvents pnlGroupShow As RenlevoControls.PanelNC
    Friend WithEvents pnlHideXTitle As RenlevoControls.PanelNC
    Friend WithEvents pnlHideYTitle As RenlevoControls.PanelNC
    Friend WithEvents pnlHideZTitle As RenlevoControls.PanelNC
    Friend WithEvents pnlLegendFillShow As RenlevoControls.PanelNC
    Friend WithEvents pnlLegendFrameShow As RenlevoControls.PanelNC
    Friend WithEvents pnlLegendLab As RenlevoControls.PanelNC
    Friend WithEvents pnlLegendLabCommon As RenlevoControls.PanelNC
    Friend WithEvents pnlMinLine As RenlevoControls.PanelNC
    Friend WithEvents pnlShowOrdered As RenlevoControls.PanelNC
    Friend WithEvents pnlShowProportional As RenlevoControls.PanelNC
    Friend WithEvents pnlSLabFontShow As RenlevoControls.PanelNC
    Friend WithEvents pnlSLabLayoutShow As RenlevoControls.PanelNC
    Friend WithEvents pnlSLabSizeShow As RenlevoControls.PanelNC
    Friend WithEvents pnlSLabTitleShow As RenlevoControls.PanelNC
    Friend WithEvents pnlSLabVertSpaceAdd As RenlevoControls.PanelNC
    Friend WithEvents pnlSubBackFillShow As RenlevoControls.PanelNC
    Friend WithEvents pnlSubBackFrameShow As RenlevoControls.PanelNC
    Friend WithEvents pnlSubBorderFillShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTicksShowWAxMaj As RenlevoControls.PanelNC
    Friend WithEvents pnlTicksShowXAxMaj As RenlevoControls.PanelNC
    Friend WithEvents pnlTicksShowXAxMin As RenlevoControls.PanelNC
    Friend WithEvents pnlTicksShowYAxMaj As RenlevoControls.PanelNC
    Friend WithEvents pnlTicksShowYAxMin As RenlevoControls.PanelNC
    Friend WithEvents pnlTicksShowZAxMaj As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleWAxLineShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleWAxRefShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleXAxLineShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleXAxRefShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleYAxLineShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleYAxRefShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleZAxLineShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTitleZAxRefShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTLabFontShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTLabLayoutShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTLabLineLengthShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTLabTitleShow As RenlevoControls.PanelNC
    Friend WithEvents pnlTLabVertSpaceAdd As RenlevoControls.PanelNC
    Friend WithEvents pnlTLabWidthShow As RenlevoControls.PanelNC
    Friend WithEvents pnlVLabFontShow As RenlevoControls.PanelNC
    Friend WithEvents pnlVLabLayoutShow As RenlevoControls.PanelNC
    Friend WithEvents pnlVLabLineLengthShow As RenlevoControls.PanelNC
    Friend WithEvents pnlVLabLineWidthShow As RenlevoControls.PanelNC
    Friend WithEvents pnlVLabTitleShow As RenlevoControls.PanelNC
    Friend WithEvents pnlVLabVertSpaceAdd As RenlevoControls.PanelNC
    Friend WithEvents pnlXGridShowMaj As RenlevoControls.PanelNC
    Friend WithEvents pnlXGridShowMin As RenlevoControls.PanelNC
    Friend WithEvents pnlYGridShowMaj As RenlevoControls.PanelNC
    Friend WithEvents pnlYGridShowMin As RenlevoControls.PanelNC
    Friend WithEvents pnlZeroLine As RenlevoControls.PanelNC

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnAverageSymbol = New RenlevoControls.ButtonNC()
        Me.btnAverageSymbol.Name = "btnAverageSymbol"
        Me.btnBarSymbolShow = New RenlevoControls.ButtonNC()
        Me.btnBarSymbolShow.Name = "btnBarSymbolShow"
        Me.pnlBarBorderShow = New RenlevoControls.PanelNC()
        Me.pnlBarBorderShow.Name = "pnlBarBorderShow"
        Me.pnlBarConnectMeans = New RenlevoControls.PanelNC()
        Me.pnlBarConnectMeans.Name = "pnlBarConnectMeans"
        Me.pnlBarConnectSamples = New RenlevoControls.PanelNC()
        Me.pnlBarConnectSamples.Name = "pnlBarConnectSamples"
        Me.pnlBarFillShow = New RenlevoControls.PanelNC()
        Me.pnlBarFillShow.Name = "pnlBarFillShow"
        Me.pnlBarLineShow = New RenlevoControls.PanelNC()
        Me.pnlBarLineShow.Name = "pnlBarLineShow"
        Me.pnlExtraLineAdd = New RenlevoControls.PanelNC()
        Me.pnlExtraLineAdd.Name = "pnlExtraLineAdd"
        Me.pnlExtraLineOnly = New RenlevoControls.PanelNC()
        Me.pnlExtraLineOnly.Name = "pnlExtraLineOnly"
        Me.pnlGLabFontShow = New RenlevoControls.PanelNC()
        Me.pnlGLabFontShow.Name = "pnlGLabFontShow"
        Me.pnlGlabLayoutShow = New RenlevoControls.PanelNC()
        Me.pnlGlabLayoutShow.Name = "pnlGlabLayoutShow"
        Me.pnlGLabSizeShow = New RenlevoControls.PanelNC()
        Me.pnlGLabSizeShow.Name = "pnlGLabSizeShow"
        Me.pnlGLabTitleShow = New RenlevoControls.PanelNC()
        Me.pnlGLabTitleShow.Name = "pnlGLabTitleShow"
        Me.pnlGLabVertSpaceAdd = New RenlevoControls.PanelNC()
        Me.pnlGLabVertSpaceAdd.Name = "pnlGLabVertSpaceAdd"
        Me.pnlGroupShow = New RenlevoControls.PanelNC()
        Me.pnlGroupShow.Name = "pnlGroupShow"
        Me.pnlHideXTitle = New RenlevoControls.PanelNC()
        Me.pnlHideXTitle.Name = "pnlHideXTitle"
        Me.pnlHideYTitle = New RenlevoControls.PanelNC()
        Me.pnlHideYTitle.Name = "pnlHideYTitle"
        Me.pnlHideZTitle = New RenlevoControls.PanelNC()
        Me.pnlHideZTitle.Name = "pnlHideZTitle"
        Me.pnlLegendFillShow = New RenlevoControls.PanelNC()
        Me.pnlLegendFillShow.Name = "pnlLegendFillShow"
        Me.pnlLegendFrameShow = New RenlevoControls.PanelNC()
        Me.pnlLegendFrameShow.Name = "pnlLegendFrameShow"
        Me.pnlLegendLab = New RenlevoControls.PanelNC()
        Me.pnlLegendLab.Name = "pnlLegendLab"
        Me.pnlLegendLabCommon = New RenlevoControls.PanelNC()
        Me.pnlLegendLabCommon.Name = "pnlLegendLabCommon"
        Me.pnlMinLine = New RenlevoControls.PanelNC()
        Me.pnlMinLine.Name = "pnlMinLine"
        Me.pnlShowOrdered = New RenlevoControls.PanelNC()
        Me.pnlShowOrdered.Name = "pnlShowOrdered"
        Me.pnlShowProportional = New RenlevoControls.PanelNC()
        Me.pnlShowProportional.Name = "pnlShowProportional"
        Me.pnlSLabFontShow = New RenlevoControls.PanelNC()
        Me.pnlSLabFontShow.Name = "pnlSLabFontShow"
        Me.pnlSLabLayoutShow = New RenlevoControls.PanelNC()
        Me.pnlSLabLayoutShow.Name = "pnlSLabLayoutShow"
        Me.pnlSLabSizeShow = New RenlevoControls.PanelNC()
        Me.pnlSLabSizeShow.Name = "pnlSLabSizeShow"
        Me.pnlSLabTitleShow = New RenlevoControls.PanelNC()
        Me.pnlSLabTitleShow.Name = "pnlSLabTitleShow"
        Me.pnlSLabVertSpaceAdd = New RenlevoControls.PanelNC()
        Me.pnlSLabVertSpaceAdd.Name = "pnlSLabVertSpaceAdd"
        Me.pnlSubBackFillShow = New RenlevoControls.PanelNC()
        Me.pnlSubBackFillShow.Name = "pnlSubBackFillShow"
        Me.pnlSubBackFrameShow = New RenlevoControls.PanelNC()
        Me.pnlSubBackFrameShow.Name = "pnlSubBackFrameShow"
        Me.pnlSubBorderFillShow = New RenlevoControls.PanelNC()
        Me.pnlSubBorderFillShow.Name = "pnlSubBorderFillShow"
        Me.pnlTicksShowWAxMaj = New RenlevoControls.PanelNC()
        Me.pnlTicksShowWAxMaj.Name = "pnlTicksShowWAxMaj"
        Me.pnlTicksShowXAxMaj = New RenlevoControls.PanelNC()
        Me.pnlTicksShowXAxMaj.Name = "pnlTicksShowXAxMaj"
        Me.pnlTicksShowXAxMin = New RenlevoControls.PanelNC()
        Me.pnlTicksShowXAxMin.Name = "pnlTicksShowXAxMin"
        Me.pnlTicksShowYAxMaj = New RenlevoControls.PanelNC()
        Me.pnlTicksShowYAxMaj.Name = "pnlTicksShowYAxMaj"
        Me.pnlTicksShowYAxMin = New RenlevoControls.PanelNC()
        Me.pnlTicksShowYAxMin.Name = "pnlTicksShowYAxMin"
        Me.pnlTicksShowZAxMaj = New RenlevoControls.PanelNC()
        Me.pnlTicksShowZAxMaj.Name = "pnlTicksShowZAxMaj"
        Me.pnlTitleWAxLineShow = New RenlevoControls.PanelNC()
        Me.pnlTitleWAxLineShow.Name = "pnlTitleWAxLineShow"
        Me.pnlTitleWAxRefShow = New RenlevoControls.PanelNC()
        Me.pnlTitleWAxRefShow.Name = "pnlTitleWAxRefShow"
        Me.pnlTitleXAxLineShow = New RenlevoControls.PanelNC()
        Me.pnlTitleXAxLineShow.Name = "pnlTitleXAxLineShow"
        Me.pnlTitleXAxRefShow = New RenlevoControls.PanelNC()
        Me.pnlTitleXAxRefShow.Name = "pnlTitleXAxRefShow"
        Me.pnlTitleYAxLineShow = New RenlevoControls.PanelNC()
        Me.pnlTitleYAxLineShow.Name = "pnlTitleYAxLineShow"
        Me.pnlTitleYAxRefShow = New RenlevoControls.PanelNC()
        Me.pnlTitleYAxRefShow.Name = "pnlTitleYAxRefShow"
        Me.pnlTitleZAxLineShow = New RenlevoControls.PanelNC()
        Me.pnlTitleZAxLineShow.Name = "pnlTitleZAxLineShow"
        Me.pnlTitleZAxRefShow = New RenlevoControls.PanelNC()
        Me.pnlTitleZAxRefShow.Name = "pnlTitleZAxRefShow"
        Me.pnlTLabFontShow = New RenlevoControls.PanelNC()
        Me.pnlTLabFontShow.Name = "pnlTLabFontShow"
        Me.pnlTLabLayoutShow = New RenlevoControls.PanelNC()
        Me.pnlTLabLayoutShow.Name = "pnlTLabLayoutShow"
        Me.pnlTLabLineLengthShow = New RenlevoControls.PanelNC()
        Me.pnlTLabLineLengthShow.Name = "pnlTLabLineLengthShow"
        Me.pnlTLabTitleShow = New RenlevoControls.PanelNC()
        Me.pnlTLabTitleShow.Name = "pnlTLabTitleShow"
        Me.pnlTLabVertSpaceAdd = New RenlevoControls.PanelNC()
        Me.pnlTLabVertSpaceAdd.Name = "pnlTLabVertSpaceAdd"
        Me.pnlTLabWidthShow = New RenlevoControls.PanelNC()
        Me.pnlTLabWidthShow.Name = "pnlTLabWidthShow"
        Me.pnlVLabFontShow = New RenlevoControls.PanelNC()
        Me.pnlVLabFontShow.Name = "pnlVLabFontShow"
        Me.pnlVLabLayoutShow = New RenlevoControls.PanelNC()
        Me.pnlVLabLayoutShow.Name = "pnlVLabLayoutShow"
        Me.pnlVLabLineLengthShow = New RenlevoControls.PanelNC()
        Me.pnlVLabLineLengthShow.Name = "pnlVLabLineLengthShow"
        Me.pnlVLabLineWidthShow = New RenlevoControls.PanelNC()
        Me.pnlVLabLineWidthShow.Name = "pnlVLabLineWidthShow"
        Me.pnlVLabTitleShow = New RenlevoControls.PanelNC()
        Me.pnlVLabTitleShow.Name = "pnlVLabTitleShow"
        Me.pnlVLabVertSpaceAdd = New RenlevoControls.PanelNC()
        Me.pnlVLabVertSpaceAdd.Name = "pnlVLabVertSpaceAdd"
        Me.pnlXGridShowMaj = New RenlevoControls.PanelNC()
        Me.pnlXGridShowMaj.Name = "pnlXGridShowMaj"
        Me.pnlXGridShowMin = New RenlevoControls.PanelNC()
        Me.pnlXGridShowMin.Name = "pnlXGridShowMin"
        Me.pnlYGridShowMaj = New RenlevoControls.PanelNC()
        Me.pnlYGridShowMaj.Name = "pnlYGridShowMaj"
        Me.pnlYGridShowMin = New RenlevoControls.PanelNC()
        Me.pnlYGridShowMin.Name = "pnlYGridShowMin"
        Me.pnlZeroLine = New RenlevoControls.PanelNC()
        Me.pnlZeroLine.Name = "pnlZeroLine"
        Me.btnAdd2 = New RenlevoControls.ButtonNC()
        Me.btnAdd2.Name = "btnAdd2"
        Me.pnlDataLabel = New RenlevoControls.LabelNC()
        Me.pnlDataLabel.Name = "pnlDataLabel"
        Me.pnlGLabLabelShow = New RenlevoControls.LabelNC()
        Me.pnlGLabLabelShow.Name = "pnlGLabLabelShow"
        Me.pnlHideTitle1 = New RenlevoControls.PanelNC()
        Me.pnlHideTitle1.Name = "pnlHideTitle1"
        Me.pnlHideTitle2 = New RenlevoControls.PanelNC()
        Me.pnlHideTitle2.Name = "pnlHideTitle2"
        Me.pnlHideXLabel = New RenlevoControls.LabelNC()
        Me.pnlHideXLabel.Name = "pnlHideXLabel"
        Me.pnlHideYLabel = New RenlevoControls.LabelNC()
        Me.pnlHideYLabel.Name = "pnlHideYLabel"
        Me.pnlHideZLabel = New RenlevoControls.LabelNC()
        Me.pnlHideZLabel.Name = "pnlHideZLabel"
        Me.pnlLegendLab2 = New RenlevoControls.PanelNC()
        Me.pnlLegendLab2.Name = "pnlLegendLab2"
        Me.pnlTitleWAxBoxShow = New RenlevoControls.PanelNC()
        Me.pnlTitleWAxBoxShow.Name = "pnlTitleWAxBoxShow"
        Me.pnlTitleXAxBoxShow = New RenlevoControls.PanelNC()
        Me.pnlTitleXAxBoxShow.Name = "pnlTitleXAxBoxShow"
        Me.pnlTitleYAxBoxShow = New RenlevoControls.PanelNC()
        Me.pnlTitleYAxBoxShow.Name = "pnlTitleYAxBoxShow"
        Me.pnlTitleZAxBoxShow = New RenlevoControls.PanelNC()
        Me.pnlTitleZAxBoxShow.Name = "pnlTitleZAxBoxShow"
        Me.RunButton2 = New RenlevoControls.ButtonOrange()
        Me.RunButton2.Name = "RunButton2"
        Me._btnAddComment = New RenlevoControls.ButtonNC()
        Me._btnAddSymbol = New RenlevoControls.ButtonNC()
        Me._btnCancel = New RenlevoControls.ButtonNC()
        Me._btnCommentFont = New RenlevoControls.ButtonNC()
        Me._btnGLabelFont = New RenlevoControls.ButtonNC()
        Me._btnGLabelShift = New RenlevoControls.ButtonNC()
        Me._btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnLegendFill = New RenlevoControls.SplitButton()
        Me._btnLegendFrame = New RenlevoControls.SplitButton()
        Me._btnOk = New RenlevoControls.ButtonNC()
        Me._btnRefSym = New RenlevoControls.SplitButton()
        Me._btnTLabelFont = New RenlevoControls.ButtonNC()
        Me._btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnTLabelShift = New RenlevoControls.ButtonNC()
        Me._btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnVLabelShift = New RenlevoControls.ButtonNC()
        Me._buttonNc1 = New RenlevoControls.ButtonNC()
        Me._checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me._checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._comboBoxNc4 = New RenlevoControls.ComboBoxNC()
        Me._comboBoxNc5 = New RenlevoControls.ComboBoxNC()
        Me._comboGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._comboTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._comboTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me._comboVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me._contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me._headingLine3 = New RenlevoControls.HeadingLine()
        Me._headingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me._headingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me._label1 = New RenlevoControls.LabelNC()
        Me._label157 = New RenlevoControls.LabelNC()
        Me._label162 = New RenlevoControls.LabelNC()
        Me._label163 = New RenlevoControls.LabelNC()
        Me._label167 = New RenlevoControls.LabelNC()
        Me._label170 = New RenlevoControls.LabelNC()
        Me._label172 = New RenlevoControls.LabelNC()
        Me._label173 = New RenlevoControls.LabelNC()
        Me._label176 = New RenlevoControls.LabelNC()
        Me._label178 = New RenlevoControls.LabelNC()
        Me._label179 = New RenlevoControls.LabelNC()
        Me._label180 = New RenlevoControls.LabelNC()
        Me._label185 = New RenlevoControls.LabelNC()
        Me._label187 = New RenlevoControls.LabelNC()
        Me._label191 = New RenlevoControls.LabelNC()
        Me._label2 = New RenlevoControls.LabelNC()
        Me._label20 = New RenlevoControls.LabelNC()
        Me._label202 = New RenlevoControls.LabelNC()
        Me._label3 = New RenlevoControls.LabelNC()
        Me._label4 = New RenlevoControls.LabelNC()
        Me._labelNc10 = New RenlevoControls.LabelNC()
        Me._labelNc11 = New RenlevoControls.LabelNC()
        Me._labelNc16 = New RenlevoControls.LabelNC()
        Me._labelNc53 = New RenlevoControls.LabelNC()
        Me._labelNc55 = New RenlevoControls.LabelNC()
        Me._labelNc57 = New RenlevoControls.LabelNC()
        Me._labelNc59 = New RenlevoControls.LabelNC()
        Me._labelNc87 = New RenlevoControls.LabelNC()
        Me._lengthSpin = New RenlevoControls.SpinBoxNC()
        Me._menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me._panel10 = New RenlevoControls.PanelNC()
        Me._panel13 = New RenlevoControls.PanelNC()
        Me._panel2 = New RenlevoControls.PanelNC()
        Me._panel4 = New RenlevoControls.PanelNC()
        Me._panel5 = New RenlevoControls.PanelNC()
        Me._panel9 = New RenlevoControls.PanelNC()
        Me._panelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me._panelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me._panelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me._panelButtons = New RenlevoControls.PanelNC()
        Me._panelFormBack1 = New RenlevoControls.PanelFormBack()
        Me._panelNc106 = New RenlevoControls.PanelNC()
        Me._panelNc107 = New RenlevoControls.PanelNC()
        Me._panelNc109 = New RenlevoControls.PanelNC()
        Me._panelNc129 = New RenlevoControls.PanelNC()
        Me._panelNc131 = New RenlevoControls.PanelNC()
        Me._panelNc155 = New RenlevoControls.PanelNC()
        Me._panelNc156 = New RenlevoControls.PanelNC()
        Me._panelNc16 = New RenlevoControls.PanelNC()
        Me._panelNc42 = New RenlevoControls.PanelNC()
        Me._panelNc46 = New RenlevoControls.PanelNC()
        Me._panelNc47 = New RenlevoControls.PanelNC()
        Me._panelNc48 = New RenlevoControls.PanelNC()
        Me._panelNc49 = New RenlevoControls.PanelNC()
        Me._panelNc51 = New RenlevoControls.PanelNC()
        Me._panelNc53 = New RenlevoControls.PanelNC()
        Me._panelNc55 = New RenlevoControls.PanelNC()
        Me._panelNc61 = New RenlevoControls.PanelNC()
        Me._panelNc62 = New RenlevoControls.PanelNC()
        Me._panelNc63 = New RenlevoControls.PanelNC()
        Me._panelNc64 = New RenlevoControls.PanelNC()
        Me._panelNc65 = New RenlevoControls.PanelNC()
        Me._panelNc69 = New RenlevoControls.PanelNC()
        Me._panelNc73 = New RenlevoControls.PanelNC()
        Me._panelNc74 = New RenlevoControls.PanelNC()
        Me._panelNc77 = New RenlevoControls.PanelNC()
        Me._panelNc78 = New RenlevoControls.PanelNC()
        Me._panelNc82 = New RenlevoControls.PanelNC()
        Me._panelNc84 = New RenlevoControls.PanelNC()
        Me._panelNc85 = New RenlevoControls.PanelNC()
        Me._panelNc86 = New RenlevoControls.PanelNC()
        Me._panelNc92 = New RenlevoControls.PanelNC()
        Me._radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me._radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me._spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me._spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me._spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me._spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me._spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me._spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me._spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me._spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me._spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me._splitContainer2 = New System.Windows.Forms.SplitContainer()
        Me._tabButton1 = New RenlevoControls.ButtonOrange()
        Me._tabButton10 = New RenlevoControls.ButtonOrange()
        Me._tabButton13 = New RenlevoControls.ButtonOrange()
        Me._tabButton14 = New RenlevoControls.ButtonOrange()
        Me._tabButton15 = New RenlevoControls.ButtonOrange()
        Me._tabButton16 = New RenlevoControls.ButtonOrange()
        Me._tabButton2 = New RenlevoControls.ButtonOrange()
        Me._tabButton3 = New RenlevoControls.ButtonOrange()
        Me._tabButton4 = New RenlevoControls.ButtonOrange()
        Me._tabButton5 = New RenlevoControls.ButtonOrange()
        Me._tabButton6 = New RenlevoControls.ButtonOrange()
        Me._tabButton7 = New RenlevoControls.ButtonOrange()
        Me._tabButton8 = New RenlevoControls.ButtonOrange()
        Me._tabButton9 = New RenlevoControls.ButtonOrange()
        Me._tabButtonsPanel = New RenlevoControls.PanelNC()
        Me._tabControl1 = New System.Windows.Forms.TabControl()
        Me._tabPage1 = New System.Windows.Forms.TabPage()
        Me._tabPage10 = New System.Windows.Forms.TabPage()
        Me._tabPage11 = New System.Windows.Forms.TabPage()
        Me._tabPage13 = New System.Windows.Forms.TabPage()
        Me._tabPage14 = New System.Windows.Forms.TabPage()
        Me._tabPage16Alt = New System.Windows.Forms.TabPage()
        Me._tabPage18 = New System.Windows.Forms.TabPage()
        Me._tabPage2 = New System.Windows.Forms.TabPage()
        Me._tabPage4 = New System.Windows.Forms.TabPage()
        Me._tabPage6 = New System.Windows.Forms.TabPage()
        Me._tabPage7 = New System.Windows.Forms.TabPage()
        Me._tabPage8 = New System.Windows.Forms.TabPage()
        Me._tabPage9 = New System.Windows.Forms.TabPage()
        Me._tabPageCurrent = New System.Windows.Forms.TabPage()
        Me._tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me._textBoxComment = New RenlevoControls.TextBoxNC()
        Me._textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me._textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me._textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me._tmsMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu11 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsMenu9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolTip1 = New System.Windows.Forms.ToolTip()
        Me._tsmMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu11 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton2 = New RenlevoControls.ButtonNC()
        Me.AutoExampleRadio = New RenlevoControls.RadioButtonNC()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.AxisLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.AxisPanel2 = New RenlevoControls.PanelNC()
        Me.BackgroundWorker01 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker01.WorkerSupportsCancellation = True
        Me.BorderCheckBox = New RenlevoControls.CheckBoxNC()
        Me.BottomHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.btnAverageLine = New RenlevoControls.SplitButton()
        Me.btnAverageSym = New RenlevoControls.SplitButton()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.btnBarSymbol = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.btnConnectMeans = New RenlevoControls.SplitButton()
        Me.btnConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFormat = New RenlevoControls.ButtonNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.BtnDeleteComment = New RenlevoControls.ButtonNC()
        Me.BtnDeleteLine = New RenlevoControls.ButtonNC()
        Me.BtnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.btnErrorBarBorder = New RenlevoControls.ButtonNC()
        Me.btnErrorBarFill = New RenlevoControls.ButtonNC()
        Me.btnErrorBarLine = New RenlevoControls.ButtonNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.btnExtendValueFormat = New RenlevoControls.SplitButton()
        Me.BtnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.BtnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnGridBetweenX = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnLayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.BtnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.BtnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.BtnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.BtnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.BtnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.BtnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.BtnPaintDown = New RenlevoControls.ButtonNC()
        Me.BtnPaintFirst = New RenlevoControls.ButtonNC()
        Me.BtnPaintLast = New RenlevoControls.ButtonNC()
        Me.BtnPaintUp = New RenlevoControls.ButtonNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnTTitleFont = New RenlevoControls.ButtonNC()
        Me.btnTTitleLayout = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button013 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button023 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button033 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button043 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.Button053 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button062 = New RenlevoControls.ButtonNC()
        Me.Button063 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.Button073 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button28 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.Button31 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.ButtonControl01 = New RenlevoControls.ButtonNC()
        Me.ButtonControl02 = New RenlevoControls.ButtonNC()
        Me.ButtonControl03 = New RenlevoControls.ButtonNC()
        Me.ButtonControl04 = New RenlevoControls.ButtonNC()
        Me.ButtonControl05 = New RenlevoControls.ButtonNC()
        Me.ButtonControl06 = New RenlevoControls.ButtonNC()
        Me.ButtonControl07 = New RenlevoControls.ButtonNC()
        Me.ButtonControl08 = New RenlevoControls.ButtonNC()
        Me.ButtonControl09 = New RenlevoControls.ButtonNC()
        Me.ButtonControl10 = New RenlevoControls.ButtonNC()
        Me.ButtonControl11 = New RenlevoControls.ButtonNC()
        Me.ButtonControl12 = New RenlevoControls.ButtonNC()
        Me.ButtonControl13 = New RenlevoControls.ButtonNC()
        Me.ButtonControl14 = New RenlevoControls.ButtonNC()
        Me.ButtonControl15 = New RenlevoControls.ButtonNC()
        Me.ButtonControl16 = New RenlevoControls.ButtonNC()
        Me.ButtonControl17 = New RenlevoControls.ButtonNC()
        Me.ButtonOrange1 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange12 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange13 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange14 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange37 = New RenlevoControls.ButtonOrange()
        Me.ButtonSlot1 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot10 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot11 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot12 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot13 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot14 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot15 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot2 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot3 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot4 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot5 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot6 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot7 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot8 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot9 = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.CancelInteractiveCheck = New RenlevoControls.CheckBoxNC()
        Me.CanvasPanel = New RenlevoControls.PanelNC()
        Me.CaptionLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.cboLegendGLabSel = New RenlevoControls.ComboBoxNC()
        Me.cboLegendSLabSel = New RenlevoControls.ComboBoxNC()
        Me.cboLegendTLabSel = New RenlevoControls.ComboBoxNC()
        Me.cboLegendVLabSel = New RenlevoControls.ComboBoxNC()
        Me.checkAverageLine = New RenlevoControls.CheckBoxNC()
        Me.checkAverageSymbol = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.checkBarBorder = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.CheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox013 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox023 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox033 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox103 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.checkBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox262 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.checkBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox38 = New RenlevoControls.CheckBoxNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox49 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox522 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox73 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox92 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl13 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxNc30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc53 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox16 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox17 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox18 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox20 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox21 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox22 = New System.Windows.Forms.CheckedListBox()
        Me.checkErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkGridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkOrdered = New RenlevoControls.CheckBoxNC()
        Me.checkOrderGroups = New RenlevoControls.CheckBoxNC()
        Me.checkReferenceLine = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkStack = New RenlevoControls.CheckBoxNC()
        Me.checkSymbol = New RenlevoControls.CheckBoxNC()
        Me.checkSymbolLine = New RenlevoControls.CheckBoxNC()
        Me.checkSymbolsProportional = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.chkBarBorderShow = New RenlevoControls.CheckBoxNC()
        Me.chkBarConnectMeans = New RenlevoControls.CheckBoxNC()
        Me.chkBarConnectSamples = New RenlevoControls.CheckBoxNC()
        Me.chkBarFillShow = New RenlevoControls.CheckBoxNC()
        Me.chkBarLab = New RenlevoControls.CheckBoxNC()
        Me.chkBarLineShow = New RenlevoControls.CheckBoxNC()
        Me.chkBarStack = New RenlevoControls.CheckBoxNC()
        Me.chkBarSymbolShow = New RenlevoControls.CheckBoxNC()
        Me.chkExtraLineAdd = New RenlevoControls.CheckBoxNC()
        Me.chkExtraLineOnly = New RenlevoControls.CheckBoxNC()
        Me.chkGLabFontShow = New RenlevoControls.CheckBoxNC()
        Me.chkGLabLabelShow = New RenlevoControls.CheckBoxNC()
        Me.chkGlabLayoutShow = New RenlevoControls.CheckBoxNC()
        Me.chkGLabNewCol = New RenlevoControls.CheckBoxNC()
        Me.chkGLabSizeShow = New RenlevoControls.CheckBoxNC()
        Me.chkGLabTitleShow = New RenlevoControls.CheckBoxNC()
        Me.chkGLabVertSpaceAdd = New RenlevoControls.CheckBoxNC()
        Me.chkGroupShow = New RenlevoControls.CheckBoxNC()
        Me.chkHideTitle1 = New RenlevoControls.CheckBoxNC()
        Me.chkHideTitle2 = New RenlevoControls.CheckBoxNC()
        Me.chkHideXLabel = New RenlevoControls.CheckBoxNC()
        Me.chkHideXTitle = New RenlevoControls.CheckBoxNC()
        Me.chkHideYLabel = New RenlevoControls.CheckBoxNC()
        Me.chkHideYTitle = New RenlevoControls.CheckBoxNC()
        Me.chkHideZLabel = New RenlevoControls.CheckBoxNC()
        Me.chkHideZTitle = New RenlevoControls.CheckBoxNC()
        Me.chkLegendFillShow = New RenlevoControls.CheckBoxNC()
        Me.chkLegendFrameShow = New RenlevoControls.CheckBoxNC()
        Me.chkLegendLab = New RenlevoControls.CheckBoxNC()
        Me.chkLegendLab2 = New RenlevoControls.CheckBoxNC()
        Me.chkLegendShow = New RenlevoControls.CheckBoxNC()
        Me.chkMinLine = New RenlevoControls.CheckBoxNC()
        Me.chkOrderGroups = New RenlevoControls.CheckBoxNC()
        Me.chkShowAverageLine = New RenlevoControls.CheckBoxNC()
        Me.chkShowAverageSymbol = New RenlevoControls.CheckBoxNC()
        Me.chkShowBarE = New RenlevoControls.CheckBoxNC()
        Me.chkShowOrdered = New RenlevoControls.CheckBoxNC()
        Me.chkShowProp = New RenlevoControls.CheckBoxNC()
        Me.chkSLabFontShow = New RenlevoControls.CheckBoxNC()
        Me.chkSLabLayoutShow = New RenlevoControls.CheckBoxNC()
        Me.chkSLabNewCol = New RenlevoControls.CheckBoxNC()
        Me.chkSLabSizeShow = New RenlevoControls.CheckBoxNC()
        Me.chkSLabTitleShow = New RenlevoControls.CheckBoxNC()
        Me.chkSLabVertSpaceAdd = New RenlevoControls.CheckBoxNC()
        Me.chkSubBackFillShow = New RenlevoControls.CheckBoxNC()
        Me.chkSubBackFrameShow = New RenlevoControls.CheckBoxNC()
        Me.chkSubBorderFillShow = New RenlevoControls.CheckBoxNC()
        Me.chkTicksShowWAxMaj = New RenlevoControls.CheckBoxNC()
        Me.chkTicksShowXAxMaj = New RenlevoControls.CheckBoxNC()
        Me.chkTicksShowXAxMin = New RenlevoControls.CheckBoxNC()
        Me.chkTicksShowYAxMaj = New RenlevoControls.CheckBoxNC()
        Me.chkTicksShowYAxMin = New RenlevoControls.CheckBoxNC()
        Me.chkTicksShowZAxMaj = New RenlevoControls.CheckBoxNC()
        Me.chkTitleWAxBoxShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleWAxLineShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleWAxRefShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleXAxBoxShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleXAxLineShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleXAxRefShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleYAxBoxShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleYAxLineShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleYAxRefShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleZAxBoxShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleZAxLineShow = New RenlevoControls.CheckBoxNC()
        Me.chkTitleZAxRefShow = New RenlevoControls.CheckBoxNC()
        Me.chkTLabFontShow = New RenlevoControls.CheckBoxNC()
        Me.chkTlabLayoutShow = New RenlevoControls.CheckBoxNC()
        Me.chkTLabLineLengthShow = New RenlevoControls.CheckBoxNC()
        Me.chkTLabNewCol = New RenlevoControls.CheckBoxNC()
        Me.chkTLabTitleShow = New RenlevoControls.CheckBoxNC()
        Me.chkTLabVertSpaceAdd = New RenlevoControls.CheckBoxNC()
        Me.chkTLabWidthShow = New RenlevoControls.CheckBoxNC()
        Me.chkVLabFontShow = New RenlevoControls.CheckBoxNC()
        Me.chkVLabLayoutShow = New RenlevoControls.CheckBoxNC()
        Me.chkVLabLineLengthShow = New RenlevoControls.CheckBoxNC()
        Me.chkVLabLineWidthShow = New RenlevoControls.CheckBoxNC()
        Me.chkVLabNewCol = New RenlevoControls.CheckBoxNC()
        Me.chkVLabTitleShow = New RenlevoControls.CheckBoxNC()
        Me.chkVLabVertSpaceAdd = New RenlevoControls.CheckBoxNC()
        Me.chkXGridShowMaj = New RenlevoControls.CheckBoxNC()
        Me.chkXGridShowMin = New RenlevoControls.CheckBoxNC()
        Me.chkYGridShowMaj = New RenlevoControls.CheckBoxNC()
        Me.chkYGridShowMin = New RenlevoControls.CheckBoxNC()
        Me.chkZeroLine = New RenlevoControls.CheckBoxNC()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.ColorComboBox = New RenlevoControls.ComboBoxNC()
        Me.ColorSourceCombo = New RenlevoControls.ComboBoxNC()
        Me.comboAverageLabel = New RenlevoControls.ComboBoxNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox013 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox023 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox122 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox20 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox24 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox38 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox48 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox62 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox72 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl02 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc6 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot8 = New RenlevoControls.ComboBoxNC()
        Me.comboDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.comboDataMax = New RenlevoControls.ComboBoxNC()
        Me.comboDataMin = New RenlevoControls.ComboBoxNC()
        Me.comboExtendFromValue = New RenlevoControls.ComboBoxNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.comboLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.comboLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.comboLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.comboLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.comboLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.comboLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.comboLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.ComboLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.ComboLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.comboNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.comboSampleSizeMax = New RenlevoControls.ComboBoxNC()
        Me.comboSampleSizeMin = New RenlevoControls.ComboBoxNC()
        Me.ComboScaleY = New RenlevoControls.ComboBoxNC()
        Me.comboShowLegend = New RenlevoControls.ComboBoxNC()
        Me.comboSizePercentMax = New RenlevoControls.ComboBoxNC()
        Me.comboSizePercentMin = New RenlevoControls.ComboBoxNC()
        Me.comboSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.comboTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.comboVariationMax = New RenlevoControls.ComboBoxNC()
        Me.comboVariationMin = New RenlevoControls.ComboBoxNC()
        Me.comboVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.ComboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.ComboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.ComboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.ComboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.ComboYLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me.CopyButton = New RenlevoControls.ButtonNC()
        Me.CustomFontCheck = New RenlevoControls.CheckBoxNC()
        Me.CustomLayoutCheck = New RenlevoControls.CheckBoxNC()
        Me.CustomLengthCheck = New RenlevoControls.CheckBoxNC()
        Me.CustomTitleCheck = New RenlevoControls.CheckBoxNC()
        Me.CustomWidthCheck = New RenlevoControls.CheckBoxNC()
        Me.DataTab = New System.Windows.Forms.TabPage()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.ExitButton = New RenlevoControls.ButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.FilterPanel = New RenlevoControls.PanelNC()
        Me.FontComboBox = New RenlevoControls.ComboBoxNC()
        Me.FooterBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.FooterCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FooterHeadingRule = New RenlevoControls.HeadingUnderline()
        Me.FooterLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FootHeading = New RenlevoControls.HeadingUnderline()
        Me.ForestButton = New RenlevoControls.ButtonNC()
        Me.ForestButtonTwo = New RenlevoControls.ButtonNC()
        Me.ForestPanelSeven = New RenlevoControls.PanelNC()
        Me.ForestRadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.ForestRadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.ForestRectangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ForestSpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.ForestSplitButton = New RenlevoControls.SplitButton()
        Me.ForestTab = New System.Windows.Forms.TabPage()
        Me.ForestTabPageTwo = New System.Windows.Forms.TabPage()
        Me.ForestTextBox1 = New RenlevoControls.TextBoxNC()
        Me.ForestTextBox2 = New RenlevoControls.TextBoxNC()
        Me.ForestTextBox3 = New RenlevoControls.TextBoxNC()
        Me.ForestTextBox4 = New RenlevoControls.TextBoxNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.FramePanel = New RenlevoControls.PanelNC()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GridCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.HeaderBandPanel = New RenlevoControls.PanelNC()
        Me.HeaderBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.HeaderLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.headingLine10 = New RenlevoControls.HeadingLine()
        Me.headingLine12 = New RenlevoControls.HeadingLine()
        Me.headingLine13 = New RenlevoControls.HeadingLine()
        Me.headingLine14 = New RenlevoControls.HeadingLine()
        Me.headingLine15 = New RenlevoControls.HeadingLine()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline033 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline55 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTab = New System.Windows.Forms.TabPage()
        Me.HintToolTip = New System.Windows.Forms.ToolTip()
        Me.InfoPanel = New RenlevoControls.PanelNC()
        Me.Label102 = New RenlevoControls.LabelNC()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.label14 = New RenlevoControls.LabelNC()
        Me.label146 = New RenlevoControls.LabelNC()
        Me.label149 = New RenlevoControls.LabelNC()
        Me.label150 = New RenlevoControls.LabelNC()
        Me.label151 = New RenlevoControls.LabelNC()
        Me.label160 = New RenlevoControls.LabelNC()
        Me.label161 = New RenlevoControls.LabelNC()
        Me.label169 = New RenlevoControls.LabelNC()
        Me.label174 = New RenlevoControls.LabelNC()
        Me.label177 = New RenlevoControls.LabelNC()
        Me.label186 = New RenlevoControls.LabelNC()
        Me.label192 = New RenlevoControls.LabelNC()
        Me.label193 = New RenlevoControls.LabelNC()
        Me.label203 = New RenlevoControls.LabelNC()
        Me.label204 = New RenlevoControls.LabelNC()
        Me.label205 = New RenlevoControls.LabelNC()
        Me.label208 = New RenlevoControls.LabelNC()
        Me.label215 = New RenlevoControls.LabelNC()
        Me.label216 = New RenlevoControls.LabelNC()
        Me.label217 = New RenlevoControls.LabelNC()
        Me.label218 = New RenlevoControls.LabelNC()
        Me.label219 = New RenlevoControls.LabelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.label220 = New RenlevoControls.LabelNC()
        Me.label221 = New RenlevoControls.LabelNC()
        Me.label222 = New RenlevoControls.LabelNC()
        Me.label223 = New RenlevoControls.LabelNC()
        Me.label225 = New RenlevoControls.LabelNC()
        Me.label229 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.label230 = New RenlevoControls.LabelNC()
        Me.label231 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label25 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.label5 = New RenlevoControls.LabelNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.LabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LabelFontButton = New RenlevoControls.ButtonNC()
        Me.LabelFontPanel = New RenlevoControls.PanelNC()
        Me.LabelLengthPanel = New RenlevoControls.PanelNC()
        Me.LabelLengthSpin = New RenlevoControls.SpinBoxNC()
        Me.LabelNc1 = New RenlevoControls.LabelNC()
        Me.labelNc12 = New RenlevoControls.LabelNC()
        Me.LabelNc13 = New RenlevoControls.LabelNC()
        Me.labelNc14 = New RenlevoControls.LabelNC()
        Me.LabelNc15 = New RenlevoControls.LabelNC()
        Me.LabelNc17 = New RenlevoControls.LabelNC()
        Me.labelNc18 = New RenlevoControls.LabelNC()
        Me.LabelNc19 = New RenlevoControls.LabelNC()
        Me.labelNc2 = New RenlevoControls.LabelNC()
        Me.LabelNc20 = New RenlevoControls.LabelNC()
        Me.LabelNc21 = New RenlevoControls.LabelNC()
        Me.labelNc22 = New RenlevoControls.LabelNC()
        Me.labelNc23 = New RenlevoControls.LabelNC()
        Me.labelNc24 = New RenlevoControls.LabelNC()
        Me.labelNc25 = New RenlevoControls.LabelNC()
        Me.labelNc26 = New RenlevoControls.LabelNC()
        Me.labelNc27 = New RenlevoControls.LabelNC()
        Me.labelNc29 = New RenlevoControls.LabelNC()
        Me.labelNc3 = New RenlevoControls.LabelNC()
        Me.labelNc30 = New RenlevoControls.LabelNC()
        Me.labelNc31 = New RenlevoControls.LabelNC()
        Me.labelNc32 = New RenlevoControls.LabelNC()
        Me.labelNc33 = New RenlevoControls.LabelNC()
        Me.labelNc34 = New RenlevoControls.LabelNC()
        Me.labelNc37 = New RenlevoControls.LabelNC()
        Me.labelNc38 = New RenlevoControls.LabelNC()
        Me.labelNc39 = New RenlevoControls.LabelNC()
        Me.labelNc4 = New RenlevoControls.LabelNC()
        Me.LabelNc40 = New RenlevoControls.LabelNC()
        Me.labelNc41 = New RenlevoControls.LabelNC()
        Me.labelNc42 = New RenlevoControls.LabelNC()
        Me.LabelNc43 = New RenlevoControls.LabelNC()
        Me.LabelNc44 = New RenlevoControls.LabelNC()
        Me.labelNc45 = New RenlevoControls.LabelNC()
        Me.labelNc46 = New RenlevoControls.LabelNC()
        Me.labelNc47 = New RenlevoControls.LabelNC()
        Me.LabelNc48 = New RenlevoControls.LabelNC()
        Me.labelNc49 = New RenlevoControls.LabelNC()
        Me.labelNc5 = New RenlevoControls.LabelNC()
        Me.LabelNc50 = New RenlevoControls.LabelNC()
        Me.LabelNc51 = New RenlevoControls.LabelNC()
        Me.labelNc54 = New RenlevoControls.LabelNC()
        Me.labelNc56 = New RenlevoControls.LabelNC()
        Me.labelNc58 = New RenlevoControls.LabelNC()
        Me.labelNc6 = New RenlevoControls.LabelNC()
        Me.labelNc60 = New RenlevoControls.LabelNC()
        Me.labelNc61 = New RenlevoControls.LabelNC()
        Me.labelNc62 = New RenlevoControls.LabelNC()
        Me.labelNc63 = New RenlevoControls.LabelNC()
        Me.labelNc64 = New RenlevoControls.LabelNC()
        Me.labelNc65 = New RenlevoControls.LabelNC()
        Me.labelNc66 = New RenlevoControls.LabelNC()
        Me.labelNc67 = New RenlevoControls.LabelNC()
        Me.labelNc68 = New RenlevoControls.LabelNC()
        Me.labelNc69 = New RenlevoControls.LabelNC()
        Me.labelNc7 = New RenlevoControls.LabelNC()
        Me.labelNc70 = New RenlevoControls.LabelNC()
        Me.labelNc71 = New RenlevoControls.LabelNC()
        Me.labelNc76 = New RenlevoControls.LabelNC()
        Me.labelNc78 = New RenlevoControls.LabelNC()
        Me.labelNc8 = New RenlevoControls.LabelNC()
        Me.LabelNc9 = New RenlevoControls.LabelNC()
        Me.LabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LabelShiftButton = New RenlevoControls.ButtonNC()
        Me.LabelWidthSpin = New RenlevoControls.SpinBoxNC()
        Me.LayoutFontButton = New RenlevoControls.ButtonNC()
        Me.LayoutPanel = New RenlevoControls.PanelNC()
        Me.LayoutShiftButton = New RenlevoControls.ButtonNC()
        Me.LegendLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.LegendPanel2 = New RenlevoControls.PanelNC()
        Me.LinearRadioButton = New RenlevoControls.RadioButtonNC()
        Me.LinearRadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.ListBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBoxSlot1 = New RenlevoControls.ListBoxNC()
        Me.ListBoxSlot2 = New RenlevoControls.ListBoxNC()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.LogRadioButton = New RenlevoControls.RadioButtonNC()
        Me.LogRadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.LogTab = New System.Windows.Forms.TabPage()
        Me.MainHeading = New RenlevoControls.HeadingUnderline()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MetricComboBox = New RenlevoControls.ComboBoxNC()
        Me.mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModelComboBox = New RenlevoControls.ComboBoxNC()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.NoteLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.OptionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OptionsTab = New System.Windows.Forms.TabPage()
        Me.OrderComboBox = New RenlevoControls.ComboBoxNC()
        Me.Panel = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel053 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel064 = New RenlevoControls.PanelNC()
        Me.Panel072 = New RenlevoControls.PanelNC()
        Me.Panel073 = New RenlevoControls.PanelNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.Panel083 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel092 = New RenlevoControls.PanelNC()
        Me.Panel093 = New RenlevoControls.PanelNC()
        Me.panel1 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel103 = New RenlevoControls.PanelNC()
        Me.Panel104 = New RenlevoControls.PanelNC()
        Me.panel11 = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel114 = New RenlevoControls.PanelNC()
        Me.Panel115 = New RenlevoControls.PanelNC()
        Me.Panel116 = New RenlevoControls.PanelNC()
        Me.panel12 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel123 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.panel14 = New RenlevoControls.PanelNC()
        Me.Panel152 = New RenlevoControls.PanelNC()
        Me.panel16 = New RenlevoControls.PanelNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel29 = New RenlevoControls.PanelNC()
        Me.panel3 = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.panel33 = New RenlevoControls.PanelNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.Panel51 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.panelBarChart = New RenlevoControls.PanelNC()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.panelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelControl01 = New RenlevoControls.PanelNC()
        Me.PanelControl02 = New RenlevoControls.PanelNC()
        Me.PanelControl03 = New RenlevoControls.PanelNC()
        Me.PanelControl05 = New RenlevoControls.PanelNC()
        Me.PanelControl06 = New RenlevoControls.PanelNC()
        Me.PanelControl07 = New RenlevoControls.PanelNC()
        Me.PanelControl08 = New RenlevoControls.PanelNC()
        Me.PanelControl09 = New RenlevoControls.PanelNC()
        Me.PanelCurved01 = New RenlevoControls.PanelCurvedNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelDotPlot = New RenlevoControls.PanelNC()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.PanelLabelTop18 = New RenlevoControls.PanelLabelTop()
        Me.PanelLabelTop19 = New RenlevoControls.PanelLabelTop()
        Me.PanelLabelTop20 = New RenlevoControls.PanelLabelTop()
        Me.PanelLabelTop39 = New RenlevoControls.PanelLabelTop()
        Me.PanelNc0 = New RenlevoControls.PanelNC()
        Me.PanelNc1 = New RenlevoControls.PanelNC()
        Me.PanelNc10 = New RenlevoControls.PanelNC()
        Me.panelNc101 = New RenlevoControls.PanelNC()
        Me.panelNc102 = New RenlevoControls.PanelNC()
        Me.panelNc103 = New RenlevoControls.PanelNC()
        Me.panelNc104 = New RenlevoControls.PanelNC()
        Me.panelNc105 = New RenlevoControls.PanelNC()
        Me.panelNc108 = New RenlevoControls.PanelNC()
        Me.PanelNc11 = New RenlevoControls.PanelNC()
        Me.panelNc110 = New RenlevoControls.PanelNC()
        Me.panelNc111 = New RenlevoControls.PanelNC()
        Me.panelNc112 = New RenlevoControls.PanelNC()
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.panelNc118 = New RenlevoControls.PanelNC()
        Me.panelNc119 = New RenlevoControls.PanelNC()
        Me.panelNc12 = New RenlevoControls.PanelNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.panelNc122 = New RenlevoControls.PanelNC()
        Me.panelNC123 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.panelNc128 = New RenlevoControls.PanelNC()
        Me.panelNc130 = New RenlevoControls.PanelNC()
        Me.panelNc133 = New RenlevoControls.PanelNC()
        Me.panelNc134 = New RenlevoControls.PanelNC()
        Me.panelNc135 = New RenlevoControls.PanelNC()
        Me.panelNc136 = New RenlevoControls.PanelNC()
        Me.panelNc137 = New RenlevoControls.PanelNC()
        Me.panelNc139 = New RenlevoControls.PanelNC()
        Me.panelNc14 = New RenlevoControls.PanelNC()
        Me.panelNc140 = New RenlevoControls.PanelNC()
        Me.panelNc141 = New RenlevoControls.PanelNC()
        Me.panelNc142 = New RenlevoControls.PanelNC()
        Me.panelNc143 = New RenlevoControls.PanelNC()
        Me.panelNc144 = New RenlevoControls.PanelNC()
        Me.panelNc145 = New RenlevoControls.PanelNC()
        Me.panelNc15 = New RenlevoControls.PanelNC()
        Me.panelNc152 = New RenlevoControls.PanelNC()
        Me.panelNc154 = New RenlevoControls.PanelNC()
        Me.panelNc159 = New RenlevoControls.PanelNC()
        Me.panelNc160 = New RenlevoControls.PanelNC()
        Me.panelNc17 = New RenlevoControls.PanelNC()
        Me.panelNc187 = New RenlevoControls.PanelNC()
        Me.panelNc189 = New RenlevoControls.PanelNC()
        Me.panelNc19 = New RenlevoControls.PanelNC()
        Me.panelNc192 = New RenlevoControls.PanelNC()
        Me.panelNc199 = New RenlevoControls.PanelNC()
        Me.PanelNc2 = New RenlevoControls.PanelNC()
        Me.PanelNc20 = New RenlevoControls.PanelNC()
        Me.panelNc204 = New RenlevoControls.PanelNC()
        Me.panelNc206 = New RenlevoControls.PanelNC()
        Me.panelNc207 = New RenlevoControls.PanelNC()
        Me.panelNc208 = New RenlevoControls.PanelNC()
        Me.PanelNc21 = New RenlevoControls.PanelNC()
        Me.panelNc22 = New RenlevoControls.PanelNC()
        Me.PanelNc23 = New RenlevoControls.PanelNC()
        Me.panelNc24 = New RenlevoControls.PanelNC()
        Me.PanelNc25 = New RenlevoControls.PanelNC()
        Me.panelNc26 = New RenlevoControls.PanelNC()
        Me.PanelNc27 = New RenlevoControls.PanelNC()
        Me.panelNc28 = New RenlevoControls.PanelNC()
        Me.PanelNc29 = New RenlevoControls.PanelNC()
        Me.PanelNc3 = New RenlevoControls.PanelNC()
        Me.panelNc30 = New RenlevoControls.PanelNC()
        Me.PanelNc31 = New RenlevoControls.PanelNC()
        Me.panelNc32 = New RenlevoControls.PanelNC()
        Me.PanelNc33 = New RenlevoControls.PanelNC()
        Me.panelNc34 = New RenlevoControls.PanelNC()
        Me.PanelNc35 = New RenlevoControls.PanelNC()
        Me.panelNc36 = New RenlevoControls.PanelNC()
        Me.panelNc37 = New RenlevoControls.PanelNC()
        Me.panelNc38 = New RenlevoControls.PanelNC()
        Me.panelNc39 = New RenlevoControls.PanelNC()
        Me.PanelNc4 = New RenlevoControls.PanelNC()
        Me.panelNc40 = New RenlevoControls.PanelNC()
        Me.PanelNc41 = New RenlevoControls.PanelNC()
        Me.PanelNc43 = New RenlevoControls.PanelNC()
        Me.panelNc44 = New RenlevoControls.PanelNC()
        Me.panelNc45 = New RenlevoControls.PanelNC()
        Me.PanelNc5 = New RenlevoControls.PanelNC()
        Me.panelNc50 = New RenlevoControls.PanelNC()
        Me.panelNc52 = New RenlevoControls.PanelNC()
        Me.PanelNc54 = New RenlevoControls.PanelNC()
        Me.panelNc56 = New RenlevoControls.PanelNC()
        Me.panelNc57 = New RenlevoControls.PanelNC()
        Me.panelNc58 = New RenlevoControls.PanelNC()
        Me.PanelNc6 = New RenlevoControls.PanelNC()
        Me.PanelNc66 = New RenlevoControls.PanelNC()
        Me.panelNc67 = New RenlevoControls.PanelNC()
        Me.panelNc68 = New RenlevoControls.PanelNC()
        Me.PanelNc7 = New RenlevoControls.PanelNC()
        Me.panelNc70 = New RenlevoControls.PanelNC()
        Me.panelNc71 = New RenlevoControls.PanelNC()
        Me.panelNc72 = New RenlevoControls.PanelNC()
        Me.panelNc79 = New RenlevoControls.PanelNC()
        Me.PanelNc8 = New RenlevoControls.PanelNC()
        Me.panelNc80 = New RenlevoControls.PanelNC()
        Me.panelNc81 = New RenlevoControls.PanelNC()
        Me.panelNc83 = New RenlevoControls.PanelNC()
        Me.PanelNc9 = New RenlevoControls.PanelNC()
        Me.panelNc90 = New RenlevoControls.PanelNC()
        Me.panelNc93 = New RenlevoControls.PanelNC()
        Me.panelNc94 = New RenlevoControls.PanelNC()
        Me.panelNc95 = New RenlevoControls.PanelNC()
        Me.panelNc96 = New RenlevoControls.PanelNC()
        Me.panelNc98 = New RenlevoControls.PanelNC()
        Me.panelNc99 = New RenlevoControls.PanelNC()
        Me.panelNc991 = New RenlevoControls.PanelNC()
        Me.panelNc997 = New RenlevoControls.PanelNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.PanelSlot3 = New RenlevoControls.PanelNC()
        Me.picBox = New RenlevoControls.PictureBoxNC()
        Me.PictureBox01 = New RenlevoControls.PictureBoxNC()
        Me.PreviewButton = New RenlevoControls.ButtonOrange()
        Me.PrimaryButton = New RenlevoControls.ButtonOrange()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.PrintPreviewSplitButton = New RenlevoControls.SplitButton()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.radio1 = New RenlevoControls.RadioButtonNC()
        Me.radio10 = New RenlevoControls.RadioButtonNC()
        Me.radio11 = New RenlevoControls.RadioButtonNC()
        Me.radio12 = New RenlevoControls.RadioButtonNC()
        Me.radio13 = New RenlevoControls.RadioButtonNC()
        Me.radio14 = New RenlevoControls.RadioButtonNC()
        Me.radio15 = New RenlevoControls.RadioButtonNC()
        Me.radio16 = New RenlevoControls.RadioButtonNC()
        Me.radio17 = New RenlevoControls.RadioButtonNC()
        Me.radio18 = New RenlevoControls.RadioButtonNC()
        Me.radio19 = New RenlevoControls.RadioButtonNC()
        Me.radio2 = New RenlevoControls.RadioButtonNC()
        Me.radio20 = New RenlevoControls.RadioButtonNC()
        Me.radio21 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio3 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
        Me.radio6 = New RenlevoControls.RadioButtonNC()
        Me.radio7 = New RenlevoControls.RadioButtonNC()
        Me.radio8 = New RenlevoControls.RadioButtonNC()
        Me.radio9 = New RenlevoControls.RadioButtonNC()
        Me.radioBarChart = New RenlevoControls.RadioButtonNC()
        Me.RadioButton01 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton02 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton03 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton04 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.radioDotPlot = New RenlevoControls.RadioButtonNC()
        Me.radioExtendFromAxis = New RenlevoControls.RadioButtonNC()
        Me.radioExtendFromValue = New RenlevoControls.RadioButtonNC()
        Me.radioOrientHort = New RenlevoControls.RadioButtonNC()
        Me.radioOrientVert = New RenlevoControls.RadioButtonNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RefreshButton = New RenlevoControls.ButtonOrange()
        Me.ResetButton = New RenlevoControls.ButtonOrange()
        Me.ResetButton2 = New RenlevoControls.ButtonNC()
        Me.ResultPanel = New RenlevoControls.PanelNC()
        Me.ResultsTab = New System.Windows.Forms.TabPage()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.RowLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.SaveSplitButton = New RenlevoControls.SplitButton()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.ScaleSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SecondaryButton = New RenlevoControls.ButtonOrange()
        Me.SecondarySplitter = New System.Windows.Forms.SplitContainer()
        Me.SelectorComboBox = New RenlevoControls.ComboBoxNC()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShiftPanel = New RenlevoControls.PanelNC()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SortComboBox = New RenlevoControls.ComboBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox013 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox023 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox032 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox033 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox042 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox043 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxA = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxB = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxC = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxD = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxE = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxF = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxG = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc47 = New RenlevoControls.SpinBoxNC()
        Me.spinGapGroup = New RenlevoControls.SpinBoxNC()
        Me.spinGapSubgroup = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinNumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.spinNumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinSLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButtonA = New RenlevoControls.SplitButton()
        Me.SplitButtonB = New RenlevoControls.SplitButton()
        Me.SplitContainer01 = New System.Windows.Forms.SplitContainer()
        Me.splitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.StyleTab = New System.Windows.Forms.TabPage()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SummaryTab = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton12 = New RenlevoControls.ButtonOrange()
        Me.tabButton17 = New RenlevoControls.ButtonOrange()
        Me.tabButton18 = New RenlevoControls.ButtonOrange()
        Me.tabControlNc1 = New RenlevoControls.TabControlNC()
        Me.tabControlNc2 = New RenlevoControls.TabControlNC()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.tabPage17Alt = New System.Windows.Forms.TabPage()
        Me.tabPage18Alt = New System.Windows.Forms.TabPage()
        Me.tabPage1Alt = New System.Windows.Forms.TabPage()
        Me.TabPage2Alt = New System.Windows.Forms.TabPage()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage38 = New System.Windows.Forms.TabPage()
        Me.tabPage4Alt = New System.Windows.Forms.TabPage()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage52 = New System.Windows.Forms.TabPage()
        Me.TabPage7Alt = New System.Windows.Forms.TabPage()
        Me.tabPage8Alt = New System.Windows.Forms.TabPage()
        Me.tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel17 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel18 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.TertiaryButton = New RenlevoControls.ButtonOrange()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox012 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox022 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.TextBox04 = New RenlevoControls.TextBoxNC()
        Me.TextBox05 = New RenlevoControls.TextBoxNC()
        Me.TextBox06 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox25 = New RenlevoControls.TextBoxNC()
        Me.TextBox32 = New RenlevoControls.TextBoxNC()
        Me.TextBox37 = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxTSeparator = New RenlevoControls.TextBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.thread1 = New System.ComponentModel.BackgroundWorker()
        Me.TickCheckBox = New RenlevoControls.CheckBoxNC()
        Me.timer1 = New System.Windows.Forms.Timer()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.TitleLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ToolbarPanel2 = New RenlevoControls.PanelNC()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TopBluePanel = New RenlevoControls.PanelBlueTop()
        Me.TopHeadingLine = New RenlevoControls.HeadingLine()
        Me.TopHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.TrendLineLabelCombo = New RenlevoControls.ComboBoxNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.WeightComboBox = New RenlevoControls.ComboBoxNC()
        Me.WidthSourceCombo = New RenlevoControls.ComboBoxNC()
        Me.WidthSpin = New RenlevoControls.SpinBoxNC()
        Me.SuspendLayout()
        Me._btnAddComment.Name = "_btnAddComment"
        Me._btnAddSymbol.Name = "_btnAddSymbol"
        Me._btnCancel.Name = "_btnCancel"
        Me._btnCommentFont.Name = "_btnCommentFont"
        Me._btnGLabelFont.Name = "_btnGLabelFont"
        Me._btnGLabelShift.Name = "_btnGLabelShift"
        Me._btnGLabelShiftI.Name = "_btnGLabelShiftI"
        Me._btnLegendFill.Name = "_btnLegendFill"
        Me._btnLegendFrame.Name = "_btnLegendFrame"
        Me._btnOk.Name = "_btnOk"
        Me._btnRefSym.Name = "_btnRefSym"
        Me._btnTLabelFont.Name = "_btnTLabelFont"
        Me._btnTLabelFontI.Name = "_btnTLabelFontI"
        Me._btnTLabelShift.Name = "_btnTLabelShift"
        Me._btnTLabelShiftI.Name = "_btnTLabelShiftI"
        Me._btnVLabelShift.Name = "_btnVLabelShift"
        Me._buttonNc1.Name = "_buttonNc1"
        Me._checkCancelInteractive.Name = "_checkCancelInteractive"
        Me._checkGLabelCustomFont.Name = "_checkGLabelCustomFont"
        Me._checkGLabelCustomLabel.Name = "_checkGLabelCustomLabel"
        Me._checkGLabelCustomLayout.Name = "_checkGLabelCustomLayout"
        Me._checkLegendFill.Name = "_checkLegendFill"
        Me._checkLegendFrame.Name = "_checkLegendFrame"
        Me._checkLegendShowGroup.Name = "_checkLegendShowGroup"
        Me._checkTLabelCustomFont.Name = "_checkTLabelCustomFont"
        Me._checkTLabelCustomLayout.Name = "_checkTLabelCustomLayout"
        Me._checkTLabelCustomLength.Name = "_checkTLabelCustomLength"
        Me._checkTLabelCustomWidth.Name = "_checkTLabelCustomWidth"
        Me._comboBoxNc4.Name = "_comboBoxNc4"
        Me._comboBoxNc5.Name = "_comboBoxNc5"
        Me._comboGLabelColorSource.Name = "_comboGLabelColorSource"
        Me._comboTLabelColorSource.Name = "_comboTLabelColorSource"
        Me._comboTLabelWidthSource.Name = "_comboTLabelWidthSource"
        Me._comboTrendLineLabel.Name = "_comboTrendLineLabel"
        Me._comboVLabelColorSource.Name = "_comboVLabelColorSource"
        Me._contextMenuStrip1.Name = "_contextMenuStrip1"
        Me._contextMenuStrip2.Name = "_contextMenuStrip2"
        Me._headingLine3.Name = "_headingLine3"
        Me._headingUnderline15.Name = "_headingUnderline15"
        Me._headingUnderline19.Name = "_headingUnderline19"
        Me._headingUnderline27.Name = "_headingUnderline27"
        Me._headingUnderline29.Name = "_headingUnderline29"
        Me._headingUnderline37.Name = "_headingUnderline37"
        Me._headingUnderline38.Name = "_headingUnderline38"
        Me._headingUnderline39.Name = "_headingUnderline39"
        Me._headingUnderline43.Name = "_headingUnderline43"
        Me._headingUnderline44.Name = "_headingUnderline44"
        Me._headingUnderline46.Name = "_headingUnderline46"
        Me._headingUnderline5.Name = "_headingUnderline5"
        Me._headingUnderline54.Name = "_headingUnderline54"
        Me._headingUnderline56.Name = "_headingUnderline56"
        Me._headingUnderline57.Name = "_headingUnderline57"
        Me._label1.Name = "_label1"
        Me._label157.Name = "_label157"
        Me._label162.Name = "_label162"
        Me._label163.Name = "_label163"
        Me._label167.Name = "_label167"
        Me._label170.Name = "_label170"
        Me._label172.Name = "_label172"
        Me._label173.Name = "_label173"
        Me._label176.Name = "_label176"
        Me._label178.Name = "_label178"
        Me._label179.Name = "_label179"
        Me._label180.Name = "_label180"
        Me._label185.Name = "_label185"
        Me._label187.Name = "_label187"
        Me._label191.Name = "_label191"
        Me._label2.Name = "_label2"
        Me._label20.Name = "_label20"
        Me._label202.Name = "_label202"
        Me._label3.Name = "_label3"
        Me._label4.Name = "_label4"
        Me._labelNc10.Name = "_labelNc10"
        Me._labelNc11.Name = "_labelNc11"
        Me._labelNc16.Name = "_labelNc16"
        Me._labelNc53.Name = "_labelNc53"
        Me._labelNc55.Name = "_labelNc55"
        Me._labelNc57.Name = "_labelNc57"
        Me._labelNc59.Name = "_labelNc59"
        Me._labelNc87.Name = "_labelNc87"
        Me._lengthSpin.Name = "_lengthSpin"
        Me._menuHelpCommonComponents.Name = "_menuHelpCommonComponents"
        Me._panel10.Name = "_panel10"
        Me._panel13.Name = "_panel13"
        Me._panel2.Name = "_panel2"
        Me._panel4.Name = "_panel4"
        Me._panel5.Name = "_panel5"
        Me._panel9.Name = "_panel9"
        Me._panelBlueBorder1.Name = "_panelBlueBorder1"
        Me._panelBlueBorder2.Name = "_panelBlueBorder2"
        Me._panelBlueTop1.Name = "_panelBlueTop1"
        Me._panelButtons.Name = "_panelButtons"
        Me._panelFormBack1.Name = "_panelFormBack1"
        Me._panelNc106.Name = "_panelNc106"
        Me._panelNc107.Name = "_panelNc107"
        Me._panelNc109.Name = "_panelNc109"
        Me._panelNc129.Name = "_panelNc129"
        Me._panelNc131.Name = "_panelNc131"
        Me._panelNc155.Name = "_panelNc155"
        Me._panelNc156.Name = "_panelNc156"
        Me._panelNc16.Name = "_panelNc16"
        Me._panelNc42.Name = "_panelNc42"
        Me._panelNc46.Name = "_panelNc46"
        Me._panelNc47.Name = "_panelNc47"
        Me._panelNc48.Name = "_panelNc48"
        Me._panelNc49.Name = "_panelNc49"
        Me._panelNc51.Name = "_panelNc51"
        Me._panelNc53.Name = "_panelNc53"
        Me._panelNc55.Name = "_panelNc55"
        Me._panelNc61.Name = "_panelNc61"
        Me._panelNc62.Name = "_panelNc62"
        Me._panelNc63.Name = "_panelNc63"
        Me._panelNc64.Name = "_panelNc64"
        Me._panelNc65.Name = "_panelNc65"
        Me._panelNc69.Name = "_panelNc69"
        Me._panelNc73.Name = "_panelNc73"
        Me._panelNc74.Name = "_panelNc74"
        Me._panelNc77.Name = "_panelNc77"
        Me._panelNc78.Name = "_panelNc78"
        Me._panelNc82.Name = "_panelNc82"
        Me._panelNc84.Name = "_panelNc84"
        Me._panelNc85.Name = "_panelNc85"
        Me._panelNc86.Name = "_panelNc86"
        Me._panelNc92.Name = "_panelNc92"
        Me._radioExampleAuto.Name = "_radioExampleAuto"
        Me._radioExampleCustom.Name = "_radioExampleCustom"
        Me._spinBgTransparency.Name = "_spinBgTransparency"
        Me._spinCommentAngle.Name = "_spinCommentAngle"
        Me._spinCommentShiftH.Name = "_spinCommentShiftH"
        Me._spinCommentShiftV.Name = "_spinCommentShiftV"
        Me._spinDataHeight.Name = "_spinDataHeight"
        Me._spinDataWidth.Name = "_spinDataWidth"
        Me._spinGLabelSymbolSize.Name = "_spinGLabelSymbolSize"
        Me._spinIntTransparency.Name = "_spinIntTransparency"
        Me._spinLegendMarginLeft.Name = "_spinLegendMarginLeft"
        Me._spinLegendShiftH.Name = "_spinLegendShiftH"
        Me._spinLegendShiftV.Name = "_spinLegendShiftV"
        Me._spinLegendTransparency.Name = "_spinLegendTransparency"
        Me._spinTLabelLengthI.Name = "_spinTLabelLengthI"
        Me._spinTLabelWidth.Name = "_spinTLabelWidth"
        Me._spinTLabelWidthI.Name = "_spinTLabelWidthI"
        Me._splitContainer1.Name = "_splitContainer1"
        Me._splitContainer2.Name = "_splitContainer2"
        Me._tabButton1.Name = "_tabButton1"
        Me._tabButton10.Name = "_tabButton10"
        Me._tabButton13.Name = "_tabButton13"
        Me._tabButton14.Name = "_tabButton14"
        Me._tabButton15.Name = "_tabButton15"
        Me._tabButton16.Name = "_tabButton16"
        Me._tabButton2.Name = "_tabButton2"
        Me._tabButton3.Name = "_tabButton3"
        Me._tabButton4.Name = "_tabButton4"
        Me._tabButton5.Name = "_tabButton5"
        Me._tabButton6.Name = "_tabButton6"
        Me._tabButton7.Name = "_tabButton7"
        Me._tabButton8.Name = "_tabButton8"
        Me._tabButton9.Name = "_tabButton9"
        Me._tabButtonsPanel.Name = "_tabButtonsPanel"
        Me._tabControl1.Name = "_tabControl1"
        Me._tabPage1.Name = "_tabPage1"
        Me._tabPage10.Name = "_tabPage10"
        Me._tabPage11.Name = "_tabPage11"
        Me._tabPage13.Name = "_tabPage13"
        Me._tabPage14.Name = "_tabPage14"
        Me._tabPage16Alt.Name = "_tabPage16Alt"
        Me._tabPage18.Name = "_tabPage18"
        Me._tabPage2.Name = "_tabPage2"
        Me._tabPage4.Name = "_tabPage4"
        Me._tabPage6.Name = "_tabPage6"
        Me._tabPage7.Name = "_tabPage7"
        Me._tabPage8.Name = "_tabPage8"
        Me._tabPage9.Name = "_tabPage9"
        Me._tabPageCurrent.Name = "_tabPageCurrent"
        Me._tabPanel1.Name = "_tabPanel1"
        Me._tabPanel10.Name = "_tabPanel10"
        Me._tabPanel11.Name = "_tabPanel11"
        Me._tabPanel13.Name = "_tabPanel13"
        Me._tabPanel14.Name = "_tabPanel14"
        Me._tabPanel15.Name = "_tabPanel15"
        Me._tabPanel16.Name = "_tabPanel16"
        Me._tabPanel2.Name = "_tabPanel2"
        Me._tabPanel4.Name = "_tabPanel4"
        Me._tabPanel6.Name = "_tabPanel6"
        Me._tabPanel7.Name = "_tabPanel7"
        Me._tabPanel8.Name = "_tabPanel8"
        Me._tabPanel9.Name = "_tabPanel9"
        Me._textBoxComment.Name = "_textBoxComment"
        Me._textBoxCommentLocationH.Name = "_textBoxCommentLocationH"
        Me._textBoxCommentLocationV.Name = "_textBoxCommentLocationV"
        Me._textBoxGLabelText.Name = "_textBoxGLabelText"
        Me._textBoxRefSymbolX.Name = "_textBoxRefSymbolX"
        Me._textBoxRefSymbolY.Name = "_textBoxRefSymbolY"
        Me._tmsMenu1.Name = "_tmsMenu1"
        Me._tmsMenu10.Name = "_tmsMenu10"
        Me._tmsMenu11.Name = "_tmsMenu11"
        Me._tmsMenu2.Name = "_tmsMenu2"
        Me._tmsMenu3.Name = "_tmsMenu3"
        Me._tmsMenu4.Name = "_tmsMenu4"
        Me._tmsMenu5.Name = "_tmsMenu5"
        Me._tmsMenu6.Name = "_tmsMenu6"
        Me._tmsMenu7.Name = "_tmsMenu7"
        Me._tmsMenu8.Name = "_tmsMenu8"
        Me._tmsMenu9.Name = "_tmsMenu9"
        Me._tsmMenu1.Name = "_tsmMenu1"
        Me._tsmMenu10.Name = "_tsmMenu10"
        Me._tsmMenu11.Name = "_tsmMenu11"
        Me._tsmMenu2.Name = "_tsmMenu2"
        Me._tsmMenu3.Name = "_tsmMenu3"
        Me._tsmMenu4.Name = "_tsmMenu4"
        Me._tsmMenu5.Name = "_tsmMenu5"
        Me._tsmMenu6.Name = "_tsmMenu6"
        Me._tsmMenu7.Name = "_tsmMenu7"
        Me._tsmMenu8.Name = "_tsmMenu8"
        Me._tsmMenu9.Name = "_tsmMenu9"
        Me.ActionButton.Name = "ActionButton"
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton2.Name = "ApplyButton2"
        Me.AutoExampleRadio.Name = "AutoExampleRadio"
        Me.AxisLabel.Name = "AxisLabel"
        Me.AxisLabelPanel.Name = "AxisLabelPanel"
        Me.AxisPanel2.Name = "AxisPanel2"
        Me.BorderCheckBox.Name = "BorderCheckBox"
        Me.BottomHeadingUnderline.Name = "BottomHeadingUnderline"
        Me.btnAddLine.Name = "btnAddLine"
        Me.btnAverageLine.Name = "btnAverageLine"
        Me.btnAverageSym.Name = "btnAverageSym"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.btnBarSymbol.Name = "btnBarSymbol"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnConnectBetweenMeans.Name = "btnConnectBetweenMeans"
        Me.btnConnectMeans.Name = "btnConnectMeans"
        Me.btnConnectWithinMeans.Name = "btnConnectWithinMeans"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.btnDataLabelFormat.Name = "btnDataLabelFormat"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.BtnDeleteComment.Name = "BtnDeleteComment"
        Me.BtnDeleteLine.Name = "BtnDeleteLine"
        Me.BtnDeleteSymbol.Name = "BtnDeleteSymbol"
        Me.btnDetach.Name = "btnDetach"
        Me.btnErrorBarBorder.Name = "btnErrorBarBorder"
        Me.btnErrorBarFill.Name = "btnErrorBarFill"
        Me.btnErrorBarLine.Name = "btnErrorBarLine"
        Me.btnExHide.Name = "btnExHide"
        Me.btnExNewData.Name = "btnExNewData"
        Me.btnExtendValueFormat.Name = "btnExtendValueFormat"
        Me.BtnExtendXAxis.Name = "BtnExtendXAxis"
        Me.BtnExtendYAxis.Name = "BtnExtendYAxis"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.btnGridBetweenX.Name = "btnGridBetweenX"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnHelp.Name = "btnHelp"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnLayoutGrpLabelLower.Name = "btnLayoutGrpLabelLower"
        Me.btnLayoutGrpLabelUpper.Name = "btnLayoutGrpLabelUpper"
        Me.btnLayoutGrpTickLabelLower.Name = "btnLayoutGrpTickLabelLower"
        Me.btnLayoutGrpTickLabelUpper.Name = "btnLayoutGrpTickLabelUpper"
        Me.btnLayoutNumLabelLower.Name = "btnLayoutNumLabelLower"
        Me.btnLayoutNumLabelUpper.Name = "btnLayoutNumLabelUpper"
        Me.btnLayoutNumTickLabelLower.Name = "btnLayoutNumTickLabelLower"
        Me.btnLayoutNumTickLabelUpper.Name = "btnLayoutNumTickLabelUpper"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.BtnLegendEntryOrderDown.Name = "BtnLegendEntryOrderDown"
        Me.BtnLegendEntryOrderUp.Name = "BtnLegendEntryOrderUp"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.BtnLegendOrderDown.Name = "BtnLegendOrderDown"
        Me.BtnLegendOrderUp.Name = "BtnLegendOrderUp"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.BtnNumberMajorTicksY.Name = "BtnNumberMajorTicksY"
        Me.BtnNumberMinorTicksY.Name = "BtnNumberMinorTicksY"
        Me.BtnPaintDown.Name = "BtnPaintDown"
        Me.BtnPaintFirst.Name = "BtnPaintFirst"
        Me.BtnPaintLast.Name = "BtnPaintLast"
        Me.BtnPaintUp.Name = "BtnPaintUp"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleLeft1Font.Name = "btnTitleLeft1Font"
        Me.btnTitleLeft1Shift.Name = "btnTitleLeft1Shift"
        Me.btnTitleLeft2Font.Name = "btnTitleLeft2Font"
        Me.btnTitleLeft2Shift.Name = "btnTitleLeft2Shift"
        Me.btnTitleRight1Font.Name = "btnTitleRight1Font"
        Me.btnTitleRight1Shift.Name = "btnTitleRight1Shift"
        Me.btnTitleRight2Font.Name = "btnTitleRight2Font"
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnTTitleFont.Name = "btnTTitleFont"
        Me.btnTTitleLayout.Name = "btnTTitleLayout"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
        Me.Button013.Name = "Button013"
        Me.Button02.Name = "Button02"
        Me.Button022.Name = "Button022"
        Me.Button023.Name = "Button023"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button033.Name = "Button033"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.Button043.Name = "Button043"
        Me.Button05.Name = "Button05"
        Me.Button052.Name = "Button052"
        Me.Button053.Name = "Button053"
        Me.Button06.Name = "Button06"
        Me.Button062.Name = "Button062"
        Me.Button063.Name = "Button063"
        Me.Button07.Name = "Button07"
        Me.Button072.Name = "Button072"
        Me.Button073.Name = "Button073"
        Me.Button08.Name = "Button08"
        Me.Button09.Name = "Button09"
        Me.button1.Name = "button1"
        Me.button10.Name = "button10"
        Me.Button102.Name = "Button102"
        Me.Button11.Name = "Button11"
        Me.Button112.Name = "Button112"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button13.Name = "Button13"
        Me.Button14.Name = "Button14"
        Me.Button22.Name = "Button22"
        Me.Button27.Name = "Button27"
        Me.Button28.Name = "Button28"
        Me.Button3.Name = "Button3"
        Me.Button30.Name = "Button30"
        Me.Button31.Name = "Button31"
        Me.Button32.Name = "Button32"
        Me.Button35.Name = "Button35"
        Me.Button36.Name = "Button36"
        Me.Button4.Name = "Button4"
        Me.Button5.Name = "Button5"
        Me.Button54.Name = "Button54"
        Me.Button6.Name = "Button6"
        Me.Button7.Name = "Button7"
        Me.Button8.Name = "Button8"
        Me.Button9.Name = "Button9"
        Me.ButtonControl01.Name = "ButtonControl01"
        Me.ButtonControl02.Name = "ButtonControl02"
        Me.ButtonControl03.Name = "ButtonControl03"
        Me.ButtonControl04.Name = "ButtonControl04"
        Me.ButtonControl05.Name = "ButtonControl05"
        Me.ButtonControl06.Name = "ButtonControl06"
        Me.ButtonControl07.Name = "ButtonControl07"
        Me.ButtonControl08.Name = "ButtonControl08"
        Me.ButtonControl09.Name = "ButtonControl09"
        Me.ButtonControl10.Name = "ButtonControl10"
        Me.ButtonControl11.Name = "ButtonControl11"
        Me.ButtonControl12.Name = "ButtonControl12"
        Me.ButtonControl13.Name = "ButtonControl13"
        Me.ButtonControl14.Name = "ButtonControl14"
        Me.ButtonControl15.Name = "ButtonControl15"
        Me.ButtonControl16.Name = "ButtonControl16"
        Me.ButtonControl17.Name = "ButtonControl17"
        Me.ButtonOrange1.Name = "ButtonOrange1"
        Me.ButtonOrange12.Name = "ButtonOrange12"
        Me.ButtonOrange13.Name = "ButtonOrange13"
        Me.ButtonOrange14.Name = "ButtonOrange14"
        Me.ButtonOrange37.Name = "ButtonOrange37"
        Me.ButtonSlot1.Name = "ButtonSlot1"
        Me.ButtonSlot10.Name = "ButtonSlot10"
        Me.ButtonSlot11.Name = "ButtonSlot11"
        Me.ButtonSlot12.Name = "ButtonSlot12"
        Me.ButtonSlot13.Name = "ButtonSlot13"
        Me.ButtonSlot14.Name = "ButtonSlot14"
        Me.ButtonSlot15.Name = "ButtonSlot15"
        Me.ButtonSlot2.Name = "ButtonSlot2"
        Me.ButtonSlot3.Name = "ButtonSlot3"
        Me.ButtonSlot4.Name = "ButtonSlot4"
        Me.ButtonSlot5.Name = "ButtonSlot5"
        Me.ButtonSlot6.Name = "ButtonSlot6"
        Me.ButtonSlot7.Name = "ButtonSlot7"
        Me.ButtonSlot8.Name = "ButtonSlot8"
        Me.ButtonSlot9.Name = "ButtonSlot9"
        Me.CancelButton.Name = "CancelButton"
        Me.CancelInteractiveCheck.Name = "CancelInteractiveCheck"
        Me.CanvasPanel.Name = "CanvasPanel"
        Me.CaptionLabelPanel.Name = "CaptionLabelPanel"
        Me.cboLegendGLabSel.Name = "cboLegendGLabSel"
        Me.cboLegendSLabSel.Name = "cboLegendSLabSel"
        Me.cboLegendTLabSel.Name = "cboLegendTLabSel"
        Me.cboLegendVLabSel.Name = "cboLegendVLabSel"
        Me.checkAverageLine.Name = "checkAverageLine"
        Me.checkAverageSymbol.Name = "checkAverageSymbol"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.checkBarBorder.Name = "checkBarBorder"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.CheckBox.Name = "CheckBox"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox012.Name = "CheckBox012"
        Me.CheckBox013.Name = "CheckBox013"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox023.Name = "CheckBox023"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox033.Name = "CheckBox033"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox19.Name = "CheckBox19"
        Me.checkBox2.Name = "checkBox2"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox262.Name = "CheckBox262"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox29.Name = "CheckBox29"
        Me.checkBox3.Name = "checkBox3"
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox38.Name = "CheckBox38"
        Me.checkBox4.Name = "checkBox4"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox49.Name = "CheckBox49"
        Me.checkBox5.Name = "checkBox5"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox522.Name = "CheckBox522"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBoxControl01.Name = "CheckBoxControl01"
        Me.CheckBoxControl02.Name = "CheckBoxControl02"
        Me.CheckBoxControl03.Name = "CheckBoxControl03"
        Me.CheckBoxControl04.Name = "CheckBoxControl04"
        Me.CheckBoxControl05.Name = "CheckBoxControl05"
        Me.CheckBoxControl06.Name = "CheckBoxControl06"
        Me.CheckBoxControl07.Name = "CheckBoxControl07"
        Me.CheckBoxControl08.Name = "CheckBoxControl08"
        Me.CheckBoxControl09.Name = "CheckBoxControl09"
        Me.CheckBoxControl10.Name = "CheckBoxControl10"
        Me.CheckBoxControl11.Name = "CheckBoxControl11"
        Me.CheckBoxControl12.Name = "CheckBoxControl12"
        Me.CheckBoxControl13.Name = "CheckBoxControl13"
        Me.checkBoxNc30.Name = "checkBoxNc30"
        Me.CheckBoxNc53.Name = "CheckBoxNc53"
        Me.checkConnectBetweenMeans.Name = "checkConnectBetweenMeans"
        Me.checkConnectWithinMeans.Name = "checkConnectWithinMeans"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox16.Name = "CheckedListBox16"
        Me.CheckedListBox17.Name = "CheckedListBox17"
        Me.CheckedListBox18.Name = "CheckedListBox18"
        Me.CheckedListBox20.Name = "CheckedListBox20"
        Me.CheckedListBox21.Name = "CheckedListBox21"
        Me.CheckedListBox22.Name = "CheckedListBox22"
        Me.checkErrorBarFill.Name = "checkErrorBarFill"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.checkGridBetweenX.Name = "checkGridBetweenX"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.checkLegend.Name = "checkLegend"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.checkLegendNewColValue.Name = "checkLegendNewColValue"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkOrdered.Name = "checkOrdered"
        Me.checkOrderGroups.Name = "checkOrderGroups"
        Me.checkReferenceLine.Name = "checkReferenceLine"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkShowByGroups.Name = "checkShowByGroups"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.checkStack.Name = "checkStack"
        Me.checkSymbol.Name = "checkSymbol"
        Me.checkSymbolLine.Name = "checkSymbolLine"
        Me.checkSymbolsProportional.Name = "checkSymbolsProportional"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.checkTitleRight1.Name = "checkTitleRight1"
        Me.checkTitleRight2.Name = "checkTitleRight2"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.checkTopLine.Name = "checkTopLine"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.chkBarBorderShow.Name = "chkBarBorderShow"
        Me.chkBarConnectMeans.Name = "chkBarConnectMeans"
        Me.chkBarConnectSamples.Name = "chkBarConnectSamples"
        Me.chkBarFillShow.Name = "chkBarFillShow"
        Me.chkBarLab.Name = "chkBarLab"
        Me.chkBarLineShow.Name = "chkBarLineShow"
        Me.chkBarStack.Name = "chkBarStack"
        Me.chkBarSymbolShow.Name = "chkBarSymbolShow"
        Me.chkExtraLineAdd.Name = "chkExtraLineAdd"
        Me.chkExtraLineOnly.Name = "chkExtraLineOnly"
        Me.chkGLabFontShow.Name = "chkGLabFontShow"
        Me.chkGLabLabelShow.Name = "chkGLabLabelShow"
        Me.chkGlabLayoutShow.Name = "chkGlabLayoutShow"
        Me.chkGLabNewCol.Name = "chkGLabNewCol"
        Me.chkGLabSizeShow.Name = "chkGLabSizeShow"
        Me.chkGLabTitleShow.Name = "chkGLabTitleShow"
        Me.chkGLabVertSpaceAdd.Name = "chkGLabVertSpaceAdd"
        Me.chkGroupShow.Name = "chkGroupShow"
        Me.chkHideTitle1.Name = "chkHideTitle1"
        Me.chkHideTitle2.Name = "chkHideTitle2"
        Me.chkHideXLabel.Name = "chkHideXLabel"
        Me.chkHideXTitle.Name = "chkHideXTitle"
        Me.chkHideYLabel.Name = "chkHideYLabel"
        Me.chkHideYTitle.Name = "chkHideYTitle"
        Me.chkHideZLabel.Name = "chkHideZLabel"
        Me.chkHideZTitle.Name = "chkHideZTitle"
        Me.chkLegendFillShow.Name = "chkLegendFillShow"
        Me.chkLegendFrameShow.Name = "chkLegendFrameShow"
        Me.chkLegendLab.Name = "chkLegendLab"
        Me.chkLegendLab2.Name = "chkLegendLab2"
        Me.chkLegendShow.Name = "chkLegendShow"
        Me.chkMinLine.Name = "chkMinLine"
        Me.chkOrderGroups.Name = "chkOrderGroups"
        Me.chkShowAverageLine.Name = "chkShowAverageLine"
        Me.chkShowAverageSymbol.Name = "chkShowAverageSymbol"
        Me.chkShowBarE.Name = "chkShowBarE"
        Me.chkShowOrdered.Name = "chkShowOrdered"
        Me.chkShowProp.Name = "chkShowProp"
        Me.chkSLabFontShow.Name = "chkSLabFontShow"
        Me.chkSLabLayoutShow.Name = "chkSLabLayoutShow"
        Me.chkSLabNewCol.Name = "chkSLabNewCol"
        Me.chkSLabSizeShow.Name = "chkSLabSizeShow"
        Me.chkSLabTitleShow.Name = "chkSLabTitleShow"
        Me.chkSLabVertSpaceAdd.Name = "chkSLabVertSpaceAdd"
        Me.chkSubBackFillShow.Name = "chkSubBackFillShow"
        Me.chkSubBackFrameShow.Name = "chkSubBackFrameShow"
        Me.chkSubBorderFillShow.Name = "chkSubBorderFillShow"
        Me.chkTicksShowWAxMaj.Name = "chkTicksShowWAxMaj"
        Me.chkTicksShowXAxMaj.Name = "chkTicksShowXAxMaj"
        Me.chkTicksShowXAxMin.Name = "chkTicksShowXAxMin"
        Me.chkTicksShowYAxMaj.Name = "chkTicksShowYAxMaj"
        Me.chkTicksShowYAxMin.Name = "chkTicksShowYAxMin"
        Me.chkTicksShowZAxMaj.Name = "chkTicksShowZAxMaj"
        Me.chkTitleWAxBoxShow.Name = "chkTitleWAxBoxShow"
        Me.chkTitleWAxLineShow.Name = "chkTitleWAxLineShow"
        Me.chkTitleWAxRefShow.Name = "chkTitleWAxRefShow"
        Me.chkTitleXAxBoxShow.Name = "chkTitleXAxBoxShow"
        Me.chkTitleXAxLineShow.Name = "chkTitleXAxLineShow"
        Me.chkTitleXAxRefShow.Name = "chkTitleXAxRefShow"
        Me.chkTitleYAxBoxShow.Name = "chkTitleYAxBoxShow"
        Me.chkTitleYAxLineShow.Name = "chkTitleYAxLineShow"
        Me.chkTitleYAxRefShow.Name = "chkTitleYAxRefShow"
        Me.chkTitleZAxBoxShow.Name = "chkTitleZAxBoxShow"
        Me.chkTitleZAxLineShow.Name = "chkTitleZAxLineShow"
        Me.chkTitleZAxRefShow.Name = "chkTitleZAxRefShow"
        Me.chkTLabFontShow.Name = "chkTLabFontShow"
        Me.chkTlabLayoutShow.Name = "chkTlabLayoutShow"
        Me.chkTLabLineLengthShow.Name = "chkTLabLineLengthShow"
        Me.chkTLabNewCol.Name = "chkTLabNewCol"
        Me.chkTLabTitleShow.Name = "chkTLabTitleShow"
        Me.chkTLabVertSpaceAdd.Name = "chkTLabVertSpaceAdd"
        Me.chkTLabWidthShow.Name = "chkTLabWidthShow"
        Me.chkVLabFontShow.Name = "chkVLabFontShow"
        Me.chkVLabLayoutShow.Name = "chkVLabLayoutShow"
        Me.chkVLabLineLengthShow.Name = "chkVLabLineLengthShow"
        Me.chkVLabLineWidthShow.Name = "chkVLabLineWidthShow"
        Me.chkVLabNewCol.Name = "chkVLabNewCol"
        Me.chkVLabTitleShow.Name = "chkVLabTitleShow"
        Me.chkVLabVertSpaceAdd.Name = "chkVLabVertSpaceAdd"
        Me.chkXGridShowMaj.Name = "chkXGridShowMaj"
        Me.chkXGridShowMin.Name = "chkXGridShowMin"
        Me.chkYGridShowMaj.Name = "chkYGridShowMaj"
        Me.chkYGridShowMin.Name = "chkYGridShowMin"
        Me.chkZeroLine.Name = "chkZeroLine"
        Me.CloseButton.Name = "CloseButton"
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.ColorSourceCombo.Name = "ColorSourceCombo"
        Me.comboAverageLabel.Name = "comboAverageLabel"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox013.Name = "ComboBox013"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox023.Name = "ComboBox023"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox122.Name = "ComboBox122"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox38.Name = "ComboBox38"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox48.Name = "ComboBox48"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox72.Name = "ComboBox72"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBoxControl01.Name = "ComboBoxControl01"
        Me.ComboBoxControl02.Name = "ComboBoxControl02"
        Me.comboBoxNc6.Name = "comboBoxNc6"
        Me.comboBoxNc7.Name = "comboBoxNc7"
        Me.ComboBoxSlot1.Name = "ComboBoxSlot1"
        Me.ComboBoxSlot2.Name = "ComboBoxSlot2"
        Me.ComboBoxSlot3.Name = "ComboBoxSlot3"
        Me.ComboBoxSlot4.Name = "ComboBoxSlot4"
        Me.ComboBoxSlot5.Name = "ComboBoxSlot5"
        Me.ComboBoxSlot6.Name = "ComboBoxSlot6"
        Me.ComboBoxSlot7.Name = "ComboBoxSlot7"
        Me.ComboBoxSlot8.Name = "ComboBoxSlot8"
        Me.comboDataLabelPosition.Name = "comboDataLabelPosition"
        Me.comboDataMax.Name = "comboDataMax"
        Me.comboDataMin.Name = "comboDataMin"
        Me.comboExtendFromValue.Name = "comboExtendFromValue"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.comboLegend.Name = "comboLegend"
        Me.comboLegend2.Name = "comboLegend2"
        Me.comboLegendDispSymGrp.Name = "comboLegendDispSymGrp"
        Me.comboLegendDispSymRefSym.Name = "comboLegendDispSymRefSym"
        Me.comboLegendEntryOrder.Name = "comboLegendEntryOrder"
        Me.comboLegendLabelOrder.Name = "comboLegendLabelOrder"
        Me.comboLegendUseSizeGrp.Name = "comboLegendUseSizeGrp"
        Me.comboLegendUseSizeRefSym.Name = "comboLegendUseSizeRefSym"
        Me.comboLegendVertSpacingGrp.Name = "comboLegendVertSpacingGrp"
        Me.ComboLogBaseY.Name = "ComboLogBaseY"
        Me.ComboLogFormatY.Name = "ComboLogFormatY"
        Me.comboNumLegendColumns.Name = "comboNumLegendColumns"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.comboSampleSizeMax.Name = "comboSampleSizeMax"
        Me.comboSampleSizeMin.Name = "comboSampleSizeMin"
        Me.ComboScaleY.Name = "ComboScaleY"
        Me.comboShowLegend.Name = "comboShowLegend"
        Me.comboSizePercentMax.Name = "comboSizePercentMax"
        Me.comboSizePercentMin.Name = "comboSizePercentMin"
        Me.comboSLabelColorSource.Name = "comboSLabelColorSource"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.comboTLabelShowSymbols.Name = "comboTLabelShowSymbols"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.comboVariationMax.Name = "comboVariationMax"
        Me.comboVariationMin.Name = "comboVariationMin"
        Me.comboVLabelWidthSource.Name = "comboVLabelWidthSource"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.ComboXLineMax.Name = "ComboXLineMax"
        Me.ComboXLineMin.Name = "ComboXLineMin"
        Me.ComboYAxisMax.Name = "ComboYAxisMax"
        Me.ComboYAxisMin.Name = "ComboYAxisMin"
        Me.comboYCrossesXLeft.Name = "comboYCrossesXLeft"
        Me.comboYCrossesXRight.Name = "comboYCrossesXRight"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.ComboYLineMax.Name = "ComboYLineMax"
        Me.comboYLineMin.Name = "comboYLineMin"
        Me.CopyButton.Name = "CopyButton"
        Me.CustomFontCheck.Name = "CustomFontCheck"
        Me.CustomLayoutCheck.Name = "CustomLayoutCheck"
        Me.CustomLengthCheck.Name = "CustomLengthCheck"
        Me.CustomTitleCheck.Name = "CustomTitleCheck"
        Me.CustomWidthCheck.Name = "CustomWidthCheck"
        Me.DataTab.Name = "DataTab"
        Me.DetailPanel.Name = "DetailPanel"
        Me.ExitButton.Name = "ExitButton"
        Me.ExportButton.Name = "ExportButton"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.FilterPanel.Name = "FilterPanel"
        Me.FontComboBox.Name = "FontComboBox"
        Me.FooterBorderPanel.Name = "FooterBorderPanel"
        Me.FooterCheckBox.Name = "FooterCheckBox"
        Me.FooterHeadingRule.Name = "FooterHeadingRule"
        Me.FooterLabelPanel.Name = "FooterLabelPanel"
        Me.FooterPanel.Name = "FooterPanel"
        Me.FootHeading.Name = "FootHeading"
        Me.ForestButton.Name = "ForestButton"
        Me.ForestButtonTwo.Name = "ForestButtonTwo"
        Me.ForestPanelSeven.Name = "ForestPanelSeven"
        Me.ForestRadioButton1.Name = "ForestRadioButton1"
        Me.ForestRadioButton10.Name = "ForestRadioButton10"
        Me.ForestRadioButton11.Name = "ForestRadioButton11"
        Me.ForestRadioButton12.Name = "ForestRadioButton12"
        Me.ForestRadioButton13.Name = "ForestRadioButton13"
        Me.ForestRadioButton14.Name = "ForestRadioButton14"
        Me.ForestRadioButton15.Name = "ForestRadioButton15"
        Me.ForestRadioButton16.Name = "ForestRadioButton16"
        Me.ForestRadioButton17.Name = "ForestRadioButton17"
        Me.ForestRadioButton18.Name = "ForestRadioButton18"
        Me.ForestRadioButton19.Name = "ForestRadioButton19"
        Me.ForestRadioButton2.Name = "ForestRadioButton2"
        Me.ForestRadioButton20.Name = "ForestRadioButton20"
        Me.ForestRadioButton21.Name = "ForestRadioButton21"
        Me.ForestRadioButton3.Name = "ForestRadioButton3"
        Me.ForestRadioButton4.Name = "ForestRadioButton4"
        Me.ForestRadioButton5.Name = "ForestRadioButton5"
        Me.ForestRadioButton6.Name = "ForestRadioButton6"
        Me.ForestRadioButton7.Name = "ForestRadioButton7"
        Me.ForestRadioButton8.Name = "ForestRadioButton8"
        Me.ForestRadioButton9.Name = "ForestRadioButton9"
        Me.ForestRectangleShape.Name = "ForestRectangleShape"
        Me.ForestSpinBoxTwo.Name = "ForestSpinBoxTwo"
        Me.ForestSplitButton.Name = "ForestSplitButton"
        Me.ForestTab.Name = "ForestTab"
        Me.ForestTabPageTwo.Name = "ForestTabPageTwo"
        Me.ForestTextBox1.Name = "ForestTextBox1"
        Me.ForestTextBox2.Name = "ForestTextBox2"
        Me.ForestTextBox3.Name = "ForestTextBox3"
        Me.ForestTextBox4.Name = "ForestTextBox4"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.FramePanel.Name = "FramePanel"
        Me.GeneralTab.Name = "GeneralTab"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.GridCheckBox2.Name = "GridCheckBox2"
        Me.GridPanel.Name = "GridPanel"
        Me.HeaderBandPanel.Name = "HeaderBandPanel"
        Me.HeaderBorderPanel.Name = "HeaderBorderPanel"
        Me.HeaderLabelPanel.Name = "HeaderLabelPanel"
        Me.headingLine10.Name = "headingLine10"
        Me.headingLine12.Name = "headingLine12"
        Me.headingLine13.Name = "headingLine13"
        Me.headingLine14.Name = "headingLine14"
        Me.headingLine15.Name = "headingLine15"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.HeadingUnderline02.Name = "HeadingUnderline02"
        Me.HeadingUnderline033.Name = "HeadingUnderline033"
        Me.headingUnderline1.Name = "headingUnderline1"
        Me.headingUnderline10.Name = "headingUnderline10"
        Me.headingUnderline11.Name = "headingUnderline11"
        Me.headingUnderline12.Name = "headingUnderline12"
        Me.headingUnderline14.Name = "headingUnderline14"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.headingUnderline21.Name = "headingUnderline21"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.headingUnderline23.Name = "headingUnderline23"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.headingUnderline47.Name = "headingUnderline47"
        Me.headingUnderline48.Name = "headingUnderline48"
        Me.HeadingUnderline49.Name = "HeadingUnderline49"
        Me.headingUnderline50.Name = "headingUnderline50"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.headingUnderline55.Name = "headingUnderline55"
        Me.headingUnderline58.Name = "headingUnderline58"
        Me.headingUnderline59.Name = "headingUnderline59"
        Me.headingUnderline6.Name = "headingUnderline6"
        Me.headingUnderline60.Name = "headingUnderline60"
        Me.headingUnderline61.Name = "headingUnderline61"
        Me.headingUnderline62.Name = "headingUnderline62"
        Me.headingUnderline63.Name = "headingUnderline63"
        Me.headingUnderline64.Name = "headingUnderline64"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.headingUnderline67.Name = "headingUnderline67"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.headingUnderline9.Name = "headingUnderline9"
        Me.HelpButton.Name = "HelpButton"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpTab.Name = "HelpTab"
        Me.InfoPanel.Name = "InfoPanel"
        Me.Label102.Name = "Label102"
        Me.label104.Name = "label104"
        Me.Label107.Name = "Label107"
        Me.Label108.Name = "Label108"
        Me.Label11.Name = "Label11"
        Me.Label111.Name = "Label111"
        Me.label14.Name = "label14"
        Me.label146.Name = "label146"
        Me.label149.Name = "label149"
        Me.label150.Name = "label150"
        Me.label151.Name = "label151"
        Me.label160.Name = "label160"
        Me.label161.Name = "label161"
        Me.label169.Name = "label169"
        Me.label174.Name = "label174"
        Me.label177.Name = "label177"
        Me.label186.Name = "label186"
        Me.label192.Name = "label192"
        Me.label193.Name = "label193"
        Me.label203.Name = "label203"
        Me.label204.Name = "label204"
        Me.label205.Name = "label205"
        Me.label208.Name = "label208"
        Me.label215.Name = "label215"
        Me.label216.Name = "label216"
        Me.label217.Name = "label217"
        Me.label218.Name = "label218"
        Me.label219.Name = "label219"
        Me.Label22.Name = "Label22"
        Me.label220.Name = "label220"
        Me.label221.Name = "label221"
        Me.label222.Name = "label222"
        Me.label223.Name = "label223"
        Me.label225.Name = "label225"
        Me.label229.Name = "label229"
        Me.Label23.Name = "Label23"
        Me.label230.Name = "label230"
        Me.label231.Name = "label231"
        Me.Label24.Name = "Label24"
        Me.Label25.Name = "Label25"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.Label47.Name = "Label47"
        Me.label5.Name = "label5"
        Me.Label51.Name = "Label51"
        Me.Label9.Name = "Label9"
        Me.LabelCheckBox.Name = "LabelCheckBox"
        Me.LabelFontButton.Name = "LabelFontButton"
        Me.LabelFontPanel.Name = "LabelFontPanel"
        Me.LabelLengthPanel.Name = "LabelLengthPanel"
        Me.LabelLengthSpin.Name = "LabelLengthSpin"
        Me.LabelNc1.Name = "LabelNc1"
        Me.labelNc12.Name = "labelNc12"
        Me.LabelNc13.Name = "LabelNc13"
        Me.labelNc14.Name = "labelNc14"
        Me.LabelNc15.Name = "LabelNc15"
        Me.LabelNc17.Name = "LabelNc17"
        Me.labelNc18.Name = "labelNc18"
        Me.LabelNc19.Name = "LabelNc19"
        Me.labelNc2.Name = "labelNc2"
        Me.LabelNc20.Name = "LabelNc20"
        Me.LabelNc21.Name = "LabelNc21"
        Me.labelNc22.Name = "labelNc22"
        Me.labelNc23.Name = "labelNc23"
        Me.labelNc24.Name = "labelNc24"
        Me.labelNc25.Name = "labelNc25"
        Me.labelNc26.Name = "labelNc26"
        Me.labelNc27.Name = "labelNc27"
        Me.labelNc29.Name = "labelNc29"
        Me.labelNc3.Name = "labelNc3"
        Me.labelNc30.Name = "labelNc30"
        Me.labelNc31.Name = "labelNc31"
        Me.labelNc32.Name = "labelNc32"
        Me.labelNc33.Name = "labelNc33"
        Me.labelNc34.Name = "labelNc34"
        Me.labelNc37.Name = "labelNc37"
        Me.labelNc38.Name = "labelNc38"
        Me.labelNc39.Name = "labelNc39"
        Me.labelNc4.Name = "labelNc4"
        Me.LabelNc40.Name = "LabelNc40"
        Me.labelNc41.Name = "labelNc41"
        Me.labelNc42.Name = "labelNc42"
        Me.LabelNc43.Name = "LabelNc43"
        Me.LabelNc44.Name = "LabelNc44"
        Me.labelNc45.Name = "labelNc45"
        Me.labelNc46.Name = "labelNc46"
        Me.labelNc47.Name = "labelNc47"
        Me.LabelNc48.Name = "LabelNc48"
        Me.labelNc49.Name = "labelNc49"
        Me.labelNc5.Name = "labelNc5"
        Me.LabelNc50.Name = "LabelNc50"
        Me.LabelNc51.Name = "LabelNc51"
        Me.labelNc54.Name = "labelNc54"
        Me.labelNc56.Name = "labelNc56"
        Me.labelNc58.Name = "labelNc58"
        Me.labelNc6.Name = "labelNc6"
        Me.labelNc60.Name = "labelNc60"
        Me.labelNc61.Name = "labelNc61"
        Me.labelNc62.Name = "labelNc62"
        Me.labelNc63.Name = "labelNc63"
        Me.labelNc64.Name = "labelNc64"
        Me.labelNc65.Name = "labelNc65"
        Me.labelNc66.Name = "labelNc66"
        Me.labelNc67.Name = "labelNc67"
        Me.labelNc68.Name = "labelNc68"
        Me.labelNc69.Name = "labelNc69"
        Me.labelNc7.Name = "labelNc7"
        Me.labelNc70.Name = "labelNc70"
        Me.labelNc71.Name = "labelNc71"
        Me.labelNc76.Name = "labelNc76"
        Me.labelNc78.Name = "labelNc78"
        Me.labelNc8.Name = "labelNc8"
        Me.LabelNc9.Name = "LabelNc9"
        Me.LabelsCheckBox.Name = "LabelsCheckBox"
        Me.LabelShiftButton.Name = "LabelShiftButton"
        Me.LabelWidthSpin.Name = "LabelWidthSpin"
        Me.LayoutFontButton.Name = "LayoutFontButton"
        Me.LayoutPanel.Name = "LayoutPanel"
        Me.LayoutShiftButton.Name = "LayoutShiftButton"
        Me.LegendLabelPanel.Name = "LegendLabelPanel"
        Me.LegendPanel.Name = "LegendPanel"
        Me.LegendPanel2.Name = "LegendPanel2"
        Me.LinearRadioButton.Name = "LinearRadioButton"
        Me.LinearRadioButton2.Name = "LinearRadioButton2"
        Me.listBoxComment.Name = "listBoxComment"
        Me.ListBoxDrawOrder.Name = "ListBoxDrawOrder"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.ListBoxLegendEntryOrder.Name = "ListBoxLegendEntryOrder"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.ListBoxSlot1.Name = "ListBoxSlot1"
        Me.ListBoxSlot2.Name = "ListBoxSlot2"
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.LogRadioButton.Name = "LogRadioButton"
        Me.LogRadioButton2.Name = "LogRadioButton2"
        Me.LogTab.Name = "LogTab"
        Me.MainHeading.Name = "MainHeading"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainTabs.Name = "MainTabs"
        Me.menuFile.Name = "menuFile"
        Me.menuFileCancel.Name = "menuFileCancel"
        Me.menuFileLoad.Name = "menuFileLoad"
        Me.menuFileNew.Name = "menuFileNew"
        Me.menuFileOk.Name = "menuFileOk"
        Me.menuFileSave.Name = "menuFileSave"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelpPlot.Name = "menuHelpPlot"
        Me.menuStrip1.Name = "menuStrip1"
        Me.MetricComboBox.Name = "MetricComboBox"
        Me.mnuFile15.Name = "mnuFile15"
        Me.ModelComboBox.Name = "ModelComboBox"
        Me.NcPanel.Name = "NcPanel"
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabelPanel.Name = "NoteLabelPanel"
        Me.OkButton.Name = "OkButton"
        Me.OptionCheckBox.Name = "OptionCheckBox"
        Me.OptionsTab.Name = "OptionsTab"
        Me.OrderComboBox.Name = "OrderComboBox"
        Me.Panel.Name = "Panel"
        Me.Panel022.Name = "Panel022"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel04.Name = "Panel04"
        Me.Panel042.Name = "Panel042"
        Me.Panel05.Name = "Panel05"
        Me.Panel053.Name = "Panel053"
        Me.Panel06.Name = "Panel06"
        Me.Panel062.Name = "Panel062"
        Me.Panel064.Name = "Panel064"
        Me.Panel072.Name = "Panel072"
        Me.Panel073.Name = "Panel073"
        Me.Panel082.Name = "Panel082"
        Me.Panel083.Name = "Panel083"
        Me.Panel09.Name = "Panel09"
        Me.Panel092.Name = "Panel092"
        Me.Panel093.Name = "Panel093"
        Me.panel1.Name = "panel1"
        Me.Panel102.Name = "Panel102"
        Me.Panel103.Name = "Panel103"
        Me.Panel104.Name = "Panel104"
        Me.panel11.Name = "panel11"
        Me.Panel112.Name = "Panel112"
        Me.Panel114.Name = "Panel114"
        Me.Panel115.Name = "Panel115"
        Me.Panel116.Name = "Panel116"
        Me.panel12.Name = "panel12"
        Me.Panel122.Name = "Panel122"
        Me.Panel123.Name = "Panel123"
        Me.Panel132.Name = "Panel132"
        Me.panel14.Name = "panel14"
        Me.Panel152.Name = "Panel152"
        Me.panel16.Name = "panel16"
        Me.Panel23.Name = "Panel23"
        Me.Panel24.Name = "Panel24"
        Me.Panel27.Name = "Panel27"
        Me.Panel29.Name = "Panel29"
        Me.panel3.Name = "panel3"
        Me.Panel31.Name = "Panel31"
        Me.Panel32.Name = "Panel32"
        Me.panel33.Name = "panel33"
        Me.Panel34.Name = "Panel34"
        Me.panel35.Name = "panel35"
        Me.panel50.Name = "panel50"
        Me.Panel51.Name = "Panel51"
        Me.Panel53.Name = "Panel53"
        Me.Panel6.Name = "Panel6"
        Me.panel8.Name = "panel8"
        Me.Panel82.Name = "Panel82"
        Me.panelBarChart.Name = "panelBarChart"
        Me.panelBlueBorder3.Name = "panelBlueBorder3"
        Me.panelBlueBorder4.Name = "panelBlueBorder4"
        Me.panelBlueBorder6.Name = "panelBlueBorder6"
        Me.PanelControl01.Name = "PanelControl01"
        Me.PanelControl02.Name = "PanelControl02"
        Me.PanelControl03.Name = "PanelControl03"
        Me.PanelControl05.Name = "PanelControl05"
        Me.PanelControl06.Name = "PanelControl06"
        Me.PanelControl07.Name = "PanelControl07"
        Me.PanelControl08.Name = "PanelControl08"
        Me.PanelControl09.Name = "PanelControl09"
        Me.PanelCurved01.Name = "PanelCurved01"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.panelDotPlot.Name = "panelDotPlot"
        Me.panelHelp.Name = "panelHelp"
        Me.PanelLabelTop18.Name = "PanelLabelTop18"
        Me.PanelLabelTop19.Name = "PanelLabelTop19"
        Me.PanelLabelTop20.Name = "PanelLabelTop20"
        Me.PanelLabelTop39.Name = "PanelLabelTop39"
        Me.PanelNc0.Name = "PanelNc0"
        Me.PanelNc1.Name = "PanelNc1"
        Me.PanelNc10.Name = "PanelNc10"
        Me.panelNc101.Name = "panelNc101"
        Me.panelNc102.Name = "panelNc102"
        Me.panelNc103.Name = "panelNc103"
        Me.panelNc104.Name = "panelNc104"
        Me.panelNc105.Name = "panelNc105"
        Me.panelNc108.Name = "panelNc108"
        Me.PanelNc11.Name = "PanelNc11"
        Me.panelNc110.Name = "panelNc110"
        Me.panelNc111.Name = "panelNc111"
        Me.panelNc112.Name = "panelNc112"
        Me.panelNc115.Name = "panelNc115"
        Me.panelNc118.Name = "panelNc118"
        Me.panelNc119.Name = "panelNc119"
        Me.panelNc12.Name = "panelNc12"
        Me.panelNc120.Name = "panelNc120"
        Me.panelNc122.Name = "panelNc122"
        Me.panelNC123.Name = "panelNC123"
        Me.panelNc127.Name = "panelNc127"
        Me.panelNc128.Name = "panelNc128"
        Me.panelNc130.Name = "panelNc130"
        Me.panelNc133.Name = "panelNc133"
        Me.panelNc134.Name = "panelNc134"
        Me.panelNc135.Name = "panelNc135"
        Me.panelNc136.Name = "panelNc136"
        Me.panelNc137.Name = "panelNc137"
        Me.panelNc139.Name = "panelNc139"
        Me.panelNc14.Name = "panelNc14"
        Me.panelNc140.Name = "panelNc140"
        Me.panelNc141.Name = "panelNc141"
        Me.panelNc142.Name = "panelNc142"
        Me.panelNc143.Name = "panelNc143"
        Me.panelNc144.Name = "panelNc144"
        Me.panelNc145.Name = "panelNc145"
        Me.panelNc15.Name = "panelNc15"
        Me.panelNc152.Name = "panelNc152"
        Me.panelNc154.Name = "panelNc154"
        Me.panelNc159.Name = "panelNc159"
        Me.panelNc160.Name = "panelNc160"
        Me.panelNc17.Name = "panelNc17"
        Me.panelNc187.Name = "panelNc187"
        Me.panelNc189.Name = "panelNc189"
        Me.panelNc19.Name = "panelNc19"
        Me.panelNc192.Name = "panelNc192"
        Me.panelNc199.Name = "panelNc199"
        Me.PanelNc2.Name = "PanelNc2"
        Me.PanelNc20.Name = "PanelNc20"
        Me.panelNc204.Name = "panelNc204"
        Me.panelNc206.Name = "panelNc206"
        Me.panelNc207.Name = "panelNc207"
        Me.panelNc208.Name = "panelNc208"
        Me.PanelNc21.Name = "PanelNc21"
        Me.panelNc22.Name = "panelNc22"
        Me.PanelNc23.Name = "PanelNc23"
        Me.panelNc24.Name = "panelNc24"
        Me.PanelNc25.Name = "PanelNc25"
        Me.panelNc26.Name = "panelNc26"
        Me.PanelNc27.Name = "PanelNc27"
        Me.panelNc28.Name = "panelNc28"
        Me.PanelNc29.Name = "PanelNc29"
        Me.PanelNc3.Name = "PanelNc3"
        Me.panelNc30.Name = "panelNc30"
        Me.PanelNc31.Name = "PanelNc31"
        Me.panelNc32.Name = "panelNc32"
        Me.PanelNc33.Name = "PanelNc33"
        Me.panelNc34.Name = "panelNc34"
        Me.PanelNc35.Name = "PanelNc35"
        Me.panelNc36.Name = "panelNc36"
        Me.panelNc37.Name = "panelNc37"
        Me.panelNc38.Name = "panelNc38"
        Me.panelNc39.Name = "panelNc39"
        Me.PanelNc4.Name = "PanelNc4"
        Me.panelNc40.Name = "panelNc40"
        Me.PanelNc41.Name = "PanelNc41"
        Me.PanelNc43.Name = "PanelNc43"
        Me.panelNc44.Name = "panelNc44"
        Me.panelNc45.Name = "panelNc45"
        Me.PanelNc5.Name = "PanelNc5"
        Me.panelNc50.Name = "panelNc50"
        Me.panelNc52.Name = "panelNc52"
        Me.PanelNc54.Name = "PanelNc54"
        Me.panelNc56.Name = "panelNc56"
        Me.panelNc57.Name = "panelNc57"
        Me.panelNc58.Name = "panelNc58"
        Me.PanelNc6.Name = "PanelNc6"
        Me.PanelNc66.Name = "PanelNc66"
        Me.panelNc67.Name = "panelNc67"
        Me.panelNc68.Name = "panelNc68"
        Me.PanelNc7.Name = "PanelNc7"
        Me.panelNc70.Name = "panelNc70"
        Me.panelNc71.Name = "panelNc71"
        Me.panelNc72.Name = "panelNc72"
        Me.panelNc79.Name = "panelNc79"
        Me.PanelNc8.Name = "PanelNc8"
        Me.panelNc80.Name = "panelNc80"
        Me.panelNc81.Name = "panelNc81"
        Me.panelNc83.Name = "panelNc83"
        Me.PanelNc9.Name = "PanelNc9"
        Me.panelNc90.Name = "panelNc90"
        Me.panelNc93.Name = "panelNc93"
        Me.panelNc94.Name = "panelNc94"
        Me.panelNc95.Name = "panelNc95"
        Me.panelNc96.Name = "panelNc96"
        Me.panelNc98.Name = "panelNc98"
        Me.panelNc99.Name = "panelNc99"
        Me.panelNc991.Name = "panelNc991"
        Me.panelNc997.Name = "panelNc997"
        Me.panelPicBox.Name = "panelPicBox"
        Me.PanelSlot3.Name = "PanelSlot3"
        Me.picBox.Name = "picBox"
        Me.PictureBox01.Name = "PictureBox01"
        Me.PreviewButton.Name = "PreviewButton"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.PrintButton.Name = "PrintButton"
        Me.PrintPreviewSplitButton.Name = "PrintPreviewSplitButton"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.radio1.Name = "radio1"
        Me.radio10.Name = "radio10"
        Me.radio11.Name = "radio11"
        Me.radio12.Name = "radio12"
        Me.radio13.Name = "radio13"
        Me.radio14.Name = "radio14"
        Me.radio15.Name = "radio15"
        Me.radio16.Name = "radio16"
        Me.radio17.Name = "radio17"
        Me.radio18.Name = "radio18"
        Me.radio19.Name = "radio19"
        Me.radio2.Name = "radio2"
        Me.radio20.Name = "radio20"
        Me.radio21.Name = "radio21"
        Me.radio22.Name = "radio22"
        Me.radio23.Name = "radio23"
        Me.radio24.Name = "radio24"
        Me.radio25.Name = "radio25"
        Me.radio3.Name = "radio3"
        Me.radio4.Name = "radio4"
        Me.radio5.Name = "radio5"
        Me.radio6.Name = "radio6"
        Me.radio7.Name = "radio7"
        Me.radio8.Name = "radio8"
        Me.radio9.Name = "radio9"
        Me.radioBarChart.Name = "radioBarChart"
        Me.RadioButton01.Name = "RadioButton01"
        Me.RadioButton02.Name = "RadioButton02"
        Me.RadioButton03.Name = "RadioButton03"
        Me.RadioButton04.Name = "RadioButton04"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.radioDotPlot.Name = "radioDotPlot"
        Me.radioExtendFromAxis.Name = "radioExtendFromAxis"
        Me.radioExtendFromValue.Name = "radioExtendFromValue"
        Me.radioOrientHort.Name = "radioOrientHort"
        Me.radioOrientVert.Name = "radioOrientVert"
        Me.rectangleShape1.Name = "rectangleShape1"
        Me.RefreshButton.Name = "RefreshButton"
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton2.Name = "ResetButton2"
        Me.ResultPanel.Name = "ResultPanel"
        Me.ResultsTab.Name = "ResultsTab"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.RowLabelPanel.Name = "RowLabelPanel"
        Me.RunButton.Name = "RunButton"
        Me.SaveButton.Name = "SaveButton"
        Me.SaveSplitButton.Name = "SaveSplitButton"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.ScaleSpinBox.Name = "ScaleSpinBox"
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.SecondarySplitter.Name = "SecondarySplitter"
        Me.SelectorComboBox.Name = "SelectorComboBox"
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShiftPanel.Name = "ShiftPanel"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.SidePanel.Name = "SidePanel"
        Me.SortComboBox.Name = "SortComboBox"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox013.Name = "SpinBox013"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox023.Name = "SpinBox023"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox032.Name = "SpinBox032"
        Me.SpinBox033.Name = "SpinBox033"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox042.Name = "SpinBox042"
        Me.SpinBox043.Name = "SpinBox043"
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox18.Name = "SpinBox18"
        Me.SpinBox19.Name = "SpinBox19"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBoxA.Name = "SpinBoxA"
        Me.SpinBoxB.Name = "SpinBoxB"
        Me.SpinBoxC.Name = "SpinBoxC"
        Me.SpinBoxD.Name = "SpinBoxD"
        Me.SpinBoxE.Name = "SpinBoxE"
        Me.SpinBoxF.Name = "SpinBoxF"
        Me.SpinBoxG.Name = "SpinBoxG"
        Me.SpinBoxNc46.Name = "SpinBoxNc46"
        Me.SpinBoxNc47.Name = "SpinBoxNc47"
        Me.spinGapGroup.Name = "spinGapGroup"
        Me.spinGapSubgroup.Name = "spinGapSubgroup"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinNumGrp1s.Name = "spinNumGrp1s"
        Me.spinNumGrp2s.Name = "spinNumGrp2s"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinSLabelSymbolSizeI.Name = "spinSLabelSymbolSizeI"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton07.Name = "SplitButton07"
        Me.SplitButton08.Name = "SplitButton08"
        Me.SplitButton09.Name = "SplitButton09"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton11.Name = "SplitButton11"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButtonA.Name = "SplitButtonA"
        Me.SplitButtonB.Name = "SplitButtonB"
        Me.SplitContainer01.Name = "SplitContainer01"
        Me.splitContainer3.Name = "splitContainer3"
        Me.StyleTab.Name = "StyleTab"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitleLabelPanel.Name = "SubtitleLabelPanel"
        Me.SummaryTab.Name = "SummaryTab"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton12.Name = "tabButton12"
        Me.tabButton17.Name = "tabButton17"
        Me.tabButton18.Name = "tabButton18"
        Me.tabControlNc1.Name = "tabControlNc1"
        Me.tabControlNc2.Name = "tabControlNc2"
        Me.tabPage12.Name = "tabPage12"
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage17.Name = "TabPage17"
        Me.tabPage17Alt.Name = "tabPage17Alt"
        Me.tabPage18Alt.Name = "tabPage18Alt"
        Me.tabPage1Alt.Name = "tabPage1Alt"
        Me.TabPage2Alt.Name = "TabPage2Alt"
        Me.tabPage3.Name = "tabPage3"
        Me.TabPage38.Name = "TabPage38"
        Me.tabPage4Alt.Name = "tabPage4Alt"
        Me.tabPage5.Name = "tabPage5"
        Me.TabPage52.Name = "TabPage52"
        Me.TabPage7Alt.Name = "TabPage7Alt"
        Me.tabPage8Alt.Name = "tabPage8Alt"
        Me.tabPanel12.Name = "tabPanel12"
        Me.tabPanel17.Name = "tabPanel17"
        Me.tabPanel18.Name = "tabPanel18"
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel5.Name = "tabPanel5"
        Me.TertiaryButton.Name = "TertiaryButton"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox012.Name = "TextBox012"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox022.Name = "TextBox022"
        Me.TextBox03.Name = "TextBox03"
        Me.TextBox04.Name = "TextBox04"
        Me.TextBox05.Name = "TextBox05"
        Me.TextBox06.Name = "TextBox06"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox37.Name = "TextBox37"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.textBoxTSeparator.Name = "textBoxTSeparator"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.TickCheckBox.Name = "TickCheckBox"
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabelPanel.Name = "TitleLabelPanel"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.ToolbarPanel2.Name = "ToolbarPanel2"
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.TopBluePanel.Name = "TopBluePanel"
        Me.TopHeadingLine.Name = "TopHeadingLine"
        Me.TopHeadingUnderline.Name = "TopHeadingUnderline"
        Me.TrendLineLabelCombo.Name = "TrendLineLabelCombo"
        Me.ValueLabel.Name = "ValueLabel"
        Me.WeightComboBox.Name = "WeightComboBox"
        Me.WidthSourceCombo.Name = "WidthSourceCombo"
        Me.WidthSpin.Name = "WidthSpin"
        Me._panelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me._panelFormBack1)
        Me.MainTabs.TabPages.Add(Me._tabPage1)
        Me.MainTabs.TabPages.Add(Me._tabPage10)
        Me.MainTabs.TabPages.Add(Me._tabPage11)
        Me.MainTabs.TabPages.Add(Me._tabPage13)
        Me.MainTabs.TabPages.Add(Me._tabPage14)
        Me.MainTabs.TabPages.Add(Me._tabPage16Alt)
        Me.MainTabs.TabPages.Add(Me._tabPage18)
        Me.MainTabs.TabPages.Add(Me._tabPage2)
        Me.MainTabs.TabPages.Add(Me._tabPage4)
        Me.MainTabs.TabPages.Add(Me._tabPage6)
        Me.MainTabs.TabPages.Add(Me._tabPage7)
        Me.MainTabs.TabPages.Add(Me._tabPage8)
        Me.MainTabs.TabPages.Add(Me._tabPage9)
        Me.MainTabs.TabPages.Add(Me._tabPageCurrent)
        Me.MainTabs.TabPages.Add(Me.DataTab)
        Me.MainTabs.TabPages.Add(Me.ForestTab)
        Me.MainTabs.TabPages.Add(Me.ForestTabPageTwo)
        Me.MainTabs.TabPages.Add(Me.GeneralTab)
        Me.MainTabs.TabPages.Add(Me.HelpTab)
        Me.MainTabs.TabPages.Add(Me.LogTab)
        Me.MainTabs.TabPages.Add(Me.OptionsTab)
        Me.MainTabs.TabPages.Add(Me.ResultsTab)
        Me.MainTabs.TabPages.Add(Me.StyleTab)
        Me.MainTabs.TabPages.Add(Me.SummaryTab)
        Me.MainTabs.TabPages.Add(Me.tabPage12)
        Me.MainTabs.TabPages.Add(Me.TabPage15)
        Me.MainTabs.TabPages.Add(Me.TabPage16)
        Me.MainTabs.TabPages.Add(Me.TabPage17)
        Me.MainTabs.TabPages.Add(Me.tabPage17Alt)
        Me.MainTabs.TabPages.Add(Me.tabPage18Alt)
        Me.MainTabs.TabPages.Add(Me.tabPage1Alt)
        Me.MainTabs.TabPages.Add(Me.TabPage2Alt)
        Me.MainTabs.TabPages.Add(Me.tabPage3)
        Me.MainTabs.TabPages.Add(Me.TabPage38)
        Me.MainTabs.TabPages.Add(Me.tabPage4Alt)
        Me.MainTabs.TabPages.Add(Me.tabPage5)
        Me.MainTabs.TabPages.Add(Me.TabPage52)
        Me.MainTabs.TabPages.Add(Me.TabPage7Alt)
        Me.MainTabs.TabPages.Add(Me.tabPage8Alt)
        Me._panelFormBack1.Controls.Add(Me.MainTabs)
        Me._tabPage1.Controls.Add(Me._tabPanel1)
        Me._tabPage10.Controls.Add(Me._tabPanel10)
        Me._tabPage11.Controls.Add(Me._tabPanel11)
        Me._tabPage13.Controls.Add(Me._tabPanel13)
        Me._tabPage14.Controls.Add(Me._tabPanel14)
        Me.TabPage15.Controls.Add(Me._tabPanel15)
        Me.TabPage16.Controls.Add(Me._tabPanel16)
        Me._tabPage2.Controls.Add(Me._tabPanel2)
        Me._tabPage4.Controls.Add(Me._tabPanel4)
        Me._tabPage6.Controls.Add(Me._tabPanel6)
        Me._tabPage7.Controls.Add(Me._tabPanel7)
        Me._tabPage8.Controls.Add(Me._tabPanel8)
        Me._tabPage9.Controls.Add(Me._tabPanel9)
        Me.tabPage12.Controls.Add(Me.tabPanel12)
        Me.TabPage17.Controls.Add(Me.tabPanel17)
        Me._tabPage18.Controls.Add(Me.tabPanel18)
        Me.tabPage3.Controls.Add(Me.tabPanel3)
        Me.tabPage5.Controls.Add(Me.tabPanel5)
        Me.ShapeContainer2.Shapes.Add(Me.ForestRectangleShape)
        Me.ShapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.Name = "ForestPlotFrm"
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.HelpMenuItem})
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileNew, Me.menuFileLoad, Me.menuFileSave, Me.menuFileOk, Me.menuFileCancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpPlot, Me._menuHelpCommonComponents})
        Me._contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tmsMenu1, Me._tmsMenu2, Me._tmsMenu3, Me._tmsMenu4, Me._tmsMenu5, Me._tmsMenu6, Me._tmsMenu7, Me._tmsMenu8, Me._tmsMenu9, Me._tmsMenu10, Me._tmsMenu11})
        Me._contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tsmMenu1, Me._tsmMenu2, Me._tsmMenu3, Me._tsmMenu4, Me._tsmMenu5, Me._tsmMenu6, Me._tsmMenu7, Me._tsmMenu8, Me._tsmMenu9, Me._tsmMenu10, Me._tsmMenu11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetAutoExampleRadio() As RenlevoControls.RadioButtonNC
        Return AutoExampleRadio
    End Function

    Friend Function GetButton31() As RenlevoControls.ButtonNC
        Return Button31
    End Function

    Friend Function GetButtonSlot1() As RenlevoControls.ButtonNC
        Return ButtonSlot1
    End Function

    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function

    Friend Function GetCheckedListBox16() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox16
    End Function

    Friend Function GetCheckedListBox17() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox17
    End Function

    Friend Function GetCheckedListBox18() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox18
    End Function

    Friend Function GetCheckedListBox20() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox20
    End Function

    Friend Function GetCheckedListBox21() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox21
    End Function

    Friend Function GetCheckedListBox22() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox22
    End Function

    Friend Function GetComboBox01() As RenlevoControls.ComboBoxNC
        Return ComboBox01
    End Function

    Friend Function GetComboBox012() As RenlevoControls.ComboBoxNC
        Return ComboBox012
    End Function

    Friend Function GetComboBox24() As RenlevoControls.ComboBoxNC
        Return ComboBox24
    End Function

    Friend Function GetComboBoxSlot1() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot1
    End Function

    Friend Function GetCopyButton() As RenlevoControls.ButtonNC
        Return CopyButton
    End Function

    Friend Function GetExportSplitButton() As RenlevoControls.SplitButton
        Return ExportSplitButton
    End Function

    Friend Function GetFooterPanel() As RenlevoControls.PanelNC
        Return FooterPanel
    End Function

    Friend Function GetForestPanelSeven() As RenlevoControls.PanelNC
        Return ForestPanelSeven
    End Function

    Friend Function GetForestSpinBoxTwo() As RenlevoControls.SpinBoxNC
        Return ForestSpinBoxTwo
    End Function

    Friend Function GetForestSplitButton() As RenlevoControls.SplitButton
        Return ForestSplitButton
    End Function

    Friend Function GetForestTextBox1() As RenlevoControls.TextBoxNC
        Return ForestTextBox1
    End Function

    Friend Function GetForestTextBox2() As RenlevoControls.TextBoxNC
        Return ForestTextBox2
    End Function

    Friend Function GetForestTextBox3() As RenlevoControls.TextBoxNC
        Return ForestTextBox3
    End Function

    Friend Function GetForestTextBox4() As RenlevoControls.TextBoxNC
        Return ForestTextBox4
    End Function

    Friend Function GetHelpButton() As RenlevoControls.ButtonOrange
        Return HelpButton
    End Function

    Friend Function GetLabelLengthSpin() As RenlevoControls.SpinBoxNC
        Return LabelLengthSpin
    End Function

    Friend Function GetLabelWidthSpin() As RenlevoControls.SpinBoxNC
        Return LabelWidthSpin
    End Function

    Friend Function GetLayoutPanel() As RenlevoControls.PanelNC
        Return LayoutPanel
    End Function

    Friend Function GetListBoxSlot1() As RenlevoControls.ListBoxNC
        Return ListBoxSlot1
    End Function

    Friend Function GetListBoxSlot2() As RenlevoControls.ListBoxNC
        Return ListBoxSlot2
    End Function

    Friend Function GetPanel022() As RenlevoControls.PanelNC
        Return Panel022
    End Function

    Friend Function GetPanel03() As RenlevoControls.PanelNC
        Return Panel03
    End Function

    Friend Function GetPanel032() As RenlevoControls.PanelNC
        Return Panel032
    End Function

    Friend Function GetPanel092() As RenlevoControls.PanelNC
        Return Panel092
    End Function

    Friend Function GetPanel114() As RenlevoControls.PanelNC
        Return Panel114
    End Function

    Friend Function GetPanel6() As RenlevoControls.PanelNC
        Return Panel6
    End Function

    Friend Function GetPanel82() As RenlevoControls.PanelNC
        Return Panel82
    End Function

    Friend Function GetPrintPreviewSplitButton() As RenlevoControls.SplitButton
        Return PrintPreviewSplitButton
    End Function

    Friend Function GetPrintSplitButton() As RenlevoControls.SplitButton
        Return PrintSplitButton
    End Function

    Friend Function GetSaveSplitButton() As RenlevoControls.SplitButton
        Return SaveSplitButton
    End Function

    Friend Function GetSpinBox01() As RenlevoControls.SpinBoxNC
        Return SpinBox01
    End Function

    Friend Function GetSpinBox013() As RenlevoControls.SpinBoxNC
        Return SpinBox013
    End Function

    Friend Function GetSpinBox02() As RenlevoControls.SpinBoxNC
        Return SpinBox02
    End Function

    Friend Function GetSpinBox022() As RenlevoControls.SpinBoxNC
        Return SpinBox022
    End Function

    Friend Function GetSpinBox03() As RenlevoControls.SpinBoxNC
        Return SpinBox03
    End Function

    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function

    Friend Function GetSpinBox12() As RenlevoControls.SpinBoxNC
        Return SpinBox12
    End Function

    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function

    Friend Function GetSpinBox33() As RenlevoControls.SpinBoxNC
        Return SpinBox33
    End Function

    Friend Function GetSpinBox6() As RenlevoControls.SpinBoxNC
        Return SpinBox6
    End Function

    Friend Function GetSpinBox9() As RenlevoControls.SpinBoxNC
        Return SpinBox9
    End Function

    Friend Function GetSplitButton01() As RenlevoControls.SplitButton
        Return SplitButton01
    End Function

    Friend Function GetSplitButton012() As RenlevoControls.SplitButton
        Return SplitButton012
    End Function

    Friend Function GetSplitButton02() As RenlevoControls.SplitButton
        Return SplitButton02
    End Function

    Friend Function GetSplitButton03() As RenlevoControls.SplitButton
        Return SplitButton03
    End Function

    Friend Function GetSplitButton04() As RenlevoControls.SplitButton
        Return SplitButton04
    End Function

    Friend Function GetSplitButton05() As RenlevoControls.SplitButton
        Return SplitButton05
    End Function

    Friend Function GetSplitButton06() As RenlevoControls.SplitButton
        Return SplitButton06
    End Function

    Friend Function GetSplitButton07() As RenlevoControls.SplitButton
        Return SplitButton07
    End Function

    Friend Function GetSplitButton08() As RenlevoControls.SplitButton
        Return SplitButton08
    End Function

    Friend Function GetSplitButton09() As RenlevoControls.SplitButton
        Return SplitButton09
    End Function

    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function

    Friend Function GetSplitButton10() As RenlevoControls.SplitButton
        Return SplitButton10
    End Function

    Friend Function GetSplitButton11() As RenlevoControls.SplitButton
        Return SplitButton11
    End Function

    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function

    Friend Function GetSplitButton2() As RenlevoControls.SplitButton
        Return SplitButton2
    End Function

    Friend Function GetSplitButtonA() As RenlevoControls.SplitButton
        Return SplitButtonA
    End Function

    Friend Function GetSplitButtonB() As RenlevoControls.SplitButton
        Return SplitButtonB
    End Function

    Friend Function GetTextBox01() As RenlevoControls.TextBoxNC
        Return TextBox01
    End Function

    Friend Function GetTextBox012() As RenlevoControls.TextBoxNC
        Return TextBox012
    End Function

    Friend Function GetTextBox02() As RenlevoControls.TextBoxNC
        Return TextBox02
    End Function

    Friend Function GetTextBox022() As RenlevoControls.TextBoxNC
        Return TextBox022
    End Function

    Friend Function GetTextBox03() As RenlevoControls.TextBoxNC
        Return TextBox03
    End Function

    Friend Function GetTextBox04() As RenlevoControls.TextBoxNC
        Return TextBox04
    End Function

    Friend Function GetTextBox05() As RenlevoControls.TextBoxNC
        Return TextBox05
    End Function

    Friend Function GetTextBox06() As RenlevoControls.TextBoxNC
        Return TextBox06
    End Function

    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function

    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function

    Friend Function GetTextBox25() As RenlevoControls.TextBoxNC
        Return TextBox25
    End Function

    Friend Function GetTextBox32() As RenlevoControls.TextBoxNC
        Return TextBox32
    End Function

    Friend Function GetTextBox37() As RenlevoControls.TextBoxNC
        Return TextBox37
    End Function

    Friend Function GetTrendLineLabelCombo() As RenlevoControls.ComboBoxNC
        Return TrendLineLabelCombo
    End Function
End Class
End Namespace
