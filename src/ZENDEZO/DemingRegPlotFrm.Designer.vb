Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkPoly As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDemingResids As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkBoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBoxPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents ApplyButtonA As RenlevoControls.ButtonNC
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button01A As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button023 As RenlevoControls.ButtonNC
    Friend WithEvents Button02A As RenlevoControls.ButtonNC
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
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents Button083 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button093 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Button104 As RenlevoControls.ButtonNC
    Friend WithEvents Button10A As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button113 As RenlevoControls.ButtonNC
    Friend WithEvents Button11A As RenlevoControls.ButtonNC
    Friend WithEvents Button11B As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button123 As RenlevoControls.ButtonNC
    Friend WithEvents Button12A As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button13A As RenlevoControls.ButtonNC
    Friend WithEvents Button13B As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button143 As RenlevoControls.ButtonNC
    Friend WithEvents Button14A As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents Button153 As RenlevoControls.ButtonNC
    Friend WithEvents Button15A As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button163 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button182 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button192 As RenlevoControls.ButtonNC
    Friend WithEvents Button1A As RenlevoControls.ButtonNC
    Friend WithEvents Button1B As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button202 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button212 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button28 As RenlevoControls.ButtonNC
    Friend WithEvents Button2A As RenlevoControls.ButtonNC
    Friend WithEvents Button2B As RenlevoControls.ButtonNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents Button31 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button32A As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button34A As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button3A As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button4A As RenlevoControls.ButtonNC
    Friend WithEvents Button4B As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button5A As RenlevoControls.ButtonNC
    Friend WithEvents Button5B As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents Button6A As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button7A As RenlevoControls.ButtonNC
    Friend WithEvents Button8A As RenlevoControls.ButtonNC
    Friend WithEvents Button9A As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot07 As RenlevoControls.ButtonNC
    Friend WithEvents CancelButtonA As RenlevoControls.ButtonNC
    Friend WithEvents CancelButtonB As RenlevoControls.ButtonNC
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
    Friend WithEvents CheckBox043 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox062 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox072 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox082 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox092 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox110 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox111 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox113 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox210 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox282 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox31 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox40 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc1A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC3A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC6A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox01 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox02 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox03 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox04 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox05 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox06 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox07 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ClearButtonA As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox38 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox39 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox40 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox41 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox44 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox442 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox46 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox47 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox48 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox49 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox50 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox55 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC2A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC3A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC4A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC6A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC7A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC8A As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ConBandLineCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ConfidenceCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ExportButtonA As RenlevoControls.ButtonNC
    Friend WithEvents HelpButtonA As RenlevoControls.ButtonNC
    Friend WithEvents HelpButtonB As RenlevoControls.ButtonNC
    Friend WithEvents LeftHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents LegendComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ListBox01 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox02 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox25 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox32 As RenlevoControls.ListBoxNC
    Friend WithEvents MethodComboBoxA As RenlevoControls.ComboBoxNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton01 As RenlevoControls.ButtonOrange
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel024 As RenlevoControls.PanelNC
    Friend WithEvents Panel025 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel033 As RenlevoControls.PanelNC
    Friend WithEvents Panel034 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel044 As RenlevoControls.PanelNC
    Friend WithEvents Panel045 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel052 As RenlevoControls.PanelNC
    Friend WithEvents Panel053 As RenlevoControls.PanelNC
    Friend WithEvents Panel05A As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents Panel063 As RenlevoControls.PanelNC
    Friend WithEvents Panel064 As RenlevoControls.PanelNC
    Friend WithEvents Panel06A As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel072 As RenlevoControls.PanelNC
    Friend WithEvents Panel073 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents Panel083 As RenlevoControls.PanelNC
    Friend WithEvents Panel08A As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel092 As RenlevoControls.PanelNC
    Friend WithEvents Panel093 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel103 As RenlevoControls.PanelNC
    Friend WithEvents Panel104 As RenlevoControls.PanelNC
    Friend WithEvents Panel10A As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel113 As RenlevoControls.PanelNC
    Friend WithEvents Panel114 As RenlevoControls.PanelNC
    Friend WithEvents Panel115 As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel123 As RenlevoControls.PanelNC
    Friend WithEvents Panel124 As RenlevoControls.PanelNC
    Friend WithEvents Panel12A As RenlevoControls.PanelNC
    Friend WithEvents Panel133 As RenlevoControls.PanelNC
    Friend WithEvents Panel142 As RenlevoControls.PanelNC
    Friend WithEvents Panel143 As RenlevoControls.PanelNC
    Friend WithEvents Panel144 As RenlevoControls.PanelNC
    Friend WithEvents Panel152 As RenlevoControls.PanelNC
    Friend WithEvents Panel153 As RenlevoControls.PanelNC
    Friend WithEvents Panel154 As RenlevoControls.PanelNC
    Friend WithEvents Panel162 As RenlevoControls.PanelNC
    Friend WithEvents Panel163 As RenlevoControls.PanelNC
    Friend WithEvents Panel172 As RenlevoControls.PanelNC
    Friend WithEvents Panel173 As RenlevoControls.PanelNC
    Friend WithEvents Panel174 As RenlevoControls.PanelNC
    Friend WithEvents Panel182 As RenlevoControls.PanelNC
    Friend WithEvents Panel183 As RenlevoControls.PanelNC
    Friend WithEvents Panel193 As RenlevoControls.PanelNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents Panel202 As RenlevoControls.PanelNC
    Friend WithEvents Panel212 As RenlevoControls.PanelNC
    Friend WithEvents Panel21A As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents Panel26 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel272 As RenlevoControls.PanelNC
    Friend WithEvents Panel30 As RenlevoControls.PanelNC
    Friend WithEvents Panel30A As RenlevoControls.PanelNC
    Friend WithEvents Panel31 As RenlevoControls.PanelNC
    Friend WithEvents Panel36 As RenlevoControls.PanelNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents Panel422 As RenlevoControls.PanelNC
    Friend WithEvents Panel52 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelCurved2 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC3A As RenlevoControls.PanelNC
    Friend WithEvents PanelNC5A As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6A As RenlevoControls.PanelNC
    Friend WithEvents PanelNC7A As RenlevoControls.PanelNC
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PLLineCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents PrecisionSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents PrintButtonA As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton44 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton45 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton46 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton47 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents ReportButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButtonA As RenlevoControls.ButtonNC
    Friend WithEvents ResidualsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents RunButtonA As RenlevoControls.ButtonNC
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBoxA As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox07 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox68 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox70 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox74 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC3A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC5A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC6A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC7A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1A As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton33 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton38 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton39 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot02 As RenlevoControls.SplitButton
    Friend WithEvents SubtitleLine As RenlevoControls.HeadingLine
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox04 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox41 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox42 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox8 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNc1 As RenlevoControls.TextBoxNC
    Friend WithEvents ToleranceSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC

    Friend Function GetButton32() As RenlevoControls.ButtonNC
        Return Button32
    End Function
    Friend Function GetCheckedListBox01() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox01
    End Function
    Friend Function GetCheckedListBox02() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox02
    End Function
    Friend Function GetCheckedListBox03() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox03
    End Function
    Friend Function GetCheckedListBox04() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox04
    End Function
    Friend Function GetCheckedListBox05() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox05
    End Function
    Friend Function GetCheckedListBox06() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox06
    End Function
    Friend Function GetCheckedListBox07() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox07
    End Function
    Friend Function GetComboBox44() As RenlevoControls.ComboBoxNC
        Return ComboBox44
    End Function
    Friend Function GetPanel072() As RenlevoControls.PanelNC
        Return Panel072
    End Function
    Friend Function GetPanel154() As RenlevoControls.PanelNC
        Return Panel154
    End Function
    Friend Function GetPanel16() As RenlevoControls.PanelNC
        Return Panel16
    End Function
    Friend Function GetPanel33() As RenlevoControls.PanelNC
        Return Panel33
    End Function
    Friend Function GetPanel42() As RenlevoControls.PanelNC
        Return Panel42
    End Function
    Friend Function GetPanel8() As RenlevoControls.PanelNC
        Return Panel8
    End Function
    Friend Function GetPrecisionSpinBox() As RenlevoControls.SpinBoxNC
        Return PrecisionSpinBox
    End Function
    Friend Function GetSpinBoxNc9() As RenlevoControls.SpinBoxNC
        Return SpinBoxNc9
    End Function
    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function
    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function
    Friend Function GetSplitButton13() As RenlevoControls.SplitButton
        Return SplitButton13
    End Function
    Friend Function GetSplitButton14() As RenlevoControls.SplitButton
        Return SplitButton14
    End Function
    Friend Function GetSplitButton2() As RenlevoControls.SplitButton
        Return SplitButton2
    End Function
    Friend Function GetSplitButton22() As RenlevoControls.SplitButton
        Return SplitButton22
    End Function
    Friend Function GetSplitButton23() As RenlevoControls.SplitButton
        Return SplitButton23
    End Function
    Friend Function GetSplitButton32() As RenlevoControls.SplitButton
        Return SplitButton32
    End Function
    Friend Function GetSplitButton38() As RenlevoControls.SplitButton
        Return SplitButton38
    End Function
    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function
    Friend Function ReadPanel05() As RenlevoControls.PanelNC
        Return Panel05
    End Function
    Friend Function ReadPanel30() As RenlevoControls.PanelNC
        Return Panel30
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.checkDataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.checkHMean = New RenlevoControls.CheckBoxNC()
        Me.checkVMean = New RenlevoControls.CheckBoxNC()
        Me.panel49 = New RenlevoControls.PanelNC()
        Me.panel48 = New RenlevoControls.PanelNC()
        Me.checkDataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.panelNc7 = New RenlevoControls.PanelNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnDataTicksTop = New RenlevoControls.ButtonNC()
        Me.checkDataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksLeft = New RenlevoControls.ButtonNC()
        Me.checkDataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me._comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me._btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._btnRightAxisLine = New RenlevoControls.SplitButton()
        Me._btnTopAxisLine = New RenlevoControls.SplitButton()
        Me._btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me._btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me._btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me._btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me._btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me._btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me._btnBottomMinorTick = New RenlevoControls.ButtonNC()
        Me._btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me._btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me._comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me._btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me._comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me._checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me._checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me._btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me._comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me._btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me._comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me._checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me._checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me._spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me._spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me._spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me._spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me._tabButton12 = New RenlevoControls.ButtonOrange()
        Me._tabPage12 = New System.Windows.Forms.TabPage()
        Me._tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.SecondBlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelTwo = New RenlevoControls.PanelNC()
        Me.SubmitButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.ZoomInButton = New RenlevoControls.ButtonOrange()
        Me.ZoomOutButton = New RenlevoControls.ButtonOrange()
        Me.CopyButton = New RenlevoControls.ButtonOrange()
        Me.PasteButton = New RenlevoControls.ButtonOrange()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.LoadButton = New RenlevoControls.ButtonOrange()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.TitleLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.SubtitlePanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.HeaderPanel = New RenlevoControls.PanelLabelTop()
        Me.FourthTabPage = New System.Windows.Forms.TabPage()
        Me.FooterPanel = New RenlevoControls.PanelLabelTop()
        Me.FifthTabPage = New System.Windows.Forms.TabPage()
        Me.NoteLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SixthTabPage = New System.Windows.Forms.TabPage()
        Me.CaptionPanel = New RenlevoControls.PanelLabelTop()
        Me.SeventhTabPage = New System.Windows.Forms.TabPage()
        Me.LegendPanel = New RenlevoControls.PanelLabelTop()
        Me.EighthTabPage = New System.Windows.Forms.TabPage()
        Me.SummaryPanel = New RenlevoControls.PanelLabelTop()
        Me.NinthTabPage = New System.Windows.Forms.TabPage()
        Me.DetailPanel = New RenlevoControls.PanelLabelTop()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.HintToolTip = New System.Windows.Forms.ToolTip()
        Me.FooterNcPanel = New RenlevoControls.PanelNC()
        Me.ResultLabel = New RenlevoControls.LabelNC()
        Me.SlopeLabel = New RenlevoControls.LabelNC()
        Me.InterceptLabel = New RenlevoControls.LabelNC()
        Me.ResidualLabel = New RenlevoControls.LabelNC()
        Me.ShowPointsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowBandCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowResidualsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.labelNc10 = New RenlevoControls.LabelNC()
        Me.panelNc106 = New RenlevoControls.PanelNC()
        Me.headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.labelNc11 = New RenlevoControls.LabelNC()
        Me.labelNc16 = New RenlevoControls.LabelNC()
        Me.headingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.label20 = New RenlevoControls.LabelNC()
        Me.headingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.label162 = New RenlevoControls.LabelNC()
        Me.label163 = New RenlevoControls.LabelNC()
        Me.headingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.panelNc107 = New RenlevoControls.PanelNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.label157 = New RenlevoControls.LabelNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.panelNc109 = New RenlevoControls.PanelNC()
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.tms6Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item5 = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.tsm2Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegressionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.SaveSplitButton = New RenlevoControls.SplitButton()
        Me.CopySplitButton = New RenlevoControls.SplitButton()
        Me.ZoomSplitButton = New RenlevoControls.SplitButton()
        Me.ViewSplitButton = New RenlevoControls.SplitButton()
        Me.ToolsSplitButton = New RenlevoControls.SplitButton()
        Me.HelpSplitButton = New RenlevoControls.SplitButton()
        Me.HistorySplitButton = New RenlevoControls.SplitButton()
        Me.LayoutSplitButton = New RenlevoControls.SplitButton()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.ControlsPanel = New RenlevoControls.PanelNC()
        Me.ResultsPanel = New RenlevoControls.PanelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.SectionUnderline = New RenlevoControls.HeadingUnderline()
        Me.HeaderUnderline = New RenlevoControls.HeadingUnderline()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.FooterUnderline = New RenlevoControls.HeadingUnderline()
        Me.XAxisLabel = New RenlevoControls.LabelNC()
        Me.YAxisLabel = New RenlevoControls.LabelNC()
        Me.FitButton = New RenlevoControls.ButtonNC()
        Me.RefreshButton = New RenlevoControls.ButtonNC()
        Me.ClearButton = New RenlevoControls.ButtonNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.BackButton = New RenlevoControls.ButtonNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.NoteUnderline = New RenlevoControls.HeadingUnderline()
        Me.DataPanel = New RenlevoControls.PanelNC()
        Me.ConfirmButton = New RenlevoControls.ButtonNC()
        Me.MethodComboBox = New RenlevoControls.ComboBoxNC()
        Me.DefaultsButton = New RenlevoControls.ButtonNC()
        Me.ScalePanel = New RenlevoControls.PanelNC()
        Me.ShowPlotButton = New RenlevoControls.ButtonNC()
        Me.GroupComboBox = New RenlevoControls.ComboBoxNC()
        Me._btnSLabelShift = New RenlevoControls.ButtonNC()
        Me._btnSLabelFont = New RenlevoControls.ButtonNC()
        Me._spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me._checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me._dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me._checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._radio25 = New RenlevoControls.RadioButtonNC()
        Me._radio24 = New RenlevoControls.RadioButtonNC()
        Me._radio23 = New RenlevoControls.RadioButtonNC()
        Me._radio22 = New RenlevoControls.RadioButtonNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.tsm2Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.tabPageOption4 = New System.Windows.Forms.TabPage()
        Me.tabPageOption8 = New System.Windows.Forms.TabPage()
        Me.tabPageOption9 = New System.Windows.Forms.TabPage()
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
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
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
        Me.headingLine1 = New RenlevoControls.HeadingLine()
        Me.panel17 = New RenlevoControls.PanelNC()
        Me.headingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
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
        Me.labelNc23 = New RenlevoControls.LabelNC()
        Me.labelNc22 = New RenlevoControls.LabelNC()
        Me._spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me._checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me._dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me._checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.panelNc110 = New RenlevoControls.PanelNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.panelNc112 = New RenlevoControls.PanelNC()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnSymbols = New RenlevoControls.ButtonNC()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.headingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.headingLine9 = New RenlevoControls.HeadingLine()
        Me.headingLine8 = New RenlevoControls.HeadingLine()
        Me.headingLine7 = New RenlevoControls.HeadingLine()
        Me.headingLine6 = New RenlevoControls.HeadingLine()
        Me.headingLine5 = New RenlevoControls.HeadingLine()
        Me.headingLine10 = New RenlevoControls.HeadingLine()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.labelNc62 = New RenlevoControls.LabelNC()
        Me.panelNc113 = New RenlevoControls.PanelNC()
        Me.panelNc117 = New RenlevoControls.PanelNC()
        Me.headingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.panelNc121 = New RenlevoControls.PanelNC()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.btnOrthReg = New RenlevoControls.ButtonNC()
        Me.checkOrthReg = New RenlevoControls.CheckBoxNC()
        Me.btnLinRegXY = New RenlevoControls.ButtonNC()
        Me.checkLinRegXY = New RenlevoControls.CheckBoxNC()
        Me.panelNc22 = New RenlevoControls.PanelNC()
        Me.headingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.spinNumCalc = New RenlevoControls.SpinBoxNC()
        Me.label8 = New System.Windows.Forms.Label()
        Me.btnRobRegQ = New RenlevoControls.ButtonNC()
        Me.checkRobRegM = New RenlevoControls.CheckBoxNC()
        Me.checkRobRegQ = New RenlevoControls.CheckBoxNC()
        Me.btnRobRegM = New RenlevoControls.ButtonNC()
        Me.spinPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.labelNc68 = New RenlevoControls.LabelNC()
        Me.labelNc63 = New RenlevoControls.LabelNC()
        Me.dropDownConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksBottom = New RenlevoControls.ButtonNC()
        Me.btnDataTicksRight = New RenlevoControls.ButtonNC()
        Me.spinRowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.label7 = New System.Windows.Forms.Label()
        Me.spinLoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.spinCalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.label11 = New System.Windows.Forms.Label()
        Me.label13 = New System.Windows.Forms.Label()
        Me.label15 = New System.Windows.Forms.Label()
        Me.panelNc162 = New RenlevoControls.PanelNC()
        Me.panelNc165 = New RenlevoControls.PanelNC()
        Me.panelNc164 = New RenlevoControls.PanelNC()
        Me.label17 = New System.Windows.Forms.Label()
        Me.panelNc163 = New RenlevoControls.PanelNC()
        Me.checkRemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.panelNc169 = New RenlevoControls.PanelNC()
        Me.btnLinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.checkLinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.btnMedSmoothFill = New RenlevoControls.ButtonNC()
        Me.checkMedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.btnSplineFill = New RenlevoControls.ButtonNC()
        Me.checkSplineFill = New RenlevoControls.CheckBoxNC()
        Me.btnLoessFill = New RenlevoControls.ButtonNC()
        Me.checkLoessFill = New RenlevoControls.CheckBoxNC()
        Me.btnPolyFill = New RenlevoControls.ButtonNC()
        Me.checkPolyFill = New RenlevoControls.CheckBoxNC()
        Me.panelNc173 = New RenlevoControls.PanelNC()
        Me.panelNc172 = New RenlevoControls.PanelNC()
        Me.panelNc171 = New RenlevoControls.PanelNC()
        Me.panelNc170 = New RenlevoControls.PanelNC()
        Me.panelNc174 = New RenlevoControls.PanelNC()
        Me.btnConnectFill = New RenlevoControls.ButtonNC()
        Me.checkConnectFill = New RenlevoControls.CheckBoxNC()
        Me.dropDownFillToLoess = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToConnect = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToPoly = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToSpline = New RenlevoControls.ComboBoxNC()
        Me.spinLoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.label18 = New System.Windows.Forms.Label()
        Me.spinSplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.panelNc168 = New RenlevoControls.PanelNC()
        Me.panelNc180 = New RenlevoControls.PanelNC()
        Me.headingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.panelRefLineSingle = New RenlevoControls.PanelNC()
        Me.btnLine45 = New RenlevoControls.SplitButton()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.checkLine45 = New RenlevoControls.CheckBoxNC()
        Me.panelNc116 = New RenlevoControls.PanelNC()
        Me.dropDownLine45Fill = New RenlevoControls.ComboBoxNC()
        Me.checkLine45Fill = New RenlevoControls.CheckBoxNC()
        Me.btnLine45Fill = New RenlevoControls.SplitButton()
        Me.spinLine45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.labelNc69 = New RenlevoControls.LabelNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.Heading3 = New RenlevoControls.HeadingUnderline()
        Me.Label19 = New RenlevoControls.LabelNC()
        Me.Heading4 = New RenlevoControls.HeadingUnderline()
        Me.Label21 = New RenlevoControls.LabelNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.Heading5 = New RenlevoControls.HeadingUnderline()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.Heading1 = New RenlevoControls.HeadingUnderline()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.Shape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Heading2 = New RenlevoControls.HeadingUnderline()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me._checkLoess = New RenlevoControls.CheckBoxNC()
        Me._checkPoly = New RenlevoControls.CheckBoxNC()
        Me._checkDemingResids = New RenlevoControls.CheckBoxNC()
        Me._comboLegend = New RenlevoControls.ComboBoxNC()
        Me._btnLegendFont = New RenlevoControls.ButtonNC()
        Me._btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me._checkLegend = New RenlevoControls.CheckBoxNC()
        Me._checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me._btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me._btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me._comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me._checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me._comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me._comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me._checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me._checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me._comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me._btnInteriorFill = New RenlevoControls.SplitButton()
        Me._btnBackgroundFill = New RenlevoControls.SplitButton()
        Me._checkBoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me._checkBoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me._checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me._checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me._checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me._checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me._checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me._checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me._checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me._checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me._checkDataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me._checkDataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.Panel_Sunflowers = New RenlevoControls.PanelNC()
        Me.Label190 = New RenlevoControls.LabelNC()
        Me.Label196 = New RenlevoControls.LabelNC()
        Me.Label197 = New RenlevoControls.LabelNC()
        Me.Label199 = New RenlevoControls.LabelNC()
        Me.Check_Sunflowers = New RenlevoControls.CheckBoxNC()
        Me.Check_LinRegYXLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Connect = New RenlevoControls.CheckBoxNC()
        Me.Check_Spline = New RenlevoControls.CheckBoxNC()
        Me.Check_MedSmooth = New RenlevoControls.CheckBoxNC()
        Me.Check_LOESS = New RenlevoControls.CheckBoxNC()
        Me.Check_Poly = New RenlevoControls.CheckBoxNC()
        Me.Check_DemingResids = New RenlevoControls.CheckBoxNC()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.ComboBoxNC7 = New RenlevoControls.ComboBoxNC()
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
        Me.Check_BoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_HMean = New RenlevoControls.CheckBoxNC()
        Me.Check_VMean = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesBottom = New RenlevoControls.CheckBoxNC()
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
        Me.Btn_DataTicksTop = New RenlevoControls.ButtonNC()
        Me.Check_DataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Btn_DataTicksLeft = New RenlevoControls.ButtonNC()
        Me.Check_DataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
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
        Me.Btn_LinRegYXLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_HMean = New RenlevoControls.ButtonNC()
        Me.Btn_VMean = New RenlevoControls.ButtonNC()
        Me.Btn_Connect = New RenlevoControls.ButtonNC()
        Me.Btn_Spline = New RenlevoControls.ButtonNC()
        Me.Btn_MedSmooth = New RenlevoControls.ButtonNC()
        Me.Btn_LOESS = New RenlevoControls.ButtonNC()
        Me.Btn_PolyLine = New RenlevoControls.ButtonNC()
        Me.Btn_DemingResidsFmt = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.Label56 = New RenlevoControls.LabelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.Label141 = New RenlevoControls.LabelNC()
        Me.Label144 = New RenlevoControls.LabelNC()
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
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
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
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
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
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
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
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
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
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
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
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
        Me.Label176 = New RenlevoControls.LabelNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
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
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.PanelNC85 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.PanelNC90 = New RenlevoControls.PanelNC()
        Me.PanelNC89 = New RenlevoControls.PanelNC()
        Me.PanelNC88 = New RenlevoControls.PanelNC()
        Me.PanelNC87 = New RenlevoControls.PanelNC()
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
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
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
        Me.PanelNC102 = New RenlevoControls.PanelNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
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
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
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
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.Label204 = New RenlevoControls.LabelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
        Me.Label223 = New RenlevoControls.LabelNC()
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
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC142 = New RenlevoControls.PanelNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Label225 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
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
        Me.Btn_DataTicksBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksRight = New RenlevoControls.ButtonNC()
        Me.PanelNC145 = New RenlevoControls.PanelNC()
        Me.PanelNC146 = New RenlevoControls.PanelNC()
        Me.PanelNC132 = New RenlevoControls.PanelNC()
        Me.PanelNC138 = New RenlevoControls.PanelNC()
        Me.PanelNC147 = New RenlevoControls.PanelNC()
        Me.PanelNC150 = New RenlevoControls.PanelNC()
        Me.PanelNC149 = New RenlevoControls.PanelNC()
        Me.PanelNC148 = New RenlevoControls.PanelNC()
        Me.Btn_DataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsBottom = New RenlevoControls.ButtonNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsTop = New RenlevoControls.ButtonNC()
        Me.PanelNC151 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsLeft = New RenlevoControls.ButtonNC()
        Me.PanelNC152 = New RenlevoControls.PanelNC()
        Me.Btn_DataBarsRight = New RenlevoControls.ButtonNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Btn_BoxPlotVert = New RenlevoControls.ButtonNC()
        Me.Btn_BoxPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotVert = New RenlevoControls.ButtonNC()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.Btn_HistoHort = New RenlevoControls.ButtonNC()
        Me.Check_HistoVert = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoHort = New RenlevoControls.CheckBoxNC()
        Me.Btn_HistoVert = New RenlevoControls.ButtonNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.PanelNC155 = New RenlevoControls.PanelNC()
        Me.Btn_DTraceHort = New RenlevoControls.ButtonNC()
        Me.PanelNC156 = New RenlevoControls.PanelNC()
        Me.Btn_DTraceVert = New RenlevoControls.ButtonNC()
        Me.Check_DTraceVert = New RenlevoControls.CheckBoxNC()
        Me.Check_DTraceHort = New RenlevoControls.CheckBoxNC()
        Me.Panel21 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.Btn_OrderDownVert = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpVert = New RenlevoControls.ButtonNC()
        Me.ListBox_BorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.Btn_OrderDownHort = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpHort = New RenlevoControls.ButtonNC()
        Me.ListBox_BorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Btn_PetalLine = New RenlevoControls.SplitButton()
        Me.Spin_SunXBins = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunYBins = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunMaxPetals = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunZBins = New RenlevoControls.SpinBoxNC()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.Panel6 = New RenlevoControls.PanelNC()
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
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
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
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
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
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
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
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_OrthReg = New RenlevoControls.ButtonNC()
        Me.Check_OrthReg = New RenlevoControls.CheckBoxNC()
        Me.Btn_LinRegXY = New RenlevoControls.ButtonNC()
        Me.Check_LinRegXY = New RenlevoControls.CheckBoxNC()
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.Btn_RobRegQ = New RenlevoControls.ButtonNC()
        Me.Check_RobRegM = New RenlevoControls.CheckBoxNC()
        Me.Check_RobRegQ = New RenlevoControls.CheckBoxNC()
        Me.Btn_RobRegM = New RenlevoControls.ButtonNC()
        Me.Spin_PolyOrder = New RenlevoControls.SpinBoxNC()
        Me.DropDown_ConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.Spin_RowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.Check_RemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.Btn_LinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_LinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_MedSmoothFill = New RenlevoControls.ButtonNC()
        Me.Check_MedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_SplineFill = New RenlevoControls.ButtonNC()
        Me.Check_SplineFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_LoessFill = New RenlevoControls.ButtonNC()
        Me.Check_LoessFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_PolyFill = New RenlevoControls.ButtonNC()
        Me.Check_PolyFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConnectFill = New RenlevoControls.ButtonNC()
        Me.Check_ConnectFill = New RenlevoControls.CheckBoxNC()
        Me.DropDown_FillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToPoly = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToSpline = New RenlevoControls.ComboBoxNC()
        Me.Spin_LoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Spin_SplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.Panel_RefLineSingle = New RenlevoControls.PanelNC()
        Me.Btn_Line45 = New RenlevoControls.SplitButton()
        Me.Check_Line45 = New RenlevoControls.CheckBoxNC()
        Me.DropDown_Line45Fill = New RenlevoControls.ComboBoxNC()
        Me.Check_Line45Fill = New RenlevoControls.CheckBoxNC()
        Me.Btn_Line45Fill = New RenlevoControls.SplitButton()
        Me.Spin_Line45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.PanelNC124 = New RenlevoControls.PanelNC()
        Me.PanelNC125 = New RenlevoControls.PanelNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.Check_DataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.PanelNC122 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.Btn_DemingRegLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_DemingCLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_DemingCLFillFmt = New RenlevoControls.ButtonNC()
        Me.Spin_AlphaDemingCL = New RenlevoControls.SpinBoxNC()
        Me.PanelNC123 = New RenlevoControls.PanelNC()
        Me.DropDown_DemingRegFill = New RenlevoControls.ComboBoxNC()
        Me.Btn_DemingRegFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_DemingRegFill = New RenlevoControls.CheckBoxNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.Check_DemingCLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_DemingRegLine = New RenlevoControls.CheckBoxNC()
        Me.Check_DemingCLLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_PLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CLFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_PLFillFmt = New RenlevoControls.ButtonNC()
        Me.Spin_AlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaCL = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.Check_ProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ConBandFill = New RenlevoControls.CheckBoxNC()
        Me.Check_CLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_PLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_CLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_ProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ConBandLine = New RenlevoControls.CheckBoxNC()
        Me.Check_PLLine = New RenlevoControls.CheckBoxNC()
        Me.btnDataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.btnDataBarsBottom = New RenlevoControls.ButtonNC()
        Me.btnDataBarsTop = New RenlevoControls.ButtonNC()
        Me.btnDataBarsLeft = New RenlevoControls.ButtonNC()
        Me.btnDataBarsRight = New RenlevoControls.ButtonNC()
        Me.btnBoxPlotVert = New RenlevoControls.ButtonNC()
        Me.btnBoxPlotHort = New RenlevoControls.ButtonNC()
        Me.btnDotPlotHort = New RenlevoControls.ButtonNC()
        Me.btnDotPlotVert = New RenlevoControls.ButtonNC()
        Me.btnHistoHort = New RenlevoControls.ButtonNC()
        Me.checkHistoVert = New RenlevoControls.CheckBoxNC()
        Me.checkHistoHort = New RenlevoControls.CheckBoxNC()
        Me.btnHistoVert = New RenlevoControls.ButtonNC()
        Me.btnDTraceHort = New RenlevoControls.ButtonNC()
        Me.btnDTraceVert = New RenlevoControls.ButtonNC()
        Me.checkDTraceVert = New RenlevoControls.CheckBoxNC()
        Me.checkDTraceHort = New RenlevoControls.CheckBoxNC()
        Me.btnOrderDownVert = New RenlevoControls.ButtonNC()
        Me.btnOrderUpVert = New RenlevoControls.ButtonNC()
        Me.listBoxBorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.btnOrderDownHort = New RenlevoControls.ButtonNC()
        Me.btnOrderUpHort = New RenlevoControls.ButtonNC()
        Me.listBoxBorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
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
        Me.checkExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.threadWorker = New System.ComponentModel.BackgroundWorker()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.btnAddSymbol = New RenlevoControls.ButtonNC()
        Me.textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.btnRefSym = New RenlevoControls.SplitButton()
        Me.textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.btnGLabelFont = New RenlevoControls.ButtonNC()
        Me.btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.tabPageOption16 = New System.Windows.Forms.TabPage()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.tabButton15 = New RenlevoControls.ButtonOrange()
        Me.tabButton14 = New RenlevoControls.ButtonOrange()
        Me.tabButton13 = New RenlevoControls.ButtonOrange()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.tabPage15 = New System.Windows.Forms.TabPage()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.tabButton16 = New RenlevoControls.ButtonOrange()
        Me.ApplyButtonA = New RenlevoControls.ButtonNC()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button01A = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button023 = New RenlevoControls.ButtonNC()
        Me.Button02A = New RenlevoControls.ButtonNC()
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
        Me.Button082 = New RenlevoControls.ButtonNC()
        Me.Button083 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.Button093 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Button104 = New RenlevoControls.ButtonNC()
        Me.Button10A = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button113 = New RenlevoControls.ButtonNC()
        Me.Button11A = New RenlevoControls.ButtonNC()
        Me.Button11B = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button123 = New RenlevoControls.ButtonNC()
        Me.Button12A = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button13A = New RenlevoControls.ButtonNC()
        Me.Button13B = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button143 = New RenlevoControls.ButtonNC()
        Me.Button14A = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.Button153 = New RenlevoControls.ButtonNC()
        Me.Button15A = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button163 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button182 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button192 = New RenlevoControls.ButtonNC()
        Me.Button1A = New RenlevoControls.ButtonNC()
        Me.Button1B = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button202 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button212 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button28 = New RenlevoControls.ButtonNC()
        Me.Button2A = New RenlevoControls.ButtonNC()
        Me.Button2B = New RenlevoControls.ButtonNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.Button31 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button32A = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button34A = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button3A = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button4A = New RenlevoControls.ButtonNC()
        Me.Button4B = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button5A = New RenlevoControls.ButtonNC()
        Me.Button5B = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.Button6A = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button7A = New RenlevoControls.ButtonNC()
        Me.Button8A = New RenlevoControls.ButtonNC()
        Me.Button9A = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot03 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot04 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot05 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot06 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot07 = New RenlevoControls.ButtonNC()
        Me.CancelButtonA = New RenlevoControls.ButtonNC()
        Me.CancelButtonB = New RenlevoControls.ButtonNC()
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
        Me.CheckBox043 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox072 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox082 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox092 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox110 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox111 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox113 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox210 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox282 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox31 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox40 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc1A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC3A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC6A = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot25 = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox01 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox02 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox03 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox04 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox05 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox06 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox07 = New System.Windows.Forms.CheckedListBox()
        Me.ClearButtonA = New RenlevoControls.ButtonNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1A = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1B = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2A = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2B = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox38 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox39 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3A = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox40 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox41 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox44 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox442 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox46 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox47 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox48 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox49 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox50 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox51 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox55 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC2A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC3A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC4A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC6A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC7A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC8A = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot09 = New RenlevoControls.ComboBoxNC()
        Me.ConBandLineCheck = New RenlevoControls.CheckBoxNC()
        Me.ConfidenceCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ExportButtonA = New RenlevoControls.ButtonNC()
        Me.HelpButtonA = New RenlevoControls.ButtonNC()
        Me.HelpButtonB = New RenlevoControls.ButtonNC()
        Me.LeftHeadingLine = New RenlevoControls.HeadingLine()
        Me.LegendComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ListBox01 = New RenlevoControls.ListBoxNC()
        Me.ListBox02 = New RenlevoControls.ListBoxNC()
        Me.ListBox25 = New RenlevoControls.ListBoxNC()
        Me.ListBox32 = New RenlevoControls.ListBoxNC()
        Me.MethodComboBoxA = New RenlevoControls.ComboBoxNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.OrangeButton01 = New RenlevoControls.ButtonOrange()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel024 = New RenlevoControls.PanelNC()
        Me.Panel025 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel033 = New RenlevoControls.PanelNC()
        Me.Panel034 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel044 = New RenlevoControls.PanelNC()
        Me.Panel045 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.Panel053 = New RenlevoControls.PanelNC()
        Me.Panel05A = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel063 = New RenlevoControls.PanelNC()
        Me.Panel064 = New RenlevoControls.PanelNC()
        Me.Panel06A = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel072 = New RenlevoControls.PanelNC()
        Me.Panel073 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.Panel083 = New RenlevoControls.PanelNC()
        Me.Panel08A = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel092 = New RenlevoControls.PanelNC()
        Me.Panel093 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel103 = New RenlevoControls.PanelNC()
        Me.Panel104 = New RenlevoControls.PanelNC()
        Me.Panel10A = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel113 = New RenlevoControls.PanelNC()
        Me.Panel114 = New RenlevoControls.PanelNC()
        Me.Panel115 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel123 = New RenlevoControls.PanelNC()
        Me.Panel124 = New RenlevoControls.PanelNC()
        Me.Panel12A = New RenlevoControls.PanelNC()
        Me.Panel133 = New RenlevoControls.PanelNC()
        Me.Panel142 = New RenlevoControls.PanelNC()
        Me.Panel143 = New RenlevoControls.PanelNC()
        Me.Panel144 = New RenlevoControls.PanelNC()
        Me.Panel152 = New RenlevoControls.PanelNC()
        Me.Panel153 = New RenlevoControls.PanelNC()
        Me.Panel154 = New RenlevoControls.PanelNC()
        Me.Panel162 = New RenlevoControls.PanelNC()
        Me.Panel163 = New RenlevoControls.PanelNC()
        Me.Panel172 = New RenlevoControls.PanelNC()
        Me.Panel173 = New RenlevoControls.PanelNC()
        Me.Panel174 = New RenlevoControls.PanelNC()
        Me.Panel182 = New RenlevoControls.PanelNC()
        Me.Panel183 = New RenlevoControls.PanelNC()
        Me.Panel193 = New RenlevoControls.PanelNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.Panel202 = New RenlevoControls.PanelNC()
        Me.Panel212 = New RenlevoControls.PanelNC()
        Me.Panel21A = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.Panel26 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel272 = New RenlevoControls.PanelNC()
        Me.Panel30 = New RenlevoControls.PanelNC()
        Me.Panel30A = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.Panel36 = New RenlevoControls.PanelNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel422 = New RenlevoControls.PanelNC()
        Me.Panel52 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.PanelCurved1 = New RenlevoControls.PanelCurvedNC()
        Me.PanelCurved2 = New RenlevoControls.PanelCurvedNC()
        Me.PanelNC3A = New RenlevoControls.PanelNC()
        Me.PanelNC5A = New RenlevoControls.PanelNC()
        Me.PanelNC6A = New RenlevoControls.PanelNC()
        Me.PanelNC7A = New RenlevoControls.PanelNC()
        Me.PictureBox1 = New RenlevoControls.PictureBoxNC()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PLLineCheck = New RenlevoControls.CheckBoxNC()
        Me.PrecisionSpinBox = New RenlevoControls.SpinBoxNC()
        Me.PrintButtonA = New RenlevoControls.ButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton44 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton45 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton46 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton47 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.ReportButton = New RenlevoControls.ButtonNC()
        Me.ResetButtonA = New RenlevoControls.ButtonNC()
        Me.ResidualsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.RunButtonA = New RenlevoControls.ButtonNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox49 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox51 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox68 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox70 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox74 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC3A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC5A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC6A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC7A = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc9 = New RenlevoControls.SpinBoxNC()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.SplitButton1A = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton33 = New RenlevoControls.SplitButton()
        Me.SplitButton38 = New RenlevoControls.SplitButton()
        Me.SplitButton39 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot01 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot02 = New RenlevoControls.SplitButton()
        Me.SubtitleLine = New RenlevoControls.HeadingLine()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.TextBox04 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox41 = New RenlevoControls.TextBoxNC()
        Me.TextBox42 = New RenlevoControls.TextBoxNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNc1 = New RenlevoControls.TextBoxNC()
        Me.ToleranceSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.tabPanel5.SuspendLayout()
        Me.FormBackPanel.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabPage_6.SuspendLayout()
        Me.TabPage_10.SuspendLayout()
        Me.TabPage_11.SuspendLayout()
        Me.TabPage_5.SuspendLayout()
        Me.TabPage_3.SuspendLayout()
        Me.TabPage_12.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.tabPageOption16.SuspendLayout()
        Me.tabPage13.SuspendLayout()
        Me.tabPage14.SuspendLayout()
        Me.tabPage15.SuspendLayout()
        Me.SuspendLayout()
        Me.checkDataBarsTop.Name = "checkDataBarsTop"
        Me.checkDataBarsBottom.Name = "checkDataBarsBottom"
        Me.checkDataTicksLeft.Name = "checkDataTicksLeft"
        Me.checkDataLinesLeft.Name = "checkDataLinesLeft"
        Me.checkDataLinesTop.Name = "checkDataLinesTop"
        Me.checkDotPlotHort.Name = "checkDotPlotHort"
        Me.checkDotPlotVert.Name = "checkDotPlotVert"
        Me.checkHMean.Name = "checkHMean"
        Me.checkVMean.Name = "checkVMean"
        Me.panel49.Name = "panel49"
        Me.panel48.Name = "panel48"
        Me.checkDataLinesRight.Name = "checkDataLinesRight"
        Me.checkDataLinesBottom.Name = "checkDataLinesBottom"
        Me.panelNc7.Name = "panelNc7"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.panel50.Name = "panel50"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnDataTicksTop.Name = "btnDataTicksTop"
        Me.checkDataTicksTop.Name = "checkDataTicksTop"
        Me.btnDataTicksLeft.Name = "btnDataTicksLeft"
        Me.checkDataTicksRight.Name = "checkDataTicksRight"
        Me.checkDataTicksBottom.Name = "checkDataTicksBottom"
        '
        'tabPage5
        '
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Size = New System.Drawing.Size(600, 450)
        Me.tabButton11.Name = "tabButton11"
        '
        'tabPanel5
        '
        Me.tabPanel5.Controls.Add(Me.checkDataBarsTop)
        Me.tabPanel5.Controls.Add(Me.checkDataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesTop)
        Me.tabPanel5.Controls.Add(Me.checkDotPlotHort)
        Me.tabPanel5.Controls.Add(Me.checkDotPlotVert)
        Me.tabPanel5.Controls.Add(Me.checkHMean)
        Me.tabPanel5.Controls.Add(Me.checkVMean)
        Me.tabPanel5.Controls.Add(Me.panel49)
        Me.tabPanel5.Controls.Add(Me.panel48)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesRight)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesBottom)
        Me.tabPanel5.Controls.Add(Me.panelNc7)
        Me.tabPanel5.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.comboLeftLabel)
        Me.tabPanel5.Controls.Add(Me.btnTopAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.comboTopLabel)
        Me.tabPanel5.Controls.Add(Me.checkBottomLabel)
        Me.tabPanel5.Controls.Add(Me.checkRightLabel)
        Me.tabPanel5.Controls.Add(Me.checkLeftLabel)
        Me.tabPanel5.Controls.Add(Me.panel50)
        Me.tabPanel5.Controls.Add(Me.checkRightLine)
        Me.tabPanel5.Controls.Add(Me.checkLeftLine)
        Me.tabPanel5.Controls.Add(Me.btnTopMinorTick)
        Me.tabPanel5.Controls.Add(Me.btnTopMajorTick)
        Me.tabPanel5.Controls.Add(Me.btnLeftMajorTick)
        Me.tabPanel5.Controls.Add(Me.btnLeftMinorTick)
        Me.tabPanel5.Controls.Add(Me.btnLeftRefLabFont)
        Me.tabPanel5.Controls.Add(Me.btnBottomRefLabFont)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksTop)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksTop)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksRight)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.tabButton11)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksRight)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksRight)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsRight)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsLeft)
        Me.tabPanel5.Controls.Add(Me.checkBottomLine)
        Me.tabPanel5.Controls.Add(Me.checkTopLine)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsBottom)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsTop)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksTop)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksTop)
        Me.tabPanel5.Controls.Add(Me._comboRightLabel)
        Me.tabPanel5.Controls.Add(Me._btnRightAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me._btnRightAxisLine)
        Me.tabPanel5.Controls.Add(Me._btnTopAxisLine)
        Me.tabPanel5.Controls.Add(Me._btnRightRefLabShift)
        Me.tabPanel5.Controls.Add(Me._btnRightRefLabFont)
        Me.tabPanel5.Controls.Add(Me._btnTopRefLabShift)
        Me.tabPanel5.Controls.Add(Me._btnTopRefLabFont)
        Me.tabPanel5.Controls.Add(Me._btnRightMinorTick)
        Me.tabPanel5.Controls.Add(Me._btnRightMajorTick)
        Me.tabPanel5.Controls.Add(Me._btnBottomMinorTick)
        Me.tabPanel5.Controls.Add(Me._btnBottomMajorTick)
        Me.tabPanel5.Controls.Add(Me._btnTitleRight2Shift)
        Me.tabPanel5.Controls.Add(Me._comboTitleRight2)
        Me.tabPanel5.Controls.Add(Me._btnTitleRight2Font)
        Me.tabPanel5.Controls.Add(Me._btnTitleRight1Shift)
        Me.tabPanel5.Controls.Add(Me._comboTitleRight1)
        Me.tabPanel5.Controls.Add(Me._btnTitleRight1Font)
        Me.tabPanel5.Controls.Add(Me._checkTitleRight1)
        Me.tabPanel5.Controls.Add(Me._checkTitleRight2)
        Me.tabPanel5.Controls.Add(Me._btnTitleLeft2Shift)
        Me.tabPanel5.Controls.Add(Me._comboTitleLeft2)
        Me.tabPanel5.Controls.Add(Me._btnTitleLeft2Font)
        Me.tabPanel5.Controls.Add(Me._btnTitleLeft1Shift)
        Me.tabPanel5.Controls.Add(Me._comboTitleLeft1)
        Me.tabPanel5.Controls.Add(Me._btnTitleLeft1Font)
        Me.tabPanel5.Controls.Add(Me._checkTitleLeft1)
        Me.tabPanel5.Controls.Add(Me._checkTitleLeft2)
        Me.tabPanel5.Controls.Add(Me._spinBorderTop)
        Me.tabPanel5.Controls.Add(Me._spinBorderBottom)
        Me.tabPanel5.Controls.Add(Me._spinBorderRight)
        Me.tabPanel5.Controls.Add(Me._spinBorderLeft)
        Me.tabPanel5.Controls.Add(Me._tabButton12)
        Me.tabPanel5.Controls.Add(Me.BlueBorderPanel)
        Me.tabPanel5.Controls.Add(Me.NcPanel)
        Me.tabPanel5.Controls.Add(Me.SecondBlueBorderPanel)
        Me.tabPanel5.Controls.Add(Me.NcPanelTwo)
        Me.tabPanel5.Controls.Add(Me.SubmitButton)
        Me.tabPanel5.Controls.Add(Me.ResetButton)
        Me.tabPanel5.Controls.Add(Me.ExportButton)
        Me.tabPanel5.Controls.Add(Me.PrintButton)
        Me.tabPanel5.Controls.Add(Me.ZoomInButton)
        Me.tabPanel5.Controls.Add(Me.ZoomOutButton)
        Me.tabPanel5.Controls.Add(Me.CopyButton)
        Me.tabPanel5.Controls.Add(Me.PasteButton)
        Me.tabPanel5.Controls.Add(Me.SaveButton)
        Me.tabPanel5.Controls.Add(Me.LoadButton)
        Me.tabPanel5.Controls.Add(Me.CloseButton)
        Me.tabPanel5.Controls.Add(Me.TitleLabelPanel)
        Me.tabPanel5.Controls.Add(Me.SubtitlePanel)
        Me.tabPanel5.Controls.Add(Me.HeaderPanel)
        Me.tabPanel5.Controls.Add(Me.FooterPanel)
        Me.tabPanel5.Controls.Add(Me.NoteLabelPanel)
        Me.tabPanel5.Controls.Add(Me.CaptionPanel)
        Me.tabPanel5.Controls.Add(Me.LegendPanel)
        Me.tabPanel5.Controls.Add(Me.SummaryPanel)
        Me.tabPanel5.Controls.Add(Me.DetailPanel)
        Me.tabPanel5.Controls.Add(Me.ChartPanel)
        Me.tabPanel5.Controls.Add(Me.GridPanel)
        Me.tabPanel5.Controls.Add(Me.FooterNcPanel)
        Me.tabPanel5.Controls.Add(Me.ResultLabel)
        Me.tabPanel5.Controls.Add(Me.SlopeLabel)
        Me.tabPanel5.Controls.Add(Me.InterceptLabel)
        Me.tabPanel5.Controls.Add(Me.ResidualLabel)
        Me.tabPanel5.Controls.Add(Me.ShowPointsCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowLineCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowBandCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowResidualsCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowLegendCheckBox)
        Me.tabPanel5.Controls.Add(Me.labelNc10)
        Me.tabPanel5.Controls.Add(Me.panelNc106)
        Me.tabPanel5.Controls.Add(Me.headingUnderline46)
        Me.tabPanel5.Controls.Add(Me.labelNc11)
        Me.tabPanel5.Controls.Add(Me.labelNc16)
        Me.tabPanel5.Controls.Add(Me.headingUnderline42)
        Me.tabPanel5.Controls.Add(Me.spinIntTransparency)
        Me.tabPanel5.Controls.Add(Me.spinBgTransparency)
        Me.tabPanel5.Controls.Add(Me.label20)
        Me.tabPanel5.Controls.Add(Me.headingUnderline44)
        Me.tabPanel5.Controls.Add(Me.label162)
        Me.tabPanel5.Controls.Add(Me.label163)
        Me.tabPanel5.Controls.Add(Me.headingUnderline43)
        Me.tabPanel5.Controls.Add(Me.checkLegendFrame)
        Me.tabPanel5.Controls.Add(Me.panelNc107)
        Me.tabPanel5.Controls.Add(Me.btnLegendFrame)
        Me.tabPanel5.Controls.Add(Me.spinLegendTransparency)
        Me.tabPanel5.Controls.Add(Me.label157)
        Me.tabPanel5.Controls.Add(Me.btnLegendFill)
        Me.tabPanel5.Controls.Add(Me.checkLegendFill)
        Me.tabPanel5.Controls.Add(Me.panelNc109)
        Me.tabPanel5.Controls.Add(Me.spinLegendShiftH)
        Me.tabPanel5.Controls.Add(Me.spinLegendShiftV)
        Me.tabPanel5.Controls.Add(Me.spinDataWidth)
        Me.tabPanel5.Controls.Add(Me.spinDataHeight)
        Me.tabPanel5.Controls.Add(Me.RegressionCheckBox)
        Me.tabPanel5.Controls.Add(Me.PlotPanel)
        Me.tabPanel5.Controls.Add(Me.ExportSplitButton)
        Me.tabPanel5.Controls.Add(Me.PrintSplitButton)
        Me.tabPanel5.Controls.Add(Me.SaveSplitButton)
        Me.tabPanel5.Controls.Add(Me.CopySplitButton)
        Me.tabPanel5.Controls.Add(Me.ZoomSplitButton)
        Me.tabPanel5.Controls.Add(Me.ViewSplitButton)
        Me.tabPanel5.Controls.Add(Me.ToolsSplitButton)
        Me.tabPanel5.Controls.Add(Me.HelpSplitButton)
        Me.tabPanel5.Controls.Add(Me.HistorySplitButton)
        Me.tabPanel5.Controls.Add(Me.LayoutSplitButton)
        Me.tabPanel5.Controls.Add(Me.RunButton)
        Me.tabPanel5.Controls.Add(Me.ApplyButton)
        Me.tabPanel5.Controls.Add(Me.OkButton)
        Me.tabPanel5.Controls.Add(Me.TitleUnderline)
        Me.tabPanel5.Controls.Add(Me.ControlsPanel)
        Me.tabPanel5.Controls.Add(Me.ResultsPanel)
        Me.tabPanel5.Controls.Add(Me.StatusLabel)
        Me.tabPanel5.Controls.Add(Me.ValueLabel)
        Me.tabPanel5.Controls.Add(Me.SectionUnderline)
        Me.tabPanel5.Controls.Add(Me.HeaderUnderline)
        Me.tabPanel5.Controls.Add(Me.OptionsPanel)
        Me.tabPanel5.Controls.Add(Me.FooterUnderline)
        Me.tabPanel5.Controls.Add(Me.XAxisLabel)
        Me.tabPanel5.Controls.Add(Me.YAxisLabel)
        Me.tabPanel5.Controls.Add(Me.FitButton)
        Me.tabPanel5.Controls.Add(Me.RefreshButton)
        Me.tabPanel5.Controls.Add(Me.ClearButton)
        Me.tabPanel5.Controls.Add(Me.NextButton)
        Me.tabPanel5.Controls.Add(Me.BackButton)
        Me.tabPanel5.Controls.Add(Me.TitleLabel)
        Me.tabPanel5.Controls.Add(Me.SubtitleLabel)
        Me.tabPanel5.Controls.Add(Me.NoteLabel)
        Me.tabPanel5.Controls.Add(Me.NoteUnderline)
        Me.tabPanel5.Controls.Add(Me.DataPanel)
        Me.tabPanel5.Controls.Add(Me.ConfirmButton)
        Me.tabPanel5.Controls.Add(Me.MethodComboBox)
        Me.tabPanel5.Controls.Add(Me.DefaultsButton)
        Me.tabPanel5.Controls.Add(Me.ScalePanel)
        Me.tabPanel5.Controls.Add(Me.ShowPlotButton)
        Me.tabPanel5.Controls.Add(Me.GroupComboBox)
        Me.tabPanel5.Controls.Add(Me._btnSLabelShift)
        Me.tabPanel5.Controls.Add(Me._btnSLabelFont)
        Me.tabPanel5.Controls.Add(Me._spinVLabelLengthI)
        Me.tabPanel5.Controls.Add(Me._spinVLabelWidthI)
        Me.tabPanel5.Controls.Add(Me._btnVLabelShiftI)
        Me.tabPanel5.Controls.Add(Me._btnVLabelFontI)
        Me.tabPanel5.Controls.Add(Me._checkVLabCustomLength)
        Me.tabPanel5.Controls.Add(Me._checkVLabCustomWidth)
        Me.tabPanel5.Controls.Add(Me._checkVLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me._checkVLabCustomFont)
        Me.tabPanel5.Controls.Add(Me._spinVLabelWidth)
        Me.tabPanel5.Controls.Add(Me._spinVLabelLength)
        Me.tabPanel5.Controls.Add(Me._dropDownVLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me._btnSLabelShiftI)
        Me.tabPanel5.Controls.Add(Me._btnSLabelFontI)
        Me.tabPanel5.Controls.Add(Me._checkSLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me._checkSLabCustomFont)
        Me.tabPanel5.Controls.Add(Me._textBoxValueLineLabel)
        Me.tabPanel5.Controls.Add(Me._textBoxRefSymbolLabel)
        Me.tabPanel5.Controls.Add(Me._checkShowByGroups)
        Me.tabPanel5.Controls.Add(Me._radio25)
        Me.tabPanel5.Controls.Add(Me._radio24)
        Me.tabPanel5.Controls.Add(Me._radio23)
        Me.tabPanel5.Controls.Add(Me._radio22)
        Me.tabPanel5.Controls.Add(Me._checkLegendSymbolDisplay)
        Me.tabPanel5.Controls.Add(Me._spinLegendSpacingAfter)
        Me.tabPanel5.Controls.Add(Me._spinLegendSpacingBefore)
        Me.tabPanel5.Controls.Add(Me.spinLegendMarginLeft)
        Me.tabPanel5.Controls.Add(Me.spinExNumGroups)
        Me.tabPanel5.Controls.Add(Me.radio5)
        Me.tabPanel5.Controls.Add(Me.radio14)
        Me.tabPanel5.Controls.Add(Me.radio9)
        Me.tabPanel5.Controls.Add(Me.radio4)
        Me.tabPanel5.Controls.Add(Me.radio18)
        Me.tabPanel5.Controls.Add(Me.radio13)
        Me.tabPanel5.Controls.Add(Me.radio8)
        Me.tabPanel5.Controls.Add(Me.radio21)
        Me.tabPanel5.Controls.Add(Me.radio20)
        Me.tabPanel5.Controls.Add(Me.radio19)
        Me.tabPanel5.Controls.Add(Me.radio3)
        Me.tabPanel5.Controls.Add(Me.radio2)
        Me.tabPanel5.Controls.Add(Me.radio1)
        Me.tabPanel5.Controls.Add(Me.radio17)
        Me.tabPanel5.Controls.Add(Me.radio16)
        Me.tabPanel5.Controls.Add(Me.radio15)
        Me.tabPanel5.Controls.Add(Me.radio12)
        Me.tabPanel5.Controls.Add(Me.radio11)
        Me.tabPanel5.Controls.Add(Me.radio10)
        Me.tabPanel5.Controls.Add(Me.radio7)
        Me.tabPanel5.Controls.Add(Me.radio6)
        Me.tabPanel5.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.tabPanel5.Controls.Add(Me.btnGLabelFontI)
        Me.tabPanel5.Controls.Add(Me.headingUnderline4)
        Me.tabPanel5.Controls.Add(Me.panelNc20)
        Me.tabPanel5.Controls.Add(Me.headingUnderline18)
        Me.tabPanel5.Controls.Add(Me.labelNc17)
        Me.tabPanel5.Controls.Add(Me.dropDownScaleY)
        Me.tabPanel5.Controls.Add(Me.panelNc29)
        Me.tabPanel5.Controls.Add(Me.label47)
        Me.tabPanel5.Controls.Add(Me.dropDownLogBaseY)
        Me.tabPanel5.Controls.Add(Me.dropDownLogFormatY)
        Me.tabPanel5.Controls.Add(Me.label51)
        Me.tabPanel5.Controls.Add(Me.labelNc19)
        Me.tabPanel5.Controls.Add(Me.labelNc20)
        Me.tabPanel5.Controls.Add(Me.labelNc21)
        Me.tabPanel5.Controls.Add(Me.panelNc43)
        Me.tabPanel5.Controls.Add(Me.btnNumberMinorTicksY)
        Me.tabPanel5.Controls.Add(Me.headingUnderline20)
        Me.tabPanel5.Controls.Add(Me.headingLine1)
        Me.tabPanel5.Controls.Add(Me.panel17)
        Me.tabPanel5.Controls.Add(Me.headingUnderline16)
        Me.tabPanel5.Controls.Add(Me.btnLegendOrderDown)
        Me.tabPanel5.Controls.Add(Me.btnLegendOrderUp)
        Me.tabPanel5.Controls.Add(Me.label107)
        Me.tabPanel5.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.tabPanel5.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.tabPanel5.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.btnDeleteLine)
        Me.tabPanel5.Controls.Add(Me.btnDeleteSymbol)
        Me.tabPanel5.Controls.Add(Me.btnDeleteComment)
        Me.tabPanel5.Controls.Add(Me.panelNc66)
        Me.tabPanel5.Controls.Add(Me.btnPaintDown)
        Me.tabPanel5.Controls.Add(Me.btnPaintUp)
        Me.tabPanel5.Controls.Add(Me.listBoxDrawOrder)
        Me.tabPanel5.Controls.Add(Me.label111)
        Me.tabPanel5.Controls.Add(Me.headingLine4)
        Me.tabPanel5.Controls.Add(Me.btnPaintLast)
        Me.tabPanel5.Controls.Add(Me.btnPaintFirst)
        Me.tabPanel5.Controls.Add(Me.label108)
        Me.tabPanel5.Controls.Add(Me.comboXAxisMax)
        Me.tabPanel5.Controls.Add(Me.comboXAxisMin)
        Me.tabPanel5.Controls.Add(Me.comboYAxisMax)
        Me.tabPanel5.Controls.Add(Me.comboYAxisMin)
        Me.tabPanel5.Controls.Add(Me.comboXLineMax)
        Me.tabPanel5.Controls.Add(Me.comboXLineMin)
        Me.tabPanel5.Controls.Add(Me.comboYLineMax)
        Me.tabPanel5.Controls.Add(Me.comboYLineMin)
        Me.tabPanel5.Controls.Add(Me.comboYCrossesXLeft)
        Me.tabPanel5.Controls.Add(Me.comboYCrossesXRight)
        Me.tabPanel5.Controls.Add(Me.comboXCrossesYTop)
        Me.tabPanel5.Controls.Add(Me.comboXCrossesYBottom)
        Me.tabPanel5.Controls.Add(Me.comboXGrid2)
        Me.tabPanel5.Controls.Add(Me.comboYGrid2)
        Me.tabPanel5.Controls.Add(Me.comboYGrid1)
        Me.tabPanel5.Controls.Add(Me.comboXGrid1)
        Me.tabPanel5.Controls.Add(Me.labelNc23)
        Me.tabPanel5.Controls.Add(Me.labelNc22)
        Me.tabPanel5.Controls.Add(Me._spinLegendMarginRight)
        Me.tabPanel5.Controls.Add(Me._spinLegendMarginTop)
        Me.tabPanel5.Controls.Add(Me._spinLegendMarginBottom)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInBetweenColumns)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInBottom)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInTop)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInRight)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInLeft)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendVertSpacingGrp)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendUseSizeGrp)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendDispSymGrp)
        Me.tabPanel5.Controls.Add(Me._checkGLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me._checkLegendNewColValue)
        Me.tabPanel5.Controls.Add(Me._checkLegendNewColRefSym)
        Me.tabPanel5.Controls.Add(Me._checkLegendShowGroups)
        Me.tabPanel5.Controls.Add(Me._checkSLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendDispSymRefSym)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendUseSizeRefSym)
        Me.tabPanel5.Controls.Add(Me._spinSLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me._spinLegendMargSymText)
        Me.tabPanel5.Controls.Add(Me._dropDownTLabelShowSymbols)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendLabelOrder)
        Me.tabPanel5.Controls.Add(Me._textBoxLegendSeparator)
        Me.tabPanel5.Controls.Add(Me._dropDownNumLegendColumns)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me._checkLegendNewColGroup)
        Me.tabPanel5.Controls.Add(Me.dropDownShowLegend)
        Me.tabPanel5.Controls.Add(Me.panelNc110)
        Me.tabPanel5.Controls.Add(Me.richTextBoxNotes)
        Me.tabPanel5.Controls.Add(Me.panelNc112)
        Me.tabPanel5.Controls.Add(Me.menuStrip1)
        Me.tabPanel5.Controls.Add(Me.panelHelp)
        Me.tabPanel5.Controls.Add(Me.btnHelp)
        Me.tabPanel5.Controls.Add(Me.btnSymbols)
        Me.tabPanel5.Controls.Add(Me.panelSymbols)
        Me.tabPanel5.Controls.Add(Me.headingUnderline31)
        Me.tabPanel5.Controls.Add(Me.headingLine9)
        Me.tabPanel5.Controls.Add(Me.headingLine8)
        Me.tabPanel5.Controls.Add(Me.headingLine7)
        Me.tabPanel5.Controls.Add(Me.headingLine6)
        Me.tabPanel5.Controls.Add(Me.headingLine5)
        Me.tabPanel5.Controls.Add(Me.headingLine10)
        Me.tabPanel5.Controls.Add(Me.btnLeftRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnRightRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnTopRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnBottomRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.labelNc62)
        Me.tabPanel5.Controls.Add(Me.panelNc113)
        Me.tabPanel5.Controls.Add(Me.panelNc117)
        Me.tabPanel5.Controls.Add(Me.headingUnderline32)
        Me.tabPanel5.Controls.Add(Me.panelNc121)
        Me.tabPanel5.Controls.Add(Me.headingUnderline40)
        Me.tabPanel5.Controls.Add(Me.btnOrthReg)
        Me.tabPanel5.Controls.Add(Me.checkOrthReg)
        Me.tabPanel5.Controls.Add(Me.btnLinRegXY)
        Me.tabPanel5.Controls.Add(Me.checkLinRegXY)
        Me.tabPanel5.Controls.Add(Me.panelNc22)
        Me.tabPanel5.Controls.Add(Me.headingUnderline23)
        Me.tabPanel5.Controls.Add(Me.spinNumCalc)
        Me.tabPanel5.Controls.Add(Me.label8)
        Me.tabPanel5.Controls.Add(Me.btnRobRegQ)
        Me.tabPanel5.Controls.Add(Me.checkRobRegM)
        Me.tabPanel5.Controls.Add(Me.checkRobRegQ)
        Me.tabPanel5.Controls.Add(Me.btnRobRegM)
        Me.tabPanel5.Controls.Add(Me.spinPolyOrder)
        Me.tabPanel5.Controls.Add(Me.labelNc68)
        Me.tabPanel5.Controls.Add(Me.labelNc63)
        Me.tabPanel5.Controls.Add(Me.dropDownConnectionOrder)
        Me.tabPanel5.Controls.Add(Me.checkLegendShowTitle2)
        Me.tabPanel5.Controls.Add(Me.btnLegend2Shift)
        Me.tabPanel5.Controls.Add(Me.comboLegend2)
        Me.tabPanel5.Controls.Add(Me.btnLegend2Font)
        Me.tabPanel5.Controls.Add(Me.checkLegendShowTitle)
        Me.tabPanel5.Controls.Add(Me.checkLegendNewColTrend)
        Me.tabPanel5.Controls.Add(Me.spinGLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceGroup)
        Me.tabPanel5.Controls.Add(Me.spinTLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceTrend)
        Me.tabPanel5.Controls.Add(Me.spinVLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceValue)
        Me.tabPanel5.Controls.Add(Me.spinRLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me.tabPanel5.Controls.Add(Me.spinLegendMargBetweenRows)
        Me.tabPanel5.Controls.Add(Me.listBoxTrendLines)
        Me.tabPanel5.Controls.Add(Me.listBoxLegendExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.listBoxLegendExtraLines)
        Me.tabPanel5.Controls.Add(Me.listBoxGroupLegend)
        Me.tabPanel5.Controls.Add(Me.listBoxExtraLines)
        Me.tabPanel5.Controls.Add(Me.listBoxExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.listBoxComment)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutGroup)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontGroup)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutTrend)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontTrend)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutValue)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontValue)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksRight)
        Me.tabPanel5.Controls.Add(Me.spinRowsInSmooth)
        Me.tabPanel5.Controls.Add(Me.label7)
        Me.tabPanel5.Controls.Add(Me.spinLoessRobIter)
        Me.tabPanel5.Controls.Add(Me.spinCalcFracLoess)
        Me.tabPanel5.Controls.Add(Me.spinNumCalcLoess)
        Me.tabPanel5.Controls.Add(Me.label11)
        Me.tabPanel5.Controls.Add(Me.label13)
        Me.tabPanel5.Controls.Add(Me.label15)
        Me.tabPanel5.Controls.Add(Me.panelNc162)
        Me.tabPanel5.Controls.Add(Me.panelNc165)
        Me.tabPanel5.Controls.Add(Me.panelNc164)
        Me.tabPanel5.Controls.Add(Me.label17)
        Me.tabPanel5.Controls.Add(Me.panelNc163)
        Me.tabPanel5.Controls.Add(Me.checkRemoveIntercept)
        Me.tabPanel5.Controls.Add(Me.panelNc169)
        Me.tabPanel5.Controls.Add(Me.btnLinRegYXFillFmt)
        Me.tabPanel5.Controls.Add(Me.checkLinRegYXFill)
        Me.tabPanel5.Controls.Add(Me.btnMedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.checkMedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.btnSplineFill)
        Me.tabPanel5.Controls.Add(Me.checkSplineFill)
        Me.tabPanel5.Controls.Add(Me.btnLoessFill)
        Me.tabPanel5.Controls.Add(Me.checkLoessFill)
        Me.tabPanel5.Controls.Add(Me.btnPolyFill)
        Me.tabPanel5.Controls.Add(Me.checkPolyFill)
        Me.tabPanel5.Controls.Add(Me.panelNc173)
        Me.tabPanel5.Controls.Add(Me.panelNc172)
        Me.tabPanel5.Controls.Add(Me.panelNc171)
        Me.tabPanel5.Controls.Add(Me.panelNc170)
        Me.tabPanel5.Controls.Add(Me.panelNc174)
        Me.tabPanel5.Controls.Add(Me.btnConnectFill)
        Me.tabPanel5.Controls.Add(Me.checkConnectFill)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToLoess)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToConnect)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToPoly)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToLinReg)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToMedSmooth)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToSpline)
        Me.tabPanel5.Controls.Add(Me.spinLoessPolyOrder)
        Me.tabPanel5.Controls.Add(Me.label18)
        Me.tabPanel5.Controls.Add(Me.spinSplineDerivatives)
        Me.tabPanel5.Controls.Add(Me.panelNc168)
        Me.tabPanel5.Controls.Add(Me.panelNc180)
        Me.tabPanel5.Controls.Add(Me.headingUnderline47)
        Me.tabPanel5.Controls.Add(Me.panelRefLineSingle)
        Me.tabPanel5.Controls.Add(Me.btnLine45)
        Me.tabPanel5.Controls.Add(Me.headingUnderline24)
        Me.tabPanel5.Controls.Add(Me.checkLine45)
        Me.tabPanel5.Controls.Add(Me.panelNc116)
        Me.tabPanel5.Controls.Add(Me.dropDownLine45Fill)
        Me.tabPanel5.Controls.Add(Me.checkLine45Fill)
        Me.tabPanel5.Controls.Add(Me.btnLine45Fill)
        Me.tabPanel5.Controls.Add(Me.spinLine45FillTransparency)
        Me.tabPanel5.Controls.Add(Me.labelNc69)
        Me.tabPanel5.Controls.Add(Me.ListBox1)
        Me.tabPanel5.Controls.Add(Me.SplitButton1)
        Me.tabPanel5.Controls.Add(Me.Label12)
        Me.tabPanel5.Controls.Add(Me.Heading3)
        Me.tabPanel5.Controls.Add(Me.Label19)
        Me.tabPanel5.Controls.Add(Me.Heading4)
        Me.tabPanel5.Controls.Add(Me.Label21)
        Me.tabPanel5.Controls.Add(Me.ComboBox3)
        Me.tabPanel5.Controls.Add(Me.Heading5)
        Me.tabPanel5.Controls.Add(Me.Label1)
        Me.tabPanel5.Controls.Add(Me.Panel1)
        Me.tabPanel5.Controls.Add(Me.Panel2)
        Me.tabPanel5.Controls.Add(Me.Label2)
        Me.tabPanel5.Controls.Add(Me.ComboBox1)
        Me.tabPanel5.Controls.Add(Me.Button1)
        Me.tabPanel5.Controls.Add(Me.Button2)
        Me.tabPanel5.Controls.Add(Me.CheckBox1)
        Me.tabPanel5.Controls.Add(Me.Heading1)
        Me.tabPanel5.Controls.Add(Me.CheckBox2)
        Me.tabPanel5.Controls.Add(Me.CheckBox3)
        Me.tabPanel5.Controls.Add(Me.Button3)
        Me.tabPanel5.Controls.Add(Me.CheckBox4)
        Me.tabPanel5.Controls.Add(Me.Panel3)
        Me.tabPanel5.Controls.Add(Me.Heading2)
        Me.tabPanel5.Controls.Add(Me.Button4)
        Me.tabPanel5.Controls.Add(Me.Button5)
        Me.tabPanel5.Controls.Add(Me.Button6)
        Me.tabPanel5.Controls.Add(Me.SpinBox1)
        Me.tabPanel5.Controls.Add(Me.Panel4)
        Me.tabPanel5.Controls.Add(Me.ComboBox2)
        Me.tabPanel5.Controls.Add(Me.Button7)
        Me.tabPanel5.Controls.Add(Me.CheckBox5)
        Me.tabPanel5.Controls.Add(Me.Label3)
        Me.tabPanel5.Controls.Add(Me.CheckBox6)
        Me.tabPanel5.Controls.Add(Me.CheckBox7)
        Me.tabPanel5.Controls.Add(Me.CheckBox8)
        Me.tabPanel5.Controls.Add(Me.Button8)
        Me.tabPanel5.Controls.Add(Me.Button9)
        Me.tabPanel5.Controls.Add(Me.Button10)
        Me.tabPanel5.Controls.Add(Me.Button11)
        Me.tabPanel5.Controls.Add(Me.Button12)
        Me.tabPanel5.Controls.Add(Me.Button13)
        Me.tabPanel5.Controls.Add(Me.Button14)
        Me.tabPanel5.Controls.Add(Me.Button15)
        Me.tabPanel5.Controls.Add(Me.SpinBox2)
        Me.tabPanel5.Controls.Add(Me.SpinBox3)
        Me.tabPanel5.Controls.Add(Me.SpinBox4)
        Me.tabPanel5.Controls.Add(Me.SpinBox5)
        Me.tabPanel5.Controls.Add(Me.Label4)
        Me.tabPanel5.Controls.Add(Me.CheckBox9)
        Me.tabPanel5.Controls.Add(Me.CheckBox10)
        Me.tabPanel5.Controls.Add(Me.CheckBox11)
        Me.tabPanel5.Controls.Add(Me.CheckBox12)
        Me.tabPanel5.Controls.Add(Me.CheckBox13)
        Me.tabPanel5.Controls.Add(Me.CheckBox14)
        Me.tabPanel5.Controls.Add(Me._checkLoess)
        Me.tabPanel5.Controls.Add(Me._checkPoly)
        Me.tabPanel5.Controls.Add(Me._checkDemingResids)
        Me.tabPanel5.Controls.Add(Me._comboLegend)
        Me.tabPanel5.Controls.Add(Me._btnLegendFont)
        Me.tabPanel5.Controls.Add(Me._btnTitleTop1Font)
        Me.tabPanel5.Controls.Add(Me._checkLegend)
        Me.tabPanel5.Controls.Add(Me._checkTitleTop1)
        Me.tabPanel5.Controls.Add(Me._btnTitleBottom2Font)
        Me.tabPanel5.Controls.Add(Me._btnTitleTop2Font)
        Me.tabPanel5.Controls.Add(Me._comboTitleBottom2)
        Me.tabPanel5.Controls.Add(Me._checkTitleTop2)
        Me.tabPanel5.Controls.Add(Me._comboTitleBottom1)
        Me.tabPanel5.Controls.Add(Me._comboTitleTop2)
        Me.tabPanel5.Controls.Add(Me._checkTitleBottom2)
        Me.tabPanel5.Controls.Add(Me._checkTitleBottom1)
        Me.tabPanel5.Controls.Add(Me._comboTitleTop1)
        Me.tabPanel5.Controls.Add(Me._btnTitleBottom1Font)
        Me.tabPanel5.Controls.Add(Me._btnInteriorFill)
        Me.tabPanel5.Controls.Add(Me._btnBackgroundFill)
        Me.tabPanel5.Controls.Add(Me._checkBoxPlotHort)
        Me.tabPanel5.Controls.Add(Me._checkBoxPlotVert)
        Me.tabPanel5.Controls.Add(Me._checkMajorGridX)
        Me.tabPanel5.Controls.Add(Me._checkMinorGridX)
        Me.tabPanel5.Controls.Add(Me._checkLine1Hort)
        Me.tabPanel5.Controls.Add(Me._checkLine2Vert)
        Me.tabPanel5.Controls.Add(Me._checkMajorGridY)
        Me.tabPanel5.Controls.Add(Me._checkLine1Vert)
        Me.tabPanel5.Controls.Add(Me._checkMinorGridY)
        Me.tabPanel5.Controls.Add(Me._checkLine2Hort)
        Me.tabPanel5.Controls.Add(Me._checkDataBarsLeft)
        Me.tabPanel5.Controls.Add(Me._checkDataBarsRight)
        Me.tabPanel5.Controls.Add(Me.PanelFormBack1)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder1)
        Me.tabPanel5.Controls.Add(Me.TabButtonsPanel)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder2)
        Me.tabPanel5.Controls.Add(Me.Panel_Buttons)
        Me.tabPanel5.Controls.Add(Me.Btn_Cancel)
        Me.tabPanel5.Controls.Add(Me.Btn_OK)
        Me.tabPanel5.Controls.Add(Me.TabButton_7)
        Me.tabPanel5.Controls.Add(Me.TabButton_10)
        Me.tabPanel5.Controls.Add(Me.TabButton_5)
        Me.tabPanel5.Controls.Add(Me.TabButton_4)
        Me.tabPanel5.Controls.Add(Me.TabButton_6)
        Me.tabPanel5.Controls.Add(Me.TabButton_8)
        Me.tabPanel5.Controls.Add(Me.TabButton_9)
        Me.tabPanel5.Controls.Add(Me.TabButton_3)
        Me.tabPanel5.Controls.Add(Me.TabButton_1)
        Me.tabPanel5.Controls.Add(Me.TabButton_2)
        Me.tabPanel5.Controls.Add(Me.Panel15)
        Me.tabPanel5.Controls.Add(Me.Panel_Sunflowers)
        Me.tabPanel5.Controls.Add(Me.Label190)
        Me.tabPanel5.Controls.Add(Me.Label196)
        Me.tabPanel5.Controls.Add(Me.Label197)
        Me.tabPanel5.Controls.Add(Me.Label199)
        Me.tabPanel5.Controls.Add(Me.Check_Sunflowers)
        Me.tabPanel5.Controls.Add(Me.Check_LinRegYXLine)
        Me.tabPanel5.Controls.Add(Me.Check_Connect)
        Me.tabPanel5.Controls.Add(Me.Check_Spline)
        Me.tabPanel5.Controls.Add(Me.Check_MedSmooth)
        Me.tabPanel5.Controls.Add(Me.Check_LOESS)
        Me.tabPanel5.Controls.Add(Me.Check_Poly)
        Me.tabPanel5.Controls.Add(Me.Check_DemingResids)
        Me.tabPanel5.Controls.Add(Me.PanelBlueTop1)
        Me.tabPanel5.Controls.Add(Me.HeadingLine3)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline27)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline28)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC4)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC5)
        Me.tabPanel5.Controls.Add(Me.Label5)
        Me.tabPanel5.Controls.Add(Me.Panel33)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC6)
        Me.tabPanel5.Controls.Add(Me.Panel35)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC7)
        Me.tabPanel5.Controls.Add(Me.Combo_Legend)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendFont)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop1Font)
        Me.tabPanel5.Controls.Add(Me.Check_Legend)
        Me.tabPanel5.Controls.Add(Me.Check_TitleTop1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop2Font)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleBottom2)
        Me.tabPanel5.Controls.Add(Me.Check_TitleTop2)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleBottom1)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleTop2)
        Me.tabPanel5.Controls.Add(Me.Check_TitleBottom2)
        Me.tabPanel5.Controls.Add(Me.Check_TitleBottom1)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleTop1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.tabPanel5.Controls.Add(Me.Btn_InteriorFill)
        Me.tabPanel5.Controls.Add(Me.Btn_BackgroundFill)
        Me.tabPanel5.Controls.Add(Me.Check_BoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.Check_BoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.Check_MajorGridX)
        Me.tabPanel5.Controls.Add(Me.Check_MinorGridX)
        Me.tabPanel5.Controls.Add(Me.Check_Line1Hort)
        Me.tabPanel5.Controls.Add(Me.Check_Line2Vert)
        Me.tabPanel5.Controls.Add(Me.Check_MajorGridY)
        Me.tabPanel5.Controls.Add(Me.Check_Line1Vert)
        Me.tabPanel5.Controls.Add(Me.Check_MinorGridY)
        Me.tabPanel5.Controls.Add(Me.Check_Line2Hort)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsRight)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsTop)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesTop)
        Me.tabPanel5.Controls.Add(Me.Check_DotPlotHort)
        Me.tabPanel5.Controls.Add(Me.Check_DotPlotVert)
        Me.tabPanel5.Controls.Add(Me.Check_HMean)
        Me.tabPanel5.Controls.Add(Me.Check_VMean)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesRight)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Combo_LeftLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Combo_TopLabel)
        Me.tabPanel5.Controls.Add(Me.Check_BottomLabel)
        Me.tabPanel5.Controls.Add(Me.Check_RightLabel)
        Me.tabPanel5.Controls.Add(Me.Check_LeftLabel)
        Me.tabPanel5.Controls.Add(Me.Check_RightLine)
        Me.tabPanel5.Controls.Add(Me.Check_LeftLine)
        Me.tabPanel5.Controls.Add(Me.Btn_TopMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_TopMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksTop)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksTop)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksRight)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.TabButton_11)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksRight)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksRight)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsRight)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsLeft)
        Me.tabPanel5.Controls.Add(Me.Check_BottomLine)
        Me.tabPanel5.Controls.Add(Me.Check_TopLine)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsBottom)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsTop)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksTop)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksTop)
        Me.tabPanel5.Controls.Add(Me.Check_TopLabel)
        Me.tabPanel5.Controls.Add(Me.PanelNC19)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_Line2Vert)
        Me.tabPanel5.Controls.Add(Me.Btn_Line1Vert)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMinorV)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMajorV)
        Me.tabPanel5.Controls.Add(Me.Btn_Line2Hort)
        Me.tabPanel5.Controls.Add(Me.Btn_Line1Hort)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMinorH)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMajorH)
        Me.tabPanel5.Controls.Add(Me.Btn_LinRegYXLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_HMean)
        Me.tabPanel5.Controls.Add(Me.Btn_VMean)
        Me.tabPanel5.Controls.Add(Me.Btn_Connect)
        Me.tabPanel5.Controls.Add(Me.Btn_Spline)
        Me.tabPanel5.Controls.Add(Me.Btn_MedSmooth)
        Me.tabPanel5.Controls.Add(Me.Btn_LOESS)
        Me.tabPanel5.Controls.Add(Me.Btn_PolyLine)
        Me.tabPanel5.Controls.Add(Me.Btn_DemingResidsFmt)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline1)
        Me.tabPanel5.Controls.Add(Me.PanelNC27)
        Me.tabPanel5.Controls.Add(Me.PanelNC17)
        Me.tabPanel5.Controls.Add(Me.PanelNC33)
        Me.tabPanel5.Controls.Add(Me.Label56)
        Me.tabPanel5.Controls.Add(Me.Label16)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline35)
        Me.tabPanel5.Controls.Add(Me.PanelNC30)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline34)
        Me.tabPanel5.Controls.Add(Me.PanelNC21)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline33)
        Me.tabPanel5.Controls.Add(Me.Label141)
        Me.tabPanel5.Controls.Add(Me.Label144)
        Me.tabPanel5.Controls.Add(Me.Btn_TopLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendShift)
        Me.tabPanel5.Controls.Add(Me.Label150)
        Me.tabPanel5.Controls.Add(Me.Label149)
        Me.tabPanel5.Controls.Add(Me.Label14)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline11)
        Me.tabPanel5.Controls.Add(Me.PanelNC9)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomLabelShift)
        Me.tabPanel5.Controls.Add(Me.Combo_BottomLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.PanelNC11)
        Me.tabPanel5.Controls.Add(Me.Btn_RightLabelShift)
        Me.tabPanel5.Controls.Add(Me.Combo_RightLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Btn_RightAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_TopAxisLine)
        Me.tabPanel5.Controls.Add(Me.PanelNC34)
        Me.tabPanel5.Controls.Add(Me.Btn_RightRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_RightRefLabFont)
        Me.tabPanel5.Controls.Add(Me.PanelNC35)
        Me.tabPanel5.Controls.Add(Me.Btn_TopRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_TopRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_RightMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_RightMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleRight2)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight2Font)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleRight1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight1Font)
        Me.tabPanel5.Controls.Add(Me.Check_TitleRight1)
        Me.tabPanel5.Controls.Add(Me.Check_TitleRight2)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleLeft2)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleLeft1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.tabPanel5.Controls.Add(Me.Check_TitleLeft1)
        Me.tabPanel5.Controls.Add(Me.Check_TitleLeft2)
        Me.tabPanel5.Controls.Add(Me.Panel12)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline14)
        Me.tabPanel5.Controls.Add(Me.Label146)
        Me.tabPanel5.Controls.Add(Me.Label151)
        Me.tabPanel5.Controls.Add(Me.Label160)
        Me.tabPanel5.Controls.Add(Me.Label161)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderTop)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderBottom)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderRight)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderLeft)
        Me.tabPanel5.Controls.Add(Me.TabButton_12)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder3)
        Me.tabPanel5.Controls.Add(Me.PanelNC40)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline17)
        Me.tabPanel5.Controls.Add(Me.LabelNC29)
        Me.tabPanel5.Controls.Add(Me.LabelNC30)
        Me.tabPanel5.Controls.Add(Me.LabelNC31)
        Me.tabPanel5.Controls.Add(Me.LabelNC34)
        Me.tabPanel5.Controls.Add(Me.PanelNC10)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline12)
        Me.tabPanel5.Controls.Add(Me.LabelNC6)
        Me.tabPanel5.Controls.Add(Me.PanelNC37)
        Me.tabPanel5.Controls.Add(Me.PanelNC32)
        Me.tabPanel5.Controls.Add(Me.PanelNC31)
        Me.tabPanel5.Controls.Add(Me.PanelNC28)
        Me.tabPanel5.Controls.Add(Me.PanelNC15)
        Me.tabPanel5.Controls.Add(Me.PanelNC8)
        Me.tabPanel5.Controls.Add(Me.PanelNC39)
        Me.tabPanel5.Controls.Add(Me.PanelNC38)
        Me.tabPanel5.Controls.Add(Me.PanelNC36)
        Me.tabPanel5.Controls.Add(Me.PanelNC26)
        Me.tabPanel5.Controls.Add(Me.PanelNC25)
        Me.tabPanel5.Controls.Add(Me.PanelNC14)
        Me.tabPanel5.Controls.Add(Me.PanelNC44)
        Me.tabPanel5.Controls.Add(Me.PanelNC42)
        Me.tabPanel5.Controls.Add(Me.PanelNC47)
        Me.tabPanel5.Controls.Add(Me.PanelNC46)
        Me.tabPanel5.Controls.Add(Me.PanelNC52)
        Me.tabPanel5.Controls.Add(Me.PanelNC51)
        Me.tabPanel5.Controls.Add(Me.PanelNC50)
        Me.tabPanel5.Controls.Add(Me.PanelNC49)
        Me.tabPanel5.Controls.Add(Me.PanelNC54)
        Me.tabPanel5.Controls.Add(Me.PanelNC53)
        Me.tabPanel5.Controls.Add(Me.PanelNC61)
        Me.tabPanel5.Controls.Add(Me.PanelNC62)
        Me.tabPanel5.Controls.Add(Me.PanelNC65)
        Me.tabPanel5.Controls.Add(Me.PanelNC64)
        Me.tabPanel5.Controls.Add(Me.PanelNC63)
        Me.tabPanel5.Controls.Add(Me.TabButton_15)
        Me.tabPanel5.Controls.Add(Me.TabButton_14)
        Me.tabPanel5.Controls.Add(Me.TabButton_13)
        Me.tabPanel5.Controls.Add(Me.PanelNC2)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline5)
        Me.tabPanel5.Controls.Add(Me.PanelNC3)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline15)
        Me.tabPanel5.Controls.Add(Me.PanelNC23)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline19)
        Me.tabPanel5.Controls.Add(Me.PanelNC48)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline22)
        Me.tabPanel5.Controls.Add(Me.PanelNC69)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline26)
        Me.tabPanel5.Controls.Add(Me.PanelNC74)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline29)
        Me.tabPanel5.Controls.Add(Me.PanelNC5)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline36)
        Me.tabPanel5.Controls.Add(Me.PanelNC77)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline37)
        Me.tabPanel5.Controls.Add(Me.TabButton_16)
        Me.tabPanel5.Controls.Add(Me.Spin_IntTransparency)
        Me.tabPanel5.Controls.Add(Me.Spin_BGTransparency)
        Me.tabPanel5.Controls.Add(Me.Check_LegendFrame)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendFrame)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendTransparency)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendFill)
        Me.tabPanel5.Controls.Add(Me.Check_LegendFill)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendShiftH)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendShiftV)
        Me.tabPanel5.Controls.Add(Me.Spin_DataWidth)
        Me.tabPanel5.Controls.Add(Me.Spin_DataHeight)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.tabPanel5.Controls.Add(Me.Label167)
        Me.tabPanel5.Controls.Add(Me.Panel7)
        Me.tabPanel5.Controls.Add(Me.Spin_ExNumGroups)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline50)
        Me.tabPanel5.Controls.Add(Me.Label169)
        Me.tabPanel5.Controls.Add(Me.Panel8)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline51)
        Me.tabPanel5.Controls.Add(Me.PanelNC1)
        Me.tabPanel5.Controls.Add(Me.PanelNC111)
        Me.tabPanel5.Controls.Add(Me.Radio_5)
        Me.tabPanel5.Controls.Add(Me.Radio_14)
        Me.tabPanel5.Controls.Add(Me.Radio_9)
        Me.tabPanel5.Controls.Add(Me.Radio_4)
        Me.tabPanel5.Controls.Add(Me.Radio_18)
        Me.tabPanel5.Controls.Add(Me.Radio_13)
        Me.tabPanel5.Controls.Add(Me.Radio_8)
        Me.tabPanel5.Controls.Add(Me.Radio_21)
        Me.tabPanel5.Controls.Add(Me.Radio_20)
        Me.tabPanel5.Controls.Add(Me.Radio_19)
        Me.tabPanel5.Controls.Add(Me.Radio_3)
        Me.tabPanel5.Controls.Add(Me.Radio_2)
        Me.tabPanel5.Controls.Add(Me.Radio_1)
        Me.tabPanel5.Controls.Add(Me.Radio_17)
        Me.tabPanel5.Controls.Add(Me.Radio_16)
        Me.tabPanel5.Controls.Add(Me.Radio_15)
        Me.tabPanel5.Controls.Add(Me.Radio_12)
        Me.tabPanel5.Controls.Add(Me.Radio_11)
        Me.tabPanel5.Controls.Add(Me.Radio_10)
        Me.tabPanel5.Controls.Add(Me.Radio_7)
        Me.tabPanel5.Controls.Add(Me.Radio_6)
        Me.tabPanel5.Controls.Add(Me.PanelNC115)
        Me.tabPanel5.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelFontI)
        Me.tabPanel5.Controls.Add(Me.PanelNC120)
        Me.tabPanel5.Controls.Add(Me.PanelNC127)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline25)
        Me.tabPanel5.Controls.Add(Me.PanelNC128)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineY2)
        Me.tabPanel5.Controls.Add(Me.LabelNC38)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineX2)
        Me.tabPanel5.Controls.Add(Me.LabelNC43)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineY1)
        Me.tabPanel5.Controls.Add(Me.LabelNC44)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineX1)
        Me.tabPanel5.Controls.Add(Me.Btn_RefLine)
        Me.tabPanel5.Controls.Add(Me.Btn_AddLine)
        Me.tabPanel5.Controls.Add(Me.LabelNC2)
        Me.tabPanel5.Controls.Add(Me.LabelNC3)
        Me.tabPanel5.Controls.Add(Me.LabelNC14)
        Me.tabPanel5.Controls.Add(Me.LabelNC47)
        Me.tabPanel5.Controls.Add(Me.LabelNC48)
        Me.tabPanel5.Controls.Add(Me.LabelNC49)
        Me.tabPanel5.Controls.Add(Me.LabelNC46)
        Me.tabPanel5.Controls.Add(Me.PanelNC129)
        Me.tabPanel5.Controls.Add(Me.Btn_AddComment)
        Me.tabPanel5.Controls.Add(Me.PanelNC131)
        Me.tabPanel5.Controls.Add(Me.Btn_CommentFont)
        Me.tabPanel5.Controls.Add(Me.TextBox_Comment)
        Me.tabPanel5.Controls.Add(Me.TextBox_CommentLocationH)
        Me.tabPanel5.Controls.Add(Me.TextBox_CommentLocationV)
        Me.tabPanel5.Controls.Add(Me.Spin_CommentAngle)
        Me.tabPanel5.Controls.Add(Me.Label170)
        Me.tabPanel5.Controls.Add(Me.Spin_CommentShiftV)
        Me.tabPanel5.Controls.Add(Me.Spin_CommentShiftH)
        Me.tabPanel5.Controls.Add(Me.Label172)
        Me.tabPanel5.Controls.Add(Me.Btn_AddSymbol)
        Me.tabPanel5.Controls.Add(Me.PanelNC73)
        Me.tabPanel5.Controls.Add(Me.LabelNC50)
        Me.tabPanel5.Controls.Add(Me.LabelNC51)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefSymbolY)
        Me.tabPanel5.Controls.Add(Me.LabelNC53)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefSymbolX)
        Me.tabPanel5.Controls.Add(Me.LabelNC55)
        Me.tabPanel5.Controls.Add(Me.LabelNC57)
        Me.tabPanel5.Controls.Add(Me.LabelNC59)
        Me.tabPanel5.Controls.Add(Me.Btn_RefSym)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline54)
        Me.tabPanel5.Controls.Add(Me.Label176)
        Me.tabPanel5.Controls.Add(Me.TextBox_GLabelText)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelFont)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline38)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelShift)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Panel5)
        Me.tabPanel5.Controls.Add(Me.Label179)
        Me.tabPanel5.Controls.Add(Me.Label180)
        Me.tabPanel5.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline39)
        Me.tabPanel5.Controls.Add(Me.Label173)
        Me.tabPanel5.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.PanelNC75)
        Me.tabPanel5.Controls.Add(Me.PanelNC13)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline52)
        Me.tabPanel5.Controls.Add(Me.Panel9)
        Me.tabPanel5.Controls.Add(Me.Label187)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline56)
        Me.tabPanel5.Controls.Add(Me.Panel10)
        Me.tabPanel5.Controls.Add(Me.LabelNC40)
        Me.tabPanel5.Controls.Add(Me.DropDown_TLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.Label191)
        Me.tabPanel5.Controls.Add(Me.DropDown_TLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelFont)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline57)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelFontI)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomLength)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomWidth)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelLength)
        Me.tabPanel5.Controls.Add(Me.Label178)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelWidth)
        Me.tabPanel5.Controls.Add(Me.PanelNC76)
        Me.tabPanel5.Controls.Add(Me.Combo_TrendLineLabel)
        Me.tabPanel5.Controls.Add(Me.Label185)
        Me.tabPanel5.Controls.Add(Me.PanelNC78)
        Me.tabPanel5.Controls.Add(Me.PanelNC82)
        Me.tabPanel5.Controls.Add(Me.PanelNC86)
        Me.tabPanel5.Controls.Add(Me.PanelNC85)
        Me.tabPanel5.Controls.Add(Me.PanelNC84)
        Me.tabPanel5.Controls.Add(Me.PanelNC90)
        Me.tabPanel5.Controls.Add(Me.PanelNC89)
        Me.tabPanel5.Controls.Add(Me.PanelNC88)
        Me.tabPanel5.Controls.Add(Me.PanelNC87)
        Me.tabPanel5.Controls.Add(Me.PanelNC91)
        Me.tabPanel5.Controls.Add(Me.PanelNC92)
        Me.tabPanel5.Controls.Add(Me.Panel13)
        Me.tabPanel5.Controls.Add(Me.Label202)
        Me.tabPanel5.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelFont)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline60)
        Me.tabPanel5.Controls.Add(Me.Panel16)
        Me.tabPanel5.Controls.Add(Me.Label208)
        Me.tabPanel5.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelFont)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline63)
        Me.tabPanel5.Controls.Add(Me.PanelNC79)
        Me.tabPanel5.Controls.Add(Me.PanelNC81)
        Me.tabPanel5.Controls.Add(Me.PanelNC83)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.PanelNC93)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.PanelNC94)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.PanelNC95)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelFontI)
        Me.tabPanel5.Controls.Add(Me.Label186)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomLength)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomWidth)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomFont)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline58)
        Me.tabPanel5.Controls.Add(Me.Panel11)
        Me.tabPanel5.Controls.Add(Me.PanelNC96)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelWidth)
        Me.tabPanel5.Controls.Add(Me.Label192)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelLength)
        Me.tabPanel5.Controls.Add(Me.Label193)
        Me.tabPanel5.Controls.Add(Me.LabelNC54)
        Me.tabPanel5.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline59)
        Me.tabPanel5.Controls.Add(Me.PanelNC98)
        Me.tabPanel5.Controls.Add(Me.PanelNC99)
        Me.tabPanel5.Controls.Add(Me.PanelNC102)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.PanelNC119)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelFontI)
        Me.tabPanel5.Controls.Add(Me.Label205)
        Me.tabPanel5.Controls.Add(Me.Check_SLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Check_SLabCustomFont)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline62)
        Me.tabPanel5.Controls.Add(Me.Panel14)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline61)
        Me.tabPanel5.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.tabPanel5.Controls.Add(Me.Check_ShowByGroups)
        Me.tabPanel5.Controls.Add(Me.Radio_25)
        Me.tabPanel5.Controls.Add(Me.Radio_24)
        Me.tabPanel5.Controls.Add(Me.Radio_23)
        Me.tabPanel5.Controls.Add(Me.Radio_22)
        Me.tabPanel5.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.tabPanel5.Controls.Add(Me.Label216)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.tabPanel5.Controls.Add(Me.Label217)
        Me.tabPanel5.Controls.Add(Me.PanelNC134)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline65)
        Me.tabPanel5.Controls.Add(Me.PanelNC133)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline64)
        Me.tabPanel5.Controls.Add(Me.Label218)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginRight)
        Me.tabPanel5.Controls.Add(Me.Label219)
        Me.tabPanel5.Controls.Add(Me.Label220)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginTop)
        Me.tabPanel5.Controls.Add(Me.PanelNC136)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline67)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.tabPanel5.Controls.Add(Me.Label229)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInBottom)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInTop)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInRight)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInLeft)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.tabPanel5.Controls.Add(Me.LabelNC64)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.tabPanel5.Controls.Add(Me.LabelNC41)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.tabPanel5.Controls.Add(Me.LabelNC65)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me.PanelNC137)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColValue)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.tabPanel5.Controls.Add(Me.Check_LegendShowGroups)
        Me.tabPanel5.Controls.Add(Me.PanelNC135)
        Me.tabPanel5.Controls.Add(Me.PanelNC140)
        Me.tabPanel5.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.tabPanel5.Controls.Add(Me.Label222)
        Me.tabPanel5.Controls.Add(Me.Check_SLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.tabPanel5.Controls.Add(Me.LabelNC66)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.tabPanel5.Controls.Add(Me.LabelNC67)
        Me.tabPanel5.Controls.Add(Me.Label215)
        Me.tabPanel5.Controls.Add(Me.Label221)
        Me.tabPanel5.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me.Label203)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMargSymText)
        Me.tabPanel5.Controls.Add(Me.DropDown_TLabelShowSymbols)
        Me.tabPanel5.Controls.Add(Me.Label204)
        Me.tabPanel5.Controls.Add(Me.PanelNC100)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendLabelOrder)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendSeparator)
        Me.tabPanel5.Controls.Add(Me.Label223)
        Me.tabPanel5.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.tabPanel5.Controls.Add(Me.Label230)
        Me.tabPanel5.Controls.Add(Me.LabelNC58)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColGroup)
        Me.tabPanel5.Controls.Add(Me.Label231)
        Me.tabPanel5.Controls.Add(Me.PanelNC139)
        Me.tabPanel5.Controls.Add(Me.Check_LegendShowTitle2)
        Me.tabPanel5.Controls.Add(Me.PanelNC101)
        Me.tabPanel5.Controls.Add(Me.Btn_Legend2Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_Legend2)
        Me.tabPanel5.Controls.Add(Me.Btn_Legend2Font)
        Me.tabPanel5.Controls.Add(Me.Check_LegendShowTitle)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColTrend)
        Me.tabPanel5.Controls.Add(Me.PanelNC141)
        Me.tabPanel5.Controls.Add(Me.Spin_GLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.tabPanel5.Controls.Add(Me.PanelNC142)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me.tabPanel5.Controls.Add(Me.PanelNC143)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.tabPanel5.Controls.Add(Me.PanelNC144)
        Me.tabPanel5.Controls.Add(Me.Spin_RLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.tabPanel5.Controls.Add(Me.Label225)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.tabPanel5.Controls.Add(Me.Label174)
        Me.tabPanel5.Controls.Add(Me.ListBox_TrendLines)
        Me.tabPanel5.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.tabPanel5.Controls.Add(Me.ListBox_GroupLegend)
        Me.tabPanel5.Controls.Add(Me.PanelNC97)
        Me.tabPanel5.Controls.Add(Me.Label177)
        Me.tabPanel5.Controls.Add(Me.ListBox_ExtraLines)
        Me.tabPanel5.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.ListBox_Comment)
        Me.tabPanel5.Controls.Add(Me.PanelNC72)
        Me.tabPanel5.Controls.Add(Me.PanelNC103)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.tabPanel5.Controls.Add(Me.PanelNC114)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutTrend)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontTrend)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.PanelNC118)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.PanelNC130)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksRight)
        Me.tabPanel5.Controls.Add(Me.PanelNC145)
        Me.tabPanel5.Controls.Add(Me.PanelNC146)
        Me.tabPanel5.Controls.Add(Me.PanelNC132)
        Me.tabPanel5.Controls.Add(Me.PanelNC138)
        Me.tabPanel5.Controls.Add(Me.PanelNC147)
        Me.tabPanel5.Controls.Add(Me.PanelNC150)
        Me.tabPanel5.Controls.Add(Me.PanelNC149)
        Me.tabPanel5.Controls.Add(Me.PanelNC148)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesRight)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesTop)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesLeft)
        Me.tabPanel5.Controls.Add(Me.Label9)
        Me.tabPanel5.Controls.Add(Me.PanelNC55)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.PanelNC56)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsTop)
        Me.tabPanel5.Controls.Add(Me.PanelNC151)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.PanelNC152)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsRight)
        Me.tabPanel5.Controls.Add(Me.Label10)
        Me.tabPanel5.Controls.Add(Me.Btn_BoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.Btn_BoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.Btn_DotPlotHort)
        Me.tabPanel5.Controls.Add(Me.Btn_DotPlotVert)
        Me.tabPanel5.Controls.Add(Me.Panel19)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline3)
        Me.tabPanel5.Controls.Add(Me.Btn_HistoHort)
        Me.tabPanel5.Controls.Add(Me.Check_HistoVert)
        Me.tabPanel5.Controls.Add(Me.Check_HistoHort)
        Me.tabPanel5.Controls.Add(Me.Btn_HistoVert)
        Me.tabPanel5.Controls.Add(Me.PanelNC12)
        Me.tabPanel5.Controls.Add(Me.PanelNC6)
        Me.tabPanel5.Controls.Add(Me.PanelNC58)
        Me.tabPanel5.Controls.Add(Me.PanelNC57)
        Me.tabPanel5.Controls.Add(Me.PanelNC60)
        Me.tabPanel5.Controls.Add(Me.PanelNC59)
        Me.tabPanel5.Controls.Add(Me.PanelNC155)
        Me.tabPanel5.Controls.Add(Me.Btn_DTraceHort)
        Me.tabPanel5.Controls.Add(Me.PanelNC156)
        Me.tabPanel5.Controls.Add(Me.Btn_DTraceVert)
        Me.tabPanel5.Controls.Add(Me.Check_DTraceVert)
        Me.tabPanel5.Controls.Add(Me.Check_DTraceHort)
        Me.tabPanel5.Controls.Add(Me.Panel21)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline7)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderDownVert)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderUpVert)
        Me.tabPanel5.Controls.Add(Me.ListBox_BorderOrderVert)
        Me.tabPanel5.Controls.Add(Me.LabelNC37)
        Me.tabPanel5.Controls.Add(Me.LabelNC39)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderDownHort)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderUpHort)
        Me.tabPanel5.Controls.Add(Me.ListBox_BorderOrderHort)
        Me.tabPanel5.Controls.Add(Me.Label6)
        Me.tabPanel5.Controls.Add(Me.Btn_PetalLine)
        Me.tabPanel5.Controls.Add(Me.Spin_SunXBins)
        Me.tabPanel5.Controls.Add(Me.Spin_SunYBins)
        Me.tabPanel5.Controls.Add(Me.Spin_SunMaxPetals)
        Me.tabPanel5.Controls.Add(Me.Spin_SunZBins)
        Me.tabPanel5.Controls.Add(Me.Check_ShowSymbols)
        Me.tabPanel5.Controls.Add(Me.PanelNC159)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline8)
        Me.tabPanel5.Controls.Add(Me.Panel6)
        Me.tabPanel5.Controls.Add(Me.LabelNC4)
        Me.tabPanel5.Controls.Add(Me.LabelNC5)
        Me.tabPanel5.Controls.Add(Me.LabelNC7)
        Me.tabPanel5.Controls.Add(Me.LabelNC8)
        Me.tabPanel5.Controls.Add(Me.LabelNC12)
        Me.tabPanel5.Controls.Add(Me.LabelNC26)
        Me.tabPanel5.Controls.Add(Me.LabelNC42)
        Me.tabPanel5.Controls.Add(Me.LabelNC45)
        Me.tabPanel5.Controls.Add(Me.LabelNC56)
        Me.tabPanel5.Controls.Add(Me.PanelNC45)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline21)
        Me.tabPanel5.Controls.Add(Me.Label22)
        Me.tabPanel5.Controls.Add(Me.Label43)
        Me.tabPanel5.Controls.Add(Me.Label42)
        Me.tabPanel5.Controls.Add(Me.Label24)
        Me.tabPanel5.Controls.Add(Me.Label23)
        Me.tabPanel5.Controls.Add(Me.Label104)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.tabPanel5.Controls.Add(Me.Btn_ExtendYAxis)
        Me.tabPanel5.Controls.Add(Me.Btn_ExtendXAxis)
        Me.tabPanel5.Controls.Add(Me.PanelNC4)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline2)
        Me.tabPanel5.Controls.Add(Me.LabelNC13)
        Me.tabPanel5.Controls.Add(Me.LabelNC15)
        Me.tabPanel5.Controls.Add(Me.LabelNC1)
        Me.tabPanel5.Controls.Add(Me.PanelNC16)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline13)
        Me.tabPanel5.Controls.Add(Me.LabelNC9)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.tabPanel5.Controls.Add(Me.DropDown_ScaleX)
        Me.tabPanel5.Controls.Add(Me.PanelNC41)
        Me.tabPanel5.Controls.Add(Me.Label50)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogBaseX)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogFormatX)
        Me.tabPanel5.Controls.Add(Me.Label153)
        Me.tabPanel5.Controls.Add(Me.LabelNC18)
        Me.tabPanel5.Controls.Add(Me.PanelNC18)
        Me.tabPanel5.Controls.Add(Me.DropDown_ScaleY)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogBaseY)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogFormatY)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendOrderDown)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendOrderUp)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.tabPanel5.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.Btn_DeleteLine)
        Me.tabPanel5.Controls.Add(Me.Btn_DeleteSymbol)
        Me.tabPanel5.Controls.Add(Me.Btn_DeleteComment)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintDown)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintUp)
        Me.tabPanel5.Controls.Add(Me.ListBox_DrawOrder)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintLast)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintFirst)
        Me.tabPanel5.Controls.Add(Me.Combo_XAxisMax)
        Me.tabPanel5.Controls.Add(Me.Combo_XAxisMin)
        Me.tabPanel5.Controls.Add(Me.Combo_YAxisMax)
        Me.tabPanel5.Controls.Add(Me.Combo_YAxisMin)
        Me.tabPanel5.Controls.Add(Me.Combo_XLineMax)
        Me.tabPanel5.Controls.Add(Me.Combo_XLineMin)
        Me.tabPanel5.Controls.Add(Me.Combo_YLineMax)
        Me.tabPanel5.Controls.Add(Me.Combo_YLineMin)
        Me.tabPanel5.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.tabPanel5.Controls.Add(Me.Combo_YCrossesXRight)
        Me.tabPanel5.Controls.Add(Me.Combo_XCrossesYTop)
        Me.tabPanel5.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.tabPanel5.Controls.Add(Me.Combo_XGrid2)
        Me.tabPanel5.Controls.Add(Me.Combo_YGrid2)
        Me.tabPanel5.Controls.Add(Me.Combo_YGrid1)
        Me.tabPanel5.Controls.Add(Me.Combo_XGrid1)
        Me.tabPanel5.Controls.Add(Me.LabelNC24)
        Me.tabPanel5.Controls.Add(Me.LabelNC27)
        Me.tabPanel5.Controls.Add(Me.LabelNC25)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline6)
        Me.tabPanel5.Controls.Add(Me.Check_ExXIntsOnly)
        Me.tabPanel5.Controls.Add(Me.Check_ExYIntsOnly)
        Me.tabPanel5.Controls.Add(Me.LabelNC32)
        Me.tabPanel5.Controls.Add(Me.Spin_ExNumPoints)
        Me.tabPanel5.Controls.Add(Me.LabelNC35)
        Me.tabPanel5.Controls.Add(Me.Combo_ExXMax)
        Me.tabPanel5.Controls.Add(Me.LabelNC36)
        Me.tabPanel5.Controls.Add(Me.Combo_ExXMin)
        Me.tabPanel5.Controls.Add(Me.LabelNC52)
        Me.tabPanel5.Controls.Add(Me.Combo_ExYMax)
        Me.tabPanel5.Controls.Add(Me.LabelNC60)
        Me.tabPanel5.Controls.Add(Me.Combo_ExYMin)
        Me.tabPanel5.Controls.Add(Me.PanelNC24)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline9)
        Me.tabPanel5.Controls.Add(Me.Btn_ExNewData)
        Me.tabPanel5.Controls.Add(Me.PanelNC67)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline10)
        Me.tabPanel5.Controls.Add(Me.Check_BackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.PanelNC68)
        Me.tabPanel5.Controls.Add(Me.Btn_BackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.PanelNC70)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline30)
        Me.tabPanel5.Controls.Add(Me.Check_BackgroundFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC80)
        Me.tabPanel5.Controls.Add(Me.LabelNC33)
        Me.tabPanel5.Controls.Add(Me.Check_InteriorFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC71)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder4)
        Me.tabPanel5.Controls.Add(Me.PanelNC104)
        Me.tabPanel5.Controls.Add(Me.Panel_PicBox)
        Me.tabPanel5.Controls.Add(Me.Check_ExActualSize)
        Me.tabPanel5.Controls.Add(Me.Btn_ExHide)
        Me.tabPanel5.Controls.Add(Me.PanelNC108)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder6)
        Me.tabPanel5.Controls.Add(Me.PanelNC105)
        Me.tabPanel5.Controls.Add(Me.Btn_Detach)
        Me.tabPanel5.Controls.Add(Me.LabelNC61)
        Me.tabPanel5.Controls.Add(Me.DropDown_ShowLegend)
        Me.tabPanel5.Controls.Add(Me.RichTextBox_Notes)
        Me.tabPanel5.Controls.Add(Me.Panel_Help)
        Me.tabPanel5.Controls.Add(Me.Btn_Help)
        Me.tabPanel5.Controls.Add(Me.Btn_Symbols)
        Me.tabPanel5.Controls.Add(Me.Panel_Symbols)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_OrthReg)
        Me.tabPanel5.Controls.Add(Me.Check_OrthReg)
        Me.tabPanel5.Controls.Add(Me.Btn_LinRegXY)
        Me.tabPanel5.Controls.Add(Me.Check_LinRegXY)
        Me.tabPanel5.Controls.Add(Me.Spin_NumCalc)
        Me.tabPanel5.Controls.Add(Me.Btn_RobRegQ)
        Me.tabPanel5.Controls.Add(Me.Check_RobRegM)
        Me.tabPanel5.Controls.Add(Me.Check_RobRegQ)
        Me.tabPanel5.Controls.Add(Me.Btn_RobRegM)
        Me.tabPanel5.Controls.Add(Me.Spin_PolyOrder)
        Me.tabPanel5.Controls.Add(Me.DropDown_ConnectionOrder)
        Me.tabPanel5.Controls.Add(Me.Spin_RowsInSmooth)
        Me.tabPanel5.Controls.Add(Me.Spin_LoessRobIter)
        Me.tabPanel5.Controls.Add(Me.Spin_CalcFracLoess)
        Me.tabPanel5.Controls.Add(Me.Spin_NumCalcLoess)
        Me.tabPanel5.Controls.Add(Me.Check_RemoveIntercept)
        Me.tabPanel5.Controls.Add(Me.Btn_LinRegYXFillFmt)
        Me.tabPanel5.Controls.Add(Me.Check_LinRegYXFill)
        Me.tabPanel5.Controls.Add(Me.Btn_MedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.Check_MedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.Btn_SplineFill)
        Me.tabPanel5.Controls.Add(Me.Check_SplineFill)
        Me.tabPanel5.Controls.Add(Me.Btn_LoessFill)
        Me.tabPanel5.Controls.Add(Me.Check_LoessFill)
        Me.tabPanel5.Controls.Add(Me.Btn_PolyFill)
        Me.tabPanel5.Controls.Add(Me.Check_PolyFill)
        Me.tabPanel5.Controls.Add(Me.Btn_ConnectFill)
        Me.tabPanel5.Controls.Add(Me.Check_ConnectFill)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToLoess)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToConnect)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToPoly)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToLinReg)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToMedSmooth)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToSpline)
        Me.tabPanel5.Controls.Add(Me.Spin_LoessPolyOrder)
        Me.tabPanel5.Controls.Add(Me.Spin_SplineDerivatives)
        Me.tabPanel5.Controls.Add(Me.Panel_RefLineSingle)
        Me.tabPanel5.Controls.Add(Me.Btn_Line45)
        Me.tabPanel5.Controls.Add(Me.Check_Line45)
        Me.tabPanel5.Controls.Add(Me.DropDown_Line45Fill)
        Me.tabPanel5.Controls.Add(Me.Check_Line45Fill)
        Me.tabPanel5.Controls.Add(Me.Btn_Line45Fill)
        Me.tabPanel5.Controls.Add(Me.Spin_Line45FillTransparency)
        Me.tabPanel5.Controls.Add(Me.PanelNC124)
        Me.tabPanel5.Controls.Add(Me.PanelNC125)
        Me.tabPanel5.Controls.Add(Me.LabelNC70)
        Me.tabPanel5.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.tabPanel5.Controls.Add(Me.Btn_DataLabelLayout)
        Me.tabPanel5.Controls.Add(Me.Btn_DataLabelFont)
        Me.tabPanel5.Controls.Add(Me.Check_DataLabels)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline41)
        Me.tabPanel5.Controls.Add(Me.Check_DataLabelSizeOverride)
        Me.tabPanel5.Controls.Add(Me.Check_DataLabelColorOverride)
        Me.tabPanel5.Controls.Add(Me.ButtonNC1)
        Me.tabPanel5.Controls.Add(Me.Check_CancelInteractive)
        Me.tabPanel5.Controls.Add(Me.PanelNC122)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline45)
        Me.tabPanel5.Controls.Add(Me.Btn_DemingRegLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_DemingCLLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_DemingCLFillFmt)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaDemingCL)
        Me.tabPanel5.Controls.Add(Me.PanelNC123)
        Me.tabPanel5.Controls.Add(Me.DropDown_DemingRegFill)
        Me.tabPanel5.Controls.Add(Me.Btn_DemingRegFillFmt)
        Me.tabPanel5.Controls.Add(Me.Check_DemingRegFill)
        Me.tabPanel5.Controls.Add(Me.LabelNC28)
        Me.tabPanel5.Controls.Add(Me.Check_DemingCLFill)
        Me.tabPanel5.Controls.Add(Me.Check_DemingRegLine)
        Me.tabPanel5.Controls.Add(Me.Check_DemingCLLine)
        Me.tabPanel5.Controls.Add(Me.Btn_ProbEllipLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_CLLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_ConBandLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_PLLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_ProbEllipFillFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_CLFillFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_ConBandFillFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_PLFillFmt)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaProbEllip)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaCL)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaConBand)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaPL)
        Me.tabPanel5.Controls.Add(Me.LabelNC74)
        Me.tabPanel5.Controls.Add(Me.Check_ProbEllipFill)
        Me.tabPanel5.Controls.Add(Me.Check_ConBandFill)
        Me.tabPanel5.Controls.Add(Me.Check_CLLine)
        Me.tabPanel5.Controls.Add(Me.Check_PLFill)
        Me.tabPanel5.Controls.Add(Me.Check_CLFill)
        Me.tabPanel5.Controls.Add(Me.Check_ProbEllipLine)
        Me.tabPanel5.Controls.Add(Me.Check_ConBandLine)
        Me.tabPanel5.Controls.Add(Me.Check_PLLine)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesBottom)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesRight)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesTop)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesLeft)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsTop)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsRight)
        Me.tabPanel5.Controls.Add(Me.btnBoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.btnBoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.btnDotPlotHort)
        Me.tabPanel5.Controls.Add(Me.btnDotPlotVert)
        Me.tabPanel5.Controls.Add(Me.btnHistoHort)
        Me.tabPanel5.Controls.Add(Me.checkHistoVert)
        Me.tabPanel5.Controls.Add(Me.checkHistoHort)
        Me.tabPanel5.Controls.Add(Me.btnHistoVert)
        Me.tabPanel5.Controls.Add(Me.btnDTraceHort)
        Me.tabPanel5.Controls.Add(Me.btnDTraceVert)
        Me.tabPanel5.Controls.Add(Me.checkDTraceVert)
        Me.tabPanel5.Controls.Add(Me.checkDTraceHort)
        Me.tabPanel5.Controls.Add(Me.btnOrderDownVert)
        Me.tabPanel5.Controls.Add(Me.btnOrderUpVert)
        Me.tabPanel5.Controls.Add(Me.listBoxBorderOrderVert)
        Me.tabPanel5.Controls.Add(Me.btnOrderDownHort)
        Me.tabPanel5.Controls.Add(Me.btnOrderUpHort)
        Me.tabPanel5.Controls.Add(Me.listBoxBorderOrderHort)
        Me.tabPanel5.Controls.Add(Me.spinGLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me.dropDownGLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.dropDownTLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.dropDownTLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.btnTLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnTLabelFont)
        Me.tabPanel5.Controls.Add(Me.spinTLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.btnTLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.btnTLabelFontI)
        Me.tabPanel5.Controls.Add(Me.spinTLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomLength)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomWidth)
        Me.tabPanel5.Controls.Add(Me.spinTLabelLength)
        Me.tabPanel5.Controls.Add(Me.spinTLabelWidth)
        Me.tabPanel5.Controls.Add(Me.comboTrendLineLabel)
        Me.tabPanel5.Controls.Add(Me.dropDownVLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.btnVLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnVLabelFont)
        Me.tabPanel5.Controls.Add(Me.dropDownSLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.checkExXIntsOnly)
        Me.tabPanel5.Controls.Add(Me.checkExYIntsOnly)
        Me.tabPanel5.Controls.Add(Me.spinExNumPoints)
        Me.tabPanel5.Controls.Add(Me.comboExXMax)
        Me.tabPanel5.Controls.Add(Me.comboExXMin)
        Me.tabPanel5.Controls.Add(Me.comboExYMax)
        Me.tabPanel5.Controls.Add(Me.comboExYMin)
        Me.tabPanel5.Controls.Add(Me.btnExNewData)
        Me.tabPanel5.Controls.Add(Me.checkBackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.btnBackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.checkBackgroundFill)
        Me.tabPanel5.Controls.Add(Me.checkInteriorFill)
        Me.tabPanel5.Controls.Add(Me.panelPicBox)
        Me.tabPanel5.Controls.Add(Me.checkExActualSize)
        Me.tabPanel5.Controls.Add(Me.btnExHide)
        Me.tabPanel5.Controls.Add(Me.btnDetach)
        Me.tabPanel5.Controls.Add(Me.textBoxRefLineY2)
        Me.tabPanel5.Controls.Add(Me.textBoxRefLineX2)
        Me.tabPanel5.Controls.Add(Me.textBoxRefLineY1)
        Me.tabPanel5.Controls.Add(Me.textBoxRefLineX1)
        Me.tabPanel5.Controls.Add(Me.btnRefLine)
        Me.tabPanel5.Controls.Add(Me.btnAddLine)
        Me.tabPanel5.Controls.Add(Me.btnAddComment)
        Me.tabPanel5.Controls.Add(Me.btnCommentFont)
        Me.tabPanel5.Controls.Add(Me.textBoxComment)
        Me.tabPanel5.Controls.Add(Me.textBoxCommentLocationH)
        Me.tabPanel5.Controls.Add(Me.textBoxCommentLocationV)
        Me.tabPanel5.Controls.Add(Me.spinCommentAngle)
        Me.tabPanel5.Controls.Add(Me.spinCommentShiftV)
        Me.tabPanel5.Controls.Add(Me.spinCommentShiftH)
        Me.tabPanel5.Controls.Add(Me.btnAddSymbol)
        Me.tabPanel5.Controls.Add(Me.textBoxRefSymbolY)
        Me.tabPanel5.Controls.Add(Me.textBoxRefSymbolX)
        Me.tabPanel5.Controls.Add(Me.btnRefSym)
        Me.tabPanel5.Controls.Add(Me.textBoxGLabelText)
        Me.tabPanel5.Controls.Add(Me.btnGLabelFont)
        Me.tabPanel5.Controls.Add(Me.btnGLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.btnGLabelShift)
        Me.tabPanel5.Controls.Add(Me.checkGLabelCustomLabel)
        Me.tabPanel5.Controls.Add(Me.checkGLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.checkGLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.tabButton15)
        Me.tabPanel5.Controls.Add(Me.tabButton14)
        Me.tabPanel5.Controls.Add(Me.tabButton13)
        Me.tabPanel5.Controls.Add(Me.tabButton16)
        Me.tabPanel5.Controls.Add(Me.ApplyButtonA)
        Me.tabPanel5.Controls.Add(Me.Button01)
        Me.tabPanel5.Controls.Add(Me.Button012)
        Me.tabPanel5.Controls.Add(Me.Button01A)
        Me.tabPanel5.Controls.Add(Me.Button02)
        Me.tabPanel5.Controls.Add(Me.Button022)
        Me.tabPanel5.Controls.Add(Me.Button023)
        Me.tabPanel5.Controls.Add(Me.Button02A)
        Me.tabPanel5.Controls.Add(Me.Button03)
        Me.tabPanel5.Controls.Add(Me.Button032)
        Me.tabPanel5.Controls.Add(Me.Button033)
        Me.tabPanel5.Controls.Add(Me.Button04)
        Me.tabPanel5.Controls.Add(Me.Button042)
        Me.tabPanel5.Controls.Add(Me.Button043)
        Me.tabPanel5.Controls.Add(Me.Button05)
        Me.tabPanel5.Controls.Add(Me.Button052)
        Me.tabPanel5.Controls.Add(Me.Button053)
        Me.tabPanel5.Controls.Add(Me.Button06)
        Me.tabPanel5.Controls.Add(Me.Button062)
        Me.tabPanel5.Controls.Add(Me.Button063)
        Me.tabPanel5.Controls.Add(Me.Button07)
        Me.tabPanel5.Controls.Add(Me.Button072)
        Me.tabPanel5.Controls.Add(Me.Button073)
        Me.tabPanel5.Controls.Add(Me.Button08)
        Me.tabPanel5.Controls.Add(Me.Button082)
        Me.tabPanel5.Controls.Add(Me.Button083)
        Me.tabPanel5.Controls.Add(Me.Button09)
        Me.tabPanel5.Controls.Add(Me.Button092)
        Me.tabPanel5.Controls.Add(Me.Button093)
        Me.tabPanel5.Controls.Add(Me.Button102)
        Me.tabPanel5.Controls.Add(Me.Button103)
        Me.tabPanel5.Controls.Add(Me.Button104)
        Me.tabPanel5.Controls.Add(Me.Button10A)
        Me.tabPanel5.Controls.Add(Me.Button112)
        Me.tabPanel5.Controls.Add(Me.Button113)
        Me.tabPanel5.Controls.Add(Me.Button11A)
        Me.tabPanel5.Controls.Add(Me.Button11B)
        Me.tabPanel5.Controls.Add(Me.Button122)
        Me.tabPanel5.Controls.Add(Me.Button123)
        Me.tabPanel5.Controls.Add(Me.Button12A)
        Me.tabPanel5.Controls.Add(Me.Button132)
        Me.tabPanel5.Controls.Add(Me.Button13A)
        Me.tabPanel5.Controls.Add(Me.Button13B)
        Me.tabPanel5.Controls.Add(Me.Button142)
        Me.tabPanel5.Controls.Add(Me.Button143)
        Me.tabPanel5.Controls.Add(Me.Button14A)
        Me.tabPanel5.Controls.Add(Me.Button152)
        Me.tabPanel5.Controls.Add(Me.Button153)
        Me.tabPanel5.Controls.Add(Me.Button15A)
        Me.tabPanel5.Controls.Add(Me.Button16)
        Me.tabPanel5.Controls.Add(Me.Button162)
        Me.tabPanel5.Controls.Add(Me.Button163)
        Me.tabPanel5.Controls.Add(Me.Button17)
        Me.tabPanel5.Controls.Add(Me.Button172)
        Me.tabPanel5.Controls.Add(Me.Button18)
        Me.tabPanel5.Controls.Add(Me.Button182)
        Me.tabPanel5.Controls.Add(Me.Button19)
        Me.tabPanel5.Controls.Add(Me.Button192)
        Me.tabPanel5.Controls.Add(Me.Button1A)
        Me.tabPanel5.Controls.Add(Me.Button1B)
        Me.tabPanel5.Controls.Add(Me.Button20)
        Me.tabPanel5.Controls.Add(Me.Button202)
        Me.tabPanel5.Controls.Add(Me.Button21)
        Me.tabPanel5.Controls.Add(Me.Button212)
        Me.tabPanel5.Controls.Add(Me.Button22)
        Me.tabPanel5.Controls.Add(Me.Button23)
        Me.tabPanel5.Controls.Add(Me.Button24)
        Me.tabPanel5.Controls.Add(Me.Button25)
        Me.tabPanel5.Controls.Add(Me.Button26)
        Me.tabPanel5.Controls.Add(Me.Button27)
        Me.tabPanel5.Controls.Add(Me.Button28)
        Me.tabPanel5.Controls.Add(Me.Button2A)
        Me.tabPanel5.Controls.Add(Me.Button2B)
        Me.tabPanel5.Controls.Add(Me.Button30)
        Me.tabPanel5.Controls.Add(Me.Button31)
        Me.tabPanel5.Controls.Add(Me.Button32)
        Me.tabPanel5.Controls.Add(Me.Button32A)
        Me.tabPanel5.Controls.Add(Me.Button33)
        Me.tabPanel5.Controls.Add(Me.Button34)
        Me.tabPanel5.Controls.Add(Me.Button34A)
        Me.tabPanel5.Controls.Add(Me.Button35)
        Me.tabPanel5.Controls.Add(Me.Button36)
        Me.tabPanel5.Controls.Add(Me.Button3A)
        Me.tabPanel5.Controls.Add(Me.Button42)
        Me.tabPanel5.Controls.Add(Me.Button43)
        Me.tabPanel5.Controls.Add(Me.Button4A)
        Me.tabPanel5.Controls.Add(Me.Button4B)
        Me.tabPanel5.Controls.Add(Me.Button52)
        Me.tabPanel5.Controls.Add(Me.Button53)
        Me.tabPanel5.Controls.Add(Me.Button54)
        Me.tabPanel5.Controls.Add(Me.Button5A)
        Me.tabPanel5.Controls.Add(Me.Button5B)
        Me.tabPanel5.Controls.Add(Me.Button62)
        Me.tabPanel5.Controls.Add(Me.Button63)
        Me.tabPanel5.Controls.Add(Me.Button6A)
        Me.tabPanel5.Controls.Add(Me.Button72)
        Me.tabPanel5.Controls.Add(Me.Button7A)
        Me.tabPanel5.Controls.Add(Me.Button8A)
        Me.tabPanel5.Controls.Add(Me.Button9A)
        Me.tabPanel5.Controls.Add(Me.ButtonNC2)
        Me.tabPanel5.Controls.Add(Me.ButtonNC3)
        Me.tabPanel5.Controls.Add(Me.ButtonNC4)
        Me.tabPanel5.Controls.Add(Me.ButtonNC5)
        Me.tabPanel5.Controls.Add(Me.ButtonNC6)
        Me.tabPanel5.Controls.Add(Me.ButtonSlot03)
        Me.tabPanel5.Controls.Add(Me.ButtonSlot04)
        Me.tabPanel5.Controls.Add(Me.ButtonSlot05)
        Me.tabPanel5.Controls.Add(Me.ButtonSlot06)
        Me.tabPanel5.Controls.Add(Me.ButtonSlot07)
        Me.tabPanel5.Controls.Add(Me.CancelButtonA)
        Me.tabPanel5.Controls.Add(Me.CancelButtonB)
        Me.tabPanel5.Controls.Add(Me.CheckBox01)
        Me.tabPanel5.Controls.Add(Me.CheckBox012)
        Me.tabPanel5.Controls.Add(Me.CheckBox013)
        Me.tabPanel5.Controls.Add(Me.CheckBox02)
        Me.tabPanel5.Controls.Add(Me.CheckBox022)
        Me.tabPanel5.Controls.Add(Me.CheckBox023)
        Me.tabPanel5.Controls.Add(Me.CheckBox03)
        Me.tabPanel5.Controls.Add(Me.CheckBox032)
        Me.tabPanel5.Controls.Add(Me.CheckBox033)
        Me.tabPanel5.Controls.Add(Me.CheckBox04)
        Me.tabPanel5.Controls.Add(Me.CheckBox042)
        Me.tabPanel5.Controls.Add(Me.CheckBox043)
        Me.tabPanel5.Controls.Add(Me.CheckBox05)
        Me.tabPanel5.Controls.Add(Me.CheckBox052)
        Me.tabPanel5.Controls.Add(Me.CheckBox06)
        Me.tabPanel5.Controls.Add(Me.CheckBox062)
        Me.tabPanel5.Controls.Add(Me.CheckBox07)
        Me.tabPanel5.Controls.Add(Me.CheckBox072)
        Me.tabPanel5.Controls.Add(Me.CheckBox08)
        Me.tabPanel5.Controls.Add(Me.CheckBox082)
        Me.tabPanel5.Controls.Add(Me.CheckBox09)
        Me.tabPanel5.Controls.Add(Me.CheckBox092)
        Me.tabPanel5.Controls.Add(Me.CheckBox102)
        Me.tabPanel5.Controls.Add(Me.CheckBox10A)
        Me.tabPanel5.Controls.Add(Me.CheckBox110)
        Me.tabPanel5.Controls.Add(Me.CheckBox111)
        Me.tabPanel5.Controls.Add(Me.CheckBox112)
        Me.tabPanel5.Controls.Add(Me.CheckBox113)
        Me.tabPanel5.Controls.Add(Me.CheckBox11A)
        Me.tabPanel5.Controls.Add(Me.CheckBox12A)
        Me.tabPanel5.Controls.Add(Me.CheckBox13A)
        Me.tabPanel5.Controls.Add(Me.CheckBox142)
        Me.tabPanel5.Controls.Add(Me.CheckBox14A)
        Me.tabPanel5.Controls.Add(Me.CheckBox15)
        Me.tabPanel5.Controls.Add(Me.CheckBox15A)
        Me.tabPanel5.Controls.Add(Me.CheckBox16)
        Me.tabPanel5.Controls.Add(Me.CheckBox16A)
        Me.tabPanel5.Controls.Add(Me.CheckBox17)
        Me.tabPanel5.Controls.Add(Me.CheckBox17A)
        Me.tabPanel5.Controls.Add(Me.CheckBox18)
        Me.tabPanel5.Controls.Add(Me.CheckBox18A)
        Me.tabPanel5.Controls.Add(Me.CheckBox19)
        Me.tabPanel5.Controls.Add(Me.CheckBox1A)
        Me.tabPanel5.Controls.Add(Me.CheckBox1B)
        Me.tabPanel5.Controls.Add(Me.CheckBox20)
        Me.tabPanel5.Controls.Add(Me.CheckBox21)
        Me.tabPanel5.Controls.Add(Me.CheckBox210)
        Me.tabPanel5.Controls.Add(Me.CheckBox22)
        Me.tabPanel5.Controls.Add(Me.CheckBox222)
        Me.tabPanel5.Controls.Add(Me.CheckBox23)
        Me.tabPanel5.Controls.Add(Me.CheckBox24)
        Me.tabPanel5.Controls.Add(Me.CheckBox25)
        Me.tabPanel5.Controls.Add(Me.CheckBox26)
        Me.tabPanel5.Controls.Add(Me.CheckBox27)
        Me.tabPanel5.Controls.Add(Me.CheckBox28)
        Me.tabPanel5.Controls.Add(Me.CheckBox282)
        Me.tabPanel5.Controls.Add(Me.CheckBox29)
        Me.tabPanel5.Controls.Add(Me.CheckBox2A)
        Me.tabPanel5.Controls.Add(Me.CheckBox30)
        Me.tabPanel5.Controls.Add(Me.CheckBox31)
        Me.tabPanel5.Controls.Add(Me.CheckBox32)
        Me.tabPanel5.Controls.Add(Me.CheckBox33)
        Me.tabPanel5.Controls.Add(Me.CheckBox34)
        Me.tabPanel5.Controls.Add(Me.CheckBox35)
        Me.tabPanel5.Controls.Add(Me.CheckBox36)
        Me.tabPanel5.Controls.Add(Me.CheckBox37)
        Me.tabPanel5.Controls.Add(Me.CheckBox3A)
        Me.tabPanel5.Controls.Add(Me.CheckBox40)
        Me.tabPanel5.Controls.Add(Me.CheckBox42)
        Me.tabPanel5.Controls.Add(Me.CheckBox43)
        Me.tabPanel5.Controls.Add(Me.CheckBox5A)
        Me.tabPanel5.Controls.Add(Me.CheckBox7A)
        Me.tabPanel5.Controls.Add(Me.CheckBox9A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc1)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc1A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc2)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC2A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc3)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC3A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc4)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC4A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc5)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC5A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc6)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC6A)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC7)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC8)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNC9)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot01)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot02)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot03)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot08)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot09)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot10)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot11)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot12)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot13)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot14)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot15)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot16)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot17)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot18)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot19)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot20)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot21)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot22)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot23)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot24)
        Me.tabPanel5.Controls.Add(Me.CheckBoxSlot25)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox01)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox02)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox03)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox04)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox05)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox06)
        Me.tabPanel5.Controls.Add(Me.CheckedListBox07)
        Me.tabPanel5.Controls.Add(Me.ClearButtonA)
        Me.tabPanel5.Controls.Add(Me.ComboBox01)
        Me.tabPanel5.Controls.Add(Me.ComboBox012)
        Me.tabPanel5.Controls.Add(Me.ComboBox02)
        Me.tabPanel5.Controls.Add(Me.ComboBox05)
        Me.tabPanel5.Controls.Add(Me.ComboBox08)
        Me.tabPanel5.Controls.Add(Me.ComboBox09)
        Me.tabPanel5.Controls.Add(Me.ComboBox12)
        Me.tabPanel5.Controls.Add(Me.ComboBox1A)
        Me.tabPanel5.Controls.Add(Me.ComboBox1B)
        Me.tabPanel5.Controls.Add(Me.ComboBox22)
        Me.tabPanel5.Controls.Add(Me.ComboBox27)
        Me.tabPanel5.Controls.Add(Me.ComboBox2A)
        Me.tabPanel5.Controls.Add(Me.ComboBox2B)
        Me.tabPanel5.Controls.Add(Me.ComboBox32)
        Me.tabPanel5.Controls.Add(Me.ComboBox33)
        Me.tabPanel5.Controls.Add(Me.ComboBox38)
        Me.tabPanel5.Controls.Add(Me.ComboBox39)
        Me.tabPanel5.Controls.Add(Me.ComboBox3A)
        Me.tabPanel5.Controls.Add(Me.ComboBox4)
        Me.tabPanel5.Controls.Add(Me.ComboBox40)
        Me.tabPanel5.Controls.Add(Me.ComboBox41)
        Me.tabPanel5.Controls.Add(Me.ComboBox42)
        Me.tabPanel5.Controls.Add(Me.ComboBox43)
        Me.tabPanel5.Controls.Add(Me.ComboBox44)
        Me.tabPanel5.Controls.Add(Me.ComboBox442)
        Me.tabPanel5.Controls.Add(Me.ComboBox45)
        Me.tabPanel5.Controls.Add(Me.ComboBox46)
        Me.tabPanel5.Controls.Add(Me.ComboBox47)
        Me.tabPanel5.Controls.Add(Me.ComboBox48)
        Me.tabPanel5.Controls.Add(Me.ComboBox49)
        Me.tabPanel5.Controls.Add(Me.ComboBox5)
        Me.tabPanel5.Controls.Add(Me.ComboBox50)
        Me.tabPanel5.Controls.Add(Me.ComboBox51)
        Me.tabPanel5.Controls.Add(Me.ComboBox52)
        Me.tabPanel5.Controls.Add(Me.ComboBox53)
        Me.tabPanel5.Controls.Add(Me.ComboBox54)
        Me.tabPanel5.Controls.Add(Me.ComboBox55)
        Me.tabPanel5.Controls.Add(Me.ComboBox6)
        Me.tabPanel5.Controls.Add(Me.ComboBox7)
        Me.tabPanel5.Controls.Add(Me.ComboBox9)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNc1)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC2)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC2A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC3)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC3A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC4A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC5A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC6A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC7A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC8)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC8A)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNc9)
        Me.tabPanel5.Controls.Add(Me.ComboBoxSlot05)
        Me.tabPanel5.Controls.Add(Me.ComboBoxSlot06)
        Me.tabPanel5.Controls.Add(Me.ComboBoxSlot07)
        Me.tabPanel5.Controls.Add(Me.ComboBoxSlot08)
        Me.tabPanel5.Controls.Add(Me.ComboBoxSlot09)
        Me.tabPanel5.Controls.Add(Me.ConBandLineCheck)
        Me.tabPanel5.Controls.Add(Me.ConfidenceCheckBox)
        Me.tabPanel5.Controls.Add(Me.ExportButtonA)
        Me.tabPanel5.Controls.Add(Me.HelpButtonA)
        Me.tabPanel5.Controls.Add(Me.HelpButtonB)
        Me.tabPanel5.Controls.Add(Me.LeftHeadingLine)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox2)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox3)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox4)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox5)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox6)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox7)
        Me.tabPanel5.Controls.Add(Me.LegendComboBox8)
        Me.tabPanel5.Controls.Add(Me.ListBox01)
        Me.tabPanel5.Controls.Add(Me.ListBox02)
        Me.tabPanel5.Controls.Add(Me.ListBox25)
        Me.tabPanel5.Controls.Add(Me.ListBox32)
        Me.tabPanel5.Controls.Add(Me.MethodComboBoxA)
        Me.tabPanel5.Controls.Add(Me.OrangeButton)
        Me.tabPanel5.Controls.Add(Me.OrangeButton01)
        Me.tabPanel5.Controls.Add(Me.Panel01)
        Me.tabPanel5.Controls.Add(Me.Panel012)
        Me.tabPanel5.Controls.Add(Me.Panel02)
        Me.tabPanel5.Controls.Add(Me.Panel022)
        Me.tabPanel5.Controls.Add(Me.Panel024)
        Me.tabPanel5.Controls.Add(Me.Panel025)
        Me.tabPanel5.Controls.Add(Me.Panel03)
        Me.tabPanel5.Controls.Add(Me.Panel032)
        Me.tabPanel5.Controls.Add(Me.Panel033)
        Me.tabPanel5.Controls.Add(Me.Panel034)
        Me.tabPanel5.Controls.Add(Me.Panel04)
        Me.tabPanel5.Controls.Add(Me.Panel042)
        Me.tabPanel5.Controls.Add(Me.Panel044)
        Me.tabPanel5.Controls.Add(Me.Panel045)
        Me.tabPanel5.Controls.Add(Me.Panel05)
        Me.tabPanel5.Controls.Add(Me.Panel052)
        Me.tabPanel5.Controls.Add(Me.Panel053)
        Me.tabPanel5.Controls.Add(Me.Panel05A)
        Me.tabPanel5.Controls.Add(Me.Panel06)
        Me.tabPanel5.Controls.Add(Me.Panel062)
        Me.tabPanel5.Controls.Add(Me.Panel063)
        Me.tabPanel5.Controls.Add(Me.Panel064)
        Me.tabPanel5.Controls.Add(Me.Panel06A)
        Me.tabPanel5.Controls.Add(Me.Panel07)
        Me.tabPanel5.Controls.Add(Me.Panel072)
        Me.tabPanel5.Controls.Add(Me.Panel073)
        Me.tabPanel5.Controls.Add(Me.Panel08)
        Me.tabPanel5.Controls.Add(Me.Panel082)
        Me.tabPanel5.Controls.Add(Me.Panel083)
        Me.tabPanel5.Controls.Add(Me.Panel08A)
        Me.tabPanel5.Controls.Add(Me.Panel09)
        Me.tabPanel5.Controls.Add(Me.Panel092)
        Me.tabPanel5.Controls.Add(Me.Panel093)
        Me.tabPanel5.Controls.Add(Me.Panel102)
        Me.tabPanel5.Controls.Add(Me.Panel103)
        Me.tabPanel5.Controls.Add(Me.Panel104)
        Me.tabPanel5.Controls.Add(Me.Panel10A)
        Me.tabPanel5.Controls.Add(Me.Panel112)
        Me.tabPanel5.Controls.Add(Me.Panel113)
        Me.tabPanel5.Controls.Add(Me.Panel114)
        Me.tabPanel5.Controls.Add(Me.Panel115)
        Me.tabPanel5.Controls.Add(Me.Panel122)
        Me.tabPanel5.Controls.Add(Me.Panel123)
        Me.tabPanel5.Controls.Add(Me.Panel124)
        Me.tabPanel5.Controls.Add(Me.Panel12A)
        Me.tabPanel5.Controls.Add(Me.Panel133)
        Me.tabPanel5.Controls.Add(Me.Panel142)
        Me.tabPanel5.Controls.Add(Me.Panel143)
        Me.tabPanel5.Controls.Add(Me.Panel144)
        Me.tabPanel5.Controls.Add(Me.Panel152)
        Me.tabPanel5.Controls.Add(Me.Panel153)
        Me.tabPanel5.Controls.Add(Me.Panel154)
        Me.tabPanel5.Controls.Add(Me.Panel162)
        Me.tabPanel5.Controls.Add(Me.Panel163)
        Me.tabPanel5.Controls.Add(Me.Panel172)
        Me.tabPanel5.Controls.Add(Me.Panel173)
        Me.tabPanel5.Controls.Add(Me.Panel174)
        Me.tabPanel5.Controls.Add(Me.Panel182)
        Me.tabPanel5.Controls.Add(Me.Panel183)
        Me.tabPanel5.Controls.Add(Me.Panel193)
        Me.tabPanel5.Controls.Add(Me.Panel20)
        Me.tabPanel5.Controls.Add(Me.Panel202)
        Me.tabPanel5.Controls.Add(Me.Panel212)
        Me.tabPanel5.Controls.Add(Me.Panel21A)
        Me.tabPanel5.Controls.Add(Me.Panel22)
        Me.tabPanel5.Controls.Add(Me.Panel24)
        Me.tabPanel5.Controls.Add(Me.Panel25)
        Me.tabPanel5.Controls.Add(Me.Panel26)
        Me.tabPanel5.Controls.Add(Me.Panel27)
        Me.tabPanel5.Controls.Add(Me.Panel272)
        Me.tabPanel5.Controls.Add(Me.Panel30)
        Me.tabPanel5.Controls.Add(Me.Panel30A)
        Me.tabPanel5.Controls.Add(Me.Panel31)
        Me.tabPanel5.Controls.Add(Me.Panel36)
        Me.tabPanel5.Controls.Add(Me.Panel42)
        Me.tabPanel5.Controls.Add(Me.Panel422)
        Me.tabPanel5.Controls.Add(Me.Panel52)
        Me.tabPanel5.Controls.Add(Me.Panel62)
        Me.tabPanel5.Controls.Add(Me.Panel72)
        Me.tabPanel5.Controls.Add(Me.Panel82)
        Me.tabPanel5.Controls.Add(Me.Panel92)
        Me.tabPanel5.Controls.Add(Me.PanelNC3A)
        Me.tabPanel5.Controls.Add(Me.PanelNC5A)
        Me.tabPanel5.Controls.Add(Me.PanelNC6A)
        Me.tabPanel5.Controls.Add(Me.PanelNC7A)
        Me.tabPanel5.Controls.Add(Me.PLLineCheck)
        Me.tabPanel5.Controls.Add(Me.PrecisionSpinBox)
        Me.tabPanel5.Controls.Add(Me.PrintButtonA)
        Me.tabPanel5.Controls.Add(Me.RadioButton1)
        Me.tabPanel5.Controls.Add(Me.RadioButton10)
        Me.tabPanel5.Controls.Add(Me.RadioButton11)
        Me.tabPanel5.Controls.Add(Me.RadioButton12)
        Me.tabPanel5.Controls.Add(Me.RadioButton13)
        Me.tabPanel5.Controls.Add(Me.RadioButton14)
        Me.tabPanel5.Controls.Add(Me.RadioButton15)
        Me.tabPanel5.Controls.Add(Me.RadioButton16)
        Me.tabPanel5.Controls.Add(Me.RadioButton17)
        Me.tabPanel5.Controls.Add(Me.RadioButton18)
        Me.tabPanel5.Controls.Add(Me.RadioButton19)
        Me.tabPanel5.Controls.Add(Me.RadioButton2)
        Me.tabPanel5.Controls.Add(Me.RadioButton20)
        Me.tabPanel5.Controls.Add(Me.RadioButton21)
        Me.tabPanel5.Controls.Add(Me.RadioButton3)
        Me.tabPanel5.Controls.Add(Me.RadioButton4)
        Me.tabPanel5.Controls.Add(Me.RadioButton44)
        Me.tabPanel5.Controls.Add(Me.RadioButton45)
        Me.tabPanel5.Controls.Add(Me.RadioButton46)
        Me.tabPanel5.Controls.Add(Me.RadioButton47)
        Me.tabPanel5.Controls.Add(Me.RadioButton5)
        Me.tabPanel5.Controls.Add(Me.RadioButton6)
        Me.tabPanel5.Controls.Add(Me.RadioButton7)
        Me.tabPanel5.Controls.Add(Me.RadioButton8)
        Me.tabPanel5.Controls.Add(Me.RadioButton9)
        Me.tabPanel5.Controls.Add(Me.ReportButton)
        Me.tabPanel5.Controls.Add(Me.ResetButtonA)
        Me.tabPanel5.Controls.Add(Me.ResidualsCheckBox)
        Me.tabPanel5.Controls.Add(Me.RunButtonA)
        Me.tabPanel5.Controls.Add(Me.ShowGridCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowLegendCheckBoxA)
        Me.tabPanel5.Controls.Add(Me.SpinBox01)
        Me.tabPanel5.Controls.Add(Me.SpinBox02)
        Me.tabPanel5.Controls.Add(Me.SpinBox03)
        Me.tabPanel5.Controls.Add(Me.SpinBox04)
        Me.tabPanel5.Controls.Add(Me.SpinBox05)
        Me.tabPanel5.Controls.Add(Me.SpinBox07)
        Me.tabPanel5.Controls.Add(Me.SpinBox09)
        Me.tabPanel5.Controls.Add(Me.SpinBox12)
        Me.tabPanel5.Controls.Add(Me.SpinBox13)
        Me.tabPanel5.Controls.Add(Me.SpinBox14)
        Me.tabPanel5.Controls.Add(Me.SpinBox15)
        Me.tabPanel5.Controls.Add(Me.SpinBox16)
        Me.tabPanel5.Controls.Add(Me.SpinBox17)
        Me.tabPanel5.Controls.Add(Me.SpinBox1A)
        Me.tabPanel5.Controls.Add(Me.SpinBox1B)
        Me.tabPanel5.Controls.Add(Me.SpinBox22)
        Me.tabPanel5.Controls.Add(Me.SpinBox22A)
        Me.tabPanel5.Controls.Add(Me.SpinBox23)
        Me.tabPanel5.Controls.Add(Me.SpinBox24)
        Me.tabPanel5.Controls.Add(Me.SpinBox24A)
        Me.tabPanel5.Controls.Add(Me.SpinBox2A)
        Me.tabPanel5.Controls.Add(Me.SpinBox2B)
        Me.tabPanel5.Controls.Add(Me.SpinBox32)
        Me.tabPanel5.Controls.Add(Me.SpinBox33)
        Me.tabPanel5.Controls.Add(Me.SpinBox34)
        Me.tabPanel5.Controls.Add(Me.SpinBox35)
        Me.tabPanel5.Controls.Add(Me.SpinBox3A)
        Me.tabPanel5.Controls.Add(Me.SpinBox3B)
        Me.tabPanel5.Controls.Add(Me.SpinBox42)
        Me.tabPanel5.Controls.Add(Me.SpinBox49)
        Me.tabPanel5.Controls.Add(Me.SpinBox4A)
        Me.tabPanel5.Controls.Add(Me.SpinBox4B)
        Me.tabPanel5.Controls.Add(Me.SpinBox51)
        Me.tabPanel5.Controls.Add(Me.SpinBox5A)
        Me.tabPanel5.Controls.Add(Me.SpinBox68)
        Me.tabPanel5.Controls.Add(Me.SpinBox70)
        Me.tabPanel5.Controls.Add(Me.SpinBox72)
        Me.tabPanel5.Controls.Add(Me.SpinBox74)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC1)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc10)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc11)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC1A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC2)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC2A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC3)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC3A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC4)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC4A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC5)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC5A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC6)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC6A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC7)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNC7A)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc8)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc9)
        Me.tabPanel5.Controls.Add(Me.SplitButton12)
        Me.tabPanel5.Controls.Add(Me.SplitButton13)
        Me.tabPanel5.Controls.Add(Me.SplitButton14)
        Me.tabPanel5.Controls.Add(Me.SplitButton1A)
        Me.tabPanel5.Controls.Add(Me.SplitButton2)
        Me.tabPanel5.Controls.Add(Me.SplitButton22)
        Me.tabPanel5.Controls.Add(Me.SplitButton23)
        Me.tabPanel5.Controls.Add(Me.SplitButton32)
        Me.tabPanel5.Controls.Add(Me.SplitButton33)
        Me.tabPanel5.Controls.Add(Me.SplitButton38)
        Me.tabPanel5.Controls.Add(Me.SplitButton39)
        Me.tabPanel5.Controls.Add(Me.SplitButtonSlot01)
        Me.tabPanel5.Controls.Add(Me.SplitButtonSlot02)
        Me.tabPanel5.Controls.Add(Me.SubtitleLine)
        Me.tabPanel5.Controls.Add(Me.TextBox01)
        Me.tabPanel5.Controls.Add(Me.TextBox02)
        Me.tabPanel5.Controls.Add(Me.TextBox03)
        Me.tabPanel5.Controls.Add(Me.TextBox04)
        Me.tabPanel5.Controls.Add(Me.TextBox1)
        Me.tabPanel5.Controls.Add(Me.TextBox10)
        Me.tabPanel5.Controls.Add(Me.TextBox2)
        Me.tabPanel5.Controls.Add(Me.TextBox3)
        Me.tabPanel5.Controls.Add(Me.TextBox4)
        Me.tabPanel5.Controls.Add(Me.TextBox41)
        Me.tabPanel5.Controls.Add(Me.TextBox42)
        Me.tabPanel5.Controls.Add(Me.TextBox5)
        Me.tabPanel5.Controls.Add(Me.TextBox6)
        Me.tabPanel5.Controls.Add(Me.TextBox7)
        Me.tabPanel5.Controls.Add(Me.TextBox8)
        Me.tabPanel5.Controls.Add(Me.TextBox9)
        Me.tabPanel5.Controls.Add(Me.TextBoxNc1)
        Me.tabPanel5.Controls.Add(Me.ToleranceSpinBox)
        Me.tabPanel5.Controls.Add(Me.ToolbarPanel)
        Me.tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel5.Name = "tabPanel5"
        '
        'tabPage3
        '
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel3.Name = "tabPanel3"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.checkTopLine.Name = "checkTopLine"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me._comboRightLabel.Name = "_comboRightLabel"
        Me._btnRightAxisLabelFont.Name = "_btnRightAxisLabelFont"
        Me._btnRightAxisLine.Name = "_btnRightAxisLine"
        Me._btnTopAxisLine.Name = "_btnTopAxisLine"
        Me._btnRightRefLabShift.Name = "_btnRightRefLabShift"
        Me._btnRightRefLabFont.Name = "_btnRightRefLabFont"
        Me._btnTopRefLabShift.Name = "_btnTopRefLabShift"
        Me._btnTopRefLabFont.Name = "_btnTopRefLabFont"
        Me._btnRightMinorTick.Name = "_btnRightMinorTick"
        Me._btnRightMajorTick.Name = "_btnRightMajorTick"
        Me._btnBottomMinorTick.Name = "_btnBottomMinorTick"
        Me._btnBottomMajorTick.Name = "_btnBottomMajorTick"
        Me._btnTitleRight2Shift.Name = "_btnTitleRight2Shift"
        Me._comboTitleRight2.Name = "_comboTitleRight2"
        Me._btnTitleRight2Font.Name = "_btnTitleRight2Font"
        Me._btnTitleRight1Shift.Name = "_btnTitleRight1Shift"
        Me._comboTitleRight1.Name = "_comboTitleRight1"
        Me._btnTitleRight1Font.Name = "_btnTitleRight1Font"
        Me._checkTitleRight1.Name = "_checkTitleRight1"
        Me._checkTitleRight2.Name = "_checkTitleRight2"
        Me._btnTitleLeft2Shift.Name = "_btnTitleLeft2Shift"
        Me._comboTitleLeft2.Name = "_comboTitleLeft2"
        Me._btnTitleLeft2Font.Name = "_btnTitleLeft2Font"
        Me._btnTitleLeft1Shift.Name = "_btnTitleLeft1Shift"
        Me._comboTitleLeft1.Name = "_comboTitleLeft1"
        Me._btnTitleLeft1Font.Name = "_btnTitleLeft1Font"
        Me._checkTitleLeft1.Name = "_checkTitleLeft1"
        Me._checkTitleLeft2.Name = "_checkTitleLeft2"
        Me._spinBorderTop.Name = "_spinBorderTop"
        Me._spinBorderTop.Maximum = 100000
        Me._spinBorderTop.Minimum = -100000
        Me._spinBorderBottom.Name = "_spinBorderBottom"
        Me._spinBorderBottom.Maximum = 100000
        Me._spinBorderBottom.Minimum = -100000
        Me._spinBorderRight.Name = "_spinBorderRight"
        Me._spinBorderRight.Maximum = 100000
        Me._spinBorderRight.Minimum = -100000
        Me._spinBorderLeft.Name = "_spinBorderLeft"
        Me._spinBorderLeft.Maximum = 100000
        Me._spinBorderLeft.Minimum = -100000
        Me._tabButton12.Name = "_tabButton12"
        '
        '_tabPage12
        '
        Me._tabPage12.Name = "_tabPage12"
        Me._tabPage12.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel12.Name = "_tabPanel12"
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.SplitContainer1)
        Me.FormBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitter.SplitterDistance = 400
        Me.SideSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SideSplitter.Name = "SideSplitter"
        Me.SideSplitter.Size = New System.Drawing.Size(957, 790)
        Me.SideSplitter.SplitterDistance = 400
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.NcPanel.Name = "NcPanel"
        Me.SecondBlueBorderPanel.Name = "SecondBlueBorderPanel"
        Me.NcPanelTwo.Name = "NcPanelTwo"
        Me.SubmitButton.Name = "SubmitButton"
        Me.ResetButton.Name = "ResetButton"
        Me.ExportButton.Name = "ExportButton"
        Me.PrintButton.Name = "PrintButton"
        Me.ZoomInButton.Name = "ZoomInButton"
        Me.ZoomOutButton.Name = "ZoomOutButton"
        Me.CopyButton.Name = "CopyButton"
        Me.PasteButton.Name = "PasteButton"
        Me.SaveButton.Name = "SaveButton"
        Me.LoadButton.Name = "LoadButton"
        Me.CloseButton.Name = "CloseButton"
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.tabPage5)
        Me.MainTabControl.Controls.Add(Me.tabPage3)
        Me.MainTabControl.Controls.Add(Me._tabPage12)
        Me.MainTabControl.Controls.Add(Me.FirstTabPage)
        Me.MainTabControl.Controls.Add(Me.SecondTabPage)
        Me.MainTabControl.Controls.Add(Me.ThirdTabPage)
        Me.MainTabControl.Controls.Add(Me.FourthTabPage)
        Me.MainTabControl.Controls.Add(Me.FifthTabPage)
        Me.MainTabControl.Controls.Add(Me.SixthTabPage)
        Me.MainTabControl.Controls.Add(Me.SeventhTabPage)
        Me.MainTabControl.Controls.Add(Me.EighthTabPage)
        Me.MainTabControl.Controls.Add(Me.NinthTabPage)
        Me.MainTabControl.Controls.Add(Me.tabPageOption4)
        Me.MainTabControl.Controls.Add(Me.tabPageOption8)
        Me.MainTabControl.Controls.Add(Me.tabPageOption9)
        Me.MainTabControl.Controls.Add(Me.TabPage_1)
        Me.MainTabControl.Controls.Add(Me.TabPage_2)
        Me.MainTabControl.Controls.Add(Me.TabPage_4)
        Me.MainTabControl.Controls.Add(Me.TabPage_6)
        Me.MainTabControl.Controls.Add(Me.TabPage_7)
        Me.MainTabControl.Controls.Add(Me.TabPage_8)
        Me.MainTabControl.Controls.Add(Me.TabPage_9)
        Me.MainTabControl.Controls.Add(Me.TabPage_10)
        Me.MainTabControl.Controls.Add(Me.TabPage_11)
        Me.MainTabControl.Controls.Add(Me.TabPage_5)
        Me.MainTabControl.Controls.Add(Me.TabPage_3)
        Me.MainTabControl.Controls.Add(Me.TabPage_12)
        Me.MainTabControl.Controls.Add(Me.TabPage_13)
        Me.MainTabControl.Controls.Add(Me.TabPage_14)
        Me.MainTabControl.Controls.Add(Me.TabPage_15)
        Me.MainTabControl.Controls.Add(Me.TabPage_16)
        Me.MainTabControl.Controls.Add(Me.TabPage4)
        Me.MainTabControl.Controls.Add(Me.TabPage8)
        Me.MainTabControl.Controls.Add(Me.TabPage9)
        Me.MainTabControl.Controls.Add(Me.TabPage16)
        Me.MainTabControl.Controls.Add(Me.TabPage17)
        Me.MainTabControl.Controls.Add(Me.TabPage18)
        Me.MainTabControl.Controls.Add(Me.TabPage1)
        Me.MainTabControl.Controls.Add(Me.TabPage2)
        Me.MainTabControl.Controls.Add(Me.TabPage7)
        Me.MainTabControl.Controls.Add(Me.tabPageOption16)
        Me.MainTabControl.Controls.Add(Me.tabPage13)
        Me.MainTabControl.Controls.Add(Me.tabPage14)
        Me.MainTabControl.Controls.Add(Me.tabPage15)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Name = "MainTabControl"
        '
        'FirstTabPage
        '
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.FirstTabPage.Size = New System.Drawing.Size(600, 450)
        Me.TitleLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleLabelPanel.Name = "TitleLabelPanel"
        '
        'SecondTabPage
        '
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.SecondTabPage.Size = New System.Drawing.Size(600, 450)
        Me.SubtitlePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubtitlePanel.Name = "SubtitlePanel"
        '
        'ThirdTabPage
        '
        Me.ThirdTabPage.Name = "ThirdTabPage"
        Me.ThirdTabPage.Size = New System.Drawing.Size(600, 450)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderPanel.Name = "HeaderPanel"
        '
        'FourthTabPage
        '
        Me.FourthTabPage.Name = "FourthTabPage"
        Me.FourthTabPage.Size = New System.Drawing.Size(600, 450)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterPanel.Name = "FooterPanel"
        '
        'FifthTabPage
        '
        Me.FifthTabPage.Name = "FifthTabPage"
        Me.FifthTabPage.Size = New System.Drawing.Size(600, 450)
        Me.NoteLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoteLabelPanel.Name = "NoteLabelPanel"
        '
        'SixthTabPage
        '
        Me.SixthTabPage.Name = "SixthTabPage"
        Me.SixthTabPage.Size = New System.Drawing.Size(600, 450)
        Me.CaptionPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaptionPanel.Name = "CaptionPanel"
        '
        'SeventhTabPage
        '
        Me.SeventhTabPage.Name = "SeventhTabPage"
        Me.SeventhTabPage.Size = New System.Drawing.Size(600, 450)
        Me.LegendPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendPanel.Name = "LegendPanel"
        '
        'EighthTabPage
        '
        Me.EighthTabPage.Name = "EighthTabPage"
        Me.EighthTabPage.Size = New System.Drawing.Size(600, 450)
        Me.SummaryPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SummaryPanel.Name = "SummaryPanel"
        '
        'NinthTabPage
        '
        Me.NinthTabPage.Name = "NinthTabPage"
        Me.NinthTabPage.Size = New System.Drawing.Size(600, 450)
        Me.DetailPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailPanel.Name = "DetailPanel"
        Me.ChartPanel.Name = "ChartPanel"
        Me.GridPanel.Name = "GridPanel"
        Me.FooterNcPanel.Name = "FooterNcPanel"
        Me.ResultLabel.Name = "ResultLabel"
        Me.SlopeLabel.Name = "SlopeLabel"
        Me.InterceptLabel.Name = "InterceptLabel"
        Me.ResidualLabel.Name = "ResidualLabel"
        Me.ShowPointsCheckBox.Name = "ShowPointsCheckBox"
        Me.ShowLineCheckBox.Name = "ShowLineCheckBox"
        Me.ShowBandCheckBox.Name = "ShowBandCheckBox"
        Me.ShowResidualsCheckBox.Name = "ShowResidualsCheckBox"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.tabPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel16.Name = "tabPanel16"
        Me.labelNc10.Name = "labelNc10"
        Me.panelNc106.Name = "panelNc106"
        Me.headingUnderline46.Name = "headingUnderline46"
        Me.labelNc11.Name = "labelNc11"
        Me.labelNc16.Name = "labelNc16"
        Me.headingUnderline42.Name = "headingUnderline42"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.spinIntTransparency.Maximum = 100000
        Me.spinIntTransparency.Minimum = -100000
        Me.spinBgTransparency.Name = "spinBgTransparency"
        Me.spinBgTransparency.Maximum = 100000
        Me.spinBgTransparency.Minimum = -100000
        Me.label20.Name = "label20"
        Me.headingUnderline44.Name = "headingUnderline44"
        Me.label162.Name = "label162"
        Me.label163.Name = "label163"
        Me.headingUnderline43.Name = "headingUnderline43"
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.panelNc107.Name = "panelNc107"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.spinLegendTransparency.Maximum = 100000
        Me.spinLegendTransparency.Minimum = -100000
        Me.label157.Name = "label157"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.panelNc109.Name = "panelNc109"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftH.Maximum = 100000
        Me.spinLegendShiftH.Minimum = -100000
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinLegendShiftV.Maximum = 100000
        Me.spinLegendShiftV.Minimum = -100000
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinDataWidth.Maximum = 100000
        Me.spinDataWidth.Minimum = -100000
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.spinDataHeight.Maximum = 100000
        Me.spinDataHeight.Minimum = -100000
        Me.RegressionCheckBox.Name = "RegressionCheckBox"
        Me.PlotPanel.Name = "PlotPanel"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.SaveSplitButton.Name = "SaveSplitButton"
        Me.CopySplitButton.Name = "CopySplitButton"
        Me.ZoomSplitButton.Name = "ZoomSplitButton"
        Me.ViewSplitButton.Name = "ViewSplitButton"
        Me.ToolsSplitButton.Name = "ToolsSplitButton"
        Me.HelpSplitButton.Name = "HelpSplitButton"
        Me.HistorySplitButton.Name = "HistorySplitButton"
        Me.LayoutSplitButton.Name = "LayoutSplitButton"
        Me.RunButton.Name = "RunButton"
        Me.ApplyButton.Name = "ApplyButton"
        Me.OkButton.Name = "OkButton"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.ControlsPanel.Name = "ControlsPanel"
        Me.ResultsPanel.Name = "ResultsPanel"
        Me.StatusLabel.Name = "StatusLabel"
        Me.ValueLabel.Name = "ValueLabel"
        Me.SectionUnderline.Name = "SectionUnderline"
        Me.HeaderUnderline.Name = "HeaderUnderline"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.FooterUnderline.Name = "FooterUnderline"
        Me.XAxisLabel.Name = "XAxisLabel"
        Me.YAxisLabel.Name = "YAxisLabel"
        Me.FitButton.Name = "FitButton"
        Me.RefreshButton.Name = "RefreshButton"
        Me.ClearButton.Name = "ClearButton"
        Me.NextButton.Name = "NextButton"
        Me.BackButton.Name = "BackButton"
        Me.TitleLabel.Name = "TitleLabel"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteUnderline.Name = "NoteUnderline"
        Me.DataPanel.Name = "DataPanel"
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.MethodComboBox.Name = "MethodComboBox"
        Me.DefaultsButton.Name = "DefaultsButton"
        Me.ScalePanel.Name = "ScalePanel"
        Me.ShowPlotButton.Name = "ShowPlotButton"
        Me.GroupComboBox.Name = "GroupComboBox"
        Me._btnSLabelShift.Name = "_btnSLabelShift"
        Me._btnSLabelFont.Name = "_btnSLabelFont"
        Me._spinVLabelLengthI.Name = "_spinVLabelLengthI"
        Me._spinVLabelLengthI.Maximum = 100000
        Me._spinVLabelLengthI.Minimum = -100000
        Me._spinVLabelWidthI.Name = "_spinVLabelWidthI"
        Me._spinVLabelWidthI.Maximum = 100000
        Me._spinVLabelWidthI.Minimum = -100000
        Me._btnVLabelShiftI.Name = "_btnVLabelShiftI"
        Me._btnVLabelFontI.Name = "_btnVLabelFontI"
        Me._checkVLabCustomLength.Name = "_checkVLabCustomLength"
        Me._checkVLabCustomWidth.Name = "_checkVLabCustomWidth"
        Me._checkVLabCustomLayout.Name = "_checkVLabCustomLayout"
        Me._checkVLabCustomFont.Name = "_checkVLabCustomFont"
        Me._spinVLabelWidth.Name = "_spinVLabelWidth"
        Me._spinVLabelWidth.Maximum = 100000
        Me._spinVLabelWidth.Minimum = -100000
        Me._spinVLabelLength.Name = "_spinVLabelLength"
        Me._spinVLabelLength.Maximum = 100000
        Me._spinVLabelLength.Minimum = -100000
        Me._dropDownVLabelWidthSource.Name = "_dropDownVLabelWidthSource"
        Me._btnSLabelShiftI.Name = "_btnSLabelShiftI"
        Me._btnSLabelFontI.Name = "_btnSLabelFontI"
        Me._checkSLabCustomLayout.Name = "_checkSLabCustomLayout"
        Me._checkSLabCustomFont.Name = "_checkSLabCustomFont"
        Me._textBoxValueLineLabel.Name = "_textBoxValueLineLabel"
        Me._textBoxRefSymbolLabel.Name = "_textBoxRefSymbolLabel"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._radio25.Name = "_radio25"
        Me._radio24.Name = "_radio24"
        Me._radio23.Name = "_radio23"
        Me._radio22.Name = "_radio22"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._spinLegendSpacingAfter.Name = "_spinLegendSpacingAfter"
        Me._spinLegendSpacingAfter.Maximum = 100000
        Me._spinLegendSpacingAfter.Minimum = -100000
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._spinLegendSpacingBefore.Maximum = 100000
        Me._spinLegendSpacingBefore.Minimum = -100000
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendMarginLeft.Maximum = 100000
        Me.spinLegendMarginLeft.Minimum = -100000
        Me.spinExNumGroups.Name = "spinExNumGroups"
        Me.spinExNumGroups.Maximum = 100000
        Me.spinExNumGroups.Minimum = -100000
        '
        'tabPageOption4
        '
        Me.tabPageOption4.Name = "tabPageOption4"
        Me.tabPageOption4.Size = New System.Drawing.Size(600, 450)
        '
        'tabPageOption8
        '
        Me.tabPageOption8.Name = "tabPageOption8"
        Me.tabPageOption8.Size = New System.Drawing.Size(600, 450)
        '
        'tabPageOption9
        '
        Me.tabPageOption9.Name = "tabPageOption9"
        Me.tabPageOption9.Size = New System.Drawing.Size(600, 450)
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
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabelSymbolSizeI.Maximum = 100000
        Me.spinGLabelSymbolSizeI.Minimum = -100000
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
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
        Me.headingLine1.Name = "headingLine1"
        Me.panel17.Name = "panel17"
        Me.headingUnderline16.Name = "headingUnderline16"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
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
        Me.labelNc23.Name = "labelNc23"
        Me.labelNc22.Name = "labelNc22"
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginRight.Maximum = 100000
        Me._spinLegendMarginRight.Minimum = -100000
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._spinLegendMarginTop.Maximum = 100000
        Me._spinLegendMarginTop.Minimum = -100000
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegendMarginBottom.Maximum = 100000
        Me._spinLegendMarginBottom.Minimum = -100000
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBetweenColumns.Maximum = 100000
        Me._spinLegMargInBetweenColumns.Minimum = -100000
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInBottom.Maximum = 100000
        Me._spinLegMargInBottom.Minimum = -100000
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinLegMargInTop.Maximum = 100000
        Me._spinLegMargInTop.Minimum = -100000
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInRight.Maximum = 100000
        Me._spinLegMargInRight.Minimum = -100000
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._spinLegMargInLeft.Maximum = 100000
        Me._spinLegMargInLeft.Minimum = -100000
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownLegendUseSizeGrp.Name = "_dropDownLegendUseSizeGrp"
        Me._dropDownLegendDispSymGrp.Name = "_dropDownLegendDispSymGrp"
        Me._checkGLabelCustomSize.Name = "_checkGLabelCustomSize"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendShowGroups.Name = "_checkLegendShowGroups"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._spinSLabelSymbolSize.Name = "_spinSLabelSymbolSize"
        Me._spinSLabelSymbolSize.Maximum = 100000
        Me._spinSLabelSymbolSize.Minimum = -100000
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._spinLegendMargSymText.Maximum = 100000
        Me._spinLegendMargSymText.Minimum = -100000
        Me._dropDownTLabelShowSymbols.Name = "_dropDownTLabelShowSymbols"
        Me._dropDownLegendLabelOrder.Name = "_dropDownLegendLabelOrder"
        Me._textBoxLegendSeparator.Name = "_textBoxLegendSeparator"
        Me._dropDownNumLegendColumns.Name = "_dropDownNumLegendColumns"
        Me._dropDownLegendEntryOrder.Name = "_dropDownLegendEntryOrder"
        Me._checkLegendNewColGroup.Name = "_checkLegendNewColGroup"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.panelNc110.Name = "panelNc110"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.panelNc112.Name = "panelNc112"
        Me.menuStrip1.Name = "menuStrip1"
        Me.panelHelp.Name = "panelHelp"
        Me.btnHelp.Name = "btnHelp"
        Me.btnSymbols.Name = "btnSymbols"
        Me.panelSymbols.Name = "panelSymbols"
        Me.headingUnderline31.Name = "headingUnderline31"
        Me.headingLine9.Name = "headingLine9"
        Me.headingLine8.Name = "headingLine8"
        Me.headingLine7.Name = "headingLine7"
        Me.headingLine6.Name = "headingLine6"
        Me.headingLine5.Name = "headingLine5"
        Me.headingLine10.Name = "headingLine10"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnTopRefLabFormat.Name = "btnTopRefLabFormat"
        Me.btnBottomRefLabFormat.Name = "btnBottomRefLabFormat"
        Me.labelNc62.Name = "labelNc62"
        Me.panelNc113.Name = "panelNc113"
        Me.panelNc117.Name = "panelNc117"
        Me.headingUnderline32.Name = "headingUnderline32"
        Me.panelNc121.Name = "panelNc121"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.btnOrthReg.Name = "btnOrthReg"
        Me.checkOrthReg.Name = "checkOrthReg"
        Me.btnLinRegXY.Name = "btnLinRegXY"
        Me.checkLinRegXY.Name = "checkLinRegXY"
        Me.panelNc22.Name = "panelNc22"
        Me.headingUnderline23.Name = "headingUnderline23"
        Me.spinNumCalc.Name = "spinNumCalc"
        Me.spinNumCalc.Maximum = 100000
        Me.spinNumCalc.Minimum = -100000
        Me.label8.Name = "label8"
        Me.btnRobRegQ.Name = "btnRobRegQ"
        Me.checkRobRegM.Name = "checkRobRegM"
        Me.checkRobRegQ.Name = "checkRobRegQ"
        Me.btnRobRegM.Name = "btnRobRegM"
        Me.spinPolyOrder.Name = "spinPolyOrder"
        Me.spinPolyOrder.Maximum = 100000
        Me.spinPolyOrder.Minimum = -100000
        Me.labelNc68.Name = "labelNc68"
        Me.labelNc63.Name = "labelNc63"
        Me.dropDownConnectionOrder.Name = "dropDownConnectionOrder"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinGLabVSpace.Maximum = 100000
        Me.spinGLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.spinTLabVSpace.Maximum = 100000
        Me.spinTLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinVLabVSpace.Maximum = 100000
        Me.spinVLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinRLabVSpace.Maximum = 100000
        Me.spinRLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMargBetweenRows.Maximum = 100000
        Me.spinLegendMargBetweenRows.Minimum = -100000
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxComment.Name = "listBoxComment"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnLegendTitleLayoutTrend.Name = "btnLegendTitleLayoutTrend"
        Me.btnLegendTitleFontTrend.Name = "btnLegendTitleFontTrend"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.btnDataTicksBottom.Name = "btnDataTicksBottom"
        Me.btnDataTicksRight.Name = "btnDataTicksRight"
        Me.spinRowsInSmooth.Name = "spinRowsInSmooth"
        Me.spinRowsInSmooth.Maximum = 100000
        Me.spinRowsInSmooth.Minimum = -100000
        Me.label7.Name = "label7"
        Me.spinLoessRobIter.Name = "spinLoessRobIter"
        Me.spinLoessRobIter.Maximum = 100000
        Me.spinLoessRobIter.Minimum = -100000
        Me.spinCalcFracLoess.Name = "spinCalcFracLoess"
        Me.spinCalcFracLoess.Maximum = 100000
        Me.spinCalcFracLoess.Minimum = -100000
        Me.spinNumCalcLoess.Name = "spinNumCalcLoess"
        Me.spinNumCalcLoess.Maximum = 100000
        Me.spinNumCalcLoess.Minimum = -100000
        Me.label11.Name = "label11"
        Me.label13.Name = "label13"
        Me.label15.Name = "label15"
        Me.panelNc162.Name = "panelNc162"
        Me.panelNc165.Name = "panelNc165"
        Me.panelNc164.Name = "panelNc164"
        Me.label17.Name = "label17"
        Me.panelNc163.Name = "panelNc163"
        Me.checkRemoveIntercept.Name = "checkRemoveIntercept"
        Me.panelNc169.Name = "panelNc169"
        Me.btnLinRegYXFillFmt.Name = "btnLinRegYXFillFmt"
        Me.checkLinRegYXFill.Name = "checkLinRegYXFill"
        Me.btnMedSmoothFill.Name = "btnMedSmoothFill"
        Me.checkMedSmoothFill.Name = "checkMedSmoothFill"
        Me.btnSplineFill.Name = "btnSplineFill"
        Me.checkSplineFill.Name = "checkSplineFill"
        Me.btnLoessFill.Name = "btnLoessFill"
        Me.checkLoessFill.Name = "checkLoessFill"
        Me.btnPolyFill.Name = "btnPolyFill"
        Me.checkPolyFill.Name = "checkPolyFill"
        Me.panelNc173.Name = "panelNc173"
        Me.panelNc172.Name = "panelNc172"
        Me.panelNc171.Name = "panelNc171"
        Me.panelNc170.Name = "panelNc170"
        Me.panelNc174.Name = "panelNc174"
        Me.btnConnectFill.Name = "btnConnectFill"
        Me.checkConnectFill.Name = "checkConnectFill"
        Me.dropDownFillToLoess.Name = "dropDownFillToLoess"
        Me.dropDownFillToConnect.Name = "dropDownFillToConnect"
        Me.dropDownFillToPoly.Name = "dropDownFillToPoly"
        Me.dropDownFillToLinReg.Name = "dropDownFillToLinReg"
        Me.dropDownFillToMedSmooth.Name = "dropDownFillToMedSmooth"
        Me.dropDownFillToSpline.Name = "dropDownFillToSpline"
        Me.spinLoessPolyOrder.Name = "spinLoessPolyOrder"
        Me.spinLoessPolyOrder.Maximum = 100000
        Me.spinLoessPolyOrder.Minimum = -100000
        Me.label18.Name = "label18"
        Me.spinSplineDerivatives.Name = "spinSplineDerivatives"
        Me.spinSplineDerivatives.Maximum = 100000
        Me.spinSplineDerivatives.Minimum = -100000
        Me.panelNc168.Name = "panelNc168"
        Me.panelNc180.Name = "panelNc180"
        Me.headingUnderline47.Name = "headingUnderline47"
        Me.panelRefLineSingle.Name = "panelRefLineSingle"
        Me.btnLine45.Name = "btnLine45"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.checkLine45.Name = "checkLine45"
        Me.panelNc116.Name = "panelNc116"
        Me.dropDownLine45Fill.Name = "dropDownLine45Fill"
        Me.checkLine45Fill.Name = "checkLine45Fill"
        Me.btnLine45Fill.Name = "btnLine45Fill"
        Me.spinLine45FillTransparency.Name = "spinLine45FillTransparency"
        Me.spinLine45FillTransparency.Maximum = 100000
        Me.spinLine45FillTransparency.Minimum = -100000
        Me.labelNc69.Name = "labelNc69"
        Me.ListBox1.Name = "ListBox1"
        Me.SplitButton1.Name = "SplitButton1"
        Me.Label12.Name = "Label12"
        Me.Heading3.Name = "Heading3"
        Me.Label19.Name = "Label19"
        Me.Heading4.Name = "Heading4"
        Me.Label21.Name = "Label21"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Heading5.Name = "Heading5"
        Me.Label1.Name = "Label1"
        Me.Panel1.Name = "Panel1"
        Me.Panel2.Name = "Panel2"
        Me.Label2.Name = "Label2"
        Me.ComboBox1.Name = "ComboBox1"
        Me.Button1.Name = "Button1"
        Me.Button2.Name = "Button2"
        Me.CheckBox1.Name = "CheckBox1"
        Me.Heading1.Name = "Heading1"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox3.Name = "CheckBox3"
        Me.Button3.Name = "Button3"
        Me.CheckBox4.Name = "CheckBox4"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.Shape1.Parent = Me.ShapeContainer1
        Me.RectangleShape1.Parent = Me.ShapeContainer1
        Me.ShapeContainer1.Size = New System.Drawing.Size(600, 300)
        Me.Panel3.Name = "Panel3"
        Me.Heading2.Name = "Heading2"
        Me.Button4.Name = "Button4"
        Me.Button5.Name = "Button5"
        Me.Button6.Name = "Button6"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.Panel4.Name = "Panel4"
        Me.ComboBox2.Name = "ComboBox2"
        Me.Button7.Name = "Button7"
        Me.CheckBox5.Name = "CheckBox5"
        Me.Label3.Name = "Label3"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox8.Name = "CheckBox8"
        Me.Button8.Name = "Button8"
        Me.Button9.Name = "Button9"
        Me.Button10.Name = "Button10"
        Me.Button11.Name = "Button11"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.Button14.Name = "Button14"
        Me.Button15.Name = "Button15"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Maximum = 100000
        Me.SpinBox3.Minimum = -100000
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Maximum = 100000
        Me.SpinBox4.Minimum = -100000
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Maximum = 100000
        Me.SpinBox5.Minimum = -100000
        Me.Label4.Name = "Label4"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox14.Name = "CheckBox14"
        Me._checkLoess.Name = "_checkLoess"
        Me._checkPoly.Name = "_checkPoly"
        Me._checkDemingResids.Name = "_checkDemingResids"
        Me._comboLegend.Name = "_comboLegend"
        Me._btnLegendFont.Name = "_btnLegendFont"
        Me._btnTitleTop1Font.Name = "_btnTitleTop1Font"
        Me._checkLegend.Name = "_checkLegend"
        Me._checkTitleTop1.Name = "_checkTitleTop1"
        Me._btnTitleBottom2Font.Name = "_btnTitleBottom2Font"
        Me._btnTitleTop2Font.Name = "_btnTitleTop2Font"
        Me._comboTitleBottom2.Name = "_comboTitleBottom2"
        Me._checkTitleTop2.Name = "_checkTitleTop2"
        Me._comboTitleBottom1.Name = "_comboTitleBottom1"
        Me._comboTitleTop2.Name = "_comboTitleTop2"
        Me._checkTitleBottom2.Name = "_checkTitleBottom2"
        Me._checkTitleBottom1.Name = "_checkTitleBottom1"
        Me._comboTitleTop1.Name = "_comboTitleTop1"
        Me._btnTitleBottom1Font.Name = "_btnTitleBottom1Font"
        Me._btnInteriorFill.Name = "_btnInteriorFill"
        Me._btnBackgroundFill.Name = "_btnBackgroundFill"
        Me._checkBoxPlotHort.Name = "_checkBoxPlotHort"
        Me._checkBoxPlotVert.Name = "_checkBoxPlotVert"
        Me._checkMajorGridX.Name = "_checkMajorGridX"
        Me._checkMinorGridX.Name = "_checkMinorGridX"
        Me._checkLine1Hort.Name = "_checkLine1Hort"
        Me._checkLine2Vert.Name = "_checkLine2Vert"
        Me._checkMajorGridY.Name = "_checkMajorGridY"
        Me._checkLine1Vert.Name = "_checkLine1Vert"
        Me._checkMinorGridY.Name = "_checkMinorGridY"
        Me._checkLine2Hort.Name = "_checkLine2Hort"
        Me._checkDataBarsLeft.Name = "_checkDataBarsLeft"
        Me._checkDataBarsRight.Name = "_checkDataBarsRight"
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormBack1.Name = "PanelFormBack1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ShapeContainer1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PicBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ShapeContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panelCurvedExHide)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelCurved1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelCurved2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MainSplitter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SideSplitter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer2.SplitterDistance = 400
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_OK.Name = "Btn_OK"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage_1
        '
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_1.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_1.Name = "TabPanel_1"
        '
        'TabPage_2
        '
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_2.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_2.Name = "TabPanel_2"
        '
        'TabPage_4
        '
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_4.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_4.Name = "TabPanel_4"
        '
        'TabPage_6
        '
        Me.TabPage_6.Controls.Add(Me.TabPanel_6)
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_6.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_6.Name = "TabPanel_6"
        '
        'TabPage_7
        '
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_7.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_7.Name = "TabPanel_7"
        '
        'TabPage_8
        '
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_8.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_8.Name = "TabPanel_8"
        '
        'TabPage_9
        '
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPage_9.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_9.Name = "TabPanel_9"
        '
        'TabPage_10
        '
        Me.TabPage_10.Controls.Add(Me.TabPanel_10)
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
        '
        'TabPage_11
        '
        Me.TabPage_11.Controls.Add(Me.TabPanel_11)
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_11.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel15.Name = "Panel15"
        Me.Panel_Sunflowers.Name = "Panel_Sunflowers"
        Me.Label190.Name = "Label190"
        Me.Label196.Name = "Label196"
        Me.Label197.Name = "Label197"
        Me.Label199.Name = "Label199"
        Me.Check_Sunflowers.Name = "Check_Sunflowers"
        Me.Check_LinRegYXLine.Name = "Check_LinRegYXLine"
        Me.Check_Connect.Name = "Check_Connect"
        Me.Check_Spline.Name = "Check_Spline"
        Me.Check_MedSmooth.Name = "Check_MedSmooth"
        Me.Check_LOESS.Name = "Check_LOESS"
        Me.Check_Poly.Name = "Check_Poly"
        Me.Check_DemingResids.Name = "Check_DemingResids"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.Label5.Name = "Label5"
        Me.Panel33.Name = "Panel33"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.Panel35.Name = "Panel35"
        Me.ComboBoxNC7.Name = "ComboBoxNC7"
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
        Me.Check_BoxPlotHort.Name = "Check_BoxPlotHort"
        Me.Check_BoxPlotVert.Name = "Check_BoxPlotVert"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Check_DataBarsLeft.Name = "Check_DataBarsLeft"
        Me.Check_DataBarsRight.Name = "Check_DataBarsRight"
        Me.Check_DataBarsTop.Name = "Check_DataBarsTop"
        Me.Check_DataBarsBottom.Name = "Check_DataBarsBottom"
        Me.Check_DataTicksLeft.Name = "Check_DataTicksLeft"
        Me.Check_DataLinesLeft.Name = "Check_DataLinesLeft"
        Me.Check_DataLinesTop.Name = "Check_DataLinesTop"
        Me.Check_DotPlotHort.Name = "Check_DotPlotHort"
        Me.Check_DotPlotVert.Name = "Check_DotPlotVert"
        Me.Check_HMean.Name = "Check_HMean"
        Me.Check_VMean.Name = "Check_VMean"
        Me.Check_DataLinesRight.Name = "Check_DataLinesRight"
        Me.Check_DataLinesBottom.Name = "Check_DataLinesBottom"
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
        Me.Btn_DataTicksTop.Name = "Btn_DataTicksTop"
        Me.Check_DataTicksTop.Name = "Check_DataTicksTop"
        Me.Btn_DataTicksLeft.Name = "Btn_DataTicksLeft"
        Me.Check_DataTicksRight.Name = "Check_DataTicksRight"
        Me.Check_DataTicksBottom.Name = "Check_DataTicksBottom"
        '
        'TabPage_5
        '
        Me.TabPage_5.Controls.Add(Me.tabPanel5)
        Me.TabPage_5.Controls.Add(Me.TabPanel_5)
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_5.Size = New System.Drawing.Size(600, 450)
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_5.Name = "TabPanel_5"
        '
        'TabPage_3
        '
        Me.TabPage_3.Controls.Add(Me.tabPanel3)
        Me.TabPage_3.Controls.Add(Me.TabPanel_3)
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_3.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_3.Name = "TabPanel_3"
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
        Me.Btn_LinRegYXLineFmt.Name = "Btn_LinRegYXLineFmt"
        Me.Btn_HMean.Name = "Btn_HMean"
        Me.Btn_VMean.Name = "Btn_VMean"
        Me.Btn_Connect.Name = "Btn_Connect"
        Me.Btn_Spline.Name = "Btn_Spline"
        Me.Btn_MedSmooth.Name = "Btn_MedSmooth"
        Me.Btn_LOESS.Name = "Btn_LOESS"
        Me.Btn_PolyLine.Name = "Btn_PolyLine"
        Me.Btn_DemingResidsFmt.Name = "Btn_DemingResidsFmt"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC33.Name = "PanelNC33"
        Me.Label56.Name = "Label56"
        Me.Label16.Name = "Label16"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.PanelNC30.Name = "PanelNC30"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.PanelNC21.Name = "PanelNC21"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.Label141.Name = "Label141"
        Me.Label144.Name = "Label144"
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.PanelNC9.Name = "PanelNC9"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.PanelNC11.Name = "PanelNC11"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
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
        Me.Spin_BorderTop.Maximum = 100000
        Me.Spin_BorderTop.Minimum = -100000
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderBottom.Maximum = 100000
        Me.Spin_BorderBottom.Minimum = -100000
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderRight.Maximum = 100000
        Me.Spin_BorderRight.Minimum = -100000
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderLeft.Maximum = 100000
        Me.Spin_BorderLeft.Minimum = -100000
        Me.TabButton_12.Name = "TabButton_12"
        '
        'TabPage_12
        '
        Me.TabPage_12.Controls.Add(Me._tabPanel12)
        Me.TabPage_12.Controls.Add(Me.TabPanel_12)
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_12.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_12.Name = "TabPanel_12"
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
        Me.PanelNC36.Name = "PanelNC36"
        Me.PanelNC26.Name = "PanelNC26"
        Me.PanelNC25.Name = "PanelNC25"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC44.Name = "PanelNC44"
        Me.PanelNC42.Name = "PanelNC42"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC50.Name = "PanelNC50"
        Me.PanelNC49.Name = "PanelNC49"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC63.Name = "PanelNC63"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_13.Name = "TabButton_13"
        '
        'TabPage_13
        '
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_14
        '
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_15.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_15.Name = "TabPanel_15"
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
        Me.TabButton_16.Name = "TabButton_16"
        '
        'TabPage_16
        '
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_16.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_IntTransparency.Maximum = 100000
        Me.Spin_IntTransparency.Minimum = -100000
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BGTransparency.Maximum = 100000
        Me.Spin_BGTransparency.Minimum = -100000
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegendTransparency.Maximum = 100000
        Me.Spin_LegendTransparency.Minimum = -100000
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftH.Maximum = 100000
        Me.Spin_LegendShiftH.Minimum = -100000
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_LegendShiftV.Maximum = 100000
        Me.Spin_LegendShiftV.Minimum = -100000
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DataWidth.Maximum = 100000
        Me.Spin_DataWidth.Minimum = -100000
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataHeight.Maximum = 100000
        Me.Spin_DataHeight.Minimum = -100000
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginLeft.Maximum = 100000
        Me.Spin_LegendMarginLeft.Minimum = -100000
        Me.Label167.Name = "Label167"
        Me.Panel7.Name = "Panel7"
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_ExNumGroups.Maximum = 100000
        Me.Spin_ExNumGroups.Minimum = -100000
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC1.Name = "TabControlNC1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TabPanel_4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabPanel_8)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC111.Name = "PanelNC111"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TabPanel_9)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(600, 450)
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
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Spin_GLabelSymbolSizeI.Maximum = 100000
        Me.Spin_GLabelSymbolSizeI.Minimum = -100000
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
        Me.Spin_CommentAngle.Maximum = 100000
        Me.Spin_CommentAngle.Minimum = -100000
        Me.Label170.Name = "Label170"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_CommentShiftV.Maximum = 100000
        Me.Spin_CommentShiftV.Minimum = -100000
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftH.Maximum = 100000
        Me.Spin_CommentShiftH.Minimum = -100000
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
        Me.Label176.Name = "Label176"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        '
        'TabPage16
        '
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(600, 450)
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Panel5.Name = "Panel5"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSize.Maximum = 100000
        Me.Spin_GLabelSymbolSize.Minimum = -100000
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
        Me.Spin_TLabelWidthI.Maximum = 100000
        Me.Spin_TLabelWidthI.Minimum = -100000
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Spin_TLabelLengthI.Maximum = 100000
        Me.Spin_TLabelLengthI.Minimum = -100000
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Spin_TLabelLength.Maximum = 100000
        Me.Spin_TLabelLength.Minimum = -100000
        Me.Label178.Name = "Label178"
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.Spin_TLabelWidth.Maximum = 100000
        Me.Spin_TLabelWidth.Minimum = -100000
        Me.PanelNC76.Name = "PanelNC76"
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
        Me.Label185.Name = "Label185"
        '
        'TabPage17
        '
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC78.Name = "PanelNC78"
        '
        'TabPage18
        '
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC86.Name = "PanelNC86"
        Me.PanelNC85.Name = "PanelNC85"
        Me.PanelNC84.Name = "PanelNC84"
        Me.PanelNC90.Name = "PanelNC90"
        Me.PanelNC89.Name = "PanelNC89"
        Me.PanelNC88.Name = "PanelNC88"
        Me.PanelNC87.Name = "PanelNC87"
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
        Me.PanelNC83.Name = "PanelNC83"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelLengthI.Maximum = 100000
        Me.Spin_VLabelLengthI.Minimum = -100000
        Me.PanelNC93.Name = "PanelNC93"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabelWidthI.Maximum = 100000
        Me.Spin_VLabelWidthI.Minimum = -100000
        Me.PanelNC94.Name = "PanelNC94"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.PanelNC95.Name = "PanelNC95"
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
        Me.Spin_VLabelWidth.Maximum = 100000
        Me.Spin_VLabelWidth.Minimum = -100000
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLength.Maximum = 100000
        Me.Spin_VLabelLength.Minimum = -100000
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.PanelNC102.Name = "PanelNC102"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.PanelNC119.Name = "PanelNC119"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Label205.Name = "Label205"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.Panel14.Name = "Panel14"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingAfter.Maximum = 100000
        Me.Spin_LegendSpacingAfter.Minimum = -100000
        Me.Label216.Name = "Label216"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendSpacingBefore.Maximum = 100000
        Me.Spin_LegendSpacingBefore.Minimum = -100000
        Me.Label217.Name = "Label217"
        Me.PanelNC134.Name = "PanelNC134"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.PanelNC133.Name = "PanelNC133"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.Label218.Name = "Label218"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginRight.Maximum = 100000
        Me.Spin_LegendMarginRight.Minimum = -100000
        Me.Label219.Name = "Label219"
        Me.Label220.Name = "Label220"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMarginTop.Maximum = 100000
        Me.Spin_LegendMarginTop.Minimum = -100000
        Me.PanelNC136.Name = "PanelNC136"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginBottom.Maximum = 100000
        Me.Spin_LegendMarginBottom.Minimum = -100000
        Me.Label229.Name = "Label229"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBetweenColumns.Maximum = 100000
        Me.Spin_LegMargInBetweenColumns.Minimum = -100000
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInBottom.Maximum = 100000
        Me.Spin_LegMargInBottom.Minimum = -100000
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInTop.Maximum = 100000
        Me.Spin_LegMargInTop.Minimum = -100000
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInRight.Maximum = 100000
        Me.Spin_LegMargInRight.Minimum = -100000
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInLeft.Maximum = 100000
        Me.Spin_LegMargInLeft.Minimum = -100000
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.LabelNC64.Name = "LabelNC64"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.LabelNC41.Name = "LabelNC41"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.PanelNC137.Name = "PanelNC137"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC140.Name = "PanelNC140"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SLabelSymbolSizeI.Maximum = 100000
        Me.Spin_SLabelSymbolSizeI.Minimum = -100000
        Me.Label222.Name = "Label222"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.LabelNC66.Name = "LabelNC66"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.LabelNC67.Name = "LabelNC67"
        Me.Label215.Name = "Label215"
        Me.Label221.Name = "Label221"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSize.Maximum = 100000
        Me.Spin_SLabelSymbolSize.Minimum = -100000
        Me.Label203.Name = "Label203"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendMargSymText.Maximum = 100000
        Me.Spin_LegendMargSymText.Minimum = -100000
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.Label204.Name = "Label204"
        Me.PanelNC100.Name = "PanelNC100"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
        Me.Label223.Name = "Label223"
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
        Me.PanelNC141.Name = "PanelNC141"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GLabVSpace.Maximum = 100000
        Me.Spin_GLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.PanelNC142.Name = "PanelNC142"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Spin_TLabVSpace.Maximum = 100000
        Me.Spin_TLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.PanelNC143.Name = "PanelNC143"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_VLabVSpace.Maximum = 100000
        Me.Spin_VLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.PanelNC144.Name = "PanelNC144"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_RLabVSpace.Maximum = 100000
        Me.Spin_RLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Label225.Name = "Label225"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMargBetweenRows.Maximum = 100000
        Me.Spin_LegendMargBetweenRows.Minimum = -100000
        Me.Label174.Name = "Label174"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.PanelNC97.Name = "PanelNC97"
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
        Me.Btn_DataTicksBottom.Name = "Btn_DataTicksBottom"
        Me.Btn_DataTicksRight.Name = "Btn_DataTicksRight"
        Me.PanelNC145.Name = "PanelNC145"
        Me.PanelNC146.Name = "PanelNC146"
        Me.PanelNC132.Name = "PanelNC132"
        Me.PanelNC138.Name = "PanelNC138"
        Me.PanelNC147.Name = "PanelNC147"
        Me.PanelNC150.Name = "PanelNC150"
        Me.PanelNC149.Name = "PanelNC149"
        Me.PanelNC148.Name = "PanelNC148"
        Me.Btn_DataRefLinesBottom.Name = "Btn_DataRefLinesBottom"
        Me.Btn_DataRefLinesRight.Name = "Btn_DataRefLinesRight"
        Me.Btn_DataRefLinesTop.Name = "Btn_DataRefLinesTop"
        Me.Btn_DataRefLinesLeft.Name = "Btn_DataRefLinesLeft"
        Me.Label9.Name = "Label9"
        Me.PanelNC55.Name = "PanelNC55"
        Me.Btn_DataBarsBottom.Name = "Btn_DataBarsBottom"
        Me.PanelNC56.Name = "PanelNC56"
        Me.Btn_DataBarsTop.Name = "Btn_DataBarsTop"
        Me.PanelNC151.Name = "PanelNC151"
        Me.Btn_DataBarsLeft.Name = "Btn_DataBarsLeft"
        Me.PanelNC152.Name = "PanelNC152"
        Me.Btn_DataBarsRight.Name = "Btn_DataBarsRight"
        Me.Label10.Name = "Label10"
        Me.Btn_BoxPlotVert.Name = "Btn_BoxPlotVert"
        Me.Btn_BoxPlotHort.Name = "Btn_BoxPlotHort"
        Me.Btn_DotPlotHort.Name = "Btn_DotPlotHort"
        Me.Btn_DotPlotVert.Name = "Btn_DotPlotVert"
        Me.Panel19.Name = "Panel19"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.Btn_HistoHort.Name = "Btn_HistoHort"
        Me.Check_HistoVert.Name = "Check_HistoVert"
        Me.Check_HistoHort.Name = "Check_HistoHort"
        Me.Btn_HistoVert.Name = "Btn_HistoVert"
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC58.Name = "PanelNC58"
        Me.PanelNC57.Name = "PanelNC57"
        Me.PanelNC60.Name = "PanelNC60"
        Me.PanelNC59.Name = "PanelNC59"
        Me.PanelNC155.Name = "PanelNC155"
        Me.Btn_DTraceHort.Name = "Btn_DTraceHort"
        Me.PanelNC156.Name = "PanelNC156"
        Me.Btn_DTraceVert.Name = "Btn_DTraceVert"
        Me.Check_DTraceVert.Name = "Check_DTraceVert"
        Me.Check_DTraceHort.Name = "Check_DTraceHort"
        Me.Panel21.Name = "Panel21"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.Btn_OrderDownVert.Name = "Btn_OrderDownVert"
        Me.Btn_OrderUpVert.Name = "Btn_OrderUpVert"
        Me.ListBox_BorderOrderVert.Name = "ListBox_BorderOrderVert"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC39.Name = "LabelNC39"
        Me.Btn_OrderDownHort.Name = "Btn_OrderDownHort"
        Me.Btn_OrderUpHort.Name = "Btn_OrderUpHort"
        Me.ListBox_BorderOrderHort.Name = "ListBox_BorderOrderHort"
        Me.Label6.Name = "Label6"
        Me.Btn_PetalLine.Name = "Btn_PetalLine"
        Me.Spin_SunXBins.Name = "Spin_SunXBins"
        Me.Spin_SunXBins.Maximum = 100000
        Me.Spin_SunXBins.Minimum = -100000
        Me.Spin_SunYBins.Name = "Spin_SunYBins"
        Me.Spin_SunYBins.Maximum = 100000
        Me.Spin_SunYBins.Minimum = -100000
        Me.Spin_SunMaxPetals.Name = "Spin_SunMaxPetals"
        Me.Spin_SunMaxPetals.Maximum = 100000
        Me.Spin_SunMaxPetals.Minimum = -100000
        Me.Spin_SunZBins.Name = "Spin_SunZBins"
        Me.Spin_SunZBins.Maximum = 100000
        Me.Spin_SunZBins.Minimum = -100000
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.Panel6.Name = "Panel6"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC2.Name = "TabControlNC2"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabPanel_1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabPanel_2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(600, 450)
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TabPanel_7)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(600, 450)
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
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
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
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.LabelNC32.Name = "LabelNC32"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_ExNumPoints.Maximum = 100000
        Me.Spin_ExNumPoints.Minimum = -100000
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
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.PanelNC68.Name = "PanelNC68"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.PanelNC70.Name = "PanelNC70"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.PanelNC71.Name = "PanelNC71"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.MainTabControl)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControlNC1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControlNC2)
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer3.SplitterDistance = 400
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
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.Btn_OrthReg.Name = "Btn_OrthReg"
        Me.Check_OrthReg.Name = "Check_OrthReg"
        Me.Btn_LinRegXY.Name = "Btn_LinRegXY"
        Me.Check_LinRegXY.Name = "Check_LinRegXY"
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Spin_NumCalc.Maximum = 100000
        Me.Spin_NumCalc.Minimum = -100000
        Me.Btn_RobRegQ.Name = "Btn_RobRegQ"
        Me.Check_RobRegM.Name = "Check_RobRegM"
        Me.Check_RobRegQ.Name = "Check_RobRegQ"
        Me.Btn_RobRegM.Name = "Btn_RobRegM"
        Me.Spin_PolyOrder.Name = "Spin_PolyOrder"
        Me.Spin_PolyOrder.Maximum = 100000
        Me.Spin_PolyOrder.Minimum = -100000
        Me.DropDown_ConnectionOrder.Name = "DropDown_ConnectionOrder"
        Me.Spin_RowsInSmooth.Name = "Spin_RowsInSmooth"
        Me.Spin_RowsInSmooth.Maximum = 100000
        Me.Spin_RowsInSmooth.Minimum = -100000
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_LoessRobIter.Maximum = 100000
        Me.Spin_LoessRobIter.Minimum = -100000
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_CalcFracLoess.Maximum = 100000
        Me.Spin_CalcFracLoess.Minimum = -100000
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Spin_NumCalcLoess.Maximum = 100000
        Me.Spin_NumCalcLoess.Minimum = -100000
        Me.Check_RemoveIntercept.Name = "Check_RemoveIntercept"
        Me.Btn_LinRegYXFillFmt.Name = "Btn_LinRegYXFillFmt"
        Me.Check_LinRegYXFill.Name = "Check_LinRegYXFill"
        Me.Btn_MedSmoothFill.Name = "Btn_MedSmoothFill"
        Me.Check_MedSmoothFill.Name = "Check_MedSmoothFill"
        Me.Btn_SplineFill.Name = "Btn_SplineFill"
        Me.Check_SplineFill.Name = "Check_SplineFill"
        Me.Btn_LoessFill.Name = "Btn_LoessFill"
        Me.Check_LoessFill.Name = "Check_LoessFill"
        Me.Btn_PolyFill.Name = "Btn_PolyFill"
        Me.Check_PolyFill.Name = "Check_PolyFill"
        Me.Btn_ConnectFill.Name = "Btn_ConnectFill"
        Me.Check_ConnectFill.Name = "Check_ConnectFill"
        Me.DropDown_FillToLoess.Name = "DropDown_FillToLoess"
        Me.DropDown_FillToConnect.Name = "DropDown_FillToConnect"
        Me.DropDown_FillToPoly.Name = "DropDown_FillToPoly"
        Me.DropDown_FillToLinReg.Name = "DropDown_FillToLinReg"
        Me.DropDown_FillToMedSmooth.Name = "DropDown_FillToMedSmooth"
        Me.DropDown_FillToSpline.Name = "DropDown_FillToSpline"
        Me.Spin_LoessPolyOrder.Name = "Spin_LoessPolyOrder"
        Me.Spin_LoessPolyOrder.Maximum = 100000
        Me.Spin_LoessPolyOrder.Minimum = -100000
        Me.Spin_SplineDerivatives.Name = "Spin_SplineDerivatives"
        Me.Spin_SplineDerivatives.Maximum = 100000
        Me.Spin_SplineDerivatives.Minimum = -100000
        Me.Panel_RefLineSingle.Name = "Panel_RefLineSingle"
        Me.Btn_Line45.Name = "Btn_Line45"
        Me.Check_Line45.Name = "Check_Line45"
        Me.DropDown_Line45Fill.Name = "DropDown_Line45Fill"
        Me.Check_Line45Fill.Name = "Check_Line45Fill"
        Me.Btn_Line45Fill.Name = "Btn_Line45Fill"
        Me.Spin_Line45FillTransparency.Name = "Spin_Line45FillTransparency"
        Me.Spin_Line45FillTransparency.Maximum = 100000
        Me.Spin_Line45FillTransparency.Minimum = -100000
        Me.PanelNC124.Name = "PanelNC124"
        Me.PanelNC125.Name = "PanelNC125"
        Me.LabelNC70.Name = "LabelNC70"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.Check_DataLabelSizeOverride.Name = "Check_DataLabelSizeOverride"
        Me.Check_DataLabelColorOverride.Name = "Check_DataLabelColorOverride"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Size = New System.Drawing.Size(600, 300)
        Me.PanelNC122.Name = "PanelNC122"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.Btn_DemingRegLineFmt.Name = "Btn_DemingRegLineFmt"
        Me.Btn_DemingCLLineFmt.Name = "Btn_DemingCLLineFmt"
        Me.Btn_DemingCLFillFmt.Name = "Btn_DemingCLFillFmt"
        Me.Spin_AlphaDemingCL.Name = "Spin_AlphaDemingCL"
        Me.Spin_AlphaDemingCL.Maximum = 100000
        Me.Spin_AlphaDemingCL.Minimum = -100000
        Me.PanelNC123.Name = "PanelNC123"
        Me.DropDown_DemingRegFill.Name = "DropDown_DemingRegFill"
        Me.Btn_DemingRegFillFmt.Name = "Btn_DemingRegFillFmt"
        Me.Check_DemingRegFill.Name = "Check_DemingRegFill"
        Me.LabelNC28.Name = "LabelNC28"
        Me.Check_DemingCLFill.Name = "Check_DemingCLFill"
        Me.Check_DemingRegLine.Name = "Check_DemingRegLine"
        Me.Check_DemingCLLine.Name = "Check_DemingCLLine"
        Me.Btn_ProbEllipLineFmt.Name = "Btn_ProbEllipLineFmt"
        Me.Btn_CLLineFmt.Name = "Btn_CLLineFmt"
        Me.Btn_ConBandLineFmt.Name = "Btn_ConBandLineFmt"
        Me.Btn_PLLineFmt.Name = "Btn_PLLineFmt"
        Me.Btn_ProbEllipFillFmt.Name = "Btn_ProbEllipFillFmt"
        Me.Btn_CLFillFmt.Name = "Btn_CLFillFmt"
        Me.Btn_ConBandFillFmt.Name = "Btn_ConBandFillFmt"
        Me.Btn_PLFillFmt.Name = "Btn_PLFillFmt"
        Me.Spin_AlphaProbEllip.Name = "Spin_AlphaProbEllip"
        Me.Spin_AlphaProbEllip.Maximum = 100000
        Me.Spin_AlphaProbEllip.Minimum = -100000
        Me.Spin_AlphaCL.Name = "Spin_AlphaCL"
        Me.Spin_AlphaCL.Maximum = 100000
        Me.Spin_AlphaCL.Minimum = -100000
        Me.Spin_AlphaConBand.Name = "Spin_AlphaConBand"
        Me.Spin_AlphaConBand.Maximum = 100000
        Me.Spin_AlphaConBand.Minimum = -100000
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_AlphaPL.Maximum = 100000
        Me.Spin_AlphaPL.Minimum = -100000
        Me.LabelNC74.Name = "LabelNC74"
        Me.Check_ProbEllipFill.Name = "Check_ProbEllipFill"
        Me.Check_ConBandFill.Name = "Check_ConBandFill"
        Me.Check_CLLine.Name = "Check_CLLine"
        Me.Check_PLFill.Name = "Check_PLFill"
        Me.Check_CLFill.Name = "Check_CLFill"
        Me.Check_ProbEllipLine.Name = "Check_ProbEllipLine"
        Me.Check_ConBandLine.Name = "Check_ConBandLine"
        Me.Check_PLLine.Name = "Check_PLLine"
        Me.btnDataRefLinesBottom.Name = "btnDataRefLinesBottom"
        Me.btnDataRefLinesRight.Name = "btnDataRefLinesRight"
        Me.btnDataRefLinesTop.Name = "btnDataRefLinesTop"
        Me.btnDataRefLinesLeft.Name = "btnDataRefLinesLeft"
        Me.btnDataBarsBottom.Name = "btnDataBarsBottom"
        Me.btnDataBarsTop.Name = "btnDataBarsTop"
        Me.btnDataBarsLeft.Name = "btnDataBarsLeft"
        Me.btnDataBarsRight.Name = "btnDataBarsRight"
        Me.btnBoxPlotVert.Name = "btnBoxPlotVert"
        Me.btnBoxPlotHort.Name = "btnBoxPlotHort"
        Me.btnDotPlotHort.Name = "btnDotPlotHort"
        Me.btnDotPlotVert.Name = "btnDotPlotVert"
        Me.btnHistoHort.Name = "btnHistoHort"
        Me.checkHistoVert.Name = "checkHistoVert"
        Me.checkHistoHort.Name = "checkHistoHort"
        Me.btnHistoVert.Name = "btnHistoVert"
        Me.btnDTraceHort.Name = "btnDTraceHort"
        Me.btnDTraceVert.Name = "btnDTraceVert"
        Me.checkDTraceVert.Name = "checkDTraceVert"
        Me.checkDTraceHort.Name = "checkDTraceHort"
        Me.btnOrderDownVert.Name = "btnOrderDownVert"
        Me.btnOrderUpVert.Name = "btnOrderUpVert"
        Me.listBoxBorderOrderVert.Name = "listBoxBorderOrderVert"
        Me.btnOrderDownHort.Name = "btnOrderDownHort"
        Me.btnOrderUpHort.Name = "btnOrderUpHort"
        Me.listBoxBorderOrderHort.Name = "listBoxBorderOrderHort"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.spinGLabelSymbolSize.Maximum = 100000
        Me.spinGLabelSymbolSize.Minimum = -100000
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.dropDownTLabelWidthSource.Name = "dropDownTLabelWidthSource"
        Me.dropDownTLabelColorSource.Name = "dropDownTLabelColorSource"
        Me.btnTLabelShift.Name = "btnTLabelShift"
        Me.btnTLabelFont.Name = "btnTLabelFont"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.spinTLabelWidthI.Maximum = 100000
        Me.spinTLabelWidthI.Minimum = -100000
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.spinTLabelLengthI.Maximum = 100000
        Me.spinTLabelLengthI.Minimum = -100000
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.spinTLabelLength.Name = "spinTLabelLength"
        Me.spinTLabelLength.Maximum = 100000
        Me.spinTLabelLength.Minimum = -100000
        Me.spinTLabelWidth.Name = "spinTLabelWidth"
        Me.spinTLabelWidth.Maximum = 100000
        Me.spinTLabelWidth.Minimum = -100000
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.dropDownSLabelColorSource.Name = "dropDownSLabelColorSource"
        Me.checkExXIntsOnly.Name = "checkExXIntsOnly"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.spinExNumPoints.Name = "spinExNumPoints"
        Me.spinExNumPoints.Maximum = 100000
        Me.spinExNumPoints.Minimum = -100000
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.btnExNewData.Name = "btnExNewData"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.panelPicBox.Name = "panelPicBox"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.btnExHide.Name = "btnExHide"
        Me.btnDetach.Name = "btnDetach"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnAddLine.Name = "btnAddLine"
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentAngle.Maximum = 100000
        Me.spinCommentAngle.Minimum = -100000
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinCommentShiftV.Maximum = 100000
        Me.spinCommentShiftV.Minimum = -100000
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.spinCommentShiftH.Maximum = 100000
        Me.spinCommentShiftH.Minimum = -100000
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.btnRefSym.Name = "btnRefSym"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        '
        'tabPageOption16
        '
        Me.tabPageOption16.Controls.Add(Me.tabPanel16)
        Me.tabPageOption16.Controls.Add(Me.TabPanel_16)
        Me.tabPageOption16.Name = "tabPageOption16"
        Me.tabPageOption16.Size = New System.Drawing.Size(600, 450)
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.tabButton15.Name = "tabButton15"
        Me.tabButton14.Name = "tabButton14"
        Me.tabButton13.Name = "tabButton13"
        '
        'tabPage13
        '
        Me.tabPage13.Controls.Add(Me.TabPanel_13)
        Me.tabPage13.Controls.Add(Me.tabPanel13)
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage13.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage14
        '
        Me.tabPage14.Controls.Add(Me.TabPanel_14)
        Me.tabPage14.Controls.Add(Me.tabPanel14)
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage14.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage15
        '
        Me.tabPage15.Controls.Add(Me.TabPanel_15)
        Me.tabPage15.Controls.Add(Me.tabPanel15)
        Me.tabPage15.Name = "tabPage15"
        Me.tabPage15.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel13.Name = "tabPanel13"
        Me.tabPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel14.Name = "tabPanel14"
        Me.tabPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel15.Name = "tabPanel15"
        Me.tabButton16.Name = "tabButton16"
        Me.ApplyButtonA.Name = "ApplyButtonA"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
        Me.Button01A.Name = "Button01A"
        Me.Button02.Name = "Button02"
        Me.Button022.Name = "Button022"
        Me.Button023.Name = "Button023"
        Me.Button02A.Name = "Button02A"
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
        Me.Button082.Name = "Button082"
        Me.Button083.Name = "Button083"
        Me.Button09.Name = "Button09"
        Me.Button092.Name = "Button092"
        Me.Button093.Name = "Button093"
        Me.Button102.Name = "Button102"
        Me.Button103.Name = "Button103"
        Me.Button104.Name = "Button104"
        Me.Button10A.Name = "Button10A"
        Me.Button112.Name = "Button112"
        Me.Button113.Name = "Button113"
        Me.Button11A.Name = "Button11A"
        Me.Button11B.Name = "Button11B"
        Me.Button122.Name = "Button122"
        Me.Button123.Name = "Button123"
        Me.Button12A.Name = "Button12A"
        Me.Button132.Name = "Button132"
        Me.Button13A.Name = "Button13A"
        Me.Button13B.Name = "Button13B"
        Me.Button142.Name = "Button142"
        Me.Button143.Name = "Button143"
        Me.Button14A.Name = "Button14A"
        Me.Button152.Name = "Button152"
        Me.Button153.Name = "Button153"
        Me.Button15A.Name = "Button15A"
        Me.Button16.Name = "Button16"
        Me.Button162.Name = "Button162"
        Me.Button163.Name = "Button163"
        Me.Button17.Name = "Button17"
        Me.Button172.Name = "Button172"
        Me.Button18.Name = "Button18"
        Me.Button182.Name = "Button182"
        Me.Button19.Name = "Button19"
        Me.Button192.Name = "Button192"
        Me.Button1A.Name = "Button1A"
        Me.Button1B.Name = "Button1B"
        Me.Button20.Name = "Button20"
        Me.Button202.Name = "Button202"
        Me.Button21.Name = "Button21"
        Me.Button212.Name = "Button212"
        Me.Button22.Name = "Button22"
        Me.Button23.Name = "Button23"
        Me.Button24.Name = "Button24"
        Me.Button25.Name = "Button25"
        Me.Button26.Name = "Button26"
        Me.Button27.Name = "Button27"
        Me.Button28.Name = "Button28"
        Me.Button2A.Name = "Button2A"
        Me.Button2B.Name = "Button2B"
        Me.Button30.Name = "Button30"
        Me.Button31.Name = "Button31"
        Me.Button32.Name = "Button32"
        Me.Button32A.Name = "Button32A"
        Me.Button33.Name = "Button33"
        Me.Button34.Name = "Button34"
        Me.Button34A.Name = "Button34A"
        Me.Button35.Name = "Button35"
        Me.Button36.Name = "Button36"
        Me.Button3A.Name = "Button3A"
        Me.Button42.Name = "Button42"
        Me.Button43.Name = "Button43"
        Me.Button4A.Name = "Button4A"
        Me.Button4B.Name = "Button4B"
        Me.Button52.Name = "Button52"
        Me.Button53.Name = "Button53"
        Me.Button54.Name = "Button54"
        Me.Button5A.Name = "Button5A"
        Me.Button5B.Name = "Button5B"
        Me.Button62.Name = "Button62"
        Me.Button63.Name = "Button63"
        Me.Button6A.Name = "Button6A"
        Me.Button72.Name = "Button72"
        Me.Button7A.Name = "Button7A"
        Me.Button8A.Name = "Button8A"
        Me.Button9A.Name = "Button9A"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonSlot03.Name = "ButtonSlot03"
        Me.ButtonSlot04.Name = "ButtonSlot04"
        Me.ButtonSlot05.Name = "ButtonSlot05"
        Me.ButtonSlot06.Name = "ButtonSlot06"
        Me.ButtonSlot07.Name = "ButtonSlot07"
        Me.CancelButtonA.Name = "CancelButtonA"
        Me.CancelButtonB.Name = "CancelButtonB"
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
        Me.CheckBox043.Name = "CheckBox043"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox062.Name = "CheckBox062"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox072.Name = "CheckBox072"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox082.Name = "CheckBox082"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox092.Name = "CheckBox092"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox10A.Name = "CheckBox10A"
        Me.CheckBox110.Name = "CheckBox110"
        Me.CheckBox111.Name = "CheckBox111"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox11A.Name = "CheckBox11A"
        Me.CheckBox12A.Name = "CheckBox12A"
        Me.CheckBox13A.Name = "CheckBox13A"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox14A.Name = "CheckBox14A"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15A.Name = "CheckBox15A"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16A.Name = "CheckBox16A"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17A.Name = "CheckBox17A"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18A.Name = "CheckBox18A"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox1A.Name = "CheckBox1A"
        Me.CheckBox1B.Name = "CheckBox1B"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox210.Name = "CheckBox210"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox282.Name = "CheckBox282"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox2A.Name = "CheckBox2A"
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox3A.Name = "CheckBox3A"
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox5A.Name = "CheckBox5A"
        Me.CheckBox7A.Name = "CheckBox7A"
        Me.CheckBox9A.Name = "CheckBox9A"
        Me.CheckBoxNc1.Name = "CheckBoxNc1"
        Me.CheckBoxNc1A.Name = "CheckBoxNc1A"
        Me.CheckBoxNc2.Name = "CheckBoxNc2"
        Me.CheckBoxNC2A.Name = "CheckBoxNC2A"
        Me.CheckBoxNc3.Name = "CheckBoxNc3"
        Me.CheckBoxNC3A.Name = "CheckBoxNC3A"
        Me.CheckBoxNc4.Name = "CheckBoxNc4"
        Me.CheckBoxNC4A.Name = "CheckBoxNC4A"
        Me.CheckBoxNc5.Name = "CheckBoxNc5"
        Me.CheckBoxNC5A.Name = "CheckBoxNC5A"
        Me.CheckBoxNc6.Name = "CheckBoxNc6"
        Me.CheckBoxNC6A.Name = "CheckBoxNC6A"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.CheckBoxSlot01.Name = "CheckBoxSlot01"
        Me.CheckBoxSlot02.Name = "CheckBoxSlot02"
        Me.CheckBoxSlot03.Name = "CheckBoxSlot03"
        Me.CheckBoxSlot08.Name = "CheckBoxSlot08"
        Me.CheckBoxSlot09.Name = "CheckBoxSlot09"
        Me.CheckBoxSlot10.Name = "CheckBoxSlot10"
        Me.CheckBoxSlot11.Name = "CheckBoxSlot11"
        Me.CheckBoxSlot12.Name = "CheckBoxSlot12"
        Me.CheckBoxSlot13.Name = "CheckBoxSlot13"
        Me.CheckBoxSlot14.Name = "CheckBoxSlot14"
        Me.CheckBoxSlot15.Name = "CheckBoxSlot15"
        Me.CheckBoxSlot16.Name = "CheckBoxSlot16"
        Me.CheckBoxSlot17.Name = "CheckBoxSlot17"
        Me.CheckBoxSlot18.Name = "CheckBoxSlot18"
        Me.CheckBoxSlot19.Name = "CheckBoxSlot19"
        Me.CheckBoxSlot20.Name = "CheckBoxSlot20"
        Me.CheckBoxSlot21.Name = "CheckBoxSlot21"
        Me.CheckBoxSlot22.Name = "CheckBoxSlot22"
        Me.CheckBoxSlot23.Name = "CheckBoxSlot23"
        Me.CheckBoxSlot24.Name = "CheckBoxSlot24"
        Me.CheckBoxSlot25.Name = "CheckBoxSlot25"
        Me.CheckedListBox01.Name = "CheckedListBox01"
        Me.CheckedListBox02.Name = "CheckedListBox02"
        Me.CheckedListBox03.Name = "CheckedListBox03"
        Me.CheckedListBox04.Name = "CheckedListBox04"
        Me.CheckedListBox05.Name = "CheckedListBox05"
        Me.CheckedListBox06.Name = "CheckedListBox06"
        Me.CheckedListBox07.Name = "CheckedListBox07"
        Me.ClearButtonA.Name = "ClearButtonA"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox1A.Name = "ComboBox1A"
        Me.ComboBox1B.Name = "ComboBox1B"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox2A.Name = "ComboBox2A"
        Me.ComboBox2B.Name = "ComboBox2B"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox38.Name = "ComboBox38"
        Me.ComboBox39.Name = "ComboBox39"
        Me.ComboBox3A.Name = "ComboBox3A"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox41.Name = "ComboBox41"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox44.Name = "ComboBox44"
        Me.ComboBox442.Name = "ComboBox442"
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox46.Name = "ComboBox46"
        Me.ComboBox47.Name = "ComboBox47"
        Me.ComboBox48.Name = "ComboBox48"
        Me.ComboBox49.Name = "ComboBox49"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox50.Name = "ComboBox50"
        Me.ComboBox51.Name = "ComboBox51"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox54.Name = "ComboBox54"
        Me.ComboBox55.Name = "ComboBox55"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBoxNc1.Name = "ComboBoxNc1"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.ComboBoxNC2A.Name = "ComboBoxNC2A"
        Me.ComboBoxNC3.Name = "ComboBoxNC3"
        Me.ComboBoxNC3A.Name = "ComboBoxNC3A"
        Me.ComboBoxNC4A.Name = "ComboBoxNC4A"
        Me.ComboBoxNC5A.Name = "ComboBoxNC5A"
        Me.ComboBoxNC6A.Name = "ComboBoxNC6A"
        Me.ComboBoxNC7A.Name = "ComboBoxNC7A"
        Me.ComboBoxNC8.Name = "ComboBoxNC8"
        Me.ComboBoxNC8A.Name = "ComboBoxNC8A"
        Me.ComboBoxNc9.Name = "ComboBoxNc9"
        Me.ComboBoxSlot05.Name = "ComboBoxSlot05"
        Me.ComboBoxSlot06.Name = "ComboBoxSlot06"
        Me.ComboBoxSlot07.Name = "ComboBoxSlot07"
        Me.ComboBoxSlot08.Name = "ComboBoxSlot08"
        Me.ComboBoxSlot09.Name = "ComboBoxSlot09"
        Me.ConBandLineCheck.Name = "ConBandLineCheck"
        Me.ConfidenceCheckBox.Name = "ConfidenceCheckBox"
        Me.ExportButtonA.Name = "ExportButtonA"
        Me.HelpButtonA.Name = "HelpButtonA"
        Me.HelpButtonB.Name = "HelpButtonB"
        Me.LeftHeadingLine.Name = "LeftHeadingLine"
        Me.LegendComboBox2.Name = "LegendComboBox2"
        Me.LegendComboBox3.Name = "LegendComboBox3"
        Me.LegendComboBox4.Name = "LegendComboBox4"
        Me.LegendComboBox5.Name = "LegendComboBox5"
        Me.LegendComboBox6.Name = "LegendComboBox6"
        Me.LegendComboBox7.Name = "LegendComboBox7"
        Me.LegendComboBox8.Name = "LegendComboBox8"
        Me.ListBox01.Name = "ListBox01"
        Me.ListBox02.Name = "ListBox02"
        Me.ListBox25.Name = "ListBox25"
        Me.ListBox32.Name = "ListBox32"
        Me.MethodComboBoxA.Name = "MethodComboBoxA"
        Me.OrangeButton.Name = "OrangeButton"
        Me.OrangeButton01.Name = "OrangeButton01"
        Me.Panel01.Name = "Panel01"
        Me.Panel012.Name = "Panel012"
        Me.Panel02.Name = "Panel02"
        Me.Panel022.Name = "Panel022"
        Me.Panel024.Name = "Panel024"
        Me.Panel025.Name = "Panel025"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel033.Name = "Panel033"
        Me.Panel034.Name = "Panel034"
        Me.Panel04.Name = "Panel04"
        Me.Panel042.Name = "Panel042"
        Me.Panel044.Name = "Panel044"
        Me.Panel045.Name = "Panel045"
        Me.Panel05.Name = "Panel05"
        Me.Panel052.Name = "Panel052"
        Me.Panel053.Name = "Panel053"
        Me.Panel05A.Name = "Panel05A"
        Me.Panel06.Name = "Panel06"
        Me.Panel062.Name = "Panel062"
        Me.Panel063.Name = "Panel063"
        Me.Panel064.Name = "Panel064"
        Me.Panel06A.Name = "Panel06A"
        Me.Panel07.Name = "Panel07"
        Me.Panel072.Name = "Panel072"
        Me.Panel073.Name = "Panel073"
        Me.Panel08.Name = "Panel08"
        Me.Panel082.Name = "Panel082"
        Me.Panel083.Name = "Panel083"
        Me.Panel08A.Name = "Panel08A"
        Me.Panel09.Name = "Panel09"
        Me.Panel092.Name = "Panel092"
        Me.Panel093.Name = "Panel093"
        Me.Panel102.Name = "Panel102"
        Me.Panel103.Name = "Panel103"
        Me.Panel104.Name = "Panel104"
        Me.Panel10A.Name = "Panel10A"
        Me.Panel112.Name = "Panel112"
        Me.Panel113.Name = "Panel113"
        Me.Panel114.Name = "Panel114"
        Me.Panel115.Name = "Panel115"
        Me.Panel122.Name = "Panel122"
        Me.Panel123.Name = "Panel123"
        Me.Panel124.Name = "Panel124"
        Me.Panel12A.Name = "Panel12A"
        Me.Panel133.Name = "Panel133"
        Me.Panel142.Name = "Panel142"
        Me.Panel143.Name = "Panel143"
        Me.Panel144.Name = "Panel144"
        Me.Panel152.Name = "Panel152"
        Me.Panel153.Name = "Panel153"
        Me.Panel154.Name = "Panel154"
        Me.Panel162.Name = "Panel162"
        Me.Panel163.Name = "Panel163"
        Me.Panel172.Name = "Panel172"
        Me.Panel173.Name = "Panel173"
        Me.Panel174.Name = "Panel174"
        Me.Panel182.Name = "Panel182"
        Me.Panel183.Name = "Panel183"
        Me.Panel193.Name = "Panel193"
        Me.Panel20.Name = "Panel20"
        Me.Panel202.Name = "Panel202"
        Me.Panel212.Name = "Panel212"
        Me.Panel21A.Name = "Panel21A"
        Me.Panel22.Name = "Panel22"
        Me.Panel24.Name = "Panel24"
        Me.Panel25.Name = "Panel25"
        Me.Panel26.Name = "Panel26"
        Me.Panel27.Name = "Panel27"
        Me.Panel272.Name = "Panel272"
        Me.Panel30.Name = "Panel30"
        Me.Panel30A.Name = "Panel30A"
        Me.Panel31.Name = "Panel31"
        Me.Panel36.Name = "Panel36"
        Me.Panel42.Name = "Panel42"
        Me.Panel422.Name = "Panel422"
        Me.Panel52.Name = "Panel52"
        Me.Panel62.Name = "Panel62"
        Me.Panel72.Name = "Panel72"
        Me.Panel82.Name = "Panel82"
        Me.Panel92.Name = "Panel92"
        Me.PanelCurved1.Name = "PanelCurved1"
        Me.PanelCurved2.Name = "PanelCurved2"
        Me.PanelNC3A.Name = "PanelNC3A"
        Me.PanelNC5A.Name = "PanelNC5A"
        Me.PanelNC6A.Name = "PanelNC6A"
        Me.PanelNC7A.Name = "PanelNC7A"
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox2.Name = "PictureBox2"
        Me.PLLineCheck.Name = "PLLineCheck"
        Me.PrecisionSpinBox.Name = "PrecisionSpinBox"
        Me.PrecisionSpinBox.Maximum = 100000
        Me.PrecisionSpinBox.Minimum = -100000
        Me.PrintButtonA.Name = "PrintButtonA"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton45.Name = "RadioButton45"
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButton47.Name = "RadioButton47"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton9.Name = "RadioButton9"
        Me.ReportButton.Name = "ReportButton"
        Me.ResetButtonA.Name = "ResetButtonA"
        Me.ResidualsCheckBox.Name = "ResidualsCheckBox"
        Me.RunButtonA.Name = "RunButtonA"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ShowLegendCheckBoxA.Name = "ShowLegendCheckBoxA"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox01.Maximum = 100000
        Me.SpinBox01.Minimum = -100000
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Maximum = 100000
        Me.SpinBox02.Minimum = -100000
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Maximum = 100000
        Me.SpinBox03.Minimum = -100000
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox04.Maximum = 100000
        Me.SpinBox04.Minimum = -100000
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox05.Maximum = 100000
        Me.SpinBox05.Minimum = -100000
        Me.SpinBox07.Name = "SpinBox07"
        Me.SpinBox07.Maximum = 100000
        Me.SpinBox07.Minimum = -100000
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox09.Maximum = 100000
        Me.SpinBox09.Minimum = -100000
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Maximum = 100000
        Me.SpinBox12.Minimum = -100000
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox13.Maximum = 100000
        Me.SpinBox13.Minimum = -100000
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox14.Maximum = 100000
        Me.SpinBox14.Minimum = -100000
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Maximum = 100000
        Me.SpinBox15.Minimum = -100000
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox16.Maximum = 100000
        Me.SpinBox16.Minimum = -100000
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox17.Maximum = 100000
        Me.SpinBox17.Minimum = -100000
        Me.SpinBox1A.Name = "SpinBox1A"
        Me.SpinBox1A.Maximum = 100000
        Me.SpinBox1A.Minimum = -100000
        Me.SpinBox1B.Name = "SpinBox1B"
        Me.SpinBox1B.Maximum = 100000
        Me.SpinBox1B.Minimum = -100000
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Maximum = 100000
        Me.SpinBox22.Minimum = -100000
        Me.SpinBox22A.Name = "SpinBox22A"
        Me.SpinBox22A.Maximum = 100000
        Me.SpinBox22A.Minimum = -100000
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox23.Maximum = 100000
        Me.SpinBox23.Minimum = -100000
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox24.Maximum = 100000
        Me.SpinBox24.Minimum = -100000
        Me.SpinBox24A.Name = "SpinBox24A"
        Me.SpinBox24A.Maximum = 100000
        Me.SpinBox24A.Minimum = -100000
        Me.SpinBox2A.Name = "SpinBox2A"
        Me.SpinBox2A.Maximum = 100000
        Me.SpinBox2A.Minimum = -100000
        Me.SpinBox2B.Name = "SpinBox2B"
        Me.SpinBox2B.Maximum = 100000
        Me.SpinBox2B.Minimum = -100000
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox32.Maximum = 100000
        Me.SpinBox32.Minimum = -100000
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox33.Maximum = 100000
        Me.SpinBox33.Minimum = -100000
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox34.Maximum = 100000
        Me.SpinBox34.Minimum = -100000
        Me.SpinBox35.Name = "SpinBox35"
        Me.SpinBox35.Maximum = 100000
        Me.SpinBox35.Minimum = -100000
        Me.SpinBox3A.Name = "SpinBox3A"
        Me.SpinBox3A.Maximum = 100000
        Me.SpinBox3A.Minimum = -100000
        Me.SpinBox3B.Name = "SpinBox3B"
        Me.SpinBox3B.Maximum = 100000
        Me.SpinBox3B.Minimum = -100000
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Maximum = 100000
        Me.SpinBox42.Minimum = -100000
        Me.SpinBox49.Name = "SpinBox49"
        Me.SpinBox49.Maximum = 100000
        Me.SpinBox49.Minimum = -100000
        Me.SpinBox4A.Name = "SpinBox4A"
        Me.SpinBox4A.Maximum = 100000
        Me.SpinBox4A.Minimum = -100000
        Me.SpinBox4B.Name = "SpinBox4B"
        Me.SpinBox4B.Maximum = 100000
        Me.SpinBox4B.Minimum = -100000
        Me.SpinBox51.Name = "SpinBox51"
        Me.SpinBox51.Maximum = 100000
        Me.SpinBox51.Minimum = -100000
        Me.SpinBox5A.Name = "SpinBox5A"
        Me.SpinBox5A.Maximum = 100000
        Me.SpinBox5A.Minimum = -100000
        Me.SpinBox68.Name = "SpinBox68"
        Me.SpinBox68.Maximum = 100000
        Me.SpinBox68.Minimum = -100000
        Me.SpinBox70.Name = "SpinBox70"
        Me.SpinBox70.Maximum = 100000
        Me.SpinBox70.Minimum = -100000
        Me.SpinBox72.Name = "SpinBox72"
        Me.SpinBox72.Maximum = 100000
        Me.SpinBox72.Minimum = -100000
        Me.SpinBox74.Name = "SpinBox74"
        Me.SpinBox74.Maximum = 100000
        Me.SpinBox74.Minimum = -100000
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC1.Maximum = 100000
        Me.SpinBoxNC1.Minimum = -100000
        Me.SpinBoxNc10.Name = "SpinBoxNc10"
        Me.SpinBoxNc10.Maximum = 100000
        Me.SpinBoxNc10.Minimum = -100000
        Me.SpinBoxNc11.Name = "SpinBoxNc11"
        Me.SpinBoxNc11.Maximum = 100000
        Me.SpinBoxNc11.Minimum = -100000
        Me.SpinBoxNC1A.Name = "SpinBoxNC1A"
        Me.SpinBoxNC1A.Maximum = 100000
        Me.SpinBoxNC1A.Minimum = -100000
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC2.Maximum = 100000
        Me.SpinBoxNC2.Minimum = -100000
        Me.SpinBoxNC2A.Name = "SpinBoxNC2A"
        Me.SpinBoxNC2A.Maximum = 100000
        Me.SpinBoxNC2A.Minimum = -100000
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.SpinBoxNC3.Maximum = 100000
        Me.SpinBoxNC3.Minimum = -100000
        Me.SpinBoxNC3A.Name = "SpinBoxNC3A"
        Me.SpinBoxNC3A.Maximum = 100000
        Me.SpinBoxNC3A.Minimum = -100000
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC4.Maximum = 100000
        Me.SpinBoxNC4.Minimum = -100000
        Me.SpinBoxNC4A.Name = "SpinBoxNC4A"
        Me.SpinBoxNC4A.Maximum = 100000
        Me.SpinBoxNC4A.Minimum = -100000
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.SpinBoxNC5.Maximum = 100000
        Me.SpinBoxNC5.Minimum = -100000
        Me.SpinBoxNC5A.Name = "SpinBoxNC5A"
        Me.SpinBoxNC5A.Maximum = 100000
        Me.SpinBoxNC5A.Minimum = -100000
        Me.SpinBoxNC6.Name = "SpinBoxNC6"
        Me.SpinBoxNC6.Maximum = 100000
        Me.SpinBoxNC6.Minimum = -100000
        Me.SpinBoxNC6A.Name = "SpinBoxNC6A"
        Me.SpinBoxNC6A.Maximum = 100000
        Me.SpinBoxNC6A.Minimum = -100000
        Me.SpinBoxNC7.Name = "SpinBoxNC7"
        Me.SpinBoxNC7.Maximum = 100000
        Me.SpinBoxNC7.Minimum = -100000
        Me.SpinBoxNC7A.Name = "SpinBoxNC7A"
        Me.SpinBoxNC7A.Maximum = 100000
        Me.SpinBoxNC7A.Minimum = -100000
        Me.SpinBoxNc8.Name = "SpinBoxNc8"
        Me.SpinBoxNc8.Maximum = 100000
        Me.SpinBoxNc8.Minimum = -100000
        Me.SpinBoxNc9.Name = "SpinBoxNc9"
        Me.SpinBoxNc9.Maximum = 100000
        Me.SpinBoxNc9.Minimum = -100000
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButton14.Name = "SplitButton14"
        Me.SplitButton1A.Name = "SplitButton1A"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton23.Name = "SplitButton23"
        Me.SplitButton32.Name = "SplitButton32"
        Me.SplitButton33.Name = "SplitButton33"
        Me.SplitButton38.Name = "SplitButton38"
        Me.SplitButton39.Name = "SplitButton39"
        Me.SplitButtonSlot01.Name = "SplitButtonSlot01"
        Me.SplitButtonSlot02.Name = "SplitButtonSlot02"
        Me.SubtitleLine.Name = "SubtitleLine"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox03.Name = "TextBox03"
        Me.TextBox04.Name = "TextBox04"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBoxNc1.Name = "TextBoxNc1"
        Me.ToleranceSpinBox.Name = "ToleranceSpinBox"
        Me.ToleranceSpinBox.Maximum = 100000
        Me.ToleranceSpinBox.Minimum = -100000
        Me.ToolbarPanel.Name = "ToolbarPanel"
        '
        'DemingRegPlotFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Name = "DemingRegPlotFrm"
        Me.tabPage15.ResumeLayout(False)
        Me.tabPage14.ResumeLayout(False)
        Me.tabPage13.ResumeLayout(False)
        Me.tabPageOption16.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage_12.ResumeLayout(False)
        Me.TabPage_3.ResumeLayout(False)
        Me.TabPage_5.ResumeLayout(False)
        Me.TabPage_11.ResumeLayout(False)
        Me.TabPage_10.ResumeLayout(False)
        Me.TabPage_6.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.MainTabControl.ResumeLayout(False)
        Me.FormBackPanel.ResumeLayout(False)
        Me.tabPanel5.ResumeLayout(False)
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.MenuItem1})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.MenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
