Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panel33 As RenlevoControls.PanelNC
    Friend WithEvents checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents button1 As RenlevoControls.ButtonNC
    Friend WithEvents panel35 As RenlevoControls.PanelNC
    Friend WithEvents checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents button10 As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc7 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panel50 As RenlevoControls.PanelNC
    Friend WithEvents checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnBottomAxisLine As RenlevoControls.SplitButton

    Friend WithEvents BackgroundFillSplitBut As RenlevoControls.SplitButton
    Friend WithEvents BoxConnectBetween50Button As RenlevoControls.SplitButton
    Friend WithEvents BoxConnectBetweenMeansButton As RenlevoControls.SplitButton
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button100 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button104 As RenlevoControls.ButtonNC
    Friend WithEvents Button106 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button110 As RenlevoControls.ButtonNC
    Friend WithEvents Button111 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button113 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button202 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button222 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button38 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents Button45 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button60 As RenlevoControls.ButtonNC
    Friend WithEvents Button602 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents Button64 As RenlevoControls.ButtonNC
    Friend WithEvents Button65 As RenlevoControls.ButtonNC
    Friend WithEvents Button68 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button722 As RenlevoControls.ButtonNC
    Friend WithEvents Button73 As RenlevoControls.ButtonNC
    Friend WithEvents Button74 As RenlevoControls.ButtonNC
    Friend WithEvents Button75 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button80 As RenlevoControls.ButtonNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button83 As RenlevoControls.ButtonNC
    Friend WithEvents Button84 As RenlevoControls.ButtonNC
    Friend WithEvents Button85 As RenlevoControls.ButtonNC
    Friend WithEvents Button88 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button90 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button922 As RenlevoControls.ButtonNC
    Friend WithEvents Button98 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl25 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl33 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl34 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl36 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc3B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc4B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc5B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc6B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc8B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc9B As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot24 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot26 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot33 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot35 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot38 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot40 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot41 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNCSlot43 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrange01 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange1 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSlot27 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot36 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot37 As RenlevoControls.ButtonNC
    Friend WithEvents ChartPicture As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox103 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox113 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox123 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox124 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox51 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox55 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox64 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox65 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox66 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox68 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox73 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox74 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox75 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox76 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox83 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox84 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox85 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox86 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox92 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox93 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox96 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox98 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc10B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc11B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc12B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc5B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc6B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc7B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc8B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc9B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNCSlot36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNCSlot37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNCSlot44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNCSlot45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot40 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot41 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList01 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList02 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList03 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList04 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox01 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxSlot24 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox108 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox40 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox47 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox49 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox532 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox55 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox56 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox62 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox63 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox82 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox96 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl152 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl28 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl30 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot21 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot31 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot34 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot39 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNCSlot42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ContentSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents EighteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents EighthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents EleventhRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FifteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FifthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstAxisGridMajorButton As RenlevoControls.SplitButton
    Friend WithEvents FirstAxisGridMinorButton As RenlevoControls.SplitButton
    Friend WithEvents FirstAxisLineButton As RenlevoControls.SplitButton
    Friend WithEvents FirstBoxSideConnectButton As RenlevoControls.SplitButton
    Friend WithEvents FirstGridLine1Button As RenlevoControls.SplitButton
    Friend WithEvents FirstGridLine2Button As RenlevoControls.SplitButton
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FourteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FourthAxisGridMajorButton As RenlevoControls.SplitButton
    Friend WithEvents FourthAxisGridMinorButton As RenlevoControls.SplitButton
    Friend WithEvents FourthAxisLineButton As RenlevoControls.SplitButton
    Friend WithEvents FourthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents GroupCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingLine01 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline78 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeightSpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents InteriorFillSplitBut As RenlevoControls.SplitButton
    Friend WithEvents Label16 As RenlevoControls.LabelNC
    Friend WithEvents Label17 As RenlevoControls.LabelNC
    Friend WithEvents Label25 As RenlevoControls.LabelNC
    Friend WithEvents Label29 As RenlevoControls.LabelNC
    Friend WithEvents Label32 As RenlevoControls.LabelNC
    Friend WithEvents Label37 As RenlevoControls.LabelNC
    Friend WithEvents Label483 As RenlevoControls.LabelNC
    Friend WithEvents Label52 As RenlevoControls.LabelNC
    Friend WithEvents Label57 As RenlevoControls.LabelNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Label62 As RenlevoControls.LabelNC
    Friend WithEvents Label75 As RenlevoControls.LabelNC
    Friend WithEvents LabelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelControl132 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl22 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl24 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl29 As RenlevoControls.LabelNC
    Friend WithEvents LabelControl31 As RenlevoControls.LabelNC
    Friend WithEvents LabelListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents LabelTextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents LegendFrameButton As RenlevoControls.SplitButton
    Friend WithEvents LineButton As RenlevoControls.SplitButton
    Friend WithEvents ListBoxControl1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxControl2 As RenlevoControls.ListBoxNC
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents MainTabControl As RenlevoControls.TabControlNC
    Friend WithEvents NcPanel As RenlevoControls.PanelNC
    Friend WithEvents NineteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents NinthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents Orange01 As RenlevoControls.ButtonOrange
    Friend WithEvents Orange24 As RenlevoControls.ButtonOrange
    Friend WithEvents Orange25 As RenlevoControls.ButtonOrange
    Friend WithEvents Orange26 As RenlevoControls.ButtonOrange
    Friend WithEvents Orange49 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonEight As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFive As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFour As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonNine As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonOne As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSeven As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSix As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonTen As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonThree As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonTwo As RenlevoControls.ButtonOrange
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents Panel26 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Panel37 As RenlevoControls.PanelNC
    Friend WithEvents Panel40 As RenlevoControls.PanelNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents Panel52 As RenlevoControls.PanelNC
    Friend WithEvents Panel522 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel57 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents Panel66 As RenlevoControls.PanelNC
    Friend WithEvents Panel67 As RenlevoControls.PanelNC
    Friend WithEvents Panel702 As RenlevoControls.PanelNC
    Friend WithEvents Panel73 As RenlevoControls.PanelNC
    Friend WithEvents Panel74 As RenlevoControls.PanelNC
    Friend WithEvents Panel77 As RenlevoControls.PanelNC
    Friend WithEvents Panel78 As RenlevoControls.PanelNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents Panel85 As RenlevoControls.PanelNC
    Friend WithEvents Panel87 As RenlevoControls.PanelNC
    Friend WithEvents Panel88 As RenlevoControls.PanelNC
    Friend WithEvents Panel89 As RenlevoControls.PanelNC
    Friend WithEvents Panel93 As RenlevoControls.PanelNC
    Friend WithEvents Panel94 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl12 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl2 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl23 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl5 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc3B As RenlevoControls.PanelNC
    Friend WithEvents PanelNc4B As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot19 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot23 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot9 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot15 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot25 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot26 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot46 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot7 As RenlevoControls.PanelNC
    Friend WithEvents PdBackgroundFrameButton As RenlevoControls.SplitButton
    Friend WithEvents PlotWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents QuantitySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents RadioButton01 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton02 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton42 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton44 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton46 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSlot4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioIWidthAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioIWidthPcnt As RenlevoControls.RadioButtonNC
    Friend WithEvents RectangleShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents RunButton2 As RenlevoControls.ButtonNC
    Friend WithEvents SecondAxisLineButton As RenlevoControls.SplitButton
    Friend WithEvents SecondBlueBorderPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondBoxSideConnectButton As RenlevoControls.SplitButton
    Friend WithEvents SecondGridLine1Button As RenlevoControls.SplitButton
    Friend WithEvents SecondGridLine2Button As RenlevoControls.SplitButton
    Friend WithEvents SecondNcButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SettingsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SeventeenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SeventhRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ShowLegendCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SixteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SixthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox102 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox103 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox112 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox113 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox142 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox152 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox232 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox322 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox352 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox37 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox382 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox422 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox432 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox442 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox50 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox63 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox76 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox82 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox92 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox93 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNCSlot55 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton42 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton58 As RenlevoControls.SplitButton
    Friend WithEvents TabControl As RenlevoControls.TabControlNC
    Friend WithEvents TabPage012 As System.Windows.Forms.TabPage
    Friend WithEvents TenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox24 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox26 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox28 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox30 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox38 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox46 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox50 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot19 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot29 As RenlevoControls.TextBoxNC
    Friend WithEvents ThirdAxisLineButton As RenlevoControls.SplitButton
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ThirteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ThresholdSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TwelfthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TwentiethRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TwentyFirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents UnitTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ValueTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents WidthSpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents BtnDensityBorder As RenlevoControls.ButtonNC
    Friend WithEvents BtnDensityFill As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxSlot23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckDensityBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckDensityFill As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxSlot17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot21 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label482 As RenlevoControls.LabelNC
    Friend WithEvents Label722 As RenlevoControls.LabelNC
    Friend WithEvents Label74 As RenlevoControls.LabelNC
    Friend WithEvents LabelTextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents NcPanel09 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel10 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel11 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel12 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel13 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel14 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel15 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel16 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel17 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel18 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel20 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel21 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel22 As RenlevoControls.PanelNC
    Friend WithEvents NcPanel23 As RenlevoControls.PanelNC
    Friend WithEvents OptionsPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ShowAxesCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLabelsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowMarkersCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents TitleTextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TitleTextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents DropDownDensityShape As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownDensitySmoothType As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl43 As RenlevoControls.PanelNC
    Friend WithEvents Panel75 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl47 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl49 As RenlevoControls.PanelNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl51 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl55 As RenlevoControls.PanelNC

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DropDownDensityShape = New RenlevoControls.ComboBoxNC()
        Me.DropDownDensityShape.Name = "DropDownDensityShape"
        Me.DropDownDensitySmoothType = New RenlevoControls.ComboBoxNC()
        Me.DropDownDensitySmoothType.Name = "DropDownDensitySmoothType"
        Me.BtnDensityBorder = New RenlevoControls.ButtonNC()
        Me.BtnDensityBorder.Name = "BtnDensityBorder"
        Me.BtnDensityFill = New RenlevoControls.ButtonNC()
        Me.BtnDensityFill.Name = "BtnDensityFill"
        Me.CheckBoxSlot23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot23.Name = "CheckBoxSlot23"
        Me.CheckDensityBorder = New RenlevoControls.CheckBoxNC()
        Me.CheckDensityBorder.Name = "CheckDensityBorder"
        Me.CheckDensityFill = New RenlevoControls.CheckBoxNC()
        Me.CheckDensityFill.Name = "CheckDensityFill"
        Me.ComboBoxSlot17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot17.Name = "ComboBoxSlot17"
        Me.ComboBoxSlot21 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot21.Name = "ComboBoxSlot21"
        Me.Label482 = New RenlevoControls.LabelNC()
        Me.Label482.Name = "Label482"
        Me.Label722 = New RenlevoControls.LabelNC()
        Me.Label722.Name = "Label722"
        Me.Label74 = New RenlevoControls.LabelNC()
        Me.Label74.Name = "Label74"
        Me.LabelTextBox1 = New RenlevoControls.TextBoxNC()
        Me.LabelTextBox1.Name = "LabelTextBox1"
        Me.NcPanel09 = New RenlevoControls.PanelNC()
        Me.NcPanel09.Name = "NcPanel09"
        Me.NcPanel10 = New RenlevoControls.PanelNC()
        Me.NcPanel10.Name = "NcPanel10"
        Me.NcPanel11 = New RenlevoControls.PanelNC()
        Me.NcPanel11.Name = "NcPanel11"
        Me.NcPanel12 = New RenlevoControls.PanelNC()
        Me.NcPanel12.Name = "NcPanel12"
        Me.NcPanel13 = New RenlevoControls.PanelNC()
        Me.NcPanel13.Name = "NcPanel13"
        Me.NcPanel14 = New RenlevoControls.PanelNC()
        Me.NcPanel14.Name = "NcPanel14"
        Me.NcPanel15 = New RenlevoControls.PanelNC()
        Me.NcPanel15.Name = "NcPanel15"
        Me.NcPanel16 = New RenlevoControls.PanelNC()
        Me.NcPanel16.Name = "NcPanel16"
        Me.NcPanel17 = New RenlevoControls.PanelNC()
        Me.NcPanel17.Name = "NcPanel17"
        Me.NcPanel18 = New RenlevoControls.PanelNC()
        Me.NcPanel18.Name = "NcPanel18"
        Me.NcPanel20 = New RenlevoControls.PanelNC()
        Me.NcPanel20.Name = "NcPanel20"
        Me.NcPanel21 = New RenlevoControls.PanelNC()
        Me.NcPanel21.Name = "NcPanel21"
        Me.NcPanel22 = New RenlevoControls.PanelNC()
        Me.NcPanel22.Name = "NcPanel22"
        Me.NcPanel23 = New RenlevoControls.PanelNC()
        Me.NcPanel23.Name = "NcPanel23"
        Me.OptionsPanel2 = New RenlevoControls.PanelNC()
        Me.OptionsPanel2.Name = "OptionsPanel2"
        Me.ShowAxesCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowAxesCheck.Name = "ShowAxesCheck"
        Me.ShowGridCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheck.Name = "ShowGridCheck"
        Me.ShowLabelsCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowLabelsCheck.Name = "ShowLabelsCheck"
        Me.ShowMarkersCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowMarkersCheck.Name = "ShowMarkersCheck"
        Me.TitleTextBox1 = New RenlevoControls.TextBoxNC()
        Me.TitleTextBox1.Name = "TitleTextBox1"
        Me.TitleTextBox2 = New RenlevoControls.TextBoxNC()
        Me.TitleTextBox2.Name = "TitleTextBox2"
        Me._activeTabPage = New System.Windows.Forms.TabPage()
        Me._btnAddLine = New RenlevoControls.ButtonNC()
        Me._btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me._btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me._btnErrorBarBorder = New RenlevoControls.ButtonNC()
        Me._btnErrorBarFill = New RenlevoControls.ButtonNC()
        Me._btnErrorBarLine = New RenlevoControls.ButtonNC()
        Me._btnErrorBarSymbol = New RenlevoControls.ButtonNC()
        Me._btnHistoBorder = New RenlevoControls.ButtonNC()
        Me._btnLayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me._btnLayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me._btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me._btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me._btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me._btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat01 = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat02 = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat11 = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat12 = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat13 = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat14 = New RenlevoControls.ButtonNC()
        Me._btnPtileFormat15 = New RenlevoControls.ButtonNC()
        Me._btnPtileOutlineFormat = New RenlevoControls.ButtonNC()
        Me._btnRefLine = New RenlevoControls.SplitButton()
        Me._btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me._btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me._btnSLabelFont = New RenlevoControls.ButtonNC()
        Me._btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnSLabelShift = New RenlevoControls.ButtonNC()
        Me._btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnTLabelFont = New RenlevoControls.ButtonNC()
        Me._btnTLabelShift = New RenlevoControls.ButtonNC()
        Me._btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me._btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me._checkErrorBarBorder = New RenlevoControls.CheckBoxNC()
        Me._checkErrorBarCrossBar = New RenlevoControls.CheckBoxNC()
        Me._checkErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me._checkErrorBarLine = New RenlevoControls.CheckBoxNC()
        Me._checkErrorBarSymbol = New RenlevoControls.CheckBoxNC()
        Me._checkHistoBorder = New RenlevoControls.CheckBoxNC()
        Me._checkHistoFill = New RenlevoControls.CheckBoxNC()
        Me._checkJitter = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me._checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me._checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me._checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me._checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me._checkNc16 = New RenlevoControls.CheckBoxNC()
        Me._checkNumSections = New RenlevoControls.CheckBoxNC()
        Me._checkPtile01 = New RenlevoControls.CheckBoxNC()
        Me._checkPtile10 = New RenlevoControls.CheckBoxNC()
        Me._checkPtile11 = New RenlevoControls.CheckBoxNC()
        Me._checkPtile12 = New RenlevoControls.CheckBoxNC()
        Me._checkPtile13 = New RenlevoControls.CheckBoxNC()
        Me._checkPtile14 = New RenlevoControls.CheckBoxNC()
        Me._checkPtile15 = New RenlevoControls.CheckBoxNC()
        Me._checkPtileOutline = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._comboBinInterval = New RenlevoControls.ComboBoxNC()
        Me._comboErrorBarDirection = New RenlevoControls.ComboBoxNC()
        Me._comboErrorBarMultiplier = New RenlevoControls.ComboBoxNC()
        Me._comboErrorBarType = New RenlevoControls.ComboBoxNC()
        Me._comboExYMax = New RenlevoControls.ComboBoxNC()
        Me._comboExYMin = New RenlevoControls.ComboBoxNC()
        Me._comboHistoShape = New RenlevoControls.ComboBoxNC()
        Me._comboLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me._comboLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._comboLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me._comboLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape01 = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape02 = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape11 = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape12 = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape13 = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape14 = New RenlevoControls.ComboBoxNC()
        Me._comboPtileShape15 = New RenlevoControls.ComboBoxNC()
        Me._comboTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._comboVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownBinIntervalType = New RenlevoControls.ComboBoxNC()
        Me._labelHistogramWidth = New RenlevoControls.LabelNC()
        Me._labelNc242 = New RenlevoControls.LabelNC()
        Me._labelPtile01 = New RenlevoControls.LabelNC()
        Me._labelPtile02 = New RenlevoControls.LabelNC()
        Me._labelPtile10 = New RenlevoControls.LabelNC()
        Me._labelPtile11 = New RenlevoControls.LabelNC()
        Me._labelPtile12 = New RenlevoControls.LabelNC()
        Me._labelPtile13 = New RenlevoControls.LabelNC()
        Me._labelPtile14 = New RenlevoControls.LabelNC()
        Me._labelPtile15 = New RenlevoControls.LabelNC()
        Me._listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me._panelGroupGap = New RenlevoControls.PanelNC()
        Me._panelHistogramWidth = New RenlevoControls.PanelNC()
        Me._panelPlotGap = New RenlevoControls.PanelNC()
        Me._panelPtile01 = New RenlevoControls.PanelNC()
        Me._panelPtile10 = New RenlevoControls.PanelNC()
        Me._panelPtile11 = New RenlevoControls.PanelNC()
        Me._panelPtile12 = New RenlevoControls.PanelNC()
        Me._panelPtile13 = New RenlevoControls.PanelNC()
        Me._panelPtile14 = New RenlevoControls.PanelNC()
        Me._panelPtile15 = New RenlevoControls.PanelNC()
        Me._panelSubgroupGap = New RenlevoControls.PanelNC()
        Me._radio1 = New RenlevoControls.RadioButtonNC()
        Me._radio10 = New RenlevoControls.RadioButtonNC()
        Me._radio11 = New RenlevoControls.RadioButtonNC()
        Me._radio12 = New RenlevoControls.RadioButtonNC()
        Me._radio13 = New RenlevoControls.RadioButtonNC()
        Me._radio14 = New RenlevoControls.RadioButtonNC()
        Me._radio15 = New RenlevoControls.RadioButtonNC()
        Me._radio16 = New RenlevoControls.RadioButtonNC()
        Me._radio17 = New RenlevoControls.RadioButtonNC()
        Me._radio18 = New RenlevoControls.RadioButtonNC()
        Me._radio19 = New RenlevoControls.RadioButtonNC()
        Me._radio2 = New RenlevoControls.RadioButtonNC()
        Me._radio20 = New RenlevoControls.RadioButtonNC()
        Me._radio21 = New RenlevoControls.RadioButtonNC()
        Me._radio22 = New RenlevoControls.RadioButtonNC()
        Me._radio23 = New RenlevoControls.RadioButtonNC()
        Me._radio24 = New RenlevoControls.RadioButtonNC()
        Me._radio25 = New RenlevoControls.RadioButtonNC()
        Me._radio3 = New RenlevoControls.RadioButtonNC()
        Me._radio4 = New RenlevoControls.RadioButtonNC()
        Me._radio5 = New RenlevoControls.RadioButtonNC()
        Me._radio6 = New RenlevoControls.RadioButtonNC()
        Me._radio7 = New RenlevoControls.RadioButtonNC()
        Me._radio8 = New RenlevoControls.RadioButtonNC()
        Me._radio9 = New RenlevoControls.RadioButtonNC()
        Me._radioBinAuto = New RenlevoControls.RadioButtonNC()
        Me._radioBinCount = New RenlevoControls.RadioButtonNC()
        Me._radioBinInterval = New RenlevoControls.RadioButtonNC()
        Me._radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me._radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me._spinBinCount = New RenlevoControls.SpinBoxNC()
        Me._spinBoxNc02 = New RenlevoControls.SpinBoxNC()
        Me._spinHistogramWidth = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinMaxUniques = New RenlevoControls.SpinBoxNC()
        Me._spinNumGrp1s = New RenlevoControls.SpinBoxNC()
        Me._spinPercentJitterWidth = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit01 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit02 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit11 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit12 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit13 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit14 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileLimit15 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth01 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth02 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth11 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth12 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth13 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth14 = New RenlevoControls.SpinBoxNC()
        Me._spinPtileWidth15 = New RenlevoControls.SpinBoxNC()
        Me._spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._tabButton18 = New RenlevoControls.ButtonOrange()
        Me._tabPage0 = New System.Windows.Forms.TabPage()
        Me._tabPage3Nc = New System.Windows.Forms.TabPage()
        Me._tabPage4Nc = New System.Windows.Forms.TabPage()
        Me._tabPage8Nc = New System.Windows.Forms.TabPage()
        Me._tabPanel18 = New RenlevoControls.PanelLabelTop()
        Me._textBinIntMin = New RenlevoControls.TextBoxNC()
        Me._textBinNumMax = New RenlevoControls.TextBoxNC()
        Me._textBinNumMin = New RenlevoControls.TextBoxNC()
        Me._textLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me._textRefLineX1 = New RenlevoControls.TextBoxNC()
        Me._textRefLineX2 = New RenlevoControls.TextBoxNC()
        Me._textRefLineY1 = New RenlevoControls.TextBoxNC()
        Me._textRefLineY2 = New RenlevoControls.TextBoxNC()
        Me._textRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._textValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxisHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.AxisMaxSpinBox = New RenlevoControls.SpinBoxNC()
        Me.AxisMinSpinBox = New RenlevoControls.SpinBoxNC()
        Me.BackgroundFillSplitBut = New RenlevoControls.SplitButton()
        Me.BinCountSpinBox = New RenlevoControls.SpinBoxNC()
        Me.BinCountSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.BottomAxisLabel = New RenlevoControls.LabelNC()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.BoxConnectBetween50Button = New RenlevoControls.SplitButton()
        Me.BoxConnectBetweenMeansButton = New RenlevoControls.SplitButton()
        Me.BrowseButton = New RenlevoControls.ButtonNC()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.Btn_Connect25 = New RenlevoControls.SplitButton()
        Me.Btn_Connect50 = New RenlevoControls.SplitButton()
        Me.Btn_Connect75 = New RenlevoControls.SplitButton()
        Me.Btn_ConnectBetween25 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectBetween50 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectBetween75 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectMeans = New RenlevoControls.SplitButton()
        Me.Btn_ConnectWithin25 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectWithin50 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectWithin75 = New RenlevoControls.ButtonNC()
        Me.Btn_ConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DensityBorder = New RenlevoControls.ButtonNC()
        Me.Btn_DensityFill = New RenlevoControls.ButtonNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarBorder = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarFill = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarLine = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_FormatBorderBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatBorderTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatCrossbarBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatCrossbarTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatDataOverlay = New RenlevoControls.ButtonNC()
        Me.Btn_FormatFillBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatFillTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatMedianLine = New RenlevoControls.ButtonNC()
        Me.Btn_FormatMedianSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierMildBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierMildTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierSevereBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatOutlierSevereTop = New RenlevoControls.ButtonNC()
        Me.Btn_FormatWhiskerBottom = New RenlevoControls.ButtonNC()
        Me.Btn_FormatWhiskerTop = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_Grid25 = New RenlevoControls.ButtonNC()
        Me.Btn_Grid50 = New RenlevoControls.ButtonNC()
        Me.Btn_Grid75 = New RenlevoControls.ButtonNC()
        Me.Btn_GridBetweenX = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_HistoBorder = New RenlevoControls.ButtonNC()
        Me.Btn_HistoFill = New RenlevoControls.ButtonNC()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_LayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.Btn_PLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_PLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_PlabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_PLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat01 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat02 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat03 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat04 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat05 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat06 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat07 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat08 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat09 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat10 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat11 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat12 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat13 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat14 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileFormat15 = New RenlevoControls.ButtonNC()
        Me.Btn_PtileOutlineFormat = New RenlevoControls.ButtonNC()
        Me.Btn_PTitleFont = New RenlevoControls.ButtonNC()
        Me.Btn_PTitleLayout = New RenlevoControls.ButtonNC()
        Me.Btn_RawDataSymbols = New RenlevoControls.ButtonNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TTitleFont = New RenlevoControls.ButtonNC()
        Me.Btn_TTitleLayout = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.btnAddSymbol = New RenlevoControls.ButtonNC()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnCancel = New RenlevoControls.ButtonNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.btnConnect25 = New RenlevoControls.SplitButton()
        Me.btnConnect50 = New RenlevoControls.SplitButton()
        Me.btnConnect75 = New RenlevoControls.SplitButton()
        Me.btnConnectBetween25 = New RenlevoControls.ButtonNC()
        Me.btnConnectBetween50 = New RenlevoControls.ButtonNC()
        Me.btnConnectBetween75 = New RenlevoControls.ButtonNC()
        Me.btnConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.btnConnectMeans = New RenlevoControls.SplitButton()
        Me.btnConnectWithin25 = New RenlevoControls.ButtonNC()
        Me.btnConnectWithin50 = New RenlevoControls.ButtonNC()
        Me.btnConnectWithin75 = New RenlevoControls.ButtonNC()
        Me.btnConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnFormatBorderBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatBorderTop = New RenlevoControls.ButtonNC()
        Me.btnFormatCrossbarBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatCrossbarTop = New RenlevoControls.ButtonNC()
        Me.btnFormatDataOverlay = New RenlevoControls.ButtonNC()
        Me.btnFormatFillBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatFillTop = New RenlevoControls.ButtonNC()
        Me.btnFormatMedianLine = New RenlevoControls.ButtonNC()
        Me.btnFormatMedianSymbol = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierMildBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierMildTop = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierSevereBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatOutlierSevereTop = New RenlevoControls.ButtonNC()
        Me.btnFormatWhiskerBottom = New RenlevoControls.ButtonNC()
        Me.btnFormatWhiskerTop = New RenlevoControls.ButtonNC()
        Me.btnGLabelFont = New RenlevoControls.ButtonNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnGrid25 = New RenlevoControls.ButtonNC()
        Me.btnGrid50 = New RenlevoControls.ButtonNC()
        Me.btnGrid75 = New RenlevoControls.ButtonNC()
        Me.btnGridBetweenX = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnLayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnOk = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat03 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat04 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat05 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat06 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat07 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat08 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat09 = New RenlevoControls.ButtonNC()
        Me.btnPtileFormat10 = New RenlevoControls.ButtonNC()
        Me.btnRawDataSymbols = New RenlevoControls.ButtonNC()
        Me.btnRefSym = New RenlevoControls.SplitButton()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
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
        Me.btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.btnTTitleFont = New RenlevoControls.ButtonNC()
        Me.btnTTitleLayout = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.Button100 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button104 = New RenlevoControls.ButtonNC()
        Me.Button106 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button110 = New RenlevoControls.ButtonNC()
        Me.Button111 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button113 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button202 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button222 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button38 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.Button45 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button60 = New RenlevoControls.ButtonNC()
        Me.Button602 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.Button64 = New RenlevoControls.ButtonNC()
        Me.Button65 = New RenlevoControls.ButtonNC()
        Me.Button68 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button722 = New RenlevoControls.ButtonNC()
        Me.Button73 = New RenlevoControls.ButtonNC()
        Me.Button74 = New RenlevoControls.ButtonNC()
        Me.Button75 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button80 = New RenlevoControls.ButtonNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button83 = New RenlevoControls.ButtonNC()
        Me.Button84 = New RenlevoControls.ButtonNC()
        Me.Button85 = New RenlevoControls.ButtonNC()
        Me.Button88 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button90 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button922 = New RenlevoControls.ButtonNC()
        Me.Button98 = New RenlevoControls.ButtonNC()
        Me.ButtonControl1 = New RenlevoControls.ButtonNC()
        Me.ButtonControl17 = New RenlevoControls.ButtonNC()
        Me.ButtonControl2 = New RenlevoControls.ButtonNC()
        Me.ButtonControl25 = New RenlevoControls.ButtonNC()
        Me.ButtonControl3 = New RenlevoControls.ButtonNC()
        Me.ButtonControl33 = New RenlevoControls.ButtonNC()
        Me.ButtonControl34 = New RenlevoControls.ButtonNC()
        Me.ButtonControl36 = New RenlevoControls.ButtonNC()
        Me.ButtonControl6 = New RenlevoControls.ButtonNC()
        Me.buttonNc1 = New RenlevoControls.ButtonNC()
        Me.ButtonNC10 = New RenlevoControls.ButtonNC()
        Me.ButtonNC11 = New RenlevoControls.ButtonNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.ButtonNC13 = New RenlevoControls.ButtonNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.ButtonNC15 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNc3B = New RenlevoControls.ButtonNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNc4B = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNc5B = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonNc6B = New RenlevoControls.ButtonNC()
        Me.ButtonNC7 = New RenlevoControls.ButtonNC()
        Me.ButtonNc7B = New RenlevoControls.ButtonNC()
        Me.ButtonNC8 = New RenlevoControls.ButtonNC()
        Me.ButtonNc8B = New RenlevoControls.ButtonNC()
        Me.ButtonNC9 = New RenlevoControls.ButtonNC()
        Me.ButtonNc9B = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot10 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot11 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot12 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot13 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot14 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot15 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot16 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot20 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot22 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot24 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot26 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot30 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot32 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot33 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot35 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot38 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot40 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot41 = New RenlevoControls.ButtonNC()
        Me.ButtonNCSlot43 = New RenlevoControls.ButtonNC()
        Me.ButtonOrange01 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange1 = New RenlevoControls.ButtonOrange()
        Me.ButtonSlot27 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot36 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot37 = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.ChartPicture = New RenlevoControls.PictureBoxNC()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxBorderBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxBorderTop = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxFillBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxFillTop = New RenlevoControls.CheckBoxNC()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetween25 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetween50 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetween75 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithin25 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithin50 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithin75 = New RenlevoControls.CheckBoxNC()
        Me.Check_ConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me.Check_CrossbarBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_CrossbarTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_Density = New RenlevoControls.CheckBoxNC()
        Me.Check_DensityBorder = New RenlevoControls.CheckBoxNC()
        Me.Check_DensityFill = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlot = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBar = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarBorder = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarCrossBar = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ErrorBarSymbol = New RenlevoControls.CheckBoxNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Check_FenceBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_FenceTop = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_Grid25 = New RenlevoControls.CheckBoxNC()
        Me.Check_Grid50 = New RenlevoControls.CheckBoxNC()
        Me.Check_Grid75 = New RenlevoControls.CheckBoxNC()
        Me.Check_GridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.Check_Histo = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoBorder = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoFill = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorLines = New RenlevoControls.CheckBoxNC()
        Me.Check_Jitter = New RenlevoControls.CheckBoxNC()
        Me.Check_JitterErrBarRawData = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowSegments = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MedianLine = New RenlevoControls.CheckBoxNC()
        Me.Check_MedianSymbol = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_Notched = New RenlevoControls.CheckBoxNC()
        Me.Check_NumSections = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersMildBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersMildTop = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersSevereBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_OutliersSevereTop = New RenlevoControls.CheckBoxNC()
        Me.Check_OverlayAddedPlots = New RenlevoControls.CheckBoxNC()
        Me.Check_OverlaySubgroups = New RenlevoControls.CheckBoxNC()
        Me.Check_PFont = New RenlevoControls.CheckBoxNC()
        Me.Check_PLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_PLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_PNewCol = New RenlevoControls.CheckBoxNC()
        Me.Check_PSize = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile01 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile02 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile03 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile04 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile05 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile06 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile07 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile08 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile09 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile10 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile11 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile12 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile13 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile14 = New RenlevoControls.CheckBoxNC()
        Me.Check_Ptile15 = New RenlevoControls.CheckBoxNC()
        Me.Check_PtileOutline = New RenlevoControls.CheckBoxNC()
        Me.Check_PTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_PVSpace = New RenlevoControls.CheckBoxNC()
        Me.Check_ReverseGroupOrder = New RenlevoControls.CheckBoxNC()
        Me.Check_ReverseSubgroupOrder = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowBoxPlot = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowBySegment = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowPtile = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowRawDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLine = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox103 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox113 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox123 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox124 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.checkBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.checkBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox36 = New RenlevoControls.CheckBoxNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox46 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox51 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox55 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox64 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox65 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox66 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox68 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox73 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox74 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox75 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox76 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox83 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox84 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox85 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox86 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox92 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox93 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox96 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox98 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxBorderBottom = New RenlevoControls.CheckBoxNC()
        Me.checkBoxBorderTop = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl42 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxFillBottom = New RenlevoControls.CheckBoxNC()
        Me.checkBoxFillTop = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc10B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc11B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc12B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc5B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc6B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc7B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc8B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc9B = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNCSlot45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot40 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot41 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot43 = New RenlevoControls.CheckBoxNC()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetween25 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetween50 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetween75 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithin25 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithin50 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithin75 = New RenlevoControls.CheckBoxNC()
        Me.checkConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me.checkCrossbarBottom = New RenlevoControls.CheckBoxNC()
        Me.checkCrossbarTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlot = New RenlevoControls.CheckBoxNC()
        Me.CheckedList01 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList02 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList03 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList04 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox01 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxSlot24 = New System.Windows.Forms.CheckedListBox()
        Me.checkErrorBar = New RenlevoControls.CheckBoxNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.checkFenceBottom = New RenlevoControls.CheckBoxNC()
        Me.checkFenceTop = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkGrid25 = New RenlevoControls.CheckBoxNC()
        Me.checkGrid50 = New RenlevoControls.CheckBoxNC()
        Me.checkGrid75 = New RenlevoControls.CheckBoxNC()
        Me.checkGridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.checkHisto = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.checkJitterErrBarRawData = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.CheckList1 = New System.Windows.Forms.CheckedListBox()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMedianLine = New RenlevoControls.CheckBoxNC()
        Me.checkMedianSymbol = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkNotched = New RenlevoControls.CheckBoxNC()
        Me.checkOutliersMildBottom = New RenlevoControls.CheckBoxNC()
        Me.checkOutliersMildTop = New RenlevoControls.CheckBoxNC()
        Me.checkOutliersSevereBottom = New RenlevoControls.CheckBoxNC()
        Me.checkOutliersSevereTop = New RenlevoControls.CheckBoxNC()
        Me.checkOverlayAddedPlots = New RenlevoControls.CheckBoxNC()
        Me.checkOverlaySubgroups = New RenlevoControls.CheckBoxNC()
        Me.checkPtile02 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile03 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile04 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile05 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile06 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile07 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile08 = New RenlevoControls.CheckBoxNC()
        Me.checkPtile09 = New RenlevoControls.CheckBoxNC()
        Me.checkReverseGroupOrder = New RenlevoControls.CheckBoxNC()
        Me.checkReverseSubgroupOrder = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkShowBoxPlot = New RenlevoControls.CheckBoxNC()
        Me.checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.checkShowPtile = New RenlevoControls.CheckBoxNC()
        Me.checkShowRawDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.ColorComboBox = New RenlevoControls.ComboBoxNC()
        Me.ColorPaletteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Combo_BinInterval = New RenlevoControls.ComboBoxNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorBarConfLevel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorBarMultiplier = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox108 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox40 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox47 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox49 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox532 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox55 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox56 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox62 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox63 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox82 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox96 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl152 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl28 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl30 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc6 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot21 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot31 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot34 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot39 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNCSlot42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot52 = New RenlevoControls.ComboBoxNC()
        Me.comboCenterType = New RenlevoControls.ComboBoxNC()
        Me.comboDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.comboErrorBarConfLevel = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.comboGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.comboLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.comboLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.comboLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.comboLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.comboLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.comboNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape03 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape04 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape05 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape06 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape07 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape08 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape09 = New RenlevoControls.ComboBoxNC()
        Me.comboPtileShape10 = New RenlevoControls.ComboBoxNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.comboScaleY = New RenlevoControls.ComboBoxNC()
        Me.comboShowLegend = New RenlevoControls.ComboBoxNC()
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
        Me.comboTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.comboVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me.ContentSplit = New System.Windows.Forms.SplitContainer()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.CopyPlotMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.DataPanel = New RenlevoControls.PanelNC()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.DropDown_BinIntervalType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_CenterType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DensityShape = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DensitySmoothType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorBarDirection = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorBarType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorYTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_HistoShape = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PDisplayAs = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PLabelShowSeg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape01 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape02 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape03 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape04 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape05 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape06 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape07 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape08 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape09 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape10 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape11 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape12 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape13 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape14 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_PtileShape15 = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownErrorYTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.EighteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.EighthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.EleventhRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.ExportDataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.FifteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FifthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FirstAxisGridMajorButton = New RenlevoControls.SplitButton()
        Me.FirstAxisGridMinorButton = New RenlevoControls.SplitButton()
        Me.FirstAxisLineButton = New RenlevoControls.SplitButton()
        Me.FirstBoxSideConnectButton = New RenlevoControls.SplitButton()
        Me.FirstGridLine1Button = New RenlevoControls.SplitButton()
        Me.FirstGridLine2Button = New RenlevoControls.SplitButton()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FontSizeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FooterUnderline = New RenlevoControls.HeadingUnderline()
        Me.FooterUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.FourteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FourthAxisGridMajorButton = New RenlevoControls.SplitButton()
        Me.FourthAxisGridMinorButton = New RenlevoControls.SplitButton()
        Me.FourthAxisLineButton = New RenlevoControls.SplitButton()
        Me.FourthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.GridLinesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.GroupComboBox = New RenlevoControls.ComboBoxNC()
        Me.GroupsListBox = New System.Windows.Forms.CheckedListBox()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.HeadingLine01 = New RenlevoControls.HeadingLine()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.headingLine11 = New RenlevoControls.HeadingLine()
        Me.headingLine12 = New RenlevoControls.HeadingLine()
        Me.HeadingLine13 = New RenlevoControls.HeadingLine()
        Me.HeadingLine14 = New RenlevoControls.HeadingLine()
        Me.HeadingLine15 = New RenlevoControls.HeadingLine()
        Me.HeadingLine16 = New RenlevoControls.HeadingLine()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline53 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline55 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline66 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline68 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline69 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline70 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline71 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline72 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline73 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline74 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline75 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline78 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.HeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.HeightSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.ImportDataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InteriorFillSplitBut = New RenlevoControls.SplitButton()
        Me.KernelWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.label10 = New RenlevoControls.LabelNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.label11 = New RenlevoControls.LabelNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.Label176 = New RenlevoControls.LabelNC()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.label178 = New RenlevoControls.LabelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.label185 = New RenlevoControls.LabelNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.label187 = New RenlevoControls.LabelNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.label204 = New RenlevoControls.LabelNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.label223 = New RenlevoControls.LabelNC()
        Me.label225 = New RenlevoControls.LabelNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label25 = New RenlevoControls.LabelNC()
        Me.Label29 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label32 = New RenlevoControls.LabelNC()
        Me.Label37 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.Label483 = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.Label52 = New RenlevoControls.LabelNC()
        Me.Label57 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Label62 = New RenlevoControls.LabelNC()
        Me.label72 = New RenlevoControls.LabelNC()
        Me.Label75 = New RenlevoControls.LabelNC()
        Me.Label_BoxPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_DensityPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_DotPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_ErrBarPlotWidth = New RenlevoControls.LabelNC()
        Me.Label_HistogramWidth = New RenlevoControls.LabelNC()
        Me.Label_Perc1 = New RenlevoControls.LabelNC()
        Me.Label_Perc2 = New RenlevoControls.LabelNC()
        Me.Label_PercentilePlotWidth = New RenlevoControls.LabelNC()
        Me.Label_Ptile01 = New RenlevoControls.LabelNC()
        Me.Label_Ptile02 = New RenlevoControls.LabelNC()
        Me.Label_Ptile03 = New RenlevoControls.LabelNC()
        Me.Label_Ptile04 = New RenlevoControls.LabelNC()
        Me.Label_Ptile05 = New RenlevoControls.LabelNC()
        Me.Label_Ptile06 = New RenlevoControls.LabelNC()
        Me.Label_Ptile07 = New RenlevoControls.LabelNC()
        Me.Label_Ptile08 = New RenlevoControls.LabelNC()
        Me.Label_Ptile09 = New RenlevoControls.LabelNC()
        Me.Label_Ptile10 = New RenlevoControls.LabelNC()
        Me.Label_Ptile11 = New RenlevoControls.LabelNC()
        Me.Label_Ptile12 = New RenlevoControls.LabelNC()
        Me.Label_Ptile13 = New RenlevoControls.LabelNC()
        Me.Label_Ptile14 = New RenlevoControls.LabelNC()
        Me.Label_Ptile15 = New RenlevoControls.LabelNC()
        Me.Label_YCenter = New RenlevoControls.LabelNC()
        Me.labelBoxPlotWidth = New RenlevoControls.LabelNC()
        Me.LabelComboBox = New RenlevoControls.ComboBoxNC()
        Me.LabelControl132 = New RenlevoControls.LabelNC()
        Me.LabelControl22 = New RenlevoControls.LabelNC()
        Me.LabelControl24 = New RenlevoControls.LabelNC()
        Me.LabelControl29 = New RenlevoControls.LabelNC()
        Me.LabelControl31 = New RenlevoControls.LabelNC()
        Me.labelDensityPlotWidth = New RenlevoControls.LabelNC()
        Me.labelDotPlotWidth = New RenlevoControls.LabelNC()
        Me.labelErrBarPlotWidth = New RenlevoControls.LabelNC()
        Me.LabelListBox = New System.Windows.Forms.CheckedListBox()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC100 = New RenlevoControls.LabelNC()
        Me.LabelNC101 = New RenlevoControls.LabelNC()
        Me.LabelNC103 = New RenlevoControls.LabelNC()
        Me.LabelNC107 = New RenlevoControls.LabelNC()
        Me.LabelNC109 = New RenlevoControls.LabelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC110 = New RenlevoControls.LabelNC()
        Me.LabelNC111 = New RenlevoControls.LabelNC()
        Me.LabelNC112 = New RenlevoControls.LabelNC()
        Me.LabelNC113 = New RenlevoControls.LabelNC()
        Me.LabelNC114 = New RenlevoControls.LabelNC()
        Me.LabelNC115 = New RenlevoControls.LabelNC()
        Me.LabelNC116 = New RenlevoControls.LabelNC()
        Me.LabelNC117 = New RenlevoControls.LabelNC()
        Me.LabelNC118 = New RenlevoControls.LabelNC()
        Me.LabelNC119 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC120 = New RenlevoControls.LabelNC()
        Me.LabelNC121 = New RenlevoControls.LabelNC()
        Me.LabelNC122 = New RenlevoControls.LabelNC()
        Me.LabelNC124 = New RenlevoControls.LabelNC()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.labelNc32 = New RenlevoControls.LabelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC46 = New RenlevoControls.LabelNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.LabelNC49 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC50 = New RenlevoControls.LabelNC()
        Me.LabelNC51 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.LabelNC53 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.LabelNC55 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.LabelNC57 = New RenlevoControls.LabelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.LabelNC59 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.labelNc61 = New RenlevoControls.LabelNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.LabelNC69 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.labelNc71 = New RenlevoControls.LabelNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.labelNc73 = New RenlevoControls.LabelNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.LabelNC81 = New RenlevoControls.LabelNC()
        Me.LabelNC82 = New RenlevoControls.LabelNC()
        Me.LabelNC83 = New RenlevoControls.LabelNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
        Me.labelNc87 = New RenlevoControls.LabelNC()
        Me.LabelNC88 = New RenlevoControls.LabelNC()
        Me.LabelNC89 = New RenlevoControls.LabelNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.LabelNC90 = New RenlevoControls.LabelNC()
        Me.LabelNC91 = New RenlevoControls.LabelNC()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.LabelNC93 = New RenlevoControls.LabelNC()
        Me.LabelNC94 = New RenlevoControls.LabelNC()
        Me.LabelNC95 = New RenlevoControls.LabelNC()
        Me.LabelNC96 = New RenlevoControls.LabelNC()
        Me.LabelNC97 = New RenlevoControls.LabelNC()
        Me.LabelNC98 = New RenlevoControls.LabelNC()
        Me.labelPerc1 = New RenlevoControls.LabelNC()
        Me.labelPerc2 = New RenlevoControls.LabelNC()
        Me.labelPercentilePlotWidth = New RenlevoControls.LabelNC()
        Me.labelPtile03 = New RenlevoControls.LabelNC()
        Me.labelPtile04 = New RenlevoControls.LabelNC()
        Me.labelPtile05 = New RenlevoControls.LabelNC()
        Me.labelPtile06 = New RenlevoControls.LabelNC()
        Me.labelPtile07 = New RenlevoControls.LabelNC()
        Me.labelPtile08 = New RenlevoControls.LabelNC()
        Me.labelPtile09 = New RenlevoControls.LabelNC()
        Me.LabelTextBox = New RenlevoControls.TextBoxNC()
        Me.LabelTextBox2 = New RenlevoControls.TextBoxNC()
        Me.labelYCenter = New RenlevoControls.LabelNC()
        Me.LeftAxisLabel = New RenlevoControls.LabelNC()
        Me.LegendContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.LegendFrameButton = New RenlevoControls.SplitButton()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.LinearRadioButton = New RenlevoControls.RadioButtonNC()
        Me.LineButton = New RenlevoControls.SplitButton()
        Me.LineWidthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Percentiles = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.ListBoxControl1 = New RenlevoControls.ListBoxNC()
        Me.ListBoxControl2 = New RenlevoControls.ListBoxNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.MainHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MainTabControl = New RenlevoControls.TabControlNC()
        Me.MaximumSpinBox = New RenlevoControls.SpinBoxNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MethodComboBox = New RenlevoControls.ComboBoxNC()
        Me.MinimumSpinBox = New RenlevoControls.SpinBoxNC()
        Me.mnuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.NineteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.NinthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.NormalizeCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.NoteLabel2 = New RenlevoControls.LabelNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.Orange01 = New RenlevoControls.ButtonOrange()
        Me.Orange24 = New RenlevoControls.ButtonOrange()
        Me.Orange25 = New RenlevoControls.ButtonOrange()
        Me.Orange26 = New RenlevoControls.ButtonOrange()
        Me.Orange49 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonEight = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFive = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFour = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonNine = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonOne = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSeven = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSix = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonTen = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonThree = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonTwo = New RenlevoControls.ButtonOrange()
        Me.PaletteComboBox = New RenlevoControls.ComboBoxNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.Panel26 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.panel33 = New RenlevoControls.PanelNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.Panel37 = New RenlevoControls.PanelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel40 = New RenlevoControls.PanelNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.Panel52 = New RenlevoControls.PanelNC()
        Me.Panel522 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel57 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel66 = New RenlevoControls.PanelNC()
        Me.Panel67 = New RenlevoControls.PanelNC()
        Me.Panel702 = New RenlevoControls.PanelNC()
        Me.Panel73 = New RenlevoControls.PanelNC()
        Me.Panel74 = New RenlevoControls.PanelNC()
        Me.Panel77 = New RenlevoControls.PanelNC()
        Me.Panel78 = New RenlevoControls.PanelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.Panel85 = New RenlevoControls.PanelNC()
        Me.Panel87 = New RenlevoControls.PanelNC()
        Me.Panel88 = New RenlevoControls.PanelNC()
        Me.Panel89 = New RenlevoControls.PanelNC()
        Me.panel9 = New RenlevoControls.PanelNC()
        Me.Panel93 = New RenlevoControls.PanelNC()
        Me.Panel94 = New RenlevoControls.PanelNC()
        Me.Panel_BoxPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Panel_Center = New RenlevoControls.PanelNC()
        Me.Panel_ConnectBetweenGroups = New RenlevoControls.PanelNC()
        Me.Panel_ConnectWithinGroups = New RenlevoControls.PanelNC()
        Me.Panel_DensityPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_DotPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_ErrBarPlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_GroupGap = New RenlevoControls.PanelNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Panel_HistogramWidth = New RenlevoControls.PanelNC()
        Me.Panel_PercentilePlotWidth = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Panel_PlotGap = New RenlevoControls.PanelNC()
        Me.Panel_Ptile01 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile02 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile03 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile04 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile05 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile06 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile07 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile08 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile09 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile10 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile11 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile12 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile13 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile14 = New RenlevoControls.PanelNC()
        Me.Panel_Ptile15 = New RenlevoControls.PanelNC()
        Me.Panel_RawDataInfo = New RenlevoControls.PanelNC()
        Me.Panel_SubgroupGap = New RenlevoControls.PanelNC()
        Me.Panel_WhiskerBelowMedian = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.panelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.panelBoxPlotWidth = New RenlevoControls.PanelNC()
        Me.panelButtons = New RenlevoControls.PanelNC()
        Me.panelCenter = New RenlevoControls.PanelNC()
        Me.panelConnectBetweenGroups = New RenlevoControls.PanelNC()
        Me.panelConnectWithinGroups = New RenlevoControls.PanelNC()
        Me.PanelControl12 = New RenlevoControls.PanelNC()
        Me.PanelControl2 = New RenlevoControls.PanelNC()
        Me.PanelControl23 = New RenlevoControls.PanelNC()
        Me.PanelControl5 = New RenlevoControls.PanelNC()
        Me.PanelControl6 = New RenlevoControls.PanelNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.panelDensityPlotWidth = New RenlevoControls.PanelNC()
        Me.panelDotPlotWidth = New RenlevoControls.PanelNC()
        Me.panelErrBarPlotWidth = New RenlevoControls.PanelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.panelNc104 = New RenlevoControls.PanelNC()
        Me.panelNc105 = New RenlevoControls.PanelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.panelNc108 = New RenlevoControls.PanelNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.panelNc110 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.panelNc112 = New RenlevoControls.PanelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.PanelNC116 = New RenlevoControls.PanelNC()
        Me.PanelNC117 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.PanelNC121 = New RenlevoControls.PanelNC()
        Me.PanelNC124 = New RenlevoControls.PanelNC()
        Me.PanelNC125 = New RenlevoControls.PanelNC()
        Me.PanelNC126 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.PanelNC132 = New RenlevoControls.PanelNC()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.PanelNC138 = New RenlevoControls.PanelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.PanelNC146 = New RenlevoControls.PanelNC()
        Me.PanelNC147 = New RenlevoControls.PanelNC()
        Me.PanelNC148 = New RenlevoControls.PanelNC()
        Me.PanelNC149 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC150 = New RenlevoControls.PanelNC()
        Me.PanelNC151 = New RenlevoControls.PanelNC()
        Me.PanelNC153 = New RenlevoControls.PanelNC()
        Me.panelNc156 = New RenlevoControls.PanelNC()
        Me.PanelNC157 = New RenlevoControls.PanelNC()
        Me.PanelNC158 = New RenlevoControls.PanelNC()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.panelNc16 = New RenlevoControls.PanelNC()
        Me.PanelNC165 = New RenlevoControls.PanelNC()
        Me.PanelNC169 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.PanelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC173 = New RenlevoControls.PanelNC()
        Me.PanelNC176 = New RenlevoControls.PanelNC()
        Me.PanelNC178 = New RenlevoControls.PanelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC181 = New RenlevoControls.PanelNC()
        Me.PanelNC182 = New RenlevoControls.PanelNC()
        Me.PanelNC183 = New RenlevoControls.PanelNC()
        Me.PanelNC186 = New RenlevoControls.PanelNC()
        Me.PanelNC187 = New RenlevoControls.PanelNC()
        Me.PanelNC1888 = New RenlevoControls.PanelNC()
        Me.PanelNC189 = New RenlevoControls.PanelNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC190 = New RenlevoControls.PanelNC()
        Me.PanelNC191 = New RenlevoControls.PanelNC()
        Me.PanelNC192 = New RenlevoControls.PanelNC()
        Me.PanelNC193 = New RenlevoControls.PanelNC()
        Me.PanelNC194 = New RenlevoControls.PanelNC()
        Me.PanelNC195 = New RenlevoControls.PanelNC()
        Me.PanelNC196 = New RenlevoControls.PanelNC()
        Me.PanelNC1979 = New RenlevoControls.PanelNC()
        Me.panelNc1981 = New RenlevoControls.PanelNC()
        Me.PanelNC199 = New RenlevoControls.PanelNC()
        Me.PanelNC1992 = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.PanelNC200 = New RenlevoControls.PanelNC()
        Me.PanelNC201 = New RenlevoControls.PanelNC()
        Me.PanelNC202 = New RenlevoControls.PanelNC()
        Me.PanelNC204 = New RenlevoControls.PanelNC()
        Me.PanelNC205 = New RenlevoControls.PanelNC()
        Me.PanelNC209 = New RenlevoControls.PanelNC()
        Me.panelNc21 = New RenlevoControls.PanelNC()
        Me.PanelNC212 = New RenlevoControls.PanelNC()
        Me.PanelNC213 = New RenlevoControls.PanelNC()
        Me.PanelNC215 = New RenlevoControls.PanelNC()
        Me.PanelNC218 = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.panelNc30 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.panelNc36 = New RenlevoControls.PanelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNc3B = New RenlevoControls.PanelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.panelNc41 = New RenlevoControls.PanelNC()
        Me.panelNc42 = New RenlevoControls.PanelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.panelNc44 = New RenlevoControls.PanelNC()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.panelNc49 = New RenlevoControls.PanelNC()
        Me.PanelNc4B = New RenlevoControls.PanelNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.panelNc50 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.panelNc53 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.panelNc7 = New RenlevoControls.PanelNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.panelNc71 = New RenlevoControls.PanelNC()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.panelNc991 = New RenlevoControls.PanelNC()
        Me.panelNc997 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot19 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot23 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot27 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot9 = New RenlevoControls.PanelNC()
        Me.panelPercentilePlotWidth = New RenlevoControls.PanelNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.panelPtile02 = New RenlevoControls.PanelNC()
        Me.panelPtile03 = New RenlevoControls.PanelNC()
        Me.panelPtile04 = New RenlevoControls.PanelNC()
        Me.panelPtile05 = New RenlevoControls.PanelNC()
        Me.panelPtile06 = New RenlevoControls.PanelNC()
        Me.panelPtile07 = New RenlevoControls.PanelNC()
        Me.panelPtile08 = New RenlevoControls.PanelNC()
        Me.panelPtile09 = New RenlevoControls.PanelNC()
        Me.panelRawDataInfo = New RenlevoControls.PanelNC()
        Me.PanelSlot15 = New RenlevoControls.PanelNC()
        Me.PanelSlot25 = New RenlevoControls.PanelNC()
        Me.PanelSlot26 = New RenlevoControls.PanelNC()
        Me.PanelSlot46 = New RenlevoControls.PanelNC()
        Me.PanelSlot7 = New RenlevoControls.PanelNC()
        Me.panelWhiskerBelowMedian = New RenlevoControls.PanelNC()
        Me.PdBackgroundFrameButton = New RenlevoControls.SplitButton()
        Me.picBox = New RenlevoControls.PictureBoxNC()
        Me.PlotContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.PlotWorker = New System.ComponentModel.BackgroundWorker()
        Me.PlotWorker.WorkerSupportsCancellation = True
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.PrintPlotMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.QuantitySpinBox = New RenlevoControls.SpinBoxNC()
        Me.QuartileRadioButton = New RenlevoControls.RadioButtonNC()
        Me.Radio_1 = New RenlevoControls.RadioButtonNC()
        Me.Radio_10 = New RenlevoControls.RadioButtonNC()
        Me.Radio_11 = New RenlevoControls.RadioButtonNC()
        Me.Radio_12 = New RenlevoControls.RadioButtonNC()
        Me.Radio_13 = New RenlevoControls.RadioButtonNC()
        Me.Radio_14 = New RenlevoControls.RadioButtonNC()
        Me.Radio_15 = New RenlevoControls.RadioButtonNC()
        Me.Radio_16 = New RenlevoControls.RadioButtonNC()
        Me.Radio_17 = New RenlevoControls.RadioButtonNC()
        Me.Radio_18 = New RenlevoControls.RadioButtonNC()
        Me.Radio_19 = New RenlevoControls.RadioButtonNC()
        Me.Radio_2 = New RenlevoControls.RadioButtonNC()
        Me.Radio_20 = New RenlevoControls.RadioButtonNC()
        Me.Radio_21 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_3 = New RenlevoControls.RadioButtonNC()
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
        Me.Radio_6 = New RenlevoControls.RadioButtonNC()
        Me.Radio_7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_8 = New RenlevoControls.RadioButtonNC()
        Me.Radio_9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_BinAuto = New RenlevoControls.RadioButtonNC()
        Me.Radio_BinCount = New RenlevoControls.RadioButtonNC()
        Me.Radio_BinInterval = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarBorderTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_CrossbarCustomTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_ErrorBarLineBorder = New RenlevoControls.RadioButtonNC()
        Me.Radio_ErrorBarLineCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_IWidth_Auto = New RenlevoControls.RadioButtonNC()
        Me.Radio_IWidth_Pcnt = New RenlevoControls.RadioButtonNC()
        Me.Radio_MedianBorder = New RenlevoControls.RadioButtonNC()
        Me.Radio_MedianCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_MethodClassical = New RenlevoControls.RadioButtonNC()
        Me.Radio_OrientHort = New RenlevoControls.RadioButtonNC()
        Me.Radio_OrientVert = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerBorderTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerCustomTop = New RenlevoControls.RadioButtonNC()
        Me.Radio_WhiskerMethodPercentile = New RenlevoControls.RadioButtonNC()
        Me.RadioButton01 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton02 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton42 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton44 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton46 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSlot4 = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarBorderTop = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.radioCrossbarCustomTop = New RenlevoControls.RadioButtonNC()
        Me.RadioIWidthAuto = New RenlevoControls.RadioButtonNC()
        Me.RadioIWidthPcnt = New RenlevoControls.RadioButtonNC()
        Me.radioMedianBorder = New RenlevoControls.RadioButtonNC()
        Me.radioMedianCustom = New RenlevoControls.RadioButtonNC()
        Me.radioMethodClassical = New RenlevoControls.RadioButtonNC()
        Me.radioOrientHort = New RenlevoControls.RadioButtonNC()
        Me.radioOrientVert = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerBorderBottom = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerBorderTop = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerCustomBottom = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerCustomTop = New RenlevoControls.RadioButtonNC()
        Me.radioWhiskerMethodPercentile = New RenlevoControls.RadioButtonNC()
        Me.RectangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ResetButton = New RenlevoControls.ButtonOrange()
        Me.ResetZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResultsPanel = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.richTextNotes = New System.Windows.Forms.RichTextBox()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.RunButton2 = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.SavePlotMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.SearchTextBox = New RenlevoControls.TextBoxNC()
        Me.SecondAxisLineButton = New RenlevoControls.SplitButton()
        Me.SecondBlueBorderPanel = New RenlevoControls.PanelNC()
        Me.SecondBoxSideConnectButton = New RenlevoControls.SplitButton()
        Me.SecondGridLine1Button = New RenlevoControls.SplitButton()
        Me.SecondGridLine2Button = New RenlevoControls.SplitButton()
        Me.SecondNcButton = New RenlevoControls.ButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SectionHeadingLine = New RenlevoControls.HeadingLine()
        Me.SettingsPanel = New RenlevoControls.PanelNC()
        Me.SettingsTabPage = New System.Windows.Forms.TabPage()
        Me.SeventeenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SeventhRadioButton = New RenlevoControls.RadioButtonNC()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShowBoxesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowDensityCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ShowJitterCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ShowMeanCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowMeanMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMedianMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowOutliersCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowOutliersMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.SixteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SixthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SmoothingSpinBox = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BinCount = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BoxPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DensityNumCalcs = New RenlevoControls.SpinBoxNC()
        Me.Spin_DensityPcntData = New RenlevoControls.SpinBoxNC()
        Me.Spin_DensityPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ErrBarRawDataPercentJitter = New RenlevoControls.SpinBoxNC()
        Me.Spin_ErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ErrorBarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapAddedPlots = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapGroup = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapSubgroup = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_HistoPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_MaxUniques = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.Spin_PctWidthBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_PctWidthTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_PercentJitterWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_PLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_PPSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_PPSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit01 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit02 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit03 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit04 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit05 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit06 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit07 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit08 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit09 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit10 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit11 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit12 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit13 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit14 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileLimit15 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtilePercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth01 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth02 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth03 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth04 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth05 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth06 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth07 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth08 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth09 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth10 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth11 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth12 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth13 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth14 = New RenlevoControls.SpinBoxNC()
        Me.Spin_PtileWidth15 = New RenlevoControls.SpinBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_SevereIQR = New RenlevoControls.SpinBoxNC()
        Me.Spin_SeverePercentile = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TickLengthBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_TickLengthTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_WhiskerIQR = New RenlevoControls.SpinBoxNC()
        Me.Spin_WhiskerPercentile = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox102 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox103 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox112 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox113 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox142 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox152 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox232 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox322 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox352 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox382 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox422 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox432 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox442 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox50 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox63 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox76 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox82 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox92 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox93 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNCSlot55 = New RenlevoControls.SpinBoxNC()
        Me.spinBoxPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot47 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot49 = New RenlevoControls.SpinBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDensityNumCalcs = New RenlevoControls.SpinBoxNC()
        Me.spinDensityPcntData = New RenlevoControls.SpinBoxNC()
        Me.spinDensityPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinErrBarRawDataPercentJitter = New RenlevoControls.SpinBoxNC()
        Me.spinErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinErrorBarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinGapAddedPlots = New RenlevoControls.SpinBoxNC()
        Me.spinGapGroup = New RenlevoControls.SpinBoxNC()
        Me.spinGapSubgroup = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.spinNumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.spinPctWidthBottom = New RenlevoControls.SpinBoxNC()
        Me.spinPctWidthTop = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit03 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit04 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit05 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit06 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit07 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit08 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit09 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileLimit10 = New RenlevoControls.SpinBoxNC()
        Me.spinPtilePercentWidth = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth03 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth04 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth05 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth06 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth07 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth08 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth09 = New RenlevoControls.SpinBoxNC()
        Me.spinPtileWidth10 = New RenlevoControls.SpinBoxNC()
        Me.spinSevereIqr = New RenlevoControls.SpinBoxNC()
        Me.spinSeverePercentile = New RenlevoControls.SpinBoxNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinTickLengthBottom = New RenlevoControls.SpinBoxNC()
        Me.spinTickLengthTop = New RenlevoControls.SpinBoxNC()
        Me.spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinWhiskerIqr = New RenlevoControls.SpinBoxNC()
        Me.spinWhiskerPercentile = New RenlevoControls.SpinBoxNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton42 = New RenlevoControls.SplitButton()
        Me.SplitButton58 = New RenlevoControls.SplitButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.splitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.StatusLabel2 = New RenlevoControls.LabelNC()
        Me.SubHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SubtitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.tabButton1 = New RenlevoControls.ButtonOrange()
        Me.tabButton10 = New RenlevoControls.ButtonOrange()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton12 = New RenlevoControls.ButtonOrange()
        Me.tabButton13 = New RenlevoControls.ButtonOrange()
        Me.tabButton14 = New RenlevoControls.ButtonOrange()
        Me.tabButton15 = New RenlevoControls.ButtonOrange()
        Me.tabButton16 = New RenlevoControls.ButtonOrange()
        Me.tabButton17 = New RenlevoControls.ButtonOrange()
        Me.tabButton2 = New RenlevoControls.ButtonOrange()
        Me.tabButton3 = New RenlevoControls.ButtonOrange()
        Me.tabButton4 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabButton6 = New RenlevoControls.ButtonOrange()
        Me.tabButton7 = New RenlevoControls.ButtonOrange()
        Me.tabButton8 = New RenlevoControls.ButtonOrange()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabButton_17 = New RenlevoControls.ButtonOrange()
        Me.TabButton_18 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.TabControl = New RenlevoControls.TabControlNC()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabPage012 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPage10 = New System.Windows.Forms.TabPage()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.tabPage15 = New System.Windows.Forms.TabPage()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.tabPage16Nc = New System.Windows.Forms.TabPage()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.tabPage17Nc = New System.Windows.Forms.TabPage()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.tabPage1Nc = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPage2Nc = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tabPage5Nc = New System.Windows.Forms.TabPage()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPage7Nc = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.tabPage9 = New System.Windows.Forms.TabPage()
        Me.TabPage_0 = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPage_17 = New System.Windows.Forms.TabPage()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel17 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_17 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_18 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox24 = New RenlevoControls.TextBoxNC()
        Me.TextBox26 = New RenlevoControls.TextBoxNC()
        Me.TextBox28 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox30 = New RenlevoControls.TextBoxNC()
        Me.TextBox38 = New RenlevoControls.TextBoxNC()
        Me.TextBox46 = New RenlevoControls.TextBoxNC()
        Me.TextBox50 = New RenlevoControls.TextBoxNC()
        Me.TextBox_BinIntMin = New RenlevoControls.TextBoxNC()
        Me.TextBox_BinNumMax = New RenlevoControls.TextBoxNC()
        Me.TextBox_BinNumMin = New RenlevoControls.TextBoxNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBox_PLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_PSeparator = New RenlevoControls.TextBoxNC()
        Me.TextBox_PTitle = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_TSeparator = New RenlevoControls.TextBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot19 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot29 = New RenlevoControls.TextBoxNC()
        Me.textComment = New RenlevoControls.TextBoxNC()
        Me.textCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.textGLabelText = New RenlevoControls.TextBoxNC()
        Me.textLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.textLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.textLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.textRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.textRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.textTSeparator = New RenlevoControls.TextBoxNC()
        Me.ThirdAxisLineButton = New RenlevoControls.SplitButton()
        Me.ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ThirteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.thread1 = New System.ComponentModel.BackgroundWorker()
        Me.ThresholdSpinBox = New RenlevoControls.SpinBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.TitleTextBox = New RenlevoControls.TextBoxNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.TMS6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.TSM2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwelfthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TwentiethRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TwentyFirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.UnitTextBox = New RenlevoControls.TextBoxNC()
        Me.UseLogScaleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ValueTextBox = New RenlevoControls.TextBoxNC()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.WidthSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.XAxisCaption = New RenlevoControls.LabelNC()
        Me.XAxisLabel = New RenlevoControls.LabelNC()
        Me.YAxisCaption = New RenlevoControls.LabelNC()
        Me.YAxisLabel = New RenlevoControls.LabelNC()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl43 = New RenlevoControls.PanelNC()
        Me.Panel75 = New RenlevoControls.PanelNC()
        Me.PanelControl47 = New RenlevoControls.PanelNC()
        Me.PanelControl49 = New RenlevoControls.PanelNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.PanelControl51 = New RenlevoControls.PanelNC()
        Me.PanelControl55 = New RenlevoControls.PanelNC()
        Me.SuspendLayout()
        Me._activeTabPage.Name = "_activeTabPage"
        Me._btnAddLine.Name = "_btnAddLine"
        Me._btnBottomMajorTick.Name = "_btnBottomMajorTick"
        Me._btnBottomRefLabFont.Name = "_btnBottomRefLabFont"
        Me._btnErrorBarBorder.Name = "_btnErrorBarBorder"
        Me._btnErrorBarFill.Name = "_btnErrorBarFill"
        Me._btnErrorBarLine.Name = "_btnErrorBarLine"
        Me._btnErrorBarSymbol.Name = "_btnErrorBarSymbol"
        Me._btnHistoBorder.Name = "_btnHistoBorder"
        Me._btnLayoutGrpTickLabelLower.Name = "_btnLayoutGrpTickLabelLower"
        Me._btnLayoutGrpTickLabelUpper.Name = "_btnLayoutGrpTickLabelUpper"
        Me._btnLeftMajorTick.Name = "_btnLeftMajorTick"
        Me._btnLeftMinorTick.Name = "_btnLeftMinorTick"
        Me._btnLegendTitleFontRefSym.Name = "_btnLegendTitleFontRefSym"
        Me._btnLegendTitleLayoutRefSym.Name = "_btnLegendTitleLayoutRefSym"
        Me._btnNumberMajorTicksY.Name = "_btnNumberMajorTicksY"
        Me._btnNumberMinorTicksY.Name = "_btnNumberMinorTicksY"
        Me._btnPtileFormat01.Name = "_btnPtileFormat01"
        Me._btnPtileFormat02.Name = "_btnPtileFormat02"
        Me._btnPtileFormat11.Name = "_btnPtileFormat11"
        Me._btnPtileFormat12.Name = "_btnPtileFormat12"
        Me._btnPtileFormat13.Name = "_btnPtileFormat13"
        Me._btnPtileFormat14.Name = "_btnPtileFormat14"
        Me._btnPtileFormat15.Name = "_btnPtileFormat15"
        Me._btnPtileOutlineFormat.Name = "_btnPtileOutlineFormat"
        Me._btnRefLine.Name = "_btnRefLine"
        Me._btnRightMajorTick.Name = "_btnRightMajorTick"
        Me._btnRightMinorTick.Name = "_btnRightMinorTick"
        Me._btnSLabelFont.Name = "_btnSLabelFont"
        Me._btnSLabelFontI.Name = "_btnSLabelFontI"
        Me._btnSLabelShift.Name = "_btnSLabelShift"
        Me._btnSLabelShiftI.Name = "_btnSLabelShiftI"
        Me._btnTLabelFont.Name = "_btnTLabelFont"
        Me._btnTLabelShift.Name = "_btnTLabelShift"
        Me._btnTopMajorTick.Name = "_btnTopMajorTick"
        Me._btnTopRefLabFont.Name = "_btnTopRefLabFont"
        Me._checkErrorBarBorder.Name = "_checkErrorBarBorder"
        Me._checkErrorBarCrossBar.Name = "_checkErrorBarCrossBar"
        Me._checkErrorBarFill.Name = "_checkErrorBarFill"
        Me._checkErrorBarLine.Name = "_checkErrorBarLine"
        Me._checkErrorBarSymbol.Name = "_checkErrorBarSymbol"
        Me._checkHistoBorder.Name = "_checkHistoBorder"
        Me._checkHistoFill.Name = "_checkHistoFill"
        Me._checkJitter.Name = "_checkJitter"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendShowGroup.Name = "_checkLegendShowGroup"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._checkLegendTitleRefSym.Name = "_checkLegendTitleRefSym"
        Me._checkLegendVSpaceRefSym.Name = "_checkLegendVSpaceRefSym"
        Me._checkLegendVSpaceValue.Name = "_checkLegendVSpaceValue"
        Me._checkMajorTicksBottom.Name = "_checkMajorTicksBottom"
        Me._checkMajorTicksTop.Name = "_checkMajorTicksTop"
        Me._checkMinorTicksLeft.Name = "_checkMinorTicksLeft"
        Me._checkMinorTicksRight.Name = "_checkMinorTicksRight"
        Me._checkNc16.Name = "_checkNc16"
        Me._checkNumSections.Name = "_checkNumSections"
        Me._checkPtile01.Name = "_checkPtile01"
        Me._checkPtile10.Name = "_checkPtile10"
        Me._checkPtile11.Name = "_checkPtile11"
        Me._checkPtile12.Name = "_checkPtile12"
        Me._checkPtile13.Name = "_checkPtile13"
        Me._checkPtile14.Name = "_checkPtile14"
        Me._checkPtile15.Name = "_checkPtile15"
        Me._checkPtileOutline.Name = "_checkPtileOutline"
        Me._checkSLabCustomFont.Name = "_checkSLabCustomFont"
        Me._checkSLabCustomLayout.Name = "_checkSLabCustomLayout"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._checkTickLabelsBottom.Name = "_checkTickLabelsBottom"
        Me._checkTickLabelsTop.Name = "_checkTickLabelsTop"
        Me._checkVLabCustomFont.Name = "_checkVLabCustomFont"
        Me._checkVLabCustomLayout.Name = "_checkVLabCustomLayout"
        Me._checkVLabCustomLength.Name = "_checkVLabCustomLength"
        Me._checkVLabCustomWidth.Name = "_checkVLabCustomWidth"
        Me._comboBinInterval.Name = "_comboBinInterval"
        Me._comboErrorBarDirection.Name = "_comboErrorBarDirection"
        Me._comboErrorBarMultiplier.Name = "_comboErrorBarMultiplier"
        Me._comboErrorBarType.Name = "_comboErrorBarType"
        Me._comboExYMax.Name = "_comboExYMax"
        Me._comboExYMin.Name = "_comboExYMin"
        Me._comboHistoShape.Name = "_comboHistoShape"
        Me._comboLegendDispSymGrp.Name = "_comboLegendDispSymGrp"
        Me._comboLegendDispSymRefSym.Name = "_comboLegendDispSymRefSym"
        Me._comboLegendUseSizeGrp.Name = "_comboLegendUseSizeGrp"
        Me._comboLegendVertSpacingGrp.Name = "_comboLegendVertSpacingGrp"
        Me._comboPtileShape01.Name = "_comboPtileShape01"
        Me._comboPtileShape02.Name = "_comboPtileShape02"
        Me._comboPtileShape11.Name = "_comboPtileShape11"
        Me._comboPtileShape12.Name = "_comboPtileShape12"
        Me._comboPtileShape13.Name = "_comboPtileShape13"
        Me._comboPtileShape14.Name = "_comboPtileShape14"
        Me._comboPtileShape15.Name = "_comboPtileShape15"
        Me._comboTLabelColorSource.Name = "_comboTLabelColorSource"
        Me._comboVLabelWidthSource.Name = "_comboVLabelWidthSource"
        Me._dropDownBinIntervalType.Name = "_dropDownBinIntervalType"
        Me._labelHistogramWidth.Name = "_labelHistogramWidth"
        Me._labelNc242.Name = "_labelNc242"
        Me._labelPtile01.Name = "_labelPtile01"
        Me._labelPtile02.Name = "_labelPtile02"
        Me._labelPtile10.Name = "_labelPtile10"
        Me._labelPtile11.Name = "_labelPtile11"
        Me._labelPtile12.Name = "_labelPtile12"
        Me._labelPtile13.Name = "_labelPtile13"
        Me._labelPtile14.Name = "_labelPtile14"
        Me._labelPtile15.Name = "_labelPtile15"
        Me._listBoxLegendExtraSymbols.Name = "_listBoxLegendExtraSymbols"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me._panelGroupGap.Name = "_panelGroupGap"
        Me._panelHistogramWidth.Name = "_panelHistogramWidth"
        Me._panelPlotGap.Name = "_panelPlotGap"
        Me._panelPtile01.Name = "_panelPtile01"
        Me._panelPtile10.Name = "_panelPtile10"
        Me._panelPtile11.Name = "_panelPtile11"
        Me._panelPtile12.Name = "_panelPtile12"
        Me._panelPtile13.Name = "_panelPtile13"
        Me._panelPtile14.Name = "_panelPtile14"
        Me._panelPtile15.Name = "_panelPtile15"
        Me._panelSubgroupGap.Name = "_panelSubgroupGap"
        Me._radio1.Name = "_radio1"
        Me._radio10.Name = "_radio10"
        Me._radio11.Name = "_radio11"
        Me._radio12.Name = "_radio12"
        Me._radio13.Name = "_radio13"
        Me._radio14.Name = "_radio14"
        Me._radio15.Name = "_radio15"
        Me._radio16.Name = "_radio16"
        Me._radio17.Name = "_radio17"
        Me._radio18.Name = "_radio18"
        Me._radio19.Name = "_radio19"
        Me._radio2.Name = "_radio2"
        Me._radio20.Name = "_radio20"
        Me._radio21.Name = "_radio21"
        Me._radio22.Name = "_radio22"
        Me._radio23.Name = "_radio23"
        Me._radio24.Name = "_radio24"
        Me._radio25.Name = "_radio25"
        Me._radio3.Name = "_radio3"
        Me._radio4.Name = "_radio4"
        Me._radio5.Name = "_radio5"
        Me._radio6.Name = "_radio6"
        Me._radio7.Name = "_radio7"
        Me._radio8.Name = "_radio8"
        Me._radio9.Name = "_radio9"
        Me._radioBinAuto.Name = "_radioBinAuto"
        Me._radioBinCount.Name = "_radioBinCount"
        Me._radioBinInterval.Name = "_radioBinInterval"
        Me._radioExampleAuto.Name = "_radioExampleAuto"
        Me._radioExampleCustom.Name = "_radioExampleCustom"
        Me._spinBinCount.Name = "_spinBinCount"
        Me._spinBoxNc02.Name = "_spinBoxNc02"
        Me._spinHistogramWidth.Name = "_spinHistogramWidth"
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegendMarginLeft.Name = "_spinLegendMarginLeft"
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._spinLegendSpacingAfter.Name = "_spinLegendSpacingAfter"
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinMaxUniques.Name = "_spinMaxUniques"
        Me._spinNumGrp1s.Name = "_spinNumGrp1s"
        Me._spinPercentJitterWidth.Name = "_spinPercentJitterWidth"
        Me._spinPtileLimit01.Name = "_spinPtileLimit01"
        Me._spinPtileLimit02.Name = "_spinPtileLimit02"
        Me._spinPtileLimit11.Name = "_spinPtileLimit11"
        Me._spinPtileLimit12.Name = "_spinPtileLimit12"
        Me._spinPtileLimit13.Name = "_spinPtileLimit13"
        Me._spinPtileLimit14.Name = "_spinPtileLimit14"
        Me._spinPtileLimit15.Name = "_spinPtileLimit15"
        Me._spinPtileWidth01.Name = "_spinPtileWidth01"
        Me._spinPtileWidth02.Name = "_spinPtileWidth02"
        Me._spinPtileWidth11.Name = "_spinPtileWidth11"
        Me._spinPtileWidth12.Name = "_spinPtileWidth12"
        Me._spinPtileWidth13.Name = "_spinPtileWidth13"
        Me._spinPtileWidth14.Name = "_spinPtileWidth14"
        Me._spinPtileWidth15.Name = "_spinPtileWidth15"
        Me._spinRLabVSpace.Name = "_spinRLabVSpace"
        Me._spinVLabelLength.Name = "_spinVLabelLength"
        Me._spinVLabelWidth.Name = "_spinVLabelWidth"
        Me._tabButton18.Name = "_tabButton18"
        Me._tabPage0.Name = "_tabPage0"
        Me._tabPage3Nc.Name = "_tabPage3Nc"
        Me._tabPage4Nc.Name = "_tabPage4Nc"
        Me._tabPage8Nc.Name = "_tabPage8Nc"
        Me._tabPanel18.Name = "_tabPanel18"
        Me._textBinIntMin.Name = "_textBinIntMin"
        Me._textBinNumMax.Name = "_textBinNumMax"
        Me._textBinNumMin.Name = "_textBinNumMin"
        Me._textLegendTitleRefSym.Name = "_textLegendTitleRefSym"
        Me._textRefLineX1.Name = "_textRefLineX1"
        Me._textRefLineX2.Name = "_textRefLineX2"
        Me._textRefLineY1.Name = "_textRefLineY1"
        Me._textRefLineY2.Name = "_textRefLineY2"
        Me._textRefSymbolLabel.Name = "_textRefSymbolLabel"
        Me._textValueLineLabel.Name = "_textValueLineLabel"
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.AxisHeadingUnderline.Name = "AxisHeadingUnderline"
        Me.AxisMaxSpinBox.Name = "AxisMaxSpinBox"
        Me.AxisMinSpinBox.Name = "AxisMinSpinBox"
        Me.BackgroundFillSplitBut.Name = "BackgroundFillSplitBut"
        Me.BinCountSpinBox.Name = "BinCountSpinBox"
        Me.BinCountSpinBox2.Name = "BinCountSpinBox2"
        Me.BottomAxisLabel.Name = "BottomAxisLabel"
        Me.BottomPanel.Name = "BottomPanel"
        Me.BoxConnectBetween50Button.Name = "BoxConnectBetween50Button"
        Me.BoxConnectBetweenMeansButton.Name = "BoxConnectBetweenMeansButton"
        Me.BrowseButton.Name = "BrowseButton"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.Btn_Connect25.Name = "Btn_Connect25"
        Me.Btn_Connect50.Name = "Btn_Connect50"
        Me.Btn_Connect75.Name = "Btn_Connect75"
        Me.Btn_ConnectBetween25.Name = "Btn_ConnectBetween25"
        Me.Btn_ConnectBetween50.Name = "Btn_ConnectBetween50"
        Me.Btn_ConnectBetween75.Name = "Btn_ConnectBetween75"
        Me.Btn_ConnectBetweenMeans.Name = "Btn_ConnectBetweenMeans"
        Me.Btn_ConnectMeans.Name = "Btn_ConnectMeans"
        Me.Btn_ConnectWithin25.Name = "Btn_ConnectWithin25"
        Me.Btn_ConnectWithin50.Name = "Btn_ConnectWithin50"
        Me.Btn_ConnectWithin75.Name = "Btn_ConnectWithin75"
        Me.Btn_ConnectWithinMeans.Name = "Btn_ConnectWithinMeans"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DensityBorder.Name = "Btn_DensityBorder"
        Me.Btn_DensityFill.Name = "Btn_DensityFill"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.Btn_ErrorBarBorder.Name = "Btn_ErrorBarBorder"
        Me.Btn_ErrorBarFill.Name = "Btn_ErrorBarFill"
        Me.Btn_ErrorBarLine.Name = "Btn_ErrorBarLine"
        Me.Btn_ErrorBarSymbol.Name = "Btn_ErrorBarSymbol"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_FormatBorderBottom.Name = "Btn_FormatBorderBottom"
        Me.Btn_FormatBorderTop.Name = "Btn_FormatBorderTop"
        Me.Btn_FormatCrossbarBottom.Name = "Btn_FormatCrossbarBottom"
        Me.Btn_FormatCrossbarTop.Name = "Btn_FormatCrossbarTop"
        Me.Btn_FormatDataOverlay.Name = "Btn_FormatDataOverlay"
        Me.Btn_FormatFillBottom.Name = "Btn_FormatFillBottom"
        Me.Btn_FormatFillTop.Name = "Btn_FormatFillTop"
        Me.Btn_FormatMedianLine.Name = "Btn_FormatMedianLine"
        Me.Btn_FormatMedianSymbol.Name = "Btn_FormatMedianSymbol"
        Me.Btn_FormatOutlierMildBottom.Name = "Btn_FormatOutlierMildBottom"
        Me.Btn_FormatOutlierMildTop.Name = "Btn_FormatOutlierMildTop"
        Me.Btn_FormatOutlierSevereBottom.Name = "Btn_FormatOutlierSevereBottom"
        Me.Btn_FormatOutlierSevereTop.Name = "Btn_FormatOutlierSevereTop"
        Me.Btn_FormatWhiskerBottom.Name = "Btn_FormatWhiskerBottom"
        Me.Btn_FormatWhiskerTop.Name = "Btn_FormatWhiskerTop"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.Btn_Grid25.Name = "Btn_Grid25"
        Me.Btn_Grid50.Name = "Btn_Grid50"
        Me.Btn_Grid75.Name = "Btn_Grid75"
        Me.Btn_GridBetweenX.Name = "Btn_GridBetweenX"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_HistoBorder.Name = "Btn_HistoBorder"
        Me.Btn_HistoFill.Name = "Btn_HistoFill"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_LayoutGrpLabelLower.Name = "Btn_LayoutGrpLabelLower"
        Me.Btn_LayoutGrpLabelUpper.Name = "Btn_LayoutGrpLabelUpper"
        Me.Btn_LayoutGrpTickLabelLower.Name = "Btn_LayoutGrpTickLabelLower"
        Me.Btn_LayoutGrpTickLabelUpper.Name = "Btn_LayoutGrpTickLabelUpper"
        Me.Btn_LayoutNumLabelLower.Name = "Btn_LayoutNumLabelLower"
        Me.Btn_LayoutNumLabelUpper.Name = "Btn_LayoutNumLabelUpper"
        Me.Btn_LayoutNumTickLabelLower.Name = "Btn_LayoutNumTickLabelLower"
        Me.Btn_LayoutNumTickLabelUpper.Name = "Btn_LayoutNumTickLabelUpper"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.Btn_PLabelFont.Name = "Btn_PLabelFont"
        Me.Btn_PLabelFontI.Name = "Btn_PLabelFontI"
        Me.Btn_PlabelShift.Name = "Btn_PlabelShift"
        Me.Btn_PLabelShiftI.Name = "Btn_PLabelShiftI"
        Me.Btn_PtileFormat01.Name = "Btn_PtileFormat01"
        Me.Btn_PtileFormat02.Name = "Btn_PtileFormat02"
        Me.Btn_PtileFormat03.Name = "Btn_PtileFormat03"
        Me.Btn_PtileFormat04.Name = "Btn_PtileFormat04"
        Me.Btn_PtileFormat05.Name = "Btn_PtileFormat05"
        Me.Btn_PtileFormat06.Name = "Btn_PtileFormat06"
        Me.Btn_PtileFormat07.Name = "Btn_PtileFormat07"
        Me.Btn_PtileFormat08.Name = "Btn_PtileFormat08"
        Me.Btn_PtileFormat09.Name = "Btn_PtileFormat09"
        Me.Btn_PtileFormat10.Name = "Btn_PtileFormat10"
        Me.Btn_PtileFormat11.Name = "Btn_PtileFormat11"
        Me.Btn_PtileFormat12.Name = "Btn_PtileFormat12"
        Me.Btn_PtileFormat13.Name = "Btn_PtileFormat13"
        Me.Btn_PtileFormat14.Name = "Btn_PtileFormat14"
        Me.Btn_PtileFormat15.Name = "Btn_PtileFormat15"
        Me.Btn_PtileOutlineFormat.Name = "Btn_PtileOutlineFormat"
        Me.Btn_PTitleFont.Name = "Btn_PTitleFont"
        Me.Btn_PTitleLayout.Name = "Btn_PTitleLayout"
        Me.Btn_RawDataSymbols.Name = "Btn_RawDataSymbols"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleLeft1Font.Name = "Btn_TitleLeft1Font"
        Me.Btn_TitleLeft1Shift.Name = "Btn_TitleLeft1Shift"
        Me.Btn_TitleLeft2Font.Name = "Btn_TitleLeft2Font"
        Me.Btn_TitleLeft2Shift.Name = "Btn_TitleLeft2Shift"
        Me.Btn_TitleRight1Font.Name = "Btn_TitleRight1Font"
        Me.Btn_TitleRight1Shift.Name = "Btn_TitleRight1Shift"
        Me.Btn_TitleRight2Font.Name = "Btn_TitleRight2Font"
        Me.Btn_TitleRight2Shift.Name = "Btn_TitleRight2Shift"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_TTitleFont.Name = "Btn_TTitleFont"
        Me.Btn_TTitleLayout.Name = "Btn_TTitleLayout"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnCancel.Name = "btnCancel"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.btnConnect25.Name = "btnConnect25"
        Me.btnConnect50.Name = "btnConnect50"
        Me.btnConnect75.Name = "btnConnect75"
        Me.btnConnectBetween25.Name = "btnConnectBetween25"
        Me.btnConnectBetween50.Name = "btnConnectBetween50"
        Me.btnConnectBetween75.Name = "btnConnectBetween75"
        Me.btnConnectBetweenMeans.Name = "btnConnectBetweenMeans"
        Me.btnConnectMeans.Name = "btnConnectMeans"
        Me.btnConnectWithin25.Name = "btnConnectWithin25"
        Me.btnConnectWithin50.Name = "btnConnectWithin50"
        Me.btnConnectWithin75.Name = "btnConnectWithin75"
        Me.btnConnectWithinMeans.Name = "btnConnectWithinMeans"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDetach.Name = "btnDetach"
        Me.btnExHide.Name = "btnExHide"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnFormatBorderBottom.Name = "btnFormatBorderBottom"
        Me.btnFormatBorderTop.Name = "btnFormatBorderTop"
        Me.btnFormatCrossbarBottom.Name = "btnFormatCrossbarBottom"
        Me.btnFormatCrossbarTop.Name = "btnFormatCrossbarTop"
        Me.btnFormatDataOverlay.Name = "btnFormatDataOverlay"
        Me.btnFormatFillBottom.Name = "btnFormatFillBottom"
        Me.btnFormatFillTop.Name = "btnFormatFillTop"
        Me.btnFormatMedianLine.Name = "btnFormatMedianLine"
        Me.btnFormatMedianSymbol.Name = "btnFormatMedianSymbol"
        Me.btnFormatOutlierMildBottom.Name = "btnFormatOutlierMildBottom"
        Me.btnFormatOutlierMildTop.Name = "btnFormatOutlierMildTop"
        Me.btnFormatOutlierSevereBottom.Name = "btnFormatOutlierSevereBottom"
        Me.btnFormatOutlierSevereTop.Name = "btnFormatOutlierSevereTop"
        Me.btnFormatWhiskerBottom.Name = "btnFormatWhiskerBottom"
        Me.btnFormatWhiskerTop.Name = "btnFormatWhiskerTop"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        Me.btnGrid25.Name = "btnGrid25"
        Me.btnGrid50.Name = "btnGrid50"
        Me.btnGrid75.Name = "btnGrid75"
        Me.btnGridBetweenX.Name = "btnGridBetweenX"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnHelp.Name = "btnHelp"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnLayoutGrpLabelLower.Name = "btnLayoutGrpLabelLower"
        Me.btnLayoutGrpLabelUpper.Name = "btnLayoutGrpLabelUpper"
        Me.btnLayoutNumLabelLower.Name = "btnLayoutNumLabelLower"
        Me.btnLayoutNumLabelUpper.Name = "btnLayoutNumLabelUpper"
        Me.btnLayoutNumTickLabelLower.Name = "btnLayoutNumTickLabelLower"
        Me.btnLayoutNumTickLabelUpper.Name = "btnLayoutNumTickLabelUpper"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnOk.Name = "btnOk"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.btnPtileFormat03.Name = "btnPtileFormat03"
        Me.btnPtileFormat04.Name = "btnPtileFormat04"
        Me.btnPtileFormat05.Name = "btnPtileFormat05"
        Me.btnPtileFormat06.Name = "btnPtileFormat06"
        Me.btnPtileFormat07.Name = "btnPtileFormat07"
        Me.btnPtileFormat08.Name = "btnPtileFormat08"
        Me.btnPtileFormat09.Name = "btnPtileFormat09"
        Me.btnPtileFormat10.Name = "btnPtileFormat10"
        Me.btnRawDataSymbols.Name = "btnRawDataSymbols"
        Me.btnRefSym.Name = "btnRefSym"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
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
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.btnTTitleFont.Name = "btnTTitleFont"
        Me.btnTTitleLayout.Name = "btnTTitleLayout"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
        Me.Button02.Name = "Button02"
        Me.Button022.Name = "Button022"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.button1.Name = "button1"
        Me.button10.Name = "button10"
        Me.Button100.Name = "Button100"
        Me.Button102.Name = "Button102"
        Me.Button104.Name = "Button104"
        Me.Button106.Name = "Button106"
        Me.Button11.Name = "Button11"
        Me.Button110.Name = "Button110"
        Me.Button111.Name = "Button111"
        Me.Button112.Name = "Button112"
        Me.Button113.Name = "Button113"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button15.Name = "Button15"
        Me.Button16.Name = "Button16"
        Me.Button162.Name = "Button162"
        Me.Button17.Name = "Button17"
        Me.Button18.Name = "Button18"
        Me.Button19.Name = "Button19"
        Me.Button2.Name = "Button2"
        Me.Button20.Name = "Button20"
        Me.Button202.Name = "Button202"
        Me.Button21.Name = "Button21"
        Me.Button22.Name = "Button22"
        Me.Button222.Name = "Button222"
        Me.Button23.Name = "Button23"
        Me.Button24.Name = "Button24"
        Me.Button25.Name = "Button25"
        Me.Button26.Name = "Button26"
        Me.Button27.Name = "Button27"
        Me.Button3.Name = "Button3"
        Me.Button32.Name = "Button32"
        Me.Button33.Name = "Button33"
        Me.Button34.Name = "Button34"
        Me.Button35.Name = "Button35"
        Me.Button36.Name = "Button36"
        Me.Button38.Name = "Button38"
        Me.Button4.Name = "Button4"
        Me.Button42.Name = "Button42"
        Me.Button43.Name = "Button43"
        Me.Button44.Name = "Button44"
        Me.Button45.Name = "Button45"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button53.Name = "Button53"
        Me.Button54.Name = "Button54"
        Me.Button6.Name = "Button6"
        Me.Button60.Name = "Button60"
        Me.Button602.Name = "Button602"
        Me.Button62.Name = "Button62"
        Me.Button63.Name = "Button63"
        Me.Button64.Name = "Button64"
        Me.Button65.Name = "Button65"
        Me.Button68.Name = "Button68"
        Me.Button7.Name = "Button7"
        Me.Button72.Name = "Button72"
        Me.Button722.Name = "Button722"
        Me.Button73.Name = "Button73"
        Me.Button74.Name = "Button74"
        Me.Button75.Name = "Button75"
        Me.Button8.Name = "Button8"
        Me.Button80.Name = "Button80"
        Me.Button82.Name = "Button82"
        Me.Button83.Name = "Button83"
        Me.Button84.Name = "Button84"
        Me.Button85.Name = "Button85"
        Me.Button88.Name = "Button88"
        Me.Button9.Name = "Button9"
        Me.Button90.Name = "Button90"
        Me.Button92.Name = "Button92"
        Me.Button922.Name = "Button922"
        Me.Button98.Name = "Button98"
        Me.ButtonControl1.Name = "ButtonControl1"
        Me.ButtonControl17.Name = "ButtonControl17"
        Me.ButtonControl2.Name = "ButtonControl2"
        Me.ButtonControl25.Name = "ButtonControl25"
        Me.ButtonControl3.Name = "ButtonControl3"
        Me.ButtonControl33.Name = "ButtonControl33"
        Me.ButtonControl34.Name = "ButtonControl34"
        Me.ButtonControl36.Name = "ButtonControl36"
        Me.ButtonControl6.Name = "ButtonControl6"
        Me.buttonNc1.Name = "buttonNc1"
        Me.ButtonNC10.Name = "ButtonNC10"
        Me.ButtonNC11.Name = "ButtonNC11"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.ButtonNC13.Name = "ButtonNC13"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.ButtonNC15.Name = "ButtonNC15"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNc3B.Name = "ButtonNc3B"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNc4B.Name = "ButtonNc4B"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNc5B.Name = "ButtonNc5B"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonNc6B.Name = "ButtonNc6B"
        Me.ButtonNC7.Name = "ButtonNC7"
        Me.ButtonNc7B.Name = "ButtonNc7B"
        Me.ButtonNC8.Name = "ButtonNC8"
        Me.ButtonNc8B.Name = "ButtonNc8B"
        Me.ButtonNC9.Name = "ButtonNC9"
        Me.ButtonNc9B.Name = "ButtonNc9B"
        Me.ButtonNCSlot10.Name = "ButtonNCSlot10"
        Me.ButtonNCSlot11.Name = "ButtonNCSlot11"
        Me.ButtonNCSlot12.Name = "ButtonNCSlot12"
        Me.ButtonNCSlot13.Name = "ButtonNCSlot13"
        Me.ButtonNCSlot14.Name = "ButtonNCSlot14"
        Me.ButtonNCSlot15.Name = "ButtonNCSlot15"
        Me.ButtonNCSlot16.Name = "ButtonNCSlot16"
        Me.ButtonNCSlot20.Name = "ButtonNCSlot20"
        Me.ButtonNCSlot22.Name = "ButtonNCSlot22"
        Me.ButtonNCSlot24.Name = "ButtonNCSlot24"
        Me.ButtonNCSlot26.Name = "ButtonNCSlot26"
        Me.ButtonNCSlot30.Name = "ButtonNCSlot30"
        Me.ButtonNCSlot32.Name = "ButtonNCSlot32"
        Me.ButtonNCSlot33.Name = "ButtonNCSlot33"
        Me.ButtonNCSlot35.Name = "ButtonNCSlot35"
        Me.ButtonNCSlot38.Name = "ButtonNCSlot38"
        Me.ButtonNCSlot40.Name = "ButtonNCSlot40"
        Me.ButtonNCSlot41.Name = "ButtonNCSlot41"
        Me.ButtonNCSlot43.Name = "ButtonNCSlot43"
        Me.ButtonOrange01.Name = "ButtonOrange01"
        Me.ButtonOrange1.Name = "ButtonOrange1"
        Me.ButtonSlot27.Name = "ButtonSlot27"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot36.Name = "ButtonSlot36"
        Me.ButtonSlot37.Name = "ButtonSlot37"
        Me.CancelButton.Name = "CancelButton"
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.ChartPanel.Name = "ChartPanel"
        Me.ChartPicture.Name = "ChartPicture"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_BoxBorderBottom.Name = "Check_BoxBorderBottom"
        Me.Check_BoxBorderTop.Name = "Check_BoxBorderTop"
        Me.Check_BoxFillBottom.Name = "Check_BoxFillBottom"
        Me.Check_BoxFillTop.Name = "Check_BoxFillTop"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_ConnectBetween25.Name = "Check_ConnectBetween25"
        Me.Check_ConnectBetween50.Name = "Check_ConnectBetween50"
        Me.Check_ConnectBetween75.Name = "Check_ConnectBetween75"
        Me.Check_ConnectBetweenMeans.Name = "Check_ConnectBetweenMeans"
        Me.Check_ConnectWithin25.Name = "Check_ConnectWithin25"
        Me.Check_ConnectWithin50.Name = "Check_ConnectWithin50"
        Me.Check_ConnectWithin75.Name = "Check_ConnectWithin75"
        Me.Check_ConnectWithinMeans.Name = "Check_ConnectWithinMeans"
        Me.Check_CrossbarBottom.Name = "Check_CrossbarBottom"
        Me.Check_CrossbarTop.Name = "Check_CrossbarTop"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Check_Density.Name = "Check_Density"
        Me.Check_DensityBorder.Name = "Check_DensityBorder"
        Me.Check_DensityFill.Name = "Check_DensityFill"
        Me.Check_DotPlot.Name = "Check_DotPlot"
        Me.Check_ErrorBar.Name = "Check_ErrorBar"
        Me.Check_ErrorBarBorder.Name = "Check_ErrorBarBorder"
        Me.Check_ErrorBarCrossBar.Name = "Check_ErrorBarCrossBar"
        Me.Check_ErrorBarFill.Name = "Check_ErrorBarFill"
        Me.Check_ErrorBarLine.Name = "Check_ErrorBarLine"
        Me.Check_ErrorBarSymbol.Name = "Check_ErrorBarSymbol"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Check_FenceBottom.Name = "Check_FenceBottom"
        Me.Check_FenceTop.Name = "Check_FenceTop"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Check_Grid25.Name = "Check_Grid25"
        Me.Check_Grid50.Name = "Check_Grid50"
        Me.Check_Grid75.Name = "Check_Grid75"
        Me.Check_GridBetweenX.Name = "Check_GridBetweenX"
        Me.Check_Histo.Name = "Check_Histo"
        Me.Check_HistoBorder.Name = "Check_HistoBorder"
        Me.Check_HistoFill.Name = "Check_HistoFill"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Check_InteriorLines.Name = "Check_InteriorLines"
        Me.Check_Jitter.Name = "Check_Jitter"
        Me.Check_JitterErrBarRawData.Name = "Check_JitterErrBarRawData"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendShowGroup.Name = "Check_LegendShowGroup"
        Me.Check_LegendShowSegments.Name = "Check_LegendShowSegments"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_MedianLine.Name = "Check_MedianLine"
        Me.Check_MedianSymbol.Name = "Check_MedianSymbol"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_Notched.Name = "Check_Notched"
        Me.Check_NumSections.Name = "Check_NumSections"
        Me.Check_OutliersMildBottom.Name = "Check_OutliersMildBottom"
        Me.Check_OutliersMildTop.Name = "Check_OutliersMildTop"
        Me.Check_OutliersSevereBottom.Name = "Check_OutliersSevereBottom"
        Me.Check_OutliersSevereTop.Name = "Check_OutliersSevereTop"
        Me.Check_OverlayAddedPlots.Name = "Check_OverlayAddedPlots"
        Me.Check_OverlaySubgroups.Name = "Check_OverlaySubgroups"
        Me.Check_PFont.Name = "Check_PFont"
        Me.Check_PLabel.Name = "Check_PLabel"
        Me.Check_PLayout.Name = "Check_PLayout"
        Me.Check_PNewCol.Name = "Check_PNewCol"
        Me.Check_PSize.Name = "Check_PSize"
        Me.Check_Ptile01.Name = "Check_Ptile01"
        Me.Check_Ptile02.Name = "Check_Ptile02"
        Me.Check_Ptile03.Name = "Check_Ptile03"
        Me.Check_Ptile04.Name = "Check_Ptile04"
        Me.Check_Ptile05.Name = "Check_Ptile05"
        Me.Check_Ptile06.Name = "Check_Ptile06"
        Me.Check_Ptile07.Name = "Check_Ptile07"
        Me.Check_Ptile08.Name = "Check_Ptile08"
        Me.Check_Ptile09.Name = "Check_Ptile09"
        Me.Check_Ptile10.Name = "Check_Ptile10"
        Me.Check_Ptile11.Name = "Check_Ptile11"
        Me.Check_Ptile12.Name = "Check_Ptile12"
        Me.Check_Ptile13.Name = "Check_Ptile13"
        Me.Check_Ptile14.Name = "Check_Ptile14"
        Me.Check_Ptile15.Name = "Check_Ptile15"
        Me.Check_PtileOutline.Name = "Check_PtileOutline"
        Me.Check_PTitle.Name = "Check_PTitle"
        Me.Check_PVSpace.Name = "Check_PVSpace"
        Me.Check_ReverseGroupOrder.Name = "Check_ReverseGroupOrder"
        Me.Check_ReverseSubgroupOrder.Name = "Check_ReverseSubgroupOrder"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_ShowBoxPlot.Name = "Check_ShowBoxPlot"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Check_ShowBySegment.Name = "Check_ShowBySegment"
        Me.Check_ShowPtile.Name = "Check_ShowPtile"
        Me.Check_ShowRawDataSymbols.Name = "Check_ShowRawDataSymbols"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.Check_TickLabelsTop.Name = "Check_TickLabelsTop"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleLeft1.Name = "Check_TitleLeft1"
        Me.Check_TitleLeft2.Name = "Check_TitleLeft2"
        Me.Check_TitleRight1.Name = "Check_TitleRight1"
        Me.Check_TitleRight2.Name = "Check_TitleRight2"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.Check_TopLine.Name = "Check_TopLine"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox012.Name = "CheckBox012"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox123.Name = "CheckBox123"
        Me.CheckBox124.Name = "CheckBox124"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Name = "CheckBox17"
        Me.checkBox2.Name = "checkBox2"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox27.Name = "CheckBox27"
        Me.checkBox3.Name = "checkBox3"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox36.Name = "CheckBox36"
        Me.checkBox4.Name = "checkBox4"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox46.Name = "CheckBox46"
        Me.checkBox5.Name = "checkBox5"
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox65.Name = "CheckBox65"
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox75.Name = "CheckBox75"
        Me.CheckBox76.Name = "CheckBox76"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox84.Name = "CheckBox84"
        Me.CheckBox85.Name = "CheckBox85"
        Me.CheckBox86.Name = "CheckBox86"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox96.Name = "CheckBox96"
        Me.CheckBox98.Name = "CheckBox98"
        Me.checkBoxBorderBottom.Name = "checkBoxBorderBottom"
        Me.checkBoxBorderTop.Name = "checkBoxBorderTop"
        Me.CheckBoxControl1.Name = "CheckBoxControl1"
        Me.CheckBoxControl11.Name = "CheckBoxControl11"
        Me.CheckBoxControl2.Name = "CheckBoxControl2"
        Me.CheckBoxControl22.Name = "CheckBoxControl22"
        Me.CheckBoxControl26.Name = "CheckBoxControl26"
        Me.CheckBoxControl3.Name = "CheckBoxControl3"
        Me.CheckBoxControl35.Name = "CheckBoxControl35"
        Me.CheckBoxControl37.Name = "CheckBoxControl37"
        Me.CheckBoxControl38.Name = "CheckBoxControl38"
        Me.CheckBoxControl42.Name = "CheckBoxControl42"
        Me.checkBoxFillBottom.Name = "checkBoxFillBottom"
        Me.checkBoxFillTop.Name = "checkBoxFillTop"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.CheckBoxNC10.Name = "CheckBoxNC10"
        Me.CheckBoxNc10B.Name = "CheckBoxNc10B"
        Me.CheckBoxNC11.Name = "CheckBoxNC11"
        Me.CheckBoxNc11B.Name = "CheckBoxNc11B"
        Me.CheckBoxNC12.Name = "CheckBoxNC12"
        Me.CheckBoxNc12B.Name = "CheckBoxNc12B"
        Me.CheckBoxNc13.Name = "CheckBoxNc13"
        Me.CheckBoxNc14.Name = "CheckBoxNc14"
        Me.CheckBoxNc15.Name = "CheckBoxNc15"
        Me.CheckBoxNc16.Name = "CheckBoxNc16"
        Me.CheckBoxNc17.Name = "CheckBoxNc17"
        Me.CheckBoxNc18.Name = "CheckBoxNc18"
        Me.CheckBoxNc19.Name = "CheckBoxNc19"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.CheckBoxNc20.Name = "CheckBoxNc20"
        Me.CheckBoxNc21.Name = "CheckBoxNc21"
        Me.CheckBoxNc22.Name = "CheckBoxNc22"
        Me.CheckBoxNc23.Name = "CheckBoxNc23"
        Me.CheckBoxNc24.Name = "CheckBoxNc24"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNc5B.Name = "CheckBoxNc5B"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.CheckBoxNc6B.Name = "CheckBoxNc6B"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.CheckBoxNc7B.Name = "CheckBoxNc7B"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.CheckBoxNc8B.Name = "CheckBoxNc8B"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.CheckBoxNc9B.Name = "CheckBoxNc9B"
        Me.CheckBoxNCSlot36.Name = "CheckBoxNCSlot36"
        Me.CheckBoxNCSlot37.Name = "CheckBoxNCSlot37"
        Me.CheckBoxNCSlot44.Name = "CheckBoxNCSlot44"
        Me.CheckBoxNCSlot45.Name = "CheckBoxNCSlot45"
        Me.CheckBoxSlot11.Name = "CheckBoxSlot11"
        Me.CheckBoxSlot30.Name = "CheckBoxSlot30"
        Me.CheckBoxSlot32.Name = "CheckBoxSlot32"
        Me.CheckBoxSlot33.Name = "CheckBoxSlot33"
        Me.CheckBoxSlot40.Name = "CheckBoxSlot40"
        Me.CheckBoxSlot41.Name = "CheckBoxSlot41"
        Me.CheckBoxSlot42.Name = "CheckBoxSlot42"
        Me.CheckBoxSlot43.Name = "CheckBoxSlot43"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.checkConnectBetween25.Name = "checkConnectBetween25"
        Me.checkConnectBetween50.Name = "checkConnectBetween50"
        Me.checkConnectBetween75.Name = "checkConnectBetween75"
        Me.checkConnectBetweenMeans.Name = "checkConnectBetweenMeans"
        Me.checkConnectWithin25.Name = "checkConnectWithin25"
        Me.checkConnectWithin50.Name = "checkConnectWithin50"
        Me.checkConnectWithin75.Name = "checkConnectWithin75"
        Me.checkConnectWithinMeans.Name = "checkConnectWithinMeans"
        Me.checkCrossbarBottom.Name = "checkCrossbarBottom"
        Me.checkCrossbarTop.Name = "checkCrossbarTop"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.checkDotPlot.Name = "checkDotPlot"
        Me.CheckedList01.Name = "CheckedList01"
        Me.CheckedList02.Name = "CheckedList02"
        Me.CheckedList03.Name = "CheckedList03"
        Me.CheckedList04.Name = "CheckedList04"
        Me.CheckedListBox01.Name = "CheckedListBox01"
        Me.CheckedListBoxSlot24.Name = "CheckedListBoxSlot24"
        Me.checkErrorBar.Name = "checkErrorBar"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.checkFenceBottom.Name = "checkFenceBottom"
        Me.checkFenceTop.Name = "checkFenceTop"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.checkGrid25.Name = "checkGrid25"
        Me.checkGrid50.Name = "checkGrid50"
        Me.checkGrid75.Name = "checkGrid75"
        Me.checkGridBetweenX.Name = "checkGridBetweenX"
        Me.checkHisto.Name = "checkHisto"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.checkJitterErrBarRawData.Name = "checkJitterErrBarRawData"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.checkLegend.Name = "checkLegend"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.CheckList1.Name = "CheckList1"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMedianLine.Name = "checkMedianLine"
        Me.checkMedianSymbol.Name = "checkMedianSymbol"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkNotched.Name = "checkNotched"
        Me.checkOutliersMildBottom.Name = "checkOutliersMildBottom"
        Me.checkOutliersMildTop.Name = "checkOutliersMildTop"
        Me.checkOutliersSevereBottom.Name = "checkOutliersSevereBottom"
        Me.checkOutliersSevereTop.Name = "checkOutliersSevereTop"
        Me.checkOverlayAddedPlots.Name = "checkOverlayAddedPlots"
        Me.checkOverlaySubgroups.Name = "checkOverlaySubgroups"
        Me.checkPtile02.Name = "checkPtile02"
        Me.checkPtile03.Name = "checkPtile03"
        Me.checkPtile04.Name = "checkPtile04"
        Me.checkPtile05.Name = "checkPtile05"
        Me.checkPtile06.Name = "checkPtile06"
        Me.checkPtile07.Name = "checkPtile07"
        Me.checkPtile08.Name = "checkPtile08"
        Me.checkPtile09.Name = "checkPtile09"
        Me.checkReverseGroupOrder.Name = "checkReverseGroupOrder"
        Me.checkReverseSubgroupOrder.Name = "checkReverseSubgroupOrder"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkShowBoxPlot.Name = "checkShowBoxPlot"
        Me.checkShowByGroups.Name = "checkShowByGroups"
        Me.checkShowPtile.Name = "checkShowPtile"
        Me.checkShowRawDataSymbols.Name = "checkShowRawDataSymbols"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.checkTitleRight1.Name = "checkTitleRight1"
        Me.checkTitleRight2.Name = "checkTitleRight2"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.checkTopLine.Name = "checkTopLine"
        Me.CloseButton.Name = "CloseButton"
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.ColorPaletteMenuItem.Name = "ColorPaletteMenuItem"
        Me.Combo_BinInterval.Name = "Combo_BinInterval"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Combo_ErrorBarConfLevel.Name = "Combo_ErrorBarConfLevel"
        Me.Combo_ErrorBarMultiplier.Name = "Combo_ErrorBarMultiplier"
        Me.Combo_ErrorYPercentileHigh.Name = "Combo_ErrorYPercentileHigh"
        Me.Combo_ErrorYPercentileLow.Name = "Combo_ErrorYPercentileLow"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Combo_TitleLeft1.Name = "Combo_TitleLeft1"
        Me.Combo_TitleLeft2.Name = "Combo_TitleLeft2"
        Me.Combo_TitleRight1.Name = "Combo_TitleRight1"
        Me.Combo_TitleRight2.Name = "Combo_TitleRight2"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox108.Name = "ComboBox108"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox47.Name = "ComboBox47"
        Me.ComboBox49.Name = "ComboBox49"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox532.Name = "ComboBox532"
        Me.ComboBox55.Name = "ComboBox55"
        Me.ComboBox56.Name = "ComboBox56"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox63.Name = "ComboBox63"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox82.Name = "ComboBox82"
        Me.ComboBox96.Name = "ComboBox96"
        Me.ComboBoxControl1.Name = "ComboBoxControl1"
        Me.ComboBoxControl10.Name = "ComboBoxControl10"
        Me.ComboBoxControl11.Name = "ComboBoxControl11"
        Me.ComboBoxControl12.Name = "ComboBoxControl12"
        Me.ComboBoxControl13.Name = "ComboBoxControl13"
        Me.ComboBoxControl14.Name = "ComboBoxControl14"
        Me.ComboBoxControl15.Name = "ComboBoxControl15"
        Me.ComboBoxControl152.Name = "ComboBoxControl152"
        Me.ComboBoxControl16.Name = "ComboBoxControl16"
        Me.ComboBoxControl17.Name = "ComboBoxControl17"
        Me.ComboBoxControl2.Name = "ComboBoxControl2"
        Me.ComboBoxControl27.Name = "ComboBoxControl27"
        Me.ComboBoxControl28.Name = "ComboBoxControl28"
        Me.ComboBoxControl3.Name = "ComboBoxControl3"
        Me.ComboBoxControl30.Name = "ComboBoxControl30"
        Me.ComboBoxControl4.Name = "ComboBoxControl4"
        Me.ComboBoxControl42.Name = "ComboBoxControl42"
        Me.ComboBoxControl5.Name = "ComboBoxControl5"
        Me.ComboBoxControl6.Name = "ComboBoxControl6"
        Me.ComboBoxControl7.Name = "ComboBoxControl7"
        Me.ComboBoxControl8.Name = "ComboBoxControl8"
        Me.ComboBoxControl9.Name = "ComboBoxControl9"
        Me.ComboBoxNc3.Name = "ComboBoxNc3"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.comboBoxNc6.Name = "comboBoxNc6"
        Me.comboBoxNc7.Name = "comboBoxNc7"
        Me.ComboBoxNc8.Name = "ComboBoxNc8"
        Me.ComboBoxNc9.Name = "ComboBoxNc9"
        Me.ComboBoxNCSlot21.Name = "ComboBoxNCSlot21"
        Me.ComboBoxNCSlot25.Name = "ComboBoxNCSlot25"
        Me.ComboBoxNCSlot31.Name = "ComboBoxNCSlot31"
        Me.ComboBoxNCSlot34.Name = "ComboBoxNCSlot34"
        Me.ComboBoxNCSlot39.Name = "ComboBoxNCSlot39"
        Me.ComboBoxNCSlot42.Name = "ComboBoxNCSlot42"
        Me.ComboBoxSlot52.Name = "ComboBoxSlot52"
        Me.comboCenterType.Name = "comboCenterType"
        Me.comboDataLabelPosition.Name = "comboDataLabelPosition"
        Me.comboErrorBarConfLevel.Name = "comboErrorBarConfLevel"
        Me.comboErrorYPercentileHigh.Name = "comboErrorYPercentileHigh"
        Me.comboErrorYPercentileLow.Name = "comboErrorYPercentileLow"
        Me.comboGLabelColorSource.Name = "comboGLabelColorSource"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.comboLegend.Name = "comboLegend"
        Me.comboLegend2.Name = "comboLegend2"
        Me.comboLegendEntryOrder.Name = "comboLegendEntryOrder"
        Me.comboLegendLabelOrder.Name = "comboLegendLabelOrder"
        Me.comboLegendUseSizeRefSym.Name = "comboLegendUseSizeRefSym"
        Me.comboLogBaseY.Name = "comboLogBaseY"
        Me.comboLogFormatY.Name = "comboLogFormatY"
        Me.comboNumLegendColumns.Name = "comboNumLegendColumns"
        Me.comboPtileShape03.Name = "comboPtileShape03"
        Me.comboPtileShape04.Name = "comboPtileShape04"
        Me.comboPtileShape05.Name = "comboPtileShape05"
        Me.comboPtileShape06.Name = "comboPtileShape06"
        Me.comboPtileShape07.Name = "comboPtileShape07"
        Me.comboPtileShape08.Name = "comboPtileShape08"
        Me.comboPtileShape09.Name = "comboPtileShape09"
        Me.comboPtileShape10.Name = "comboPtileShape10"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.comboScaleY.Name = "comboScaleY"
        Me.comboShowLegend.Name = "comboShowLegend"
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
        Me.comboTLabelWidthSource.Name = "comboTLabelWidthSource"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.comboVLabelColorSource.Name = "comboVLabelColorSource"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.comboXLineMax.Name = "comboXLineMax"
        Me.comboXLineMin.Name = "comboXLineMin"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.comboYCrossesXLeft.Name = "comboYCrossesXLeft"
        Me.comboYCrossesXRight.Name = "comboYCrossesXRight"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYLineMax.Name = "comboYLineMax"
        Me.comboYLineMin.Name = "comboYLineMin"
        Me.ContentSplit.Name = "ContentSplit"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.CopyPlotMenuItem.Name = "CopyPlotMenuItem"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.DataPanel.Name = "DataPanel"
        Me.DetailPanel.Name = "DetailPanel"
        Me.DropDown_BinIntervalType.Name = "DropDown_BinIntervalType"
        Me.DropDown_CenterType.Name = "DropDown_CenterType"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.DropDown_DensityShape.Name = "DropDown_DensityShape"
        Me.DropDown_DensitySmoothType.Name = "DropDown_DensitySmoothType"
        Me.DropDown_ErrorBarDirection.Name = "DropDown_ErrorBarDirection"
        Me.DropDown_ErrorBarType.Name = "DropDown_ErrorBarType"
        Me.DropDown_ErrorYTypeMedian.Name = "DropDown_ErrorYTypeMedian"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.DropDown_HistoShape.Name = "DropDown_HistoShape"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_PDisplayAs.Name = "DropDown_PDisplayAs"
        Me.DropDown_PLabelColorSource.Name = "DropDown_PLabelColorSource"
        Me.DropDown_PLabelOrder.Name = "DropDown_PLabelOrder"
        Me.DropDown_PLabelShowSeg.Name = "DropDown_PLabelShowSeg"
        Me.DropDown_PtileShape01.Name = "DropDown_PtileShape01"
        Me.DropDown_PtileShape02.Name = "DropDown_PtileShape02"
        Me.DropDown_PtileShape03.Name = "DropDown_PtileShape03"
        Me.DropDown_PtileShape04.Name = "DropDown_PtileShape04"
        Me.DropDown_PtileShape05.Name = "DropDown_PtileShape05"
        Me.DropDown_PtileShape06.Name = "DropDown_PtileShape06"
        Me.DropDown_PtileShape07.Name = "DropDown_PtileShape07"
        Me.DropDown_PtileShape08.Name = "DropDown_PtileShape08"
        Me.DropDown_PtileShape09.Name = "DropDown_PtileShape09"
        Me.DropDown_PtileShape10.Name = "DropDown_PtileShape10"
        Me.DropDown_PtileShape11.Name = "DropDown_PtileShape11"
        Me.DropDown_PtileShape12.Name = "DropDown_PtileShape12"
        Me.DropDown_PtileShape13.Name = "DropDown_PtileShape13"
        Me.DropDown_PtileShape14.Name = "DropDown_PtileShape14"
        Me.DropDown_PtileShape15.Name = "DropDown_PtileShape15"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.dropDownErrorYTypeMedian.Name = "dropDownErrorYTypeMedian"
        Me.EighteenthRadioButton.Name = "EighteenthRadioButton"
        Me.EighthRadioButton.Name = "EighthRadioButton"
        Me.EleventhRadioButton.Name = "EleventhRadioButton"
        Me.ExportButton.Name = "ExportButton"
        Me.ExportDataMenuItem.Name = "ExportDataMenuItem"
        Me.ExportImageMenuItem.Name = "ExportImageMenuItem"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.FifteenthRadioButton.Name = "FifteenthRadioButton"
        Me.FifthRadioButton.Name = "FifthRadioButton"
        Me.FirstAxisGridMajorButton.Name = "FirstAxisGridMajorButton"
        Me.FirstAxisGridMinorButton.Name = "FirstAxisGridMinorButton"
        Me.FirstAxisLineButton.Name = "FirstAxisLineButton"
        Me.FirstBoxSideConnectButton.Name = "FirstBoxSideConnectButton"
        Me.FirstGridLine1Button.Name = "FirstGridLine1Button"
        Me.FirstGridLine2Button.Name = "FirstGridLine2Button"
        Me.FirstRadioButton.Name = "FirstRadioButton"
        Me.FontSizeMenuItem.Name = "FontSizeMenuItem"
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterUnderline.Name = "FooterUnderline"
        Me.FooterUnderline2.Name = "FooterUnderline2"
        Me.FourteenthRadioButton.Name = "FourteenthRadioButton"
        Me.FourthAxisGridMajorButton.Name = "FourthAxisGridMajorButton"
        Me.FourthAxisGridMinorButton.Name = "FourthAxisGridMinorButton"
        Me.FourthAxisLineButton.Name = "FourthAxisLineButton"
        Me.FourthRadioButton.Name = "FourthRadioButton"
        Me.GridLinesMenuItem.Name = "GridLinesMenuItem"
        Me.GroupCheckedListBox.Name = "GroupCheckedListBox"
        Me.GroupComboBox.Name = "GroupComboBox"
        Me.GroupsListBox.Name = "GroupsListBox"
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeadingLine01.Name = "HeadingLine01"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.headingLine11.Name = "headingLine11"
        Me.headingLine12.Name = "headingLine12"
        Me.HeadingLine13.Name = "HeadingLine13"
        Me.HeadingLine14.Name = "HeadingLine14"
        Me.HeadingLine15.Name = "HeadingLine15"
        Me.HeadingLine16.Name = "HeadingLine16"
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.headingUnderline10.Name = "headingUnderline10"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.headingUnderline16.Name = "headingUnderline16"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.headingUnderline23.Name = "headingUnderline23"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.headingUnderline31.Name = "headingUnderline31"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.headingUnderline35.Name = "headingUnderline35"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.headingUnderline4.Name = "headingUnderline4"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.headingUnderline45.Name = "headingUnderline45"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.HeadingUnderline49.Name = "HeadingUnderline49"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.headingUnderline52.Name = "headingUnderline52"
        Me.HeadingUnderline53.Name = "HeadingUnderline53"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.headingUnderline55.Name = "headingUnderline55"
        Me.headingUnderline56.Name = "headingUnderline56"
        Me.HeadingUnderline57.Name = "HeadingUnderline57"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.HeadingUnderline66.Name = "HeadingUnderline66"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.HeadingUnderline68.Name = "HeadingUnderline68"
        Me.HeadingUnderline69.Name = "HeadingUnderline69"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.headingUnderline70.Name = "headingUnderline70"
        Me.HeadingUnderline71.Name = "HeadingUnderline71"
        Me.headingUnderline72.Name = "headingUnderline72"
        Me.HeadingUnderline73.Name = "HeadingUnderline73"
        Me.HeadingUnderline74.Name = "HeadingUnderline74"
        Me.headingUnderline75.Name = "headingUnderline75"
        Me.HeadingUnderline78.Name = "HeadingUnderline78"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.HeightSpinBox.Name = "HeightSpinBox"
        Me.HeightSpinBox2.Name = "HeightSpinBox2"
        Me.HelpButton.Name = "HelpButton"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HintLabel.Name = "HintLabel"
        Me.ImportDataMenuItem.Name = "ImportDataMenuItem"
        Me.InteriorFillSplitBut.Name = "InteriorFillSplitBut"
        Me.KernelWidthSpinBox.Name = "KernelWidthSpinBox"
        Me.Label1.Name = "Label1"
        Me.label10.Name = "label10"
        Me.Label107.Name = "Label107"
        Me.Label108.Name = "Label108"
        Me.label11.Name = "label11"
        Me.Label111.Name = "Label111"
        Me.Label14.Name = "Label14"
        Me.Label146.Name = "Label146"
        Me.Label149.Name = "Label149"
        Me.Label150.Name = "Label150"
        Me.Label151.Name = "Label151"
        Me.Label157.Name = "Label157"
        Me.Label16.Name = "Label16"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.Label167.Name = "Label167"
        Me.Label169.Name = "Label169"
        Me.Label17.Name = "Label17"
        Me.Label170.Name = "Label170"
        Me.Label172.Name = "Label172"
        Me.Label173.Name = "Label173"
        Me.Label174.Name = "Label174"
        Me.Label176.Name = "Label176"
        Me.Label177.Name = "Label177"
        Me.label178.Name = "label178"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.label185.Name = "label185"
        Me.Label186.Name = "Label186"
        Me.label187.Name = "label187"
        Me.Label191.Name = "Label191"
        Me.Label192.Name = "Label192"
        Me.Label193.Name = "Label193"
        Me.Label2.Name = "Label2"
        Me.Label20.Name = "Label20"
        Me.Label202.Name = "Label202"
        Me.Label203.Name = "Label203"
        Me.label204.Name = "label204"
        Me.Label205.Name = "Label205"
        Me.Label208.Name = "Label208"
        Me.Label215.Name = "Label215"
        Me.Label216.Name = "Label216"
        Me.Label217.Name = "Label217"
        Me.Label218.Name = "Label218"
        Me.Label219.Name = "Label219"
        Me.Label22.Name = "Label22"
        Me.Label220.Name = "Label220"
        Me.Label221.Name = "Label221"
        Me.Label222.Name = "Label222"
        Me.label223.Name = "label223"
        Me.label225.Name = "label225"
        Me.Label229.Name = "Label229"
        Me.Label23.Name = "Label23"
        Me.Label230.Name = "Label230"
        Me.Label231.Name = "Label231"
        Me.Label24.Name = "Label24"
        Me.Label25.Name = "Label25"
        Me.Label29.Name = "Label29"
        Me.Label3.Name = "Label3"
        Me.Label32.Name = "Label32"
        Me.Label37.Name = "Label37"
        Me.Label4.Name = "Label4"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.Label47.Name = "Label47"
        Me.Label483.Name = "Label483"
        Me.Label5.Name = "Label5"
        Me.Label51.Name = "Label51"
        Me.Label52.Name = "Label52"
        Me.Label57.Name = "Label57"
        Me.Label6.Name = "Label6"
        Me.Label62.Name = "Label62"
        Me.label72.Name = "label72"
        Me.Label75.Name = "Label75"
        Me.Label_BoxPlotWidth.Name = "Label_BoxPlotWidth"
        Me.Label_DensityPlotWidth.Name = "Label_DensityPlotWidth"
        Me.Label_DotPlotWidth.Name = "Label_DotPlotWidth"
        Me.Label_ErrBarPlotWidth.Name = "Label_ErrBarPlotWidth"
        Me.Label_HistogramWidth.Name = "Label_HistogramWidth"
        Me.Label_Perc1.Name = "Label_Perc1"
        Me.Label_Perc2.Name = "Label_Perc2"
        Me.Label_PercentilePlotWidth.Name = "Label_PercentilePlotWidth"
        Me.Label_Ptile01.Name = "Label_Ptile01"
        Me.Label_Ptile02.Name = "Label_Ptile02"
        Me.Label_Ptile03.Name = "Label_Ptile03"
        Me.Label_Ptile04.Name = "Label_Ptile04"
        Me.Label_Ptile05.Name = "Label_Ptile05"
        Me.Label_Ptile06.Name = "Label_Ptile06"
        Me.Label_Ptile07.Name = "Label_Ptile07"
        Me.Label_Ptile08.Name = "Label_Ptile08"
        Me.Label_Ptile09.Name = "Label_Ptile09"
        Me.Label_Ptile10.Name = "Label_Ptile10"
        Me.Label_Ptile11.Name = "Label_Ptile11"
        Me.Label_Ptile12.Name = "Label_Ptile12"
        Me.Label_Ptile13.Name = "Label_Ptile13"
        Me.Label_Ptile14.Name = "Label_Ptile14"
        Me.Label_Ptile15.Name = "Label_Ptile15"
        Me.Label_YCenter.Name = "Label_YCenter"
        Me.labelBoxPlotWidth.Name = "labelBoxPlotWidth"
        Me.LabelComboBox.Name = "LabelComboBox"
        Me.LabelControl132.Name = "LabelControl132"
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl31.Name = "LabelControl31"
        Me.labelDensityPlotWidth.Name = "labelDensityPlotWidth"
        Me.labelDotPlotWidth.Name = "labelDotPlotWidth"
        Me.labelErrBarPlotWidth.Name = "labelErrBarPlotWidth"
        Me.LabelListBox.Name = "LabelListBox"
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC10.Name = "LabelNC10"
        Me.LabelNC100.Name = "LabelNC100"
        Me.LabelNC101.Name = "LabelNC101"
        Me.LabelNC103.Name = "LabelNC103"
        Me.LabelNC107.Name = "LabelNC107"
        Me.LabelNC109.Name = "LabelNC109"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC110.Name = "LabelNC110"
        Me.LabelNC111.Name = "LabelNC111"
        Me.LabelNC112.Name = "LabelNC112"
        Me.LabelNC113.Name = "LabelNC113"
        Me.LabelNC114.Name = "LabelNC114"
        Me.LabelNC115.Name = "LabelNC115"
        Me.LabelNC116.Name = "LabelNC116"
        Me.LabelNC117.Name = "LabelNC117"
        Me.LabelNC118.Name = "LabelNC118"
        Me.LabelNC119.Name = "LabelNC119"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC120.Name = "LabelNC120"
        Me.LabelNC121.Name = "LabelNC121"
        Me.LabelNC122.Name = "LabelNC122"
        Me.LabelNC124.Name = "LabelNC124"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC14.Name = "LabelNC14"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC16.Name = "LabelNC16"
        Me.LabelNC17.Name = "LabelNC17"
        Me.LabelNC18.Name = "LabelNC18"
        Me.LabelNC19.Name = "LabelNC19"
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC20.Name = "LabelNC20"
        Me.LabelNC21.Name = "LabelNC21"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC25.Name = "LabelNC25"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC28.Name = "LabelNC28"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.labelNc32.Name = "labelNc32"
        Me.LabelNC33.Name = "LabelNC33"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC38.Name = "LabelNC38"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC40.Name = "LabelNC40"
        Me.LabelNC41.Name = "LabelNC41"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC43.Name = "LabelNC43"
        Me.LabelNC44.Name = "LabelNC44"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC46.Name = "LabelNC46"
        Me.LabelNC47.Name = "LabelNC47"
        Me.LabelNC48.Name = "LabelNC48"
        Me.LabelNC49.Name = "LabelNC49"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC50.Name = "LabelNC50"
        Me.LabelNC51.Name = "LabelNC51"
        Me.LabelNC52.Name = "LabelNC52"
        Me.LabelNC53.Name = "LabelNC53"
        Me.LabelNC54.Name = "LabelNC54"
        Me.LabelNC55.Name = "LabelNC55"
        Me.LabelNC56.Name = "LabelNC56"
        Me.LabelNC57.Name = "LabelNC57"
        Me.LabelNC58.Name = "LabelNC58"
        Me.LabelNC59.Name = "LabelNC59"
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC60.Name = "LabelNC60"
        Me.labelNc61.Name = "labelNc61"
        Me.LabelNC62.Name = "LabelNC62"
        Me.LabelNC63.Name = "LabelNC63"
        Me.LabelNC64.Name = "LabelNC64"
        Me.LabelNC65.Name = "LabelNC65"
        Me.LabelNC66.Name = "LabelNC66"
        Me.LabelNC67.Name = "LabelNC67"
        Me.LabelNC68.Name = "LabelNC68"
        Me.LabelNC69.Name = "LabelNC69"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC70.Name = "LabelNC70"
        Me.labelNc71.Name = "labelNc71"
        Me.LabelNC72.Name = "LabelNC72"
        Me.labelNc73.Name = "labelNc73"
        Me.LabelNC74.Name = "LabelNC74"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC77.Name = "LabelNC77"
        Me.LabelNC78.Name = "LabelNC78"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC80.Name = "LabelNC80"
        Me.LabelNC81.Name = "LabelNC81"
        Me.LabelNC82.Name = "LabelNC82"
        Me.LabelNC83.Name = "LabelNC83"
        Me.LabelNC84.Name = "LabelNC84"
        Me.LabelNC85.Name = "LabelNC85"
        Me.labelNc87.Name = "labelNc87"
        Me.LabelNC88.Name = "LabelNC88"
        Me.LabelNC89.Name = "LabelNC89"
        Me.LabelNC9.Name = "LabelNC9"
        Me.LabelNC90.Name = "LabelNC90"
        Me.LabelNC91.Name = "LabelNC91"
        Me.LabelNC92.Name = "LabelNC92"
        Me.LabelNC93.Name = "LabelNC93"
        Me.LabelNC94.Name = "LabelNC94"
        Me.LabelNC95.Name = "LabelNC95"
        Me.LabelNC96.Name = "LabelNC96"
        Me.LabelNC97.Name = "LabelNC97"
        Me.LabelNC98.Name = "LabelNC98"
        Me.labelPerc1.Name = "labelPerc1"
        Me.labelPerc2.Name = "labelPerc2"
        Me.labelPercentilePlotWidth.Name = "labelPercentilePlotWidth"
        Me.labelPtile03.Name = "labelPtile03"
        Me.labelPtile04.Name = "labelPtile04"
        Me.labelPtile05.Name = "labelPtile05"
        Me.labelPtile06.Name = "labelPtile06"
        Me.labelPtile07.Name = "labelPtile07"
        Me.labelPtile08.Name = "labelPtile08"
        Me.labelPtile09.Name = "labelPtile09"
        Me.LabelTextBox.Name = "LabelTextBox"
        Me.LabelTextBox2.Name = "LabelTextBox2"
        Me.labelYCenter.Name = "labelYCenter"
        Me.LeftAxisLabel.Name = "LeftAxisLabel"
        Me.LegendContextMenu.Name = "LegendContextMenu"
        Me.LegendFrameButton.Name = "LegendFrameButton"
        Me.LegendPanel.Name = "LegendPanel"
        Me.LinearRadioButton.Name = "LinearRadioButton"
        Me.LineButton.Name = "LineButton"
        Me.LineWidthMenuItem.Name = "LineWidthMenuItem"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_Percentiles.Name = "ListBox_Percentiles"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.listBoxComment.Name = "listBoxComment"
        Me.ListBoxControl1.Name = "ListBoxControl1"
        Me.ListBoxControl2.Name = "ListBoxControl2"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.MainHeadingUnderline.Name = "MainHeadingUnderline"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainTabControl.Name = "MainTabControl"
        Me.MaximumSpinBox.Name = "MaximumSpinBox"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.menuFile.Name = "menuFile"
        Me.menuFileCancel.Name = "menuFileCancel"
        Me.menuFileLoad.Name = "menuFileLoad"
        Me.menuFileNew.Name = "menuFileNew"
        Me.menuFileOk.Name = "menuFileOk"
        Me.menuFileSave.Name = "menuFileSave"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelpCommonComponents.Name = "menuHelpCommonComponents"
        Me.menuHelpPlot.Name = "menuHelpPlot"
        Me.menuStrip1.Name = "menuStrip1"
        Me.MethodComboBox.Name = "MethodComboBox"
        Me.MinimumSpinBox.Name = "MinimumSpinBox"
        Me.mnuFileSeparator15.Name = "mnuFileSeparator15"
        Me.NcPanel.Name = "NcPanel"
        Me.NineteenthRadioButton.Name = "NineteenthRadioButton"
        Me.NinthRadioButton.Name = "NinthRadioButton"
        Me.NormalizeCheckBox.Name = "NormalizeCheckBox"
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabel2.Name = "NoteLabel2"
        Me.OkButton.Name = "OkButton"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.Orange01.Name = "Orange01"
        Me.Orange24.Name = "Orange24"
        Me.Orange25.Name = "Orange25"
        Me.Orange26.Name = "Orange26"
        Me.Orange49.Name = "Orange49"
        Me.OrangeButton.Name = "OrangeButton"
        Me.OrangeButtonEight.Name = "OrangeButtonEight"
        Me.OrangeButtonFive.Name = "OrangeButtonFive"
        Me.OrangeButtonFour.Name = "OrangeButtonFour"
        Me.OrangeButtonNine.Name = "OrangeButtonNine"
        Me.OrangeButtonOne.Name = "OrangeButtonOne"
        Me.OrangeButtonSeven.Name = "OrangeButtonSeven"
        Me.OrangeButtonSix.Name = "OrangeButtonSix"
        Me.OrangeButtonTen.Name = "OrangeButtonTen"
        Me.OrangeButtonThree.Name = "OrangeButtonThree"
        Me.OrangeButtonTwo.Name = "OrangeButtonTwo"
        Me.PaletteComboBox.Name = "PaletteComboBox"
        Me.Panel01.Name = "Panel01"
        Me.Panel02.Name = "Panel02"
        Me.Panel022.Name = "Panel022"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel04.Name = "Panel04"
        Me.Panel06.Name = "Panel06"
        Me.Panel08.Name = "Panel08"
        Me.Panel09.Name = "Panel09"
        Me.Panel1.Name = "Panel1"
        Me.Panel10.Name = "Panel10"
        Me.Panel102.Name = "Panel102"
        Me.Panel11.Name = "Panel11"
        Me.Panel112.Name = "Panel112"
        Me.Panel12.Name = "Panel12"
        Me.Panel122.Name = "Panel122"
        Me.Panel13.Name = "Panel13"
        Me.Panel14.Name = "Panel14"
        Me.Panel15.Name = "Panel15"
        Me.Panel16.Name = "Panel16"
        Me.Panel18.Name = "Panel18"
        Me.Panel2.Name = "Panel2"
        Me.Panel20.Name = "Panel20"
        Me.Panel23.Name = "Panel23"
        Me.Panel24.Name = "Panel24"
        Me.Panel26.Name = "Panel26"
        Me.Panel3.Name = "Panel3"
        Me.Panel32.Name = "Panel32"
        Me.panel33.Name = "panel33"
        Me.panel35.Name = "panel35"
        Me.Panel37.Name = "Panel37"
        Me.Panel4.Name = "Panel4"
        Me.Panel40.Name = "Panel40"
        Me.Panel45.Name = "Panel45"
        Me.Panel5.Name = "Panel5"
        Me.panel50.Name = "panel50"
        Me.Panel52.Name = "Panel52"
        Me.Panel522.Name = "Panel522"
        Me.Panel53.Name = "Panel53"
        Me.Panel57.Name = "Panel57"
        Me.Panel6.Name = "Panel6"
        Me.Panel62.Name = "Panel62"
        Me.Panel66.Name = "Panel66"
        Me.Panel67.Name = "Panel67"
        Me.Panel702.Name = "Panel702"
        Me.Panel73.Name = "Panel73"
        Me.Panel74.Name = "Panel74"
        Me.Panel77.Name = "Panel77"
        Me.Panel78.Name = "Panel78"
        Me.Panel8.Name = "Panel8"
        Me.Panel83.Name = "Panel83"
        Me.Panel85.Name = "Panel85"
        Me.Panel87.Name = "Panel87"
        Me.Panel88.Name = "Panel88"
        Me.Panel89.Name = "Panel89"
        Me.panel9.Name = "panel9"
        Me.Panel93.Name = "Panel93"
        Me.Panel94.Name = "Panel94"
        Me.Panel_BoxPlotWidth.Name = "Panel_BoxPlotWidth"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_Center.Name = "Panel_Center"
        Me.Panel_ConnectBetweenGroups.Name = "Panel_ConnectBetweenGroups"
        Me.Panel_ConnectWithinGroups.Name = "Panel_ConnectWithinGroups"
        Me.Panel_DensityPlotWidth.Name = "Panel_DensityPlotWidth"
        Me.Panel_DotPlotWidth.Name = "Panel_DotPlotWidth"
        Me.Panel_ErrBarPlotWidth.Name = "Panel_ErrBarPlotWidth"
        Me.Panel_GroupGap.Name = "Panel_GroupGap"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Panel_HistogramWidth.Name = "Panel_HistogramWidth"
        Me.Panel_PercentilePlotWidth.Name = "Panel_PercentilePlotWidth"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Panel_PlotGap.Name = "Panel_PlotGap"
        Me.Panel_Ptile01.Name = "Panel_Ptile01"
        Me.Panel_Ptile02.Name = "Panel_Ptile02"
        Me.Panel_Ptile03.Name = "Panel_Ptile03"
        Me.Panel_Ptile04.Name = "Panel_Ptile04"
        Me.Panel_Ptile05.Name = "Panel_Ptile05"
        Me.Panel_Ptile06.Name = "Panel_Ptile06"
        Me.Panel_Ptile07.Name = "Panel_Ptile07"
        Me.Panel_Ptile08.Name = "Panel_Ptile08"
        Me.Panel_Ptile09.Name = "Panel_Ptile09"
        Me.Panel_Ptile10.Name = "Panel_Ptile10"
        Me.Panel_Ptile11.Name = "Panel_Ptile11"
        Me.Panel_Ptile12.Name = "Panel_Ptile12"
        Me.Panel_Ptile13.Name = "Panel_Ptile13"
        Me.Panel_Ptile14.Name = "Panel_Ptile14"
        Me.Panel_Ptile15.Name = "Panel_Ptile15"
        Me.Panel_RawDataInfo.Name = "Panel_RawDataInfo"
        Me.Panel_SubgroupGap.Name = "Panel_SubgroupGap"
        Me.Panel_WhiskerBelowMedian.Name = "Panel_WhiskerBelowMedian"
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.panelBlueBorder4.Name = "panelBlueBorder4"
        Me.panelBlueBorder6.Name = "panelBlueBorder6"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.panelBoxPlotWidth.Name = "panelBoxPlotWidth"
        Me.panelButtons.Name = "panelButtons"
        Me.panelCenter.Name = "panelCenter"
        Me.panelConnectBetweenGroups.Name = "panelConnectBetweenGroups"
        Me.panelConnectWithinGroups.Name = "panelConnectWithinGroups"
        Me.PanelControl12.Name = "PanelControl12"
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl23.Name = "PanelControl23"
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl6.Name = "PanelControl6"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.panelDensityPlotWidth.Name = "panelDensityPlotWidth"
        Me.panelDotPlotWidth.Name = "panelDotPlotWidth"
        Me.panelErrBarPlotWidth.Name = "panelErrBarPlotWidth"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.panelHelp.Name = "panelHelp"
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC10.Name = "PanelNC10"
        Me.PanelNC100.Name = "PanelNC100"
        Me.PanelNC101.Name = "PanelNC101"
        Me.PanelNC103.Name = "PanelNC103"
        Me.panelNc104.Name = "panelNc104"
        Me.panelNc105.Name = "panelNc105"
        Me.PanelNC106.Name = "PanelNC106"
        Me.panelNc108.Name = "panelNc108"
        Me.PanelNC109.Name = "PanelNC109"
        Me.PanelNC11.Name = "PanelNC11"
        Me.panelNc110.Name = "panelNc110"
        Me.PanelNC111.Name = "PanelNC111"
        Me.panelNc112.Name = "panelNc112"
        Me.PanelNC114.Name = "PanelNC114"
        Me.PanelNC115.Name = "PanelNC115"
        Me.PanelNC116.Name = "PanelNC116"
        Me.PanelNC117.Name = "PanelNC117"
        Me.PanelNC118.Name = "PanelNC118"
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC120.Name = "PanelNC120"
        Me.PanelNC121.Name = "PanelNC121"
        Me.PanelNC124.Name = "PanelNC124"
        Me.PanelNC125.Name = "PanelNC125"
        Me.PanelNC126.Name = "PanelNC126"
        Me.PanelNC127.Name = "PanelNC127"
        Me.PanelNC128.Name = "PanelNC128"
        Me.PanelNC129.Name = "PanelNC129"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC130.Name = "PanelNC130"
        Me.PanelNC131.Name = "PanelNC131"
        Me.PanelNC132.Name = "PanelNC132"
        Me.PanelNC133.Name = "PanelNC133"
        Me.PanelNC134.Name = "PanelNC134"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC136.Name = "PanelNC136"
        Me.PanelNC137.Name = "PanelNC137"
        Me.PanelNC138.Name = "PanelNC138"
        Me.PanelNC139.Name = "PanelNC139"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC140.Name = "PanelNC140"
        Me.PanelNC146.Name = "PanelNC146"
        Me.PanelNC147.Name = "PanelNC147"
        Me.PanelNC148.Name = "PanelNC148"
        Me.PanelNC149.Name = "PanelNC149"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC150.Name = "PanelNC150"
        Me.PanelNC151.Name = "PanelNC151"
        Me.PanelNC153.Name = "PanelNC153"
        Me.panelNc156.Name = "panelNc156"
        Me.PanelNC157.Name = "PanelNC157"
        Me.PanelNC158.Name = "PanelNC158"
        Me.PanelNC159.Name = "PanelNC159"
        Me.panelNc16.Name = "panelNc16"
        Me.PanelNC165.Name = "PanelNC165"
        Me.PanelNC169.Name = "PanelNC169"
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC171.Name = "PanelNC171"
        Me.PanelNC173.Name = "PanelNC173"
        Me.PanelNC176.Name = "PanelNC176"
        Me.PanelNC178.Name = "PanelNC178"
        Me.PanelNC18.Name = "PanelNC18"
        Me.PanelNC181.Name = "PanelNC181"
        Me.PanelNC182.Name = "PanelNC182"
        Me.PanelNC183.Name = "PanelNC183"
        Me.PanelNC186.Name = "PanelNC186"
        Me.PanelNC187.Name = "PanelNC187"
        Me.PanelNC1888.Name = "PanelNC1888"
        Me.PanelNC189.Name = "PanelNC189"
        Me.PanelNC19.Name = "PanelNC19"
        Me.PanelNC190.Name = "PanelNC190"
        Me.PanelNC191.Name = "PanelNC191"
        Me.PanelNC192.Name = "PanelNC192"
        Me.PanelNC193.Name = "PanelNC193"
        Me.PanelNC194.Name = "PanelNC194"
        Me.PanelNC195.Name = "PanelNC195"
        Me.PanelNC196.Name = "PanelNC196"
        Me.PanelNC1979.Name = "PanelNC1979"
        Me.panelNc1981.Name = "panelNc1981"
        Me.PanelNC199.Name = "PanelNC199"
        Me.PanelNC1992.Name = "PanelNC1992"
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC20.Name = "PanelNC20"
        Me.PanelNC200.Name = "PanelNC200"
        Me.PanelNC201.Name = "PanelNC201"
        Me.PanelNC202.Name = "PanelNC202"
        Me.PanelNC204.Name = "PanelNC204"
        Me.PanelNC205.Name = "PanelNC205"
        Me.PanelNC209.Name = "PanelNC209"
        Me.panelNc21.Name = "panelNc21"
        Me.PanelNC212.Name = "PanelNC212"
        Me.PanelNC213.Name = "PanelNC213"
        Me.PanelNC215.Name = "PanelNC215"
        Me.PanelNC218.Name = "PanelNC218"
        Me.PanelNC22.Name = "PanelNC22"
        Me.PanelNC23.Name = "PanelNC23"
        Me.PanelNC24.Name = "PanelNC24"
        Me.PanelNC25.Name = "PanelNC25"
        Me.PanelNC26.Name = "PanelNC26"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC29.Name = "PanelNC29"
        Me.PanelNC3.Name = "PanelNC3"
        Me.panelNc30.Name = "panelNc30"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC33.Name = "PanelNC33"
        Me.PanelNC34.Name = "PanelNC34"
        Me.PanelNC35.Name = "PanelNC35"
        Me.panelNc36.Name = "panelNc36"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNc3B.Name = "PanelNc3B"
        Me.PanelNC4.Name = "PanelNC4"
        Me.PanelNC40.Name = "PanelNC40"
        Me.panelNc41.Name = "panelNc41"
        Me.panelNc42.Name = "panelNc42"
        Me.PanelNC43.Name = "PanelNC43"
        Me.panelNc44.Name = "panelNc44"
        Me.PanelNC45.Name = "PanelNC45"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC48.Name = "PanelNC48"
        Me.panelNc49.Name = "panelNc49"
        Me.PanelNc4B.Name = "PanelNc4B"
        Me.PanelNC5.Name = "PanelNC5"
        Me.panelNc50.Name = "panelNc50"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC52.Name = "PanelNC52"
        Me.panelNc53.Name = "panelNc53"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC63.Name = "PanelNC63"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC66.Name = "PanelNC66"
        Me.PanelNC69.Name = "PanelNC69"
        Me.panelNc7.Name = "panelNc7"
        Me.PanelNC70.Name = "PanelNC70"
        Me.panelNc71.Name = "panelNc71"
        Me.PanelNC72.Name = "PanelNC72"
        Me.PanelNC73.Name = "PanelNC73"
        Me.PanelNC74.Name = "PanelNC74"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC80.Name = "PanelNC80"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC9.Name = "PanelNC9"
        Me.PanelNC92.Name = "PanelNC92"
        Me.PanelNC96.Name = "PanelNC96"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.panelNc991.Name = "panelNc991"
        Me.panelNc997.Name = "panelNc997"
        Me.PanelNCSlot19.Name = "PanelNCSlot19"
        Me.PanelNCSlot23.Name = "PanelNCSlot23"
        Me.PanelNCSlot27.Name = "PanelNCSlot27"
        Me.PanelNCSlot9.Name = "PanelNCSlot9"
        Me.panelPercentilePlotWidth.Name = "panelPercentilePlotWidth"
        Me.panelPicBox.Name = "panelPicBox"
        Me.panelPtile02.Name = "panelPtile02"
        Me.panelPtile03.Name = "panelPtile03"
        Me.panelPtile04.Name = "panelPtile04"
        Me.panelPtile05.Name = "panelPtile05"
        Me.panelPtile06.Name = "panelPtile06"
        Me.panelPtile07.Name = "panelPtile07"
        Me.panelPtile08.Name = "panelPtile08"
        Me.panelPtile09.Name = "panelPtile09"
        Me.panelRawDataInfo.Name = "panelRawDataInfo"
        Me.PanelSlot15.Name = "PanelSlot15"
        Me.PanelSlot25.Name = "PanelSlot25"
        Me.PanelSlot26.Name = "PanelSlot26"
        Me.PanelSlot46.Name = "PanelSlot46"
        Me.PanelSlot7.Name = "PanelSlot7"
        Me.panelWhiskerBelowMedian.Name = "panelWhiskerBelowMedian"
        Me.PdBackgroundFrameButton.Name = "PdBackgroundFrameButton"
        Me.picBox.Name = "picBox"
        Me.PlotContextMenu.Name = "PlotContextMenu"
        Me.PlotPanel.Name = "PlotPanel"
        Me.PreviewPanel.Name = "PreviewPanel"
        Me.PrintPlotMenuItem.Name = "PrintPlotMenuItem"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.QuantitySpinBox.Name = "QuantitySpinBox"
        Me.QuartileRadioButton.Name = "QuartileRadioButton"
        Me.Radio_1.Name = "Radio_1"
        Me.Radio_10.Name = "Radio_10"
        Me.Radio_11.Name = "Radio_11"
        Me.Radio_12.Name = "Radio_12"
        Me.Radio_13.Name = "Radio_13"
        Me.Radio_14.Name = "Radio_14"
        Me.Radio_15.Name = "Radio_15"
        Me.Radio_16.Name = "Radio_16"
        Me.Radio_17.Name = "Radio_17"
        Me.Radio_18.Name = "Radio_18"
        Me.Radio_19.Name = "Radio_19"
        Me.Radio_2.Name = "Radio_2"
        Me.Radio_20.Name = "Radio_20"
        Me.Radio_21.Name = "Radio_21"
        Me.Radio_22.Name = "Radio_22"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_3.Name = "Radio_3"
        Me.Radio_4.Name = "Radio_4"
        Me.Radio_5.Name = "Radio_5"
        Me.Radio_6.Name = "Radio_6"
        Me.Radio_7.Name = "Radio_7"
        Me.Radio_8.Name = "Radio_8"
        Me.Radio_9.Name = "Radio_9"
        Me.Radio_BinAuto.Name = "Radio_BinAuto"
        Me.Radio_BinCount.Name = "Radio_BinCount"
        Me.Radio_BinInterval.Name = "Radio_BinInterval"
        Me.Radio_CrossbarBorderBottom.Name = "Radio_CrossbarBorderBottom"
        Me.Radio_CrossbarBorderTop.Name = "Radio_CrossbarBorderTop"
        Me.Radio_CrossbarCustomBottom.Name = "Radio_CrossbarCustomBottom"
        Me.Radio_CrossbarCustomTop.Name = "Radio_CrossbarCustomTop"
        Me.Radio_ErrorBarLineBorder.Name = "Radio_ErrorBarLineBorder"
        Me.Radio_ErrorBarLineCustom.Name = "Radio_ErrorBarLineCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_IWidth_Auto.Name = "Radio_IWidth_Auto"
        Me.Radio_IWidth_Pcnt.Name = "Radio_IWidth_Pcnt"
        Me.Radio_MedianBorder.Name = "Radio_MedianBorder"
        Me.Radio_MedianCustom.Name = "Radio_MedianCustom"
        Me.Radio_MethodClassical.Name = "Radio_MethodClassical"
        Me.Radio_OrientHort.Name = "Radio_OrientHort"
        Me.Radio_OrientVert.Name = "Radio_OrientVert"
        Me.Radio_WhiskerBorderBottom.Name = "Radio_WhiskerBorderBottom"
        Me.Radio_WhiskerBorderTop.Name = "Radio_WhiskerBorderTop"
        Me.Radio_WhiskerCustomBottom.Name = "Radio_WhiskerCustomBottom"
        Me.Radio_WhiskerCustomTop.Name = "Radio_WhiskerCustomTop"
        Me.Radio_WhiskerMethodPercentile.Name = "Radio_WhiskerMethodPercentile"
        Me.RadioButton01.Name = "RadioButton01"
        Me.RadioButton02.Name = "RadioButton02"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.RadioButtonNC10.Name = "RadioButtonNC10"
        Me.RadioButtonNC2.Name = "RadioButtonNC2"
        Me.RadioButtonNC3.Name = "RadioButtonNC3"
        Me.RadioButtonNC4.Name = "RadioButtonNC4"
        Me.RadioButtonNC5.Name = "RadioButtonNC5"
        Me.RadioButtonNC6.Name = "RadioButtonNC6"
        Me.RadioButtonNC7.Name = "RadioButtonNC7"
        Me.RadioButtonNC8.Name = "RadioButtonNC8"
        Me.RadioButtonNC9.Name = "RadioButtonNC9"
        Me.RadioButtonSlot3.Name = "RadioButtonSlot3"
        Me.RadioButtonSlot4.Name = "RadioButtonSlot4"
        Me.radioCrossbarBorderBottom.Name = "radioCrossbarBorderBottom"
        Me.radioCrossbarBorderTop.Name = "radioCrossbarBorderTop"
        Me.radioCrossbarCustomBottom.Name = "radioCrossbarCustomBottom"
        Me.radioCrossbarCustomTop.Name = "radioCrossbarCustomTop"
        Me.RadioIWidthAuto.Name = "RadioIWidthAuto"
        Me.RadioIWidthPcnt.Name = "RadioIWidthPcnt"
        Me.radioMedianBorder.Name = "radioMedianBorder"
        Me.radioMedianCustom.Name = "radioMedianCustom"
        Me.radioMethodClassical.Name = "radioMethodClassical"
        Me.radioOrientHort.Name = "radioOrientHort"
        Me.radioOrientVert.Name = "radioOrientVert"
        Me.radioWhiskerBorderBottom.Name = "radioWhiskerBorderBottom"
        Me.radioWhiskerBorderTop.Name = "radioWhiskerBorderTop"
        Me.radioWhiskerCustomBottom.Name = "radioWhiskerCustomBottom"
        Me.radioWhiskerCustomTop.Name = "radioWhiskerCustomTop"
        Me.radioWhiskerMethodPercentile.Name = "radioWhiskerMethodPercentile"
        Me.RectangleShape.Name = "RectangleShape"
        Me.rectangleShape1.Name = "rectangleShape1"
        Me.ResetButton.Name = "ResetButton"
        Me.ResetZoomMenuItem.Name = "ResetZoomMenuItem"
        Me.ResultsPanel.Name = "ResultsPanel"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.richTextNotes.Name = "richTextNotes"
        Me.RunButton.Name = "RunButton"
        Me.RunButton2.Name = "RunButton2"
        Me.SaveButton.Name = "SaveButton"
        Me.SavePlotMenuItem.Name = "SavePlotMenuItem"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SecondAxisLineButton.Name = "SecondAxisLineButton"
        Me.SecondBlueBorderPanel.Name = "SecondBlueBorderPanel"
        Me.SecondBoxSideConnectButton.Name = "SecondBoxSideConnectButton"
        Me.SecondGridLine1Button.Name = "SecondGridLine1Button"
        Me.SecondGridLine2Button.Name = "SecondGridLine2Button"
        Me.SecondNcButton.Name = "SecondNcButton"
        Me.SecondRadioButton.Name = "SecondRadioButton"
        Me.SectionHeadingLine.Name = "SectionHeadingLine"
        Me.SettingsPanel.Name = "SettingsPanel"
        Me.SettingsTabPage.Name = "SettingsTabPage"
        Me.SeventeenthRadioButton.Name = "SeventeenthRadioButton"
        Me.SeventhRadioButton.Name = "SeventhRadioButton"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.ShowBoxesCheckBox.Name = "ShowBoxesCheckBox"
        Me.ShowDensityCheckBox.Name = "ShowDensityCheckBox"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ShowGridCheckBox2.Name = "ShowGridCheckBox2"
        Me.ShowJitterCheckBox.Name = "ShowJitterCheckBox"
        Me.ShowLegendCheck.Name = "ShowLegendCheck"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.ShowLegendCheckBox2.Name = "ShowLegendCheckBox2"
        Me.ShowMeanCheckBox.Name = "ShowMeanCheckBox"
        Me.ShowMeanMenuItem.Name = "ShowMeanMenuItem"
        Me.ShowMedianMenuItem.Name = "ShowMedianMenuItem"
        Me.ShowOutliersCheckBox.Name = "ShowOutliersCheckBox"
        Me.ShowOutliersMenuItem.Name = "ShowOutliersMenuItem"
        Me.SidePanel.Name = "SidePanel"
        Me.SideSplitter.Name = "SideSplitter"
        Me.SixteenthRadioButton.Name = "SixteenthRadioButton"
        Me.SixthRadioButton.Name = "SixthRadioButton"
        Me.SmoothingSpinBox.Name = "SmoothingSpinBox"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BinCount.Name = "Spin_BinCount"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_BoxPercentWidth.Name = "Spin_BoxPercentWidth"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DensityNumCalcs.Name = "Spin_DensityNumCalcs"
        Me.Spin_DensityPcntData.Name = "Spin_DensityPcntData"
        Me.Spin_DensityPercentWidth.Name = "Spin_DensityPercentWidth"
        Me.Spin_ErrBarRawDataPercentJitter.Name = "Spin_ErrBarRawDataPercentJitter"
        Me.Spin_ErrorBarCrossbarPercentWidth.Name = "Spin_ErrorBarCrossbarPercentWidth"
        Me.Spin_ErrorBarPercentWidth.Name = "Spin_ErrorBarPercentWidth"
        Me.Spin_GapAddedPlots.Name = "Spin_GapAddedPlots"
        Me.Spin_GapGroup.Name = "Spin_GapGroup"
        Me.Spin_GapSubgroup.Name = "Spin_GapSubgroup"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_HistoPercentWidth.Name = "Spin_HistoPercentWidth"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_MaxUniques.Name = "Spin_MaxUniques"
        Me.Spin_NumGrp1s.Name = "Spin_NumGrp1s"
        Me.Spin_NumGrp2s.Name = "Spin_NumGrp2s"
        Me.Spin_PctWidthBottom.Name = "Spin_PctWidthBottom"
        Me.Spin_PctWidthTop.Name = "Spin_PctWidthTop"
        Me.Spin_PercentJitterWidth.Name = "Spin_PercentJitterWidth"
        Me.Spin_PLabVSpace.Name = "Spin_PLabVSpace"
        Me.Spin_PPSize.Name = "Spin_PPSize"
        Me.Spin_PPSizeI.Name = "Spin_PPSizeI"
        Me.Spin_PtileLimit01.Name = "Spin_PtileLimit01"
        Me.Spin_PtileLimit02.Name = "Spin_PtileLimit02"
        Me.Spin_PtileLimit03.Name = "Spin_PtileLimit03"
        Me.Spin_PtileLimit04.Name = "Spin_PtileLimit04"
        Me.Spin_PtileLimit05.Name = "Spin_PtileLimit05"
        Me.Spin_PtileLimit06.Name = "Spin_PtileLimit06"
        Me.Spin_PtileLimit07.Name = "Spin_PtileLimit07"
        Me.Spin_PtileLimit08.Name = "Spin_PtileLimit08"
        Me.Spin_PtileLimit09.Name = "Spin_PtileLimit09"
        Me.Spin_PtileLimit10.Name = "Spin_PtileLimit10"
        Me.Spin_PtileLimit11.Name = "Spin_PtileLimit11"
        Me.Spin_PtileLimit12.Name = "Spin_PtileLimit12"
        Me.Spin_PtileLimit13.Name = "Spin_PtileLimit13"
        Me.Spin_PtileLimit14.Name = "Spin_PtileLimit14"
        Me.Spin_PtileLimit15.Name = "Spin_PtileLimit15"
        Me.Spin_PtilePercentWidth.Name = "Spin_PtilePercentWidth"
        Me.Spin_PtileWidth01.Name = "Spin_PtileWidth01"
        Me.Spin_PtileWidth02.Name = "Spin_PtileWidth02"
        Me.Spin_PtileWidth03.Name = "Spin_PtileWidth03"
        Me.Spin_PtileWidth04.Name = "Spin_PtileWidth04"
        Me.Spin_PtileWidth05.Name = "Spin_PtileWidth05"
        Me.Spin_PtileWidth06.Name = "Spin_PtileWidth06"
        Me.Spin_PtileWidth07.Name = "Spin_PtileWidth07"
        Me.Spin_PtileWidth08.Name = "Spin_PtileWidth08"
        Me.Spin_PtileWidth09.Name = "Spin_PtileWidth09"
        Me.Spin_PtileWidth10.Name = "Spin_PtileWidth10"
        Me.Spin_PtileWidth11.Name = "Spin_PtileWidth11"
        Me.Spin_PtileWidth12.Name = "Spin_PtileWidth12"
        Me.Spin_PtileWidth13.Name = "Spin_PtileWidth13"
        Me.Spin_PtileWidth14.Name = "Spin_PtileWidth14"
        Me.Spin_PtileWidth15.Name = "Spin_PtileWidth15"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_SevereIQR.Name = "Spin_SevereIQR"
        Me.Spin_SeverePercentile.Name = "Spin_SeverePercentile"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_TickLengthBottom.Name = "Spin_TickLengthBottom"
        Me.Spin_TickLengthTop.Name = "Spin_TickLengthTop"
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.Spin_TLabelWidthI.Name = "Spin_TLabelWidthI"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_WhiskerIQR.Name = "Spin_WhiskerIQR"
        Me.Spin_WhiskerPercentile.Name = "Spin_WhiskerPercentile"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox102.Name = "SpinBox102"
        Me.SpinBox103.Name = "SpinBox103"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox112.Name = "SpinBox112"
        Me.SpinBox113.Name = "SpinBox113"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox142.Name = "SpinBox142"
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox152.Name = "SpinBox152"
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox18.Name = "SpinBox18"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox232.Name = "SpinBox232"
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox25.Name = "SpinBox25"
        Me.SpinBox26.Name = "SpinBox26"
        Me.SpinBox27.Name = "SpinBox27"
        Me.SpinBox28.Name = "SpinBox28"
        Me.SpinBox29.Name = "SpinBox29"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox322.Name = "SpinBox322"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox35.Name = "SpinBox35"
        Me.SpinBox352.Name = "SpinBox352"
        Me.SpinBox36.Name = "SpinBox36"
        Me.SpinBox37.Name = "SpinBox37"
        Me.SpinBox38.Name = "SpinBox38"
        Me.SpinBox382.Name = "SpinBox382"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox40.Name = "SpinBox40"
        Me.SpinBox41.Name = "SpinBox41"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox422.Name = "SpinBox422"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox432.Name = "SpinBox432"
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox442.Name = "SpinBox442"
        Me.SpinBox45.Name = "SpinBox45"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox50.Name = "SpinBox50"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox54.Name = "SpinBox54"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox62.Name = "SpinBox62"
        Me.SpinBox63.Name = "SpinBox63"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox72.Name = "SpinBox72"
        Me.SpinBox76.Name = "SpinBox76"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox82.Name = "SpinBox82"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox92.Name = "SpinBox92"
        Me.SpinBox93.Name = "SpinBox93"
        Me.SpinBoxControl14.Name = "SpinBoxControl14"
        Me.SpinBoxControl16.Name = "SpinBoxControl16"
        Me.SpinBoxControl3.Name = "SpinBoxControl3"
        Me.SpinBoxControl5.Name = "SpinBoxControl5"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.SpinBoxNCSlot52.Name = "SpinBoxNCSlot52"
        Me.SpinBoxNCSlot53.Name = "SpinBoxNCSlot53"
        Me.SpinBoxNCSlot54.Name = "SpinBoxNCSlot54"
        Me.SpinBoxNCSlot55.Name = "SpinBoxNCSlot55"
        Me.spinBoxPercentWidth.Name = "spinBoxPercentWidth"
        Me.SpinBoxSlot31.Name = "SpinBoxSlot31"
        Me.SpinBoxSlot34.Name = "SpinBoxSlot34"
        Me.SpinBoxSlot35.Name = "SpinBoxSlot35"
        Me.SpinBoxSlot47.Name = "SpinBoxSlot47"
        Me.SpinBoxSlot49.Name = "SpinBoxSlot49"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinDensityNumCalcs.Name = "spinDensityNumCalcs"
        Me.spinDensityPcntData.Name = "spinDensityPcntData"
        Me.spinDensityPercentWidth.Name = "spinDensityPercentWidth"
        Me.spinErrBarRawDataPercentJitter.Name = "spinErrBarRawDataPercentJitter"
        Me.spinErrorBarCrossbarPercentWidth.Name = "spinErrorBarCrossbarPercentWidth"
        Me.spinErrorBarPercentWidth.Name = "spinErrorBarPercentWidth"
        Me.spinGapAddedPlots.Name = "spinGapAddedPlots"
        Me.spinGapGroup.Name = "spinGapGroup"
        Me.spinGapSubgroup.Name = "spinGapSubgroup"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinNumGrp2s.Name = "spinNumGrp2s"
        Me.spinPctWidthBottom.Name = "spinPctWidthBottom"
        Me.spinPctWidthTop.Name = "spinPctWidthTop"
        Me.spinPtileLimit03.Name = "spinPtileLimit03"
        Me.spinPtileLimit04.Name = "spinPtileLimit04"
        Me.spinPtileLimit05.Name = "spinPtileLimit05"
        Me.spinPtileLimit06.Name = "spinPtileLimit06"
        Me.spinPtileLimit07.Name = "spinPtileLimit07"
        Me.spinPtileLimit08.Name = "spinPtileLimit08"
        Me.spinPtileLimit09.Name = "spinPtileLimit09"
        Me.spinPtileLimit10.Name = "spinPtileLimit10"
        Me.spinPtilePercentWidth.Name = "spinPtilePercentWidth"
        Me.spinPtileWidth03.Name = "spinPtileWidth03"
        Me.spinPtileWidth04.Name = "spinPtileWidth04"
        Me.spinPtileWidth05.Name = "spinPtileWidth05"
        Me.spinPtileWidth06.Name = "spinPtileWidth06"
        Me.spinPtileWidth07.Name = "spinPtileWidth07"
        Me.spinPtileWidth08.Name = "spinPtileWidth08"
        Me.spinPtileWidth09.Name = "spinPtileWidth09"
        Me.spinPtileWidth10.Name = "spinPtileWidth10"
        Me.spinSevereIqr.Name = "spinSevereIqr"
        Me.spinSeverePercentile.Name = "spinSeverePercentile"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinTickLengthBottom.Name = "spinTickLengthBottom"
        Me.spinTickLengthTop.Name = "spinTickLengthTop"
        Me.spinTLabelLength.Name = "spinTLabelLength"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.spinTLabelWidth.Name = "spinTLabelWidth"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinWhiskerIqr.Name = "spinWhiskerIqr"
        Me.spinWhiskerPercentile.Name = "spinWhiskerPercentile"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton32.Name = "SplitButton32"
        Me.SplitButton42.Name = "SplitButton42"
        Me.SplitButton58.Name = "SplitButton58"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.splitContainer3.Name = "splitContainer3"
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.SubHeadingUnderline.Name = "SubHeadingUnderline"
        Me.SubtitleUnderline.Name = "SubtitleUnderline"
        Me.tabButton1.Name = "tabButton1"
        Me.tabButton10.Name = "tabButton10"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton12.Name = "tabButton12"
        Me.tabButton13.Name = "tabButton13"
        Me.tabButton14.Name = "tabButton14"
        Me.tabButton15.Name = "tabButton15"
        Me.tabButton16.Name = "tabButton16"
        Me.tabButton17.Name = "tabButton17"
        Me.tabButton2.Name = "tabButton2"
        Me.tabButton3.Name = "tabButton3"
        Me.tabButton4.Name = "tabButton4"
        Me.tabButton5.Name = "tabButton5"
        Me.tabButton6.Name = "tabButton6"
        Me.tabButton7.Name = "tabButton7"
        Me.tabButton8.Name = "tabButton8"
        Me.tabButton9.Name = "tabButton9"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_13.Name = "TabButton_13"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_16.Name = "TabButton_16"
        Me.TabButton_17.Name = "TabButton_17"
        Me.TabButton_18.Name = "TabButton_18"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.TabControl.Name = "TabControl"
        Me.TabControl1.Name = "TabControl1"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.TabPage012.Name = "TabPage012"
        Me.TabPage1.Name = "TabPage1"
        Me.tabPage10.Name = "tabPage10"
        Me.tabPage11.Name = "tabPage11"
        Me.tabPage12.Name = "tabPage12"
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage15.Name = "tabPage15"
        Me.TabPage16.Name = "TabPage16"
        Me.tabPage16Nc.Name = "tabPage16Nc"
        Me.TabPage17.Name = "TabPage17"
        Me.tabPage17Nc.Name = "tabPage17Nc"
        Me.TabPage18.Name = "TabPage18"
        Me.tabPage1Nc.Name = "tabPage1Nc"
        Me.TabPage2.Name = "TabPage2"
        Me.tabPage2Nc.Name = "tabPage2Nc"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage5.Name = "TabPage5"
        Me.tabPage5Nc.Name = "tabPage5Nc"
        Me.tabPage6.Name = "tabPage6"
        Me.TabPage7.Name = "TabPage7"
        Me.tabPage7Nc.Name = "tabPage7Nc"
        Me.TabPage8.Name = "TabPage8"
        Me.tabPage9.Name = "tabPage9"
        Me.TabPage_0.Name = "TabPage_0"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_17.Name = "TabPage_17"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel10.Name = "tabPanel10"
        Me.tabPanel11.Name = "tabPanel11"
        Me.tabPanel12.Name = "tabPanel12"
        Me.tabPanel13.Name = "tabPanel13"
        Me.tabPanel14.Name = "tabPanel14"
        Me.tabPanel15.Name = "tabPanel15"
        Me.tabPanel16.Name = "tabPanel16"
        Me.tabPanel17.Name = "tabPanel17"
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPanel6.Name = "tabPanel6"
        Me.tabPanel7.Name = "tabPanel7"
        Me.tabPanel8.Name = "tabPanel8"
        Me.tabPanel9.Name = "tabPanel9"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.TabPanel_17.Name = "TabPanel_17"
        Me.TabPanel_18.Name = "TabPanel_18"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TenthRadioButton.Name = "TenthRadioButton"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox03.Name = "TextBox03"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox_BinIntMin.Name = "TextBox_BinIntMin"
        Me.TextBox_BinNumMax.Name = "TextBox_BinNumMax"
        Me.TextBox_BinNumMin.Name = "TextBox_BinNumMin"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.TextBox_PLabel.Name = "TextBox_PLabel"
        Me.TextBox_PSeparator.Name = "TextBox_PSeparator"
        Me.TextBox_PTitle.Name = "TextBox_PTitle"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_TSeparator.Name = "TextBox_TSeparator"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBoxSlot19.Name = "TextBoxSlot19"
        Me.TextBoxSlot29.Name = "TextBoxSlot29"
        Me.textComment.Name = "textComment"
        Me.textCommentLocationH.Name = "textCommentLocationH"
        Me.textCommentLocationV.Name = "textCommentLocationV"
        Me.textGLabelText.Name = "textGLabelText"
        Me.textLegendTitleGroup.Name = "textLegendTitleGroup"
        Me.textLegendTitleTrend.Name = "textLegendTitleTrend"
        Me.textLegendTitleValue.Name = "textLegendTitleValue"
        Me.textRefSymbolX.Name = "textRefSymbolX"
        Me.textRefSymbolY.Name = "textRefSymbolY"
        Me.textTSeparator.Name = "textTSeparator"
        Me.ThirdAxisLineButton.Name = "ThirdAxisLineButton"
        Me.ThirdRadioButton.Name = "ThirdRadioButton"
        Me.ThirteenthRadioButton.Name = "ThirteenthRadioButton"
        Me.ThresholdSpinBox.Name = "ThresholdSpinBox"
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.TMS6_1.Name = "TMS6_1"
        Me.TMS6_10.Name = "TMS6_10"
        Me.TMS6_11.Name = "TMS6_11"
        Me.TMS6_2.Name = "TMS6_2"
        Me.TMS6_3.Name = "TMS6_3"
        Me.TMS6_4.Name = "TMS6_4"
        Me.TMS6_5.Name = "TMS6_5"
        Me.TMS6_6.Name = "TMS6_6"
        Me.TMS6_7.Name = "TMS6_7"
        Me.TMS6_8.Name = "TMS6_8"
        Me.TMS6_9.Name = "TMS6_9"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.TSM2_1.Name = "TSM2_1"
        Me.TSM2_10.Name = "TSM2_10"
        Me.TSM2_11.Name = "TSM2_11"
        Me.TSM2_2.Name = "TSM2_2"
        Me.TSM2_3.Name = "TSM2_3"
        Me.TSM2_4.Name = "TSM2_4"
        Me.TSM2_5.Name = "TSM2_5"
        Me.TSM2_6.Name = "TSM2_6"
        Me.TSM2_7.Name = "TSM2_7"
        Me.TSM2_8.Name = "TSM2_8"
        Me.TSM2_9.Name = "TSM2_9"
        Me.TwelfthRadioButton.Name = "TwelfthRadioButton"
        Me.TwentiethRadioButton.Name = "TwentiethRadioButton"
        Me.TwentyFirstRadioButton.Name = "TwentyFirstRadioButton"
        Me.UnitTextBox.Name = "UnitTextBox"
        Me.UseLogScaleCheckBox.Name = "UseLogScaleCheckBox"
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.WidthSpinBox2.Name = "WidthSpinBox2"
        Me.XAxisCaption.Name = "XAxisCaption"
        Me.XAxisLabel.Name = "XAxisLabel"
        Me.YAxisCaption.Name = "YAxisCaption"
        Me.YAxisLabel.Name = "YAxisLabel"
        Me.ZoomInMenuItem.Name = "ZoomInMenuItem"
        Me.ZoomOutMenuItem.Name = "ZoomOutMenuItem"
        Me.CheckBox26.Name = "CheckBox26"
        Me.PanelControl43.Name = "PanelControl43"
        Me.Panel75.Name = "Panel75"
        Me.PanelControl47.Name = "PanelControl47"
        Me.PanelControl49.Name = "PanelControl49"
        Me.Panel25.Name = "Panel25"
        Me.PanelControl51.Name = "PanelControl51"
        Me.PanelControl55.Name = "PanelControl55"
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.PanelFormBack1)
        Me.MainTabControl.TabPages.Add(Me._activeTabPage)
        Me.MainTabControl.TabPages.Add(Me._tabPage0)
        Me.MainTabControl.TabPages.Add(Me._tabPage3Nc)
        Me.MainTabControl.TabPages.Add(Me._tabPage4Nc)
        Me.MainTabControl.TabPages.Add(Me._tabPage8Nc)
        Me.MainTabControl.TabPages.Add(Me.SettingsTabPage)
        Me.MainTabControl.TabPages.Add(Me.TabPage012)
        Me.MainTabControl.TabPages.Add(Me.TabPage1)
        Me.MainTabControl.TabPages.Add(Me.tabPage10)
        Me.MainTabControl.TabPages.Add(Me.tabPage11)
        Me.MainTabControl.TabPages.Add(Me.tabPage12)
        Me.MainTabControl.TabPages.Add(Me.tabPage13)
        Me.MainTabControl.TabPages.Add(Me.tabPage14)
        Me.MainTabControl.TabPages.Add(Me.tabPage15)
        Me.MainTabControl.TabPages.Add(Me.TabPage16)
        Me.MainTabControl.TabPages.Add(Me.tabPage16Nc)
        Me.MainTabControl.TabPages.Add(Me.TabPage17)
        Me.MainTabControl.TabPages.Add(Me.tabPage17Nc)
        Me.MainTabControl.TabPages.Add(Me.TabPage18)
        Me.MainTabControl.TabPages.Add(Me.tabPage1Nc)
        Me.MainTabControl.TabPages.Add(Me.TabPage2)
        Me.MainTabControl.TabPages.Add(Me.tabPage2Nc)
        Me.MainTabControl.TabPages.Add(Me.TabPage3)
        Me.MainTabControl.TabPages.Add(Me.TabPage4)
        Me.MainTabControl.TabPages.Add(Me.TabPage5)
        Me.MainTabControl.TabPages.Add(Me.tabPage5Nc)
        Me.MainTabControl.TabPages.Add(Me.tabPage6)
        Me.MainTabControl.TabPages.Add(Me.TabPage7)
        Me.MainTabControl.TabPages.Add(Me.tabPage7Nc)
        Me.MainTabControl.TabPages.Add(Me.TabPage8)
        Me.MainTabControl.TabPages.Add(Me.tabPage9)
        Me.MainTabControl.TabPages.Add(Me.TabPage_0)
        Me.MainTabControl.TabPages.Add(Me.TabPage_1)
        Me.MainTabControl.TabPages.Add(Me.TabPage_10)
        Me.MainTabControl.TabPages.Add(Me.TabPage_11)
        Me.MainTabControl.TabPages.Add(Me.TabPage_12)
        Me.MainTabControl.TabPages.Add(Me.TabPage_13)
        Me.MainTabControl.TabPages.Add(Me.TabPage_14)
        Me.MainTabControl.TabPages.Add(Me.TabPage_15)
        Me.MainTabControl.TabPages.Add(Me.TabPage_16)
        Me.MainTabControl.TabPages.Add(Me.TabPage_17)
        Me.MainTabControl.TabPages.Add(Me.TabPage_2)
        Me.MainTabControl.TabPages.Add(Me.TabPage_3)
        Me.MainTabControl.TabPages.Add(Me.TabPage_4)
        Me.MainTabControl.TabPages.Add(Me.TabPage_5)
        Me.MainTabControl.TabPages.Add(Me.TabPage_6)
        Me.MainTabControl.TabPages.Add(Me.TabPage_7)
        Me.MainTabControl.TabPages.Add(Me.TabPage_8)
        Me.MainTabControl.TabPages.Add(Me.TabPage_9)
        Me.PanelFormBack1.Controls.Add(Me.MainTabControl)
        Me.TabPage18.Controls.Add(Me._tabPanel18)
        Me.TabPage1.Controls.Add(Me.tabPanel1)
        Me.tabPage10.Controls.Add(Me.tabPanel10)
        Me.tabPage11.Controls.Add(Me.tabPanel11)
        Me.tabPage12.Controls.Add(Me.tabPanel12)
        Me.tabPage13.Controls.Add(Me.tabPanel13)
        Me.tabPage14.Controls.Add(Me.tabPanel14)
        Me.tabPage15.Controls.Add(Me.tabPanel15)
        Me.TabPage16.Controls.Add(Me.tabPanel16)
        Me.TabPage17.Controls.Add(Me.tabPanel17)
        Me.TabPage2.Controls.Add(Me.tabPanel2)
        Me.TabPage3.Controls.Add(Me.tabPanel3)
        Me.TabPage4.Controls.Add(Me.tabPanel4)
        Me.TabPage5.Controls.Add(Me.tabPanel5)
        Me.tabPage6.Controls.Add(Me.tabPanel6)
        Me.TabPage7.Controls.Add(Me.tabPanel7)
        Me.TabPage8.Controls.Add(Me.tabPanel8)
        Me.tabPage9.Controls.Add(Me.tabPanel9)
        Me.shapeContainer2.Shapes.Add(Me.RectangleShape)
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.Name = "ViolinPlotFrm"
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMenuItem, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetButton25() As RenlevoControls.ButtonNC
        Return Button25
    End Function

    Friend Function GetCheckBox22() As RenlevoControls.CheckBoxNC
        Return CheckBox22
    End Function

    Friend Function GetCheckBox62() As RenlevoControls.CheckBoxNC
        Return CheckBox62
    End Function

    Friend Function GetCheckBox72() As RenlevoControls.CheckBoxNC
        Return CheckBox72
    End Function

    Friend Function GetCheckList1() As System.Windows.Forms.CheckedListBox
        Return CheckList1
    End Function

    Friend Function GetCheckedList01() As System.Windows.Forms.CheckedListBox
        Return CheckedList01
    End Function

    Friend Function GetCheckedList02() As System.Windows.Forms.CheckedListBox
        Return CheckedList02
    End Function

    Friend Function GetCheckedList03() As System.Windows.Forms.CheckedListBox
        Return CheckedList03
    End Function

    Friend Function GetCheckedList04() As System.Windows.Forms.CheckedListBox
        Return CheckedList04
    End Function

    Friend Function GetCheckedListBox01() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox01
    End Function

    Friend Function GetCheckedListBoxSlot24() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxSlot24
    End Function

    Friend Function GetComboBox22() As RenlevoControls.ComboBoxNC
        Return ComboBox22
    End Function

    Friend Function GetComboBox4() As RenlevoControls.ComboBoxNC
        Return ComboBox4
    End Function

    Friend Function GetComboBox53() As RenlevoControls.ComboBoxNC
        Return ComboBox53
    End Function

    Friend Function GetComboBoxControl30() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl30
    End Function

    Friend Function GetLabel32() As RenlevoControls.LabelNC
        Return Label32
    End Function

    Friend Function GetLabel47() As RENLEVO1.LabelNC
        Return Label47
    End Function

    Friend Function GetLabelControl31() As RenlevoControls.LabelNC
        Return LabelControl31
    End Function

    Friend Function GetRunButton() As RenlevoControls.ButtonNC
        Return RunButton
    End Function

    Friend Function GetSpinBox02() As RenlevoControls.SpinBoxNC
        Return SpinBox02
    End Function

    Friend Function GetSpinBox24() As RenlevoControls.SpinBoxNC
        Return SpinBox24
    End Function

    Friend Function GetSpinBox44() As RenlevoControls.SpinBoxNC
        Return SpinBox44
    End Function

    Friend Function GetSpinBox50() As RenlevoControls.SpinBoxNC
        Return SpinBox50
    End Function

    Friend Function GetTabControl() As RenlevoControls.TabControlNC
        Return TabControl
    End Function
End Class
End Namespace
