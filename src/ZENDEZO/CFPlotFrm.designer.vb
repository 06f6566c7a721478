Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNC40 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC29 As RenlevoControls.LabelNC
    Friend WithEvents labelNC30 As RenlevoControls.LabelNC
    Friend WithEvents labelNC31 As RenlevoControls.LabelNC
    Friend WithEvents labelNC34 As RenlevoControls.LabelNC
    Friend WithEvents panelNC10 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC6 As RenlevoControls.LabelNC
    Friend WithEvents panelNC37 As RenlevoControls.PanelNC
    Friend WithEvents panelNC32 As RenlevoControls.PanelNC
    Friend WithEvents panelNC31 As RenlevoControls.PanelNC
    Friend WithEvents panelNC28 As RenlevoControls.PanelNC
    Friend WithEvents panelNC15 As RenlevoControls.PanelNC
    Friend WithEvents panelNC8 As RenlevoControls.PanelNC
    Friend WithEvents panelNC39 As RenlevoControls.PanelNC
    Friend WithEvents panelNC38 As RenlevoControls.PanelNC
    Friend WithEvents panelNC36 As RenlevoControls.PanelNC
    Friend WithEvents panelNC26 As RenlevoControls.PanelNC
    Friend WithEvents panelNC25 As RenlevoControls.PanelNC
    Friend WithEvents ActionButton1 As RenlevoControls.ButtonNC
    Friend WithEvents ActionButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ActionButton3 As RenlevoControls.ButtonNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents BtnConnectFill As RenlevoControls.ButtonNC
    Friend WithEvents BtnLinRegYXFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents BtnLoessFill As RenlevoControls.ButtonNC
    Friend WithEvents BtnSplineFill As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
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
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button093 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Button104 As RenlevoControls.ButtonNC
    Friend WithEvents Button105 As RenlevoControls.ButtonNC
    Friend WithEvents Button10A As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button111 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button113 As RenlevoControls.ButtonNC
    Friend WithEvents Button11A As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button123 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button133 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button1A As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button242 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button2A As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button3A As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button40 As RenlevoControls.ButtonNC
    Friend WithEvents Button41 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button46 As RenlevoControls.ButtonNC
    Friend WithEvents Button47 As RenlevoControls.ButtonNC
    Friend WithEvents Button4A As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button5A As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button6A As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button7A As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button8A As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button9A As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC23 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC24 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot02 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot09 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot19 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox152 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox162 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox172 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7A As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC39 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC40 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC41 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC49 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC50 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC51 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckLinRegYXFill As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckLoessFill As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSlot12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSlot13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSlot20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSlot21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSplineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents ClearButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox013 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox062 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox082 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox122 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox39 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC28 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC31 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ContentPanel3 As RenlevoControls.PanelNC
    Friend WithEvents ContentPanel5 As RenlevoControls.PanelNC
    Friend WithEvents ContentPanel6 As RenlevoControls.PanelNC
    Friend WithEvents ContentPanel9 As RenlevoControls.PanelNC
    Friend WithEvents CurvedPanel1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents DecimalSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDownFillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownFillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownFillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownFillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents FontComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents GridCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents GridHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents ImageBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox01 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox02 As RenlevoControls.ListBoxNC
    Friend WithEvents LogScaleCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents MaximumSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents MinimumSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents NumberSpinner1 As RenlevoControls.SpinBoxNC
    Friend WithEvents OptionCheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents OptionCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents OptionCheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents OptionCheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents OrangeButtonSlot17 As RenlevoControls.ButtonOrange
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel023 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel033 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel043 As RenlevoControls.PanelNC
    Friend WithEvents Panel052 As RenlevoControls.PanelNC
    Friend WithEvents Panel053 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel11A As RenlevoControls.PanelNC
    Friend WithEvents Panel12A As RenlevoControls.PanelNC
    Friend WithEvents Panel13A As RenlevoControls.PanelNC
    Friend WithEvents Panel1A As RenlevoControls.PanelNC
    Friend WithEvents Panel21 As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel28 As RenlevoControls.PanelNC
    Friend WithEvents Panel29 As RenlevoControls.PanelNC
    Friend WithEvents Panel2A As RenlevoControls.PanelNC
    Friend WithEvents Panel30 As RenlevoControls.PanelNC
    Friend WithEvents Panel31 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Panel322 As RenlevoControls.PanelNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents Panel342 As RenlevoControls.PanelNC
    Friend WithEvents Panel36 As RenlevoControls.PanelNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel4A As RenlevoControls.PanelNC
    Friend WithEvents Panel51 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel532 As RenlevoControls.PanelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel7A As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents Panel9A As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot00 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot01 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot02 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot03 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot04 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot05 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot06 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot07 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot08 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot09 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot10 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot11 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot14 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot16 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot45 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot46 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot47 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot48 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot49 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot50 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot51 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot52 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot53 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot54 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot55 As RenlevoControls.PanelNC
    Friend WithEvents PlotSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents PlotTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents PlotWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents PreviewPanel As RenlevoControls.PanelNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents RightPanel As RenlevoControls.PanelNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents SelectionBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents SelectionBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents SelectionBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents SelectionBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents SelectionBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents SelectionBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents SelectionBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ShowAxesCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowFitCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowPointsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinAlphaPL As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4A As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitLayout As System.Windows.Forms.SplitContainer
    Friend WithEvents StepSpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox04 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox05 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox06 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1A As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2A As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents XAxisHeadingLine As RenlevoControls.HeadingLine
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC

    Friend Function GetCheckBox01() As RenlevoControls.CheckBoxNC
        Return CheckBox01
    End Function
    Friend Function GetCheckBox022() As RenlevoControls.CheckBoxNC
        Return CheckBox022
    End Function
    Friend Function GetCheckBox03() As RenlevoControls.CheckBoxNC
        Return CheckBox03
    End Function
    Friend Function GetCheckBox042() As RenlevoControls.CheckBoxNC
        Return CheckBox042
    End Function
    Friend Function GetCheckBox052() As RenlevoControls.CheckBoxNC
        Return CheckBox052
    End Function
    Friend Function GetCheckBox13() As RenlevoControls.CheckBoxNC
        Return CheckBox13
    End Function
    Friend Function GetCheckBox162() As RenlevoControls.CheckBoxNC
        Return CheckBox162
    End Function
    Friend Function GetCheckBox172() As RenlevoControls.CheckBoxNC
        Return CheckBox172
    End Function
    Friend Function GetCheckBox2() As RenlevoControls.CheckBoxNC
        Return CheckBox2
    End Function
    Friend Function GetCheckBox3() As RenlevoControls.CheckBoxNC
        Return CheckBox3
    End Function
    Friend Function GetCheckBox4() As RenlevoControls.CheckBoxNC
        Return CheckBox4
    End Function
    Friend Function GetCheckBox5() As RenlevoControls.CheckBoxNC
        Return CheckBox5
    End Function
    Friend Function GetCheckBox6() As RenlevoControls.CheckBoxNC
        Return CheckBox6
    End Function
    Friend Function GetCheckBox7() As RenlevoControls.CheckBoxNC
        Return CheckBox7
    End Function
    Friend Function GetComboBox22() As RenlevoControls.ComboBoxNC
        Return ComboBox22
    End Function
    Friend Function GetPanel02() As RenlevoControls.PanelNC
        Return Panel02
    End Function
    Friend Function GetPanel03() As RenlevoControls.PanelNC
        Return Panel03
    End Function
    Friend Function GetPanel35() As RenlevoControls.PanelNC
        Return Panel35
    End Function
    Friend Function GetPanel36() As RenlevoControls.PanelNC
        Return Panel36
    End Function
    Friend Function GetPanel50() As RenlevoControls.PanelNC
        Return Panel50
    End Function
    Friend Function GetPanel63() As RenlevoControls.PanelNC
        Return Panel63
    End Function
    Friend Function GetSplitButton012() As RenlevoControls.SplitButton
        Return SplitButton012
    End Function
    Friend Function GetTextBox01() As RenlevoControls.TextBoxNC
        Return TextBox01
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.SplitActionButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.ExportSplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.CheckedList5 = New System.Windows.Forms.CheckedListBox()
        Me.SplitButton34 = New RenlevoControls.SplitButton()
        Me.SplitButton33 = New RenlevoControls.SplitButton()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.PlotMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValueSpinBox = New RenlevoControls.SpinBoxNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.MinimumSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.HeadingRule = New RenlevoControls.HeadingUnderline()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.SubheadingRule = New RenlevoControls.HeadingUnderline()
        Me.MainTabs = New RenlevoControls.TabControlNC()
        Me.FirstTab = New System.Windows.Forms.TabPage()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ThirdTab = New System.Windows.Forms.TabPage()
        Me.LinearRadio = New RenlevoControls.RadioButtonNC()
        Me.LogRadio = New RenlevoControls.RadioButtonNC()
        Me.GridRadio = New RenlevoControls.RadioButtonNC()
        Me.LeftRadio = New RenlevoControls.RadioButtonNC()
        Me.RightRadio = New RenlevoControls.RadioButtonNC()
        Me.TopRadio = New RenlevoControls.RadioButtonNC()
        Me.BottomRadio = New RenlevoControls.RadioButtonNC()
        Me.SolidRadio = New RenlevoControls.RadioButtonNC()
        Me.DashedRadio = New RenlevoControls.RadioButtonNC()
        Me.DottedRadio = New RenlevoControls.RadioButtonNC()
        Me.ScatterRadio = New RenlevoControls.RadioButtonNC()
        Me.LineRadio = New RenlevoControls.RadioButtonNC()
        Me.BarRadio = New RenlevoControls.RadioButtonNC()
        Me.AreaRadio = New RenlevoControls.RadioButtonNC()
        Me.PieRadio = New RenlevoControls.RadioButtonNC()
        Me.ArcRadio = New RenlevoControls.RadioButtonNC()
        Me.RadarRadio = New RenlevoControls.RadioButtonNC()
        Me.BoxRadio = New RenlevoControls.RadioButtonNC()
        Me.HistogramRadio = New RenlevoControls.RadioButtonNC()
        Me.MarkerRadio = New RenlevoControls.RadioButtonNC()
        Me.ErrorRadio = New RenlevoControls.RadioButtonNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.MaximumSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.ApplyButton = New RenlevoControls.ButtonOrange()
        Me.FooterPanel2 = New RenlevoControls.PanelNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.FooterRule = New RenlevoControls.HeadingUnderline()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.TitleTextBox = New RenlevoControls.TextBoxNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.XAxisTextBox = New RenlevoControls.TextBoxNC()
        Me.LegendLabel = New RenlevoControls.LabelNC()
        Me.YAxisTextBox = New RenlevoControls.TextBoxNC()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.RangeTextBox = New RenlevoControls.TextBoxNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.CancelButton2 = New RenlevoControls.ButtonNC()
        Me.SetHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.LabelOne = New RenlevoControls.LabelNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThree = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFour = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFive = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSix = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxOne = New RenlevoControls.ComboBoxNC()
        Me.LabelTwo = New RenlevoControls.LabelNC()
        Me.ComboBoxTwo = New RenlevoControls.ComboBoxNC()
        Me.LabelThree = New RenlevoControls.LabelNC()
        Me.ComboBoxThree = New RenlevoControls.ComboBoxNC()
        Me.LabelFour = New RenlevoControls.LabelNC()
        Me.CheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.PanelOne = New RenlevoControls.PanelNC()
        Me.CheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxThree = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFour = New RenlevoControls.CheckBoxNC()
        Me.PanelTwo = New RenlevoControls.PanelNC()
        Me.PanelThree = New RenlevoControls.PanelNC()
        Me.SpinBoxSeven = New RenlevoControls.SpinBoxNC()
        Me.LabelFive = New RenlevoControls.LabelNC()
        Me.CheckBoxFive = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxFour = New RenlevoControls.ComboBoxNC()
        Me.LabelSix = New RenlevoControls.LabelNC()
        Me.ComboBoxFive = New RenlevoControls.ComboBoxNC()
        Me.LabelSeven = New RenlevoControls.LabelNC()
        Me.LabelEight = New RenlevoControls.LabelNC()
        Me.LabelNine = New RenlevoControls.LabelNC()
        Me.SpinBoxEight = New RenlevoControls.SpinBoxNC()
        Me.LabelTen = New RenlevoControls.LabelNC()
        Me.SpinBoxNine = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxSix = New RenlevoControls.ComboBoxNC()
        Me.LabelEleven = New RenlevoControls.LabelNC()
        Me.PanelFour = New RenlevoControls.PanelNC()
        Me.ComboBoxSeven = New RenlevoControls.ComboBoxNC()
        Me.TextBoxOne = New RenlevoControls.TextBoxNC()
        Me.LabelTwelve = New RenlevoControls.LabelNC()
        Me.ComboBoxEight = New RenlevoControls.ComboBoxNC()
        Me.LabelThirteen = New RenlevoControls.LabelNC()
        Me.LabelFourteen = New RenlevoControls.LabelNC()
        Me.ComboBoxNine = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxSix = New RenlevoControls.CheckBoxNC()
        Me.LabelFifteen = New RenlevoControls.LabelNC()
        Me.PanelFive = New RenlevoControls.PanelNC()
        Me.CheckBoxSeven = New RenlevoControls.CheckBoxNC()
        Me.PanelSix = New RenlevoControls.PanelNC()
        Me.ButtonOne = New RenlevoControls.ButtonNC()
        Me.ComboBoxTen = New RenlevoControls.ComboBoxNC()
        Me.ButtonTwo = New RenlevoControls.ButtonNC()
        Me.CheckBoxEight = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNine = New RenlevoControls.CheckBoxNC()
        Me.PanelSeven = New RenlevoControls.PanelNC()
        Me.SpinBoxTen = New RenlevoControls.SpinBoxNC()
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
        Me.checkDataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.checkHMean = New RenlevoControls.CheckBoxNC()
        Me.checkVMean = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me._spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me._spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me._spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me._spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me._listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me._listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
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
        Me._btnDataTicksBottom = New RenlevoControls.ButtonNC()
        Me._btnDataTicksRight = New RenlevoControls.ButtonNC()
        Me._btnDataRefLinesBottom = New RenlevoControls.ButtonNC()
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
        Me.tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinBGTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnDataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.label9 = New RenlevoControls.LabelNC()
        Me.panelNC55 = New RenlevoControls.PanelNC()
        Me.btnDataBarsBottom = New RenlevoControls.ButtonNC()
        Me.panelNC56 = New RenlevoControls.PanelNC()
        Me.btnDataBarsTop = New RenlevoControls.ButtonNC()
        Me.panelNC151 = New RenlevoControls.PanelNC()
        Me.btnDataBarsLeft = New RenlevoControls.ButtonNC()
        Me.panelNC152 = New RenlevoControls.PanelNC()
        Me.btnDataBarsRight = New RenlevoControls.ButtonNC()
        Me.label10 = New RenlevoControls.LabelNC()
        Me.checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.panelNC159 = New RenlevoControls.PanelNC()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.labelNC4 = New RenlevoControls.LabelNC()
        Me.labelNC5 = New RenlevoControls.LabelNC()
        Me.labelNC7 = New RenlevoControls.LabelNC()
        Me.labelNC8 = New RenlevoControls.LabelNC()
        Me.labelNC12 = New RenlevoControls.LabelNC()
        Me.labelNC26 = New RenlevoControls.LabelNC()
        Me.labelNC42 = New RenlevoControls.LabelNC()
        Me.labelNC45 = New RenlevoControls.LabelNC()
        Me.labelNC56 = New RenlevoControls.LabelNC()
        Me.tabControlNC2 = New RenlevoControls.TabControlNC()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.panelNC45 = New RenlevoControls.PanelNC()
        Me.headingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.tabPage2Alt = New System.Windows.Forms.TabPage()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.label43 = New RenlevoControls.LabelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.label24 = New RenlevoControls.LabelNC()
        Me.label23 = New RenlevoControls.LabelNC()
        Me.tabPage7Alt = New System.Windows.Forms.TabPage()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.panelNC4 = New RenlevoControls.PanelNC()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.labelNC13 = New RenlevoControls.LabelNC()
        Me.labelNC15 = New RenlevoControls.LabelNC()
        Me.labelNC1 = New RenlevoControls.LabelNC()
        Me.panelNC16 = New RenlevoControls.PanelNC()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.labelNC9 = New RenlevoControls.LabelNC()
        Me.buttonNC122 = New RenlevoControls.ButtonNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.panelNC41 = New RenlevoControls.PanelNC()
        Me.label50 = New RenlevoControls.LabelNC()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.labelNC61 = New RenlevoControls.LabelNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.panelNC110 = New RenlevoControls.PanelNC()
        Me.panelNC112 = New RenlevoControls.PanelNC()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.labelNC62 = New RenlevoControls.LabelNC()
        Me.panelNC113 = New RenlevoControls.PanelNC()
        Me.panelNC117 = New RenlevoControls.PanelNC()
        Me.headingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.panelNC121 = New RenlevoControls.PanelNC()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.btnPLFillFmt = New RenlevoControls.ButtonNC()
        Me.checkPLFill = New RenlevoControls.CheckBoxNC()
        Me.spinNumCalc = New RenlevoControls.SpinBoxNC()
        Me.label8 = New System.Windows.Forms.Label()
        Me.labelNC63 = New RenlevoControls.LabelNC()
        Me.dropDownConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.spinLoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.spinCalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.label11 = New System.Windows.Forms.Label()
        Me.label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelNC169 = New RenlevoControls.PanelNC()
        Me.Btn_LinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_LinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_SplineFill = New RenlevoControls.ButtonNC()
        Me.Check_SplineFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_LoessFill = New RenlevoControls.ButtonNC()
        Me.Check_LoessFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC172 = New RenlevoControls.PanelNC()
        Me.PanelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC174 = New RenlevoControls.PanelNC()
        Me.Btn_ConnectFill = New RenlevoControls.ButtonNC()
        Me.Check_ConnectFill = New RenlevoControls.CheckBoxNC()
        Me.DropDown_FillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToSpline = New RenlevoControls.ComboBoxNC()
        Me.Spin_LoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Spin_SplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.PanelNC168 = New RenlevoControls.PanelNC()
        Me.PanelNC180 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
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
        Me.panel12 = New RenlevoControls.PanelNC()
        Me.headingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.label146 = New RenlevoControls.LabelNC()
        Me.label151 = New RenlevoControls.LabelNC()
        Me.label160 = New RenlevoControls.LabelNC()
        Me.label161 = New RenlevoControls.LabelNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.tabButton12 = New RenlevoControls.ButtonOrange()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelNC40 = New RenlevoControls.PanelNC()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.labelNC29 = New RenlevoControls.LabelNC()
        Me.labelNC30 = New RenlevoControls.LabelNC()
        Me.labelNC31 = New RenlevoControls.LabelNC()
        Me.labelNC34 = New RenlevoControls.LabelNC()
        Me.panelNC10 = New RenlevoControls.PanelNC()
        Me.headingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.labelNC6 = New RenlevoControls.LabelNC()
        Me.panelNC37 = New RenlevoControls.PanelNC()
        Me.panelNC32 = New RenlevoControls.PanelNC()
        Me.panelNC31 = New RenlevoControls.PanelNC()
        Me.panelNC28 = New RenlevoControls.PanelNC()
        Me.panelNC15 = New RenlevoControls.PanelNC()
        Me.panelNC8 = New RenlevoControls.PanelNC()
        Me.panelNC39 = New RenlevoControls.PanelNC()
        Me.panelNC38 = New RenlevoControls.PanelNC()
        Me.panelNC36 = New RenlevoControls.PanelNC()
        Me.panelNC26 = New RenlevoControls.PanelNC()
        Me.panelNC25 = New RenlevoControls.PanelNC()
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
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.Check_LinRegYXLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Connect = New RenlevoControls.CheckBoxNC()
        Me.Check_Spline = New RenlevoControls.CheckBoxNC()
        Me.Check_LOESS = New RenlevoControls.CheckBoxNC()
        Me.Check_PLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Resids = New RenlevoControls.CheckBoxNC()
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
        Me.Check_DataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.Check_HMean = New RenlevoControls.CheckBoxNC()
        Me.Check_VMean = New RenlevoControls.CheckBoxNC()
        Me.Panel49 = New RenlevoControls.PanelNC()
        Me.Panel48 = New RenlevoControls.PanelNC()
        Me.Panel47 = New RenlevoControls.PanelNC()
        Me.Panel46 = New RenlevoControls.PanelNC()
        Me.Panel44 = New RenlevoControls.PanelNC()
        Me.Check_DataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesBottom = New RenlevoControls.CheckBoxNC()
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
        Me.Btn_LOESS = New RenlevoControls.ButtonNC()
        Me.Btn_PLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ResidsFmt = New RenlevoControls.ButtonNC()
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
        Me.Panel1 = New RenlevoControls.PanelNC()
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
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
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
        Me.PanelNC107 = New RenlevoControls.PanelNC()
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
        Me.Panel2 = New RenlevoControls.PanelNC()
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
        Me.Btn_DataBarsBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsLeft = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsRight = New RenlevoControls.ButtonNC()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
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
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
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
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_PLFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_PLFill = New RenlevoControls.CheckBoxNC()
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.DropDown_ConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me._checkDataLinesRight = New RenlevoControls.CheckBoxNC()
        Me._checkDataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me._btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me._btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me._checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me._checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me._checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me._checkRightLine = New RenlevoControls.CheckBoxNC()
        Me._checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me._btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me._btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me._btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me._btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me._btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me._btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me._btnDataTicksTop = New RenlevoControls.ButtonNC()
        Me._checkDataTicksTop = New RenlevoControls.CheckBoxNC()
        Me._btnDataTicksLeft = New RenlevoControls.ButtonNC()
        Me._checkDataTicksRight = New RenlevoControls.CheckBoxNC()
        Me._checkDataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me._tabPage5 = New System.Windows.Forms.TabPage()
        Me._tabButton11 = New RenlevoControls.ButtonOrange()
        Me._tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me._tabPage3 = New System.Windows.Forms.TabPage()
        Me._tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me._checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me._checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me._checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me._checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me._checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me._checkTopLine = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me._checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me._checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me._checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me._checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me._checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me._checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me._btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me._btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me._btnLine2Vert = New RenlevoControls.SplitButton()
        Me._btnLine1Vert = New RenlevoControls.SplitButton()
        Me._btnGridMinorV = New RenlevoControls.SplitButton()
        Me._btnGridMajorV = New RenlevoControls.SplitButton()
        Me._btnLine2Hort = New RenlevoControls.SplitButton()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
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
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnLinRegYXLineFmt = New RenlevoControls.ButtonNC()
        Me.btnHMean = New RenlevoControls.ButtonNC()
        Me.btnVMean = New RenlevoControls.ButtonNC()
        Me.btnConnect = New RenlevoControls.ButtonNC()
        Me.btnSpline = New RenlevoControls.ButtonNC()
        Me.btnLoess = New RenlevoControls.ButtonNC()
        Me.btnPlLineFmt = New RenlevoControls.ButtonNC()
        Me.btnResidsFmt = New RenlevoControls.ButtonNC()
        Me.btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.btnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.SelectedUnderline = New RenlevoControls.HeadingUnderline()
        Me.XAxisLabel = New RenlevoControls.LabelNC()
        Me.YAxisLabel = New RenlevoControls.LabelNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.MinSpinBox = New RenlevoControls.SpinBoxNC()
        Me.LegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ToolPanel = New RenlevoControls.PanelNC()
        Me.PlotContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LegendMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TitleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaxSpinBox = New RenlevoControls.SpinBoxNC()
        Me.StepSpinBox = New RenlevoControls.SpinBoxNC()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.HeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.tabPage16Alt = New System.Windows.Forms.TabPage()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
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
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.dropDownLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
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
        Me.panelButtons = New RenlevoControls.PanelNC()
        Me.btnCancel = New RenlevoControls.ButtonNC()
        Me.btnOk = New RenlevoControls.ButtonNC()
        Me.tabButton7 = New RenlevoControls.ButtonOrange()
        Me.tabButton10 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabButton4 = New RenlevoControls.ButtonOrange()
        Me.tabButton6 = New RenlevoControls.ButtonOrange()
        Me.tabButton8 = New RenlevoControls.ButtonOrange()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.tabButton3 = New RenlevoControls.ButtonOrange()
        Me.tabButton1 = New RenlevoControls.ButtonOrange()
        Me.tabButton2 = New RenlevoControls.ButtonOrange()
        Me.tabPageOne = New System.Windows.Forms.TabPage()
        Me.tabPanelOne = New RenlevoControls.PanelLabelTop()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.tabPage10 = New System.Windows.Forms.TabPage()
        Me.tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.checkLinRegYXLine = New RenlevoControls.CheckBoxNC()
        Me.checkConnect = New RenlevoControls.CheckBoxNC()
        Me.checkSpline = New RenlevoControls.CheckBoxNC()
        Me.checkLoess = New RenlevoControls.CheckBoxNC()
        Me.checkPlLine = New RenlevoControls.CheckBoxNC()
        Me.checkResids = New RenlevoControls.CheckBoxNC()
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
        Me.checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.ActionButton1 = New RenlevoControls.ButtonNC()
        Me.ActionButton2 = New RenlevoControls.ButtonNC()
        Me.ActionButton3 = New RenlevoControls.ButtonNC()
        Me.BrowseButton = New RenlevoControls.ButtonNC()
        Me.BtnConnectFill = New RenlevoControls.ButtonNC()
        Me.BtnLinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.BtnLoessFill = New RenlevoControls.ButtonNC()
        Me.BtnSplineFill = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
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
        Me.Button082 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.Button093 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Button104 = New RenlevoControls.ButtonNC()
        Me.Button105 = New RenlevoControls.ButtonNC()
        Me.Button10A = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button111 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button113 = New RenlevoControls.ButtonNC()
        Me.Button11A = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button123 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button133 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button1A = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button242 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button2A = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button3A = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button40 = New RenlevoControls.ButtonNC()
        Me.Button41 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button46 = New RenlevoControls.ButtonNC()
        Me.Button47 = New RenlevoControls.ButtonNC()
        Me.Button4A = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button5A = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button6A = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button7A = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button8A = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button9A = New RenlevoControls.ButtonNC()
        Me.ButtonNC19 = New RenlevoControls.ButtonNC()
        Me.ButtonNC20 = New RenlevoControls.ButtonNC()
        Me.ButtonNC23 = New RenlevoControls.ButtonNC()
        Me.ButtonNC24 = New RenlevoControls.ButtonNC()
        Me.ButtonNC32 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot02 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot03 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot04 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot05 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot06 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot08 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot09 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot11 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot14 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot16 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot17 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot19 = New RenlevoControls.ButtonNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox152 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox172 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7A = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC39 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC40 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC41 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC48 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC49 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC51 = New RenlevoControls.CheckBoxNC()
        Me.CheckCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.CheckConnectFill = New RenlevoControls.CheckBoxNC()
        Me.CheckedList1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList6 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList7 = New System.Windows.Forms.CheckedListBox()
        Me.CheckLinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.CheckLoessFill = New RenlevoControls.CheckBoxNC()
        Me.CheckSlot12 = New RenlevoControls.CheckBoxNC()
        Me.CheckSlot13 = New RenlevoControls.CheckBoxNC()
        Me.CheckSlot20 = New RenlevoControls.CheckBoxNC()
        Me.CheckSlot21 = New RenlevoControls.CheckBoxNC()
        Me.CheckSplineFill = New RenlevoControls.CheckBoxNC()
        Me.ClearButton = New RenlevoControls.ButtonNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox013 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox062 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox082 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox122 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox39 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC28 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC31 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot07 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot10 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot15 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot18 = New RenlevoControls.ComboBoxNC()
        Me.ContentPanel3 = New RenlevoControls.PanelNC()
        Me.ContentPanel5 = New RenlevoControls.PanelNC()
        Me.ContentPanel6 = New RenlevoControls.PanelNC()
        Me.ContentPanel9 = New RenlevoControls.PanelNC()
        Me.CurvedPanel1 = New RenlevoControls.PanelCurvedNC()
        Me.DecimalSpinBox = New RenlevoControls.SpinBoxNC()
        Me.DropDownFillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDownFillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDownFillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDownFillToSpline = New RenlevoControls.ComboBoxNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.FontComboBox = New RenlevoControls.ComboBoxNC()
        Me.FooterBorderPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.GridCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.GridHeadingLine = New RenlevoControls.HeadingLine()
        Me.ImageBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBox01 = New RenlevoControls.ListBoxNC()
        Me.ListBox02 = New RenlevoControls.ListBoxNC()
        Me.LogScaleCheck = New RenlevoControls.CheckBoxNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MaximumSpinBox = New RenlevoControls.SpinBoxNC()
        Me.MinimumSpinBox = New RenlevoControls.SpinBoxNC()
        Me.NumberSpinner1 = New RenlevoControls.SpinBoxNC()
        Me.OptionCheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.OptionCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.OptionCheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.OptionCheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.OrangeButtonSlot17 = New RenlevoControls.ButtonOrange()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel023 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel033 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel043 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.Panel053 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel11A = New RenlevoControls.PanelNC()
        Me.Panel12A = New RenlevoControls.PanelNC()
        Me.Panel13A = New RenlevoControls.PanelNC()
        Me.Panel1A = New RenlevoControls.PanelNC()
        Me.Panel21 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel28 = New RenlevoControls.PanelNC()
        Me.Panel29 = New RenlevoControls.PanelNC()
        Me.Panel2A = New RenlevoControls.PanelNC()
        Me.Panel30 = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.Panel322 = New RenlevoControls.PanelNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.Panel342 = New RenlevoControls.PanelNC()
        Me.Panel36 = New RenlevoControls.PanelNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel4A = New RenlevoControls.PanelNC()
        Me.Panel51 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel532 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel7A = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.Panel9A = New RenlevoControls.PanelNC()
        Me.PanelNcSlot00 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot01 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot02 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot03 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot04 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot05 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot06 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot07 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot08 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot09 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot10 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot11 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot13 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot14 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot15 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot16 = New RenlevoControls.PanelNC()
        Me.PanelSlot45 = New RenlevoControls.PanelNC()
        Me.PanelSlot46 = New RenlevoControls.PanelNC()
        Me.PanelSlot47 = New RenlevoControls.PanelNC()
        Me.PanelSlot48 = New RenlevoControls.PanelNC()
        Me.PanelSlot49 = New RenlevoControls.PanelNC()
        Me.PanelSlot50 = New RenlevoControls.PanelNC()
        Me.PanelSlot51 = New RenlevoControls.PanelNC()
        Me.PanelSlot52 = New RenlevoControls.PanelNC()
        Me.PanelSlot53 = New RenlevoControls.PanelNC()
        Me.PanelSlot54 = New RenlevoControls.PanelNC()
        Me.PanelSlot55 = New RenlevoControls.PanelNC()
        Me.PlotSplitter = New System.Windows.Forms.SplitContainer()
        Me.PlotTypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.PlotWorker = New System.ComponentModel.BackgroundWorker()
        Me.PlotWorker.WorkerSupportsCancellation = True
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.RadioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.RightPanel = New RenlevoControls.PanelNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.SelectionBox1 = New RenlevoControls.ComboBoxNC()
        Me.SelectionBox2 = New RenlevoControls.ComboBoxNC()
        Me.SelectionBox3 = New RenlevoControls.ComboBoxNC()
        Me.SelectionBox4 = New RenlevoControls.ComboBoxNC()
        Me.SelectionBox5 = New RenlevoControls.ComboBoxNC()
        Me.SelectionBox6 = New RenlevoControls.ComboBoxNC()
        Me.SelectionBox7 = New RenlevoControls.ComboBoxNC()
        Me.ShowAxesCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowFitCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowPointsCheck = New RenlevoControls.CheckBoxNC()
        Me.SpinAlphaPL = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4A = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot51 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot52 = New RenlevoControls.SpinBoxNC()
        Me.SpinLoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot28 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot29 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot30 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot31 = New RenlevoControls.SpinBoxNC()
        Me.SpinSplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitLayout = New System.Windows.Forms.SplitContainer()
        Me.StepSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.TextBox04 = New RenlevoControls.TextBoxNC()
        Me.TextBox05 = New RenlevoControls.TextBoxNC()
        Me.TextBox06 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox1A = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox2A = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.XAxisHeadingLine = New RenlevoControls.HeadingLine()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.MainTabs.SuspendLayout()
        Me.tabPanel13.SuspendLayout()
        Me.PanelFormBack1.SuspendLayout()
        Me.TabPage_1.SuspendLayout()
        Me.TabPage_12.SuspendLayout()
        Me.TabPage_13.SuspendLayout()
        Me.TabPage_14.SuspendLayout()
        Me.TabPage_15.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me._tabPage5.SuspendLayout()
        Me._tabPage3.SuspendLayout()
        Me.tabPage6.SuspendLayout()
        Me.tabPage10.SuspendLayout()
        Me.tabPage11.SuspendLayout()
        CType(Me.PlotSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlotSplitter.Panel1.SuspendLayout()
        Me.PlotSplitter.Panel2.SuspendLayout()
        Me.PlotSplitter.SuspendLayout()
        CType(Me.SplitLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitLayout.Panel1.SuspendLayout()
        Me.SplitLayout.Panel2.SuspendLayout()
        Me.SplitLayout.SuspendLayout()
        Me.SuspendLayout()
        Me.SplitActionButton1.Name = "SplitActionButton1"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton02.Name = "SplitButton02"
        Me.ExportSplitButton2.Name = "ExportSplitButton2"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton07.Name = "SplitButton07"
        Me.CheckedList5.Name = "CheckedList5"
        Me.SplitButton34.Name = "SplitButton34"
        Me.SplitButton33.Name = "SplitButton33"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.ValueSpinBox.Name = "ValueSpinBox"
        Me.ValueSpinBox.Maximum = 100000
        Me.ValueSpinBox.Minimum = -100000
        Me.TitleLabel.Name = "TitleLabel"
        Me.MainPanel.Name = "MainPanel"
        Me.MinimumSpinBox2.Name = "MinimumSpinBox2"
        Me.MinimumSpinBox2.Maximum = 100000
        Me.MinimumSpinBox2.Minimum = -100000
        Me.HeadingRule.Name = "HeadingRule"
        Me.AxisLabel.Name = "AxisLabel"
        Me.ChartPanel.Name = "ChartPanel"
        Me.SubheadingRule.Name = "SubheadingRule"
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.FirstTab)
        Me.MainTabs.Controls.Add(Me.SecondTab)
        Me.MainTabs.Controls.Add(Me.ThirdTab)
        Me.MainTabs.Controls.Add(Me.tabPage13)
        Me.MainTabs.Controls.Add(Me.tabPage14)
        Me.MainTabs.Controls.Add(Me.tabPage15)
        Me.MainTabs.Controls.Add(Me.tabPage1)
        Me.MainTabs.Controls.Add(Me.tabPage2Alt)
        Me.MainTabs.Controls.Add(Me.tabPage7Alt)
        Me.MainTabs.Controls.Add(Me.tabPage12)
        Me.MainTabs.Controls.Add(Me.TabPage_1)
        Me.MainTabs.Controls.Add(Me.TabPage_2)
        Me.MainTabs.Controls.Add(Me.TabPage_4)
        Me.MainTabs.Controls.Add(Me.TabPage_6)
        Me.MainTabs.Controls.Add(Me.TabPage_7)
        Me.MainTabs.Controls.Add(Me.TabPage_8)
        Me.MainTabs.Controls.Add(Me.TabPage_9)
        Me.MainTabs.Controls.Add(Me.TabPage_10)
        Me.MainTabs.Controls.Add(Me.TabPage_11)
        Me.MainTabs.Controls.Add(Me.TabPage_5)
        Me.MainTabs.Controls.Add(Me.TabPage_3)
        Me.MainTabs.Controls.Add(Me.TabPage_12)
        Me.MainTabs.Controls.Add(Me.TabPage_13)
        Me.MainTabs.Controls.Add(Me.TabPage_14)
        Me.MainTabs.Controls.Add(Me.TabPage_15)
        Me.MainTabs.Controls.Add(Me.TabPage_16)
        Me.MainTabs.Controls.Add(Me.TabPage4)
        Me.MainTabs.Controls.Add(Me.TabPage8)
        Me.MainTabs.Controls.Add(Me.TabPage9)
        Me.MainTabs.Controls.Add(Me.TabPage16)
        Me.MainTabs.Controls.Add(Me.TabPage17)
        Me.MainTabs.Controls.Add(Me.TabPage18)
        Me.MainTabs.Controls.Add(Me.TabPage2)
        Me.MainTabs.Controls.Add(Me.TabPage7)
        Me.MainTabs.Controls.Add(Me._tabPage5)
        Me.MainTabs.Controls.Add(Me._tabPage3)
        Me.MainTabs.Controls.Add(Me.tabPage16Alt)
        Me.MainTabs.Controls.Add(Me.tabPageOne)
        Me.MainTabs.Controls.Add(Me.tabPage6)
        Me.MainTabs.Controls.Add(Me.tabPage10)
        Me.MainTabs.Controls.Add(Me.tabPage11)
        Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabs.Name = "MainTabs"
        '
        'FirstTab
        '
        Me.FirstTab.Name = "FirstTab"
        Me.FirstTab.Size = New System.Drawing.Size(600, 450)
        '
        'SecondTab
        '
        Me.SecondTab.Name = "SecondTab"
        Me.SecondTab.Size = New System.Drawing.Size(600, 450)
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        '
        'ThirdTab
        '
        Me.ThirdTab.Name = "ThirdTab"
        Me.ThirdTab.Size = New System.Drawing.Size(600, 450)
        Me.LinearRadio.Name = "LinearRadio"
        Me.LogRadio.Name = "LogRadio"
        Me.GridRadio.Name = "GridRadio"
        Me.LeftRadio.Name = "LeftRadio"
        Me.RightRadio.Name = "RightRadio"
        Me.TopRadio.Name = "TopRadio"
        Me.BottomRadio.Name = "BottomRadio"
        Me.SolidRadio.Name = "SolidRadio"
        Me.DashedRadio.Name = "DashedRadio"
        Me.DottedRadio.Name = "DottedRadio"
        Me.ScatterRadio.Name = "ScatterRadio"
        Me.LineRadio.Name = "LineRadio"
        Me.BarRadio.Name = "BarRadio"
        Me.AreaRadio.Name = "AreaRadio"
        Me.PieRadio.Name = "PieRadio"
        Me.ArcRadio.Name = "ArcRadio"
        Me.RadarRadio.Name = "RadarRadio"
        Me.BoxRadio.Name = "BoxRadio"
        Me.HistogramRadio.Name = "HistogramRadio"
        Me.MarkerRadio.Name = "MarkerRadio"
        Me.ErrorRadio.Name = "ErrorRadio"
        Me.SidePanel.Name = "SidePanel"
        Me.MaximumSpinBox2.Name = "MaximumSpinBox2"
        Me.MaximumSpinBox2.Maximum = 100000
        Me.MaximumSpinBox2.Minimum = -100000
        Me.ApplyButton.Name = "ApplyButton"
        Me.FooterPanel2.Name = "FooterPanel2"
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.FooterRule.Name = "FooterRule"
        Me.ContentPanel.Name = "ContentPanel"
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.XAxisTextBox.Name = "XAxisTextBox"
        Me.LegendLabel.Name = "LegendLabel"
        Me.YAxisTextBox.Name = "YAxisTextBox"
        Me.FooterLabel.Name = "FooterLabel"
        Me.RangeTextBox.Name = "RangeTextBox"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.CancelButton2.Name = "CancelButton2"
        Me.SetHeadingUnderline.Name = "SetHeadingUnderline"
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.SpinBoxOne.Maximum = 100000
        Me.SpinBoxOne.Minimum = -100000
        Me.LabelOne.Name = "LabelOne"
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.SpinBoxTwo.Maximum = 100000
        Me.SpinBoxTwo.Minimum = -100000
        Me.SpinBoxThree.Name = "SpinBoxThree"
        Me.SpinBoxThree.Maximum = 100000
        Me.SpinBoxThree.Minimum = -100000
        Me.SpinBoxFour.Name = "SpinBoxFour"
        Me.SpinBoxFour.Maximum = 100000
        Me.SpinBoxFour.Minimum = -100000
        Me.SpinBoxFive.Name = "SpinBoxFive"
        Me.SpinBoxFive.Maximum = 100000
        Me.SpinBoxFive.Minimum = -100000
        Me.SpinBoxSix.Name = "SpinBoxSix"
        Me.SpinBoxSix.Maximum = 100000
        Me.SpinBoxSix.Minimum = -100000
        Me.ComboBoxOne.Name = "ComboBoxOne"
        Me.LabelTwo.Name = "LabelTwo"
        Me.ComboBoxTwo.Name = "ComboBoxTwo"
        Me.LabelThree.Name = "LabelThree"
        Me.ComboBoxThree.Name = "ComboBoxThree"
        Me.LabelFour.Name = "LabelFour"
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.PanelOne.Name = "PanelOne"
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.CheckBoxThree.Name = "CheckBoxThree"
        Me.CheckBoxFour.Name = "CheckBoxFour"
        Me.PanelTwo.Name = "PanelTwo"
        Me.PanelThree.Name = "PanelThree"
        Me.SpinBoxSeven.Name = "SpinBoxSeven"
        Me.SpinBoxSeven.Maximum = 100000
        Me.SpinBoxSeven.Minimum = -100000
        Me.LabelFive.Name = "LabelFive"
        Me.CheckBoxFive.Name = "CheckBoxFive"
        Me.ComboBoxFour.Name = "ComboBoxFour"
        Me.LabelSix.Name = "LabelSix"
        Me.ComboBoxFive.Name = "ComboBoxFive"
        Me.LabelSeven.Name = "LabelSeven"
        Me.LabelEight.Name = "LabelEight"
        Me.LabelNine.Name = "LabelNine"
        Me.SpinBoxEight.Name = "SpinBoxEight"
        Me.SpinBoxEight.Maximum = 100000
        Me.SpinBoxEight.Minimum = -100000
        Me.LabelTen.Name = "LabelTen"
        Me.SpinBoxNine.Name = "SpinBoxNine"
        Me.SpinBoxNine.Maximum = 100000
        Me.SpinBoxNine.Minimum = -100000
        Me.ComboBoxSix.Name = "ComboBoxSix"
        Me.LabelEleven.Name = "LabelEleven"
        Me.PanelFour.Name = "PanelFour"
        Me.ComboBoxSeven.Name = "ComboBoxSeven"
        Me.TextBoxOne.Name = "TextBoxOne"
        Me.LabelTwelve.Name = "LabelTwelve"
        Me.ComboBoxEight.Name = "ComboBoxEight"
        Me.LabelThirteen.Name = "LabelThirteen"
        Me.LabelFourteen.Name = "LabelFourteen"
        Me.ComboBoxNine.Name = "ComboBoxNine"
        Me.CheckBoxSix.Name = "CheckBoxSix"
        Me.LabelFifteen.Name = "LabelFifteen"
        Me.PanelFive.Name = "PanelFive"
        Me.CheckBoxSeven.Name = "CheckBoxSeven"
        Me.PanelSix.Name = "PanelSix"
        Me.ButtonOne.Name = "ButtonOne"
        Me.ComboBoxTen.Name = "ComboBoxTen"
        Me.ButtonTwo.Name = "ButtonTwo"
        Me.CheckBoxEight.Name = "CheckBoxEight"
        Me.CheckBoxNine.Name = "CheckBoxNine"
        Me.PanelSeven.Name = "PanelSeven"
        Me.SpinBoxTen.Name = "SpinBoxTen"
        Me.SpinBoxTen.Maximum = 100000
        Me.SpinBoxTen.Minimum = -100000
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
        Me.checkDataBarsLeft.Name = "checkDataBarsLeft"
        Me.checkDataBarsRight.Name = "checkDataBarsRight"
        Me.checkDataBarsTop.Name = "checkDataBarsTop"
        Me.checkDataBarsBottom.Name = "checkDataBarsBottom"
        Me.checkDataTicksLeft.Name = "checkDataTicksLeft"
        Me.checkDataLinesLeft.Name = "checkDataLinesLeft"
        Me.checkDataLinesTop.Name = "checkDataLinesTop"
        Me.checkHMean.Name = "checkHMean"
        Me.checkVMean.Name = "checkVMean"
        Me._checkLegendVSpaceGroup.Name = "_checkLegendVSpaceGroup"
        Me._spinTLabVSpace.Name = "_spinTLabVSpace"
        Me._spinTLabVSpace.Maximum = 100000
        Me._spinTLabVSpace.Minimum = -100000
        Me._checkLegendVSpaceTrend.Name = "_checkLegendVSpaceTrend"
        Me._spinVLabVSpace.Name = "_spinVLabVSpace"
        Me._spinVLabVSpace.Maximum = 100000
        Me._spinVLabVSpace.Minimum = -100000
        Me._checkLegendVSpaceValue.Name = "_checkLegendVSpaceValue"
        Me._spinRLabVSpace.Name = "_spinRLabVSpace"
        Me._spinRLabVSpace.Maximum = 100000
        Me._spinRLabVSpace.Minimum = -100000
        Me._checkLegendVSpaceRefSym.Name = "_checkLegendVSpaceRefSym"
        Me._spinLegendMargBetweenRows.Name = "_spinLegendMargBetweenRows"
        Me._spinLegendMargBetweenRows.Maximum = 100000
        Me._spinLegendMargBetweenRows.Minimum = -100000
        Me._listBoxTrendLines.Name = "_listBoxTrendLines"
        Me._listBoxLegendExtraSymbols.Name = "_listBoxLegendExtraSymbols"
        Me._listBoxLegendExtraLines.Name = "_listBoxLegendExtraLines"
        Me._listBoxGroupLegend.Name = "_listBoxGroupLegend"
        Me._listBoxExtraLines.Name = "_listBoxExtraLines"
        Me._listBoxExtraSymbols.Name = "_listBoxExtraSymbols"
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
        Me._btnDataTicksBottom.Name = "_btnDataTicksBottom"
        Me._btnDataTicksRight.Name = "_btnDataTicksRight"
        Me._btnDataRefLinesBottom.Name = "_btnDataRefLinesBottom"
        Me.tabButton15.Name = "tabButton15"
        Me.tabButton14.Name = "tabButton14"
        Me.tabButton13.Name = "tabButton13"
        '
        'tabPage13
        '
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage13.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage14
        '
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage14.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage15
        '
        Me.tabPage15.Name = "tabPage15"
        Me.tabPage15.Size = New System.Drawing.Size(600, 450)
        '
        'tabPanel13
        '
        Me.tabPanel13.Controls.Add(Me.SplitActionButton1)
        Me.tabPanel13.Controls.Add(Me.SplitButton01)
        Me.tabPanel13.Controls.Add(Me.SplitButton4)
        Me.tabPanel13.Controls.Add(Me.SplitButton5)
        Me.tabPanel13.Controls.Add(Me.SplitButton02)
        Me.tabPanel13.Controls.Add(Me.ExportSplitButton2)
        Me.tabPanel13.Controls.Add(Me.SplitButton06)
        Me.tabPanel13.Controls.Add(Me.SplitButton05)
        Me.tabPanel13.Controls.Add(Me.SplitButton3)
        Me.tabPanel13.Controls.Add(Me.SplitButton2)
        Me.tabPanel13.Controls.Add(Me.SplitButton04)
        Me.tabPanel13.Controls.Add(Me.SplitButton03)
        Me.tabPanel13.Controls.Add(Me.SplitButton1)
        Me.tabPanel13.Controls.Add(Me.SplitButton07)
        Me.tabPanel13.Controls.Add(Me.CheckedList5)
        Me.tabPanel13.Controls.Add(Me.SplitButton34)
        Me.tabPanel13.Controls.Add(Me.SplitButton33)
        Me.tabPanel13.Controls.Add(Me.PrintSplitButton)
        Me.tabPanel13.Controls.Add(Me.ValueSpinBox)
        Me.tabPanel13.Controls.Add(Me.TitleLabel)
        Me.tabPanel13.Controls.Add(Me.MainPanel)
        Me.tabPanel13.Controls.Add(Me.MinimumSpinBox2)
        Me.tabPanel13.Controls.Add(Me.HeadingRule)
        Me.tabPanel13.Controls.Add(Me.AxisLabel)
        Me.tabPanel13.Controls.Add(Me.ChartPanel)
        Me.tabPanel13.Controls.Add(Me.SubheadingRule)
        Me.tabPanel13.Controls.Add(Me.OptionsPanel)
        Me.tabPanel13.Controls.Add(Me.ToolbarPanel)
        Me.tabPanel13.Controls.Add(Me.LinearRadio)
        Me.tabPanel13.Controls.Add(Me.LogRadio)
        Me.tabPanel13.Controls.Add(Me.GridRadio)
        Me.tabPanel13.Controls.Add(Me.LeftRadio)
        Me.tabPanel13.Controls.Add(Me.RightRadio)
        Me.tabPanel13.Controls.Add(Me.TopRadio)
        Me.tabPanel13.Controls.Add(Me.BottomRadio)
        Me.tabPanel13.Controls.Add(Me.SolidRadio)
        Me.tabPanel13.Controls.Add(Me.DashedRadio)
        Me.tabPanel13.Controls.Add(Me.DottedRadio)
        Me.tabPanel13.Controls.Add(Me.ScatterRadio)
        Me.tabPanel13.Controls.Add(Me.LineRadio)
        Me.tabPanel13.Controls.Add(Me.BarRadio)
        Me.tabPanel13.Controls.Add(Me.AreaRadio)
        Me.tabPanel13.Controls.Add(Me.PieRadio)
        Me.tabPanel13.Controls.Add(Me.ArcRadio)
        Me.tabPanel13.Controls.Add(Me.RadarRadio)
        Me.tabPanel13.Controls.Add(Me.BoxRadio)
        Me.tabPanel13.Controls.Add(Me.HistogramRadio)
        Me.tabPanel13.Controls.Add(Me.MarkerRadio)
        Me.tabPanel13.Controls.Add(Me.ErrorRadio)
        Me.tabPanel13.Controls.Add(Me.SidePanel)
        Me.tabPanel13.Controls.Add(Me.MaximumSpinBox2)
        Me.tabPanel13.Controls.Add(Me.ApplyButton)
        Me.tabPanel13.Controls.Add(Me.FooterPanel2)
        Me.tabPanel13.Controls.Add(Me.HeaderPanel)
        Me.tabPanel13.Controls.Add(Me.FooterRule)
        Me.tabPanel13.Controls.Add(Me.ContentPanel)
        Me.tabPanel13.Controls.Add(Me.TitleTextBox)
        Me.tabPanel13.Controls.Add(Me.CaptionLabel)
        Me.tabPanel13.Controls.Add(Me.XAxisTextBox)
        Me.tabPanel13.Controls.Add(Me.LegendLabel)
        Me.tabPanel13.Controls.Add(Me.YAxisTextBox)
        Me.tabPanel13.Controls.Add(Me.FooterLabel)
        Me.tabPanel13.Controls.Add(Me.RangeTextBox)
        Me.tabPanel13.Controls.Add(Me.ExportSplitButton)
        Me.tabPanel13.Controls.Add(Me.CancelButton2)
        Me.tabPanel13.Controls.Add(Me.SetHeadingUnderline)
        Me.tabPanel13.Controls.Add(Me.SpinBoxOne)
        Me.tabPanel13.Controls.Add(Me.LabelOne)
        Me.tabPanel13.Controls.Add(Me.SpinBoxTwo)
        Me.tabPanel13.Controls.Add(Me.SpinBoxThree)
        Me.tabPanel13.Controls.Add(Me.SpinBoxFour)
        Me.tabPanel13.Controls.Add(Me.SpinBoxFive)
        Me.tabPanel13.Controls.Add(Me.SpinBoxSix)
        Me.tabPanel13.Controls.Add(Me.ComboBoxOne)
        Me.tabPanel13.Controls.Add(Me.LabelTwo)
        Me.tabPanel13.Controls.Add(Me.ComboBoxTwo)
        Me.tabPanel13.Controls.Add(Me.LabelThree)
        Me.tabPanel13.Controls.Add(Me.ComboBoxThree)
        Me.tabPanel13.Controls.Add(Me.LabelFour)
        Me.tabPanel13.Controls.Add(Me.CheckBoxOne)
        Me.tabPanel13.Controls.Add(Me.PanelOne)
        Me.tabPanel13.Controls.Add(Me.CheckBoxTwo)
        Me.tabPanel13.Controls.Add(Me.CheckBoxThree)
        Me.tabPanel13.Controls.Add(Me.CheckBoxFour)
        Me.tabPanel13.Controls.Add(Me.PanelTwo)
        Me.tabPanel13.Controls.Add(Me.PanelThree)
        Me.tabPanel13.Controls.Add(Me.SpinBoxSeven)
        Me.tabPanel13.Controls.Add(Me.LabelFive)
        Me.tabPanel13.Controls.Add(Me.CheckBoxFive)
        Me.tabPanel13.Controls.Add(Me.ComboBoxFour)
        Me.tabPanel13.Controls.Add(Me.LabelSix)
        Me.tabPanel13.Controls.Add(Me.ComboBoxFive)
        Me.tabPanel13.Controls.Add(Me.LabelSeven)
        Me.tabPanel13.Controls.Add(Me.LabelEight)
        Me.tabPanel13.Controls.Add(Me.LabelNine)
        Me.tabPanel13.Controls.Add(Me.SpinBoxEight)
        Me.tabPanel13.Controls.Add(Me.LabelTen)
        Me.tabPanel13.Controls.Add(Me.SpinBoxNine)
        Me.tabPanel13.Controls.Add(Me.ComboBoxSix)
        Me.tabPanel13.Controls.Add(Me.LabelEleven)
        Me.tabPanel13.Controls.Add(Me.PanelFour)
        Me.tabPanel13.Controls.Add(Me.ComboBoxSeven)
        Me.tabPanel13.Controls.Add(Me.TextBoxOne)
        Me.tabPanel13.Controls.Add(Me.LabelTwelve)
        Me.tabPanel13.Controls.Add(Me.ComboBoxEight)
        Me.tabPanel13.Controls.Add(Me.LabelThirteen)
        Me.tabPanel13.Controls.Add(Me.LabelFourteen)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNine)
        Me.tabPanel13.Controls.Add(Me.CheckBoxSix)
        Me.tabPanel13.Controls.Add(Me.LabelFifteen)
        Me.tabPanel13.Controls.Add(Me.PanelFive)
        Me.tabPanel13.Controls.Add(Me.CheckBoxSeven)
        Me.tabPanel13.Controls.Add(Me.PanelSix)
        Me.tabPanel13.Controls.Add(Me.ButtonOne)
        Me.tabPanel13.Controls.Add(Me.ComboBoxTen)
        Me.tabPanel13.Controls.Add(Me.ButtonTwo)
        Me.tabPanel13.Controls.Add(Me.CheckBoxEight)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNine)
        Me.tabPanel13.Controls.Add(Me.PanelSeven)
        Me.tabPanel13.Controls.Add(Me.SpinBoxTen)
        Me.tabPanel13.Controls.Add(Me.comboLegend)
        Me.tabPanel13.Controls.Add(Me.btnLegendFont)
        Me.tabPanel13.Controls.Add(Me.btnTitleTop1Font)
        Me.tabPanel13.Controls.Add(Me.checkLegend)
        Me.tabPanel13.Controls.Add(Me.checkTitleTop1)
        Me.tabPanel13.Controls.Add(Me.btnTitleBottom2Font)
        Me.tabPanel13.Controls.Add(Me.btnTitleTop2Font)
        Me.tabPanel13.Controls.Add(Me.comboTitleBottom2)
        Me.tabPanel13.Controls.Add(Me.checkTitleTop2)
        Me.tabPanel13.Controls.Add(Me.comboTitleBottom1)
        Me.tabPanel13.Controls.Add(Me.comboTitleTop2)
        Me.tabPanel13.Controls.Add(Me.checkTitleBottom2)
        Me.tabPanel13.Controls.Add(Me.checkTitleBottom1)
        Me.tabPanel13.Controls.Add(Me.comboTitleTop1)
        Me.tabPanel13.Controls.Add(Me.btnTitleBottom1Font)
        Me.tabPanel13.Controls.Add(Me.btnInteriorFill)
        Me.tabPanel13.Controls.Add(Me.btnBackgroundFill)
        Me.tabPanel13.Controls.Add(Me.checkMajorGridX)
        Me.tabPanel13.Controls.Add(Me.checkMinorGridX)
        Me.tabPanel13.Controls.Add(Me.checkLine1Hort)
        Me.tabPanel13.Controls.Add(Me.checkLine2Vert)
        Me.tabPanel13.Controls.Add(Me.checkMajorGridY)
        Me.tabPanel13.Controls.Add(Me.checkLine1Vert)
        Me.tabPanel13.Controls.Add(Me.checkMinorGridY)
        Me.tabPanel13.Controls.Add(Me.checkLine2Hort)
        Me.tabPanel13.Controls.Add(Me.checkDataBarsLeft)
        Me.tabPanel13.Controls.Add(Me.checkDataBarsRight)
        Me.tabPanel13.Controls.Add(Me.checkDataBarsTop)
        Me.tabPanel13.Controls.Add(Me.checkDataBarsBottom)
        Me.tabPanel13.Controls.Add(Me.checkDataTicksLeft)
        Me.tabPanel13.Controls.Add(Me.checkDataLinesLeft)
        Me.tabPanel13.Controls.Add(Me.checkDataLinesTop)
        Me.tabPanel13.Controls.Add(Me.checkHMean)
        Me.tabPanel13.Controls.Add(Me.checkVMean)
        Me.tabPanel13.Controls.Add(Me._checkLegendVSpaceGroup)
        Me.tabPanel13.Controls.Add(Me._spinTLabVSpace)
        Me.tabPanel13.Controls.Add(Me._checkLegendVSpaceTrend)
        Me.tabPanel13.Controls.Add(Me._spinVLabVSpace)
        Me.tabPanel13.Controls.Add(Me._checkLegendVSpaceValue)
        Me.tabPanel13.Controls.Add(Me._spinRLabVSpace)
        Me.tabPanel13.Controls.Add(Me._checkLegendVSpaceRefSym)
        Me.tabPanel13.Controls.Add(Me._spinLegendMargBetweenRows)
        Me.tabPanel13.Controls.Add(Me._listBoxTrendLines)
        Me.tabPanel13.Controls.Add(Me._listBoxLegendExtraSymbols)
        Me.tabPanel13.Controls.Add(Me._listBoxLegendExtraLines)
        Me.tabPanel13.Controls.Add(Me._listBoxGroupLegend)
        Me.tabPanel13.Controls.Add(Me._listBoxExtraLines)
        Me.tabPanel13.Controls.Add(Me._listBoxExtraSymbols)
        Me.tabPanel13.Controls.Add(Me._listBoxComment)
        Me.tabPanel13.Controls.Add(Me._textBoxLegendTitleGroup)
        Me.tabPanel13.Controls.Add(Me._checkLegendTitleGroup)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleLayoutGroup)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleFontGroup)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleLayoutTrend)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleFontTrend)
        Me.tabPanel13.Controls.Add(Me._textBoxLegendTitleTrend)
        Me.tabPanel13.Controls.Add(Me._checkLegendTitleTrend)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleLayoutValue)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleFontValue)
        Me.tabPanel13.Controls.Add(Me._textBoxLegendTitleValue)
        Me.tabPanel13.Controls.Add(Me._checkLegendTitleValue)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleLayoutRefSym)
        Me.tabPanel13.Controls.Add(Me._btnLegendTitleFontRefSym)
        Me.tabPanel13.Controls.Add(Me._textBoxLegendTitleRefSym)
        Me.tabPanel13.Controls.Add(Me._checkLegendTitleRefSym)
        Me.tabPanel13.Controls.Add(Me._btnDataTicksBottom)
        Me.tabPanel13.Controls.Add(Me._btnDataTicksRight)
        Me.tabPanel13.Controls.Add(Me._btnDataRefLinesBottom)
        Me.tabPanel13.Controls.Add(Me.tabButton15)
        Me.tabPanel13.Controls.Add(Me.tabButton14)
        Me.tabPanel13.Controls.Add(Me.tabButton13)
        Me.tabPanel13.Controls.Add(Me.tabButton16)
        Me.tabPanel13.Controls.Add(Me.spinIntTransparency)
        Me.tabPanel13.Controls.Add(Me.spinBGTransparency)
        Me.tabPanel13.Controls.Add(Me.btnDataRefLinesRight)
        Me.tabPanel13.Controls.Add(Me.btnDataRefLinesTop)
        Me.tabPanel13.Controls.Add(Me.btnDataRefLinesLeft)
        Me.tabPanel13.Controls.Add(Me.label9)
        Me.tabPanel13.Controls.Add(Me.panelNC55)
        Me.tabPanel13.Controls.Add(Me.btnDataBarsBottom)
        Me.tabPanel13.Controls.Add(Me.panelNC56)
        Me.tabPanel13.Controls.Add(Me.btnDataBarsTop)
        Me.tabPanel13.Controls.Add(Me.panelNC151)
        Me.tabPanel13.Controls.Add(Me.btnDataBarsLeft)
        Me.tabPanel13.Controls.Add(Me.panelNC152)
        Me.tabPanel13.Controls.Add(Me.btnDataBarsRight)
        Me.tabPanel13.Controls.Add(Me.label10)
        Me.tabPanel13.Controls.Add(Me.checkShowSymbols)
        Me.tabPanel13.Controls.Add(Me.panelNC159)
        Me.tabPanel13.Controls.Add(Me.headingUnderline8)
        Me.tabPanel13.Controls.Add(Me.labelNC4)
        Me.tabPanel13.Controls.Add(Me.labelNC5)
        Me.tabPanel13.Controls.Add(Me.labelNC7)
        Me.tabPanel13.Controls.Add(Me.labelNC8)
        Me.tabPanel13.Controls.Add(Me.labelNC12)
        Me.tabPanel13.Controls.Add(Me.labelNC26)
        Me.tabPanel13.Controls.Add(Me.labelNC42)
        Me.tabPanel13.Controls.Add(Me.labelNC45)
        Me.tabPanel13.Controls.Add(Me.labelNC56)
        Me.tabPanel13.Controls.Add(Me.panelNC45)
        Me.tabPanel13.Controls.Add(Me.headingUnderline21)
        Me.tabPanel13.Controls.Add(Me.label22)
        Me.tabPanel13.Controls.Add(Me.label43)
        Me.tabPanel13.Controls.Add(Me.label42)
        Me.tabPanel13.Controls.Add(Me.label24)
        Me.tabPanel13.Controls.Add(Me.label23)
        Me.tabPanel13.Controls.Add(Me.label104)
        Me.tabPanel13.Controls.Add(Me.btnNumberMajorTicksX)
        Me.tabPanel13.Controls.Add(Me.btnNumberMajorTicksY)
        Me.tabPanel13.Controls.Add(Me.btnExtendYAxis)
        Me.tabPanel13.Controls.Add(Me.btnExtendXAxis)
        Me.tabPanel13.Controls.Add(Me.panelNC4)
        Me.tabPanel13.Controls.Add(Me.headingUnderline2)
        Me.tabPanel13.Controls.Add(Me.labelNC13)
        Me.tabPanel13.Controls.Add(Me.labelNC15)
        Me.tabPanel13.Controls.Add(Me.labelNC1)
        Me.tabPanel13.Controls.Add(Me.panelNC16)
        Me.tabPanel13.Controls.Add(Me.headingUnderline13)
        Me.tabPanel13.Controls.Add(Me.labelNC9)
        Me.tabPanel13.Controls.Add(Me.buttonNC122)
        Me.tabPanel13.Controls.Add(Me.dropDownScaleX)
        Me.tabPanel13.Controls.Add(Me.panelNC41)
        Me.tabPanel13.Controls.Add(Me.label50)
        Me.tabPanel13.Controls.Add(Me.btnDetach)
        Me.tabPanel13.Controls.Add(Me.labelNC61)
        Me.tabPanel13.Controls.Add(Me.dropDownShowLegend)
        Me.tabPanel13.Controls.Add(Me.panelNC110)
        Me.tabPanel13.Controls.Add(Me.panelNC112)
        Me.tabPanel13.Controls.Add(Me.menuStrip1)
        Me.tabPanel13.Controls.Add(Me.panelHelp)
        Me.tabPanel13.Controls.Add(Me.btnHelp)
        Me.tabPanel13.Controls.Add(Me.btnSymbols)
        Me.tabPanel13.Controls.Add(Me.panelSymbols)
        Me.tabPanel13.Controls.Add(Me.headingUnderline31)
        Me.tabPanel13.Controls.Add(Me.headingLine9)
        Me.tabPanel13.Controls.Add(Me.headingLine8)
        Me.tabPanel13.Controls.Add(Me.headingLine7)
        Me.tabPanel13.Controls.Add(Me.headingLine6)
        Me.tabPanel13.Controls.Add(Me.headingLine5)
        Me.tabPanel13.Controls.Add(Me.btnLeftRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.btnRightRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.btnTopRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.btnBottomRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.labelNC62)
        Me.tabPanel13.Controls.Add(Me.panelNC113)
        Me.tabPanel13.Controls.Add(Me.panelNC117)
        Me.tabPanel13.Controls.Add(Me.headingUnderline32)
        Me.tabPanel13.Controls.Add(Me.panelNC121)
        Me.tabPanel13.Controls.Add(Me.headingUnderline40)
        Me.tabPanel13.Controls.Add(Me.btnPLFillFmt)
        Me.tabPanel13.Controls.Add(Me.checkPLFill)
        Me.tabPanel13.Controls.Add(Me.spinNumCalc)
        Me.tabPanel13.Controls.Add(Me.label8)
        Me.tabPanel13.Controls.Add(Me.labelNC63)
        Me.tabPanel13.Controls.Add(Me.dropDownConnectionOrder)
        Me.tabPanel13.Controls.Add(Me.spinLoessRobIter)
        Me.tabPanel13.Controls.Add(Me.spinCalcFracLoess)
        Me.tabPanel13.Controls.Add(Me.spinNumCalcLoess)
        Me.tabPanel13.Controls.Add(Me.label11)
        Me.tabPanel13.Controls.Add(Me.label13)
        Me.tabPanel13.Controls.Add(Me.Label15)
        Me.tabPanel13.Controls.Add(Me.PanelNC162)
        Me.tabPanel13.Controls.Add(Me.PanelNC164)
        Me.tabPanel13.Controls.Add(Me.Label17)
        Me.tabPanel13.Controls.Add(Me.PanelNC169)
        Me.tabPanel13.Controls.Add(Me.Btn_LinRegYXFillFmt)
        Me.tabPanel13.Controls.Add(Me.Check_LinRegYXFill)
        Me.tabPanel13.Controls.Add(Me.Btn_SplineFill)
        Me.tabPanel13.Controls.Add(Me.Check_SplineFill)
        Me.tabPanel13.Controls.Add(Me.Btn_LoessFill)
        Me.tabPanel13.Controls.Add(Me.Check_LoessFill)
        Me.tabPanel13.Controls.Add(Me.PanelNC172)
        Me.tabPanel13.Controls.Add(Me.PanelNC171)
        Me.tabPanel13.Controls.Add(Me.PanelNC174)
        Me.tabPanel13.Controls.Add(Me.Btn_ConnectFill)
        Me.tabPanel13.Controls.Add(Me.Check_ConnectFill)
        Me.tabPanel13.Controls.Add(Me.DropDown_FillToLoess)
        Me.tabPanel13.Controls.Add(Me.DropDown_FillToConnect)
        Me.tabPanel13.Controls.Add(Me.DropDown_FillToLinReg)
        Me.tabPanel13.Controls.Add(Me.DropDown_FillToSpline)
        Me.tabPanel13.Controls.Add(Me.Spin_LoessPolyOrder)
        Me.tabPanel13.Controls.Add(Me.Label18)
        Me.tabPanel13.Controls.Add(Me.Spin_SplineDerivatives)
        Me.tabPanel13.Controls.Add(Me.PanelNC168)
        Me.tabPanel13.Controls.Add(Me.PanelNC180)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline47)
        Me.tabPanel13.Controls.Add(Me.Spin_AlphaPL)
        Me.tabPanel13.Controls.Add(Me.LabelNC74)
        Me.tabPanel13.Controls.Add(Me.Radio_ExampleAuto)
        Me.tabPanel13.Controls.Add(Me.Radio_ExampleCustom)
        Me.tabPanel13.Controls.Add(Me.PanelNC6)
        Me.tabPanel13.Controls.Add(Me.ButtonNC1)
        Me.tabPanel13.Controls.Add(Me.PanelNC12)
        Me.tabPanel13.Controls.Add(Me.Check_CancelInteractive)
        Me.tabPanel13.Controls.Add(Me.btnTopRefLabFont)
        Me.tabPanel13.Controls.Add(Me.btnRightMinorTick)
        Me.tabPanel13.Controls.Add(Me.btnRightMajorTick)
        Me.tabPanel13.Controls.Add(Me.btnBottomMinorTick)
        Me.tabPanel13.Controls.Add(Me.btnBottomMajorTick)
        Me.tabPanel13.Controls.Add(Me.btnTitleRight2Shift)
        Me.tabPanel13.Controls.Add(Me.comboTitleRight2)
        Me.tabPanel13.Controls.Add(Me.btnTitleRight2Font)
        Me.tabPanel13.Controls.Add(Me.btnTitleRight1Shift)
        Me.tabPanel13.Controls.Add(Me.comboTitleRight1)
        Me.tabPanel13.Controls.Add(Me.btnTitleRight1Font)
        Me.tabPanel13.Controls.Add(Me.checkTitleRight1)
        Me.tabPanel13.Controls.Add(Me.checkTitleRight2)
        Me.tabPanel13.Controls.Add(Me.btnTitleLeft2Shift)
        Me.tabPanel13.Controls.Add(Me.comboTitleLeft2)
        Me.tabPanel13.Controls.Add(Me.btnTitleLeft2Font)
        Me.tabPanel13.Controls.Add(Me.btnTitleLeft1Shift)
        Me.tabPanel13.Controls.Add(Me.comboTitleLeft1)
        Me.tabPanel13.Controls.Add(Me.btnTitleLeft1Font)
        Me.tabPanel13.Controls.Add(Me.checkTitleLeft1)
        Me.tabPanel13.Controls.Add(Me.checkTitleLeft2)
        Me.tabPanel13.Controls.Add(Me.panel12)
        Me.tabPanel13.Controls.Add(Me.headingUnderline14)
        Me.tabPanel13.Controls.Add(Me.label146)
        Me.tabPanel13.Controls.Add(Me.label151)
        Me.tabPanel13.Controls.Add(Me.label160)
        Me.tabPanel13.Controls.Add(Me.label161)
        Me.tabPanel13.Controls.Add(Me.spinBorderTop)
        Me.tabPanel13.Controls.Add(Me.spinBorderBottom)
        Me.tabPanel13.Controls.Add(Me.spinBorderRight)
        Me.tabPanel13.Controls.Add(Me.spinBorderLeft)
        Me.tabPanel13.Controls.Add(Me.tabButton12)
        Me.tabPanel13.Controls.Add(Me.panelBlueBorder3)
        Me.tabPanel13.Controls.Add(Me.panelNC40)
        Me.tabPanel13.Controls.Add(Me.headingUnderline17)
        Me.tabPanel13.Controls.Add(Me.labelNC29)
        Me.tabPanel13.Controls.Add(Me.labelNC30)
        Me.tabPanel13.Controls.Add(Me.labelNC31)
        Me.tabPanel13.Controls.Add(Me.labelNC34)
        Me.tabPanel13.Controls.Add(Me.panelNC10)
        Me.tabPanel13.Controls.Add(Me.headingUnderline12)
        Me.tabPanel13.Controls.Add(Me.labelNC6)
        Me.tabPanel13.Controls.Add(Me.panelNC37)
        Me.tabPanel13.Controls.Add(Me.panelNC32)
        Me.tabPanel13.Controls.Add(Me.panelNC31)
        Me.tabPanel13.Controls.Add(Me.panelNC28)
        Me.tabPanel13.Controls.Add(Me.panelNC15)
        Me.tabPanel13.Controls.Add(Me.panelNC8)
        Me.tabPanel13.Controls.Add(Me.panelNC39)
        Me.tabPanel13.Controls.Add(Me.panelNC38)
        Me.tabPanel13.Controls.Add(Me.panelNC36)
        Me.tabPanel13.Controls.Add(Me.panelNC26)
        Me.tabPanel13.Controls.Add(Me.panelNC25)
        Me.tabPanel13.Controls.Add(Me.PanelBlueBorder1)
        Me.tabPanel13.Controls.Add(Me.TabButtonsPanel)
        Me.tabPanel13.Controls.Add(Me.PanelBlueBorder2)
        Me.tabPanel13.Controls.Add(Me.Panel_Buttons)
        Me.tabPanel13.Controls.Add(Me.Btn_Cancel)
        Me.tabPanel13.Controls.Add(Me.Btn_OK)
        Me.tabPanel13.Controls.Add(Me.TabButton_7)
        Me.tabPanel13.Controls.Add(Me.TabButton_10)
        Me.tabPanel13.Controls.Add(Me.TabButton_5)
        Me.tabPanel13.Controls.Add(Me.TabButton_4)
        Me.tabPanel13.Controls.Add(Me.TabButton_6)
        Me.tabPanel13.Controls.Add(Me.TabButton_8)
        Me.tabPanel13.Controls.Add(Me.TabButton_9)
        Me.tabPanel13.Controls.Add(Me.TabButton_3)
        Me.tabPanel13.Controls.Add(Me.TabButton_1)
        Me.tabPanel13.Controls.Add(Me.TabButton_2)
        Me.tabPanel13.Controls.Add(Me.Panel4)
        Me.tabPanel13.Controls.Add(Me.Panel15)
        Me.tabPanel13.Controls.Add(Me.Check_LinRegYXLine)
        Me.tabPanel13.Controls.Add(Me.Check_Connect)
        Me.tabPanel13.Controls.Add(Me.Check_Spline)
        Me.tabPanel13.Controls.Add(Me.Check_LOESS)
        Me.tabPanel13.Controls.Add(Me.Check_PLLine)
        Me.tabPanel13.Controls.Add(Me.Check_Resids)
        Me.tabPanel13.Controls.Add(Me.PanelBlueTop1)
        Me.tabPanel13.Controls.Add(Me.Label1)
        Me.tabPanel13.Controls.Add(Me.Label2)
        Me.tabPanel13.Controls.Add(Me.HeadingLine3)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline27)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline28)
        Me.tabPanel13.Controls.Add(Me.Label3)
        Me.tabPanel13.Controls.Add(Me.Label4)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC4)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC5)
        Me.tabPanel13.Controls.Add(Me.Label5)
        Me.tabPanel13.Controls.Add(Me.Panel33)
        Me.tabPanel13.Controls.Add(Me.CheckBox2)
        Me.tabPanel13.Controls.Add(Me.CheckBox3)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC6)
        Me.tabPanel13.Controls.Add(Me.Button1)
        Me.tabPanel13.Controls.Add(Me.Panel35)
        Me.tabPanel13.Controls.Add(Me.CheckBox4)
        Me.tabPanel13.Controls.Add(Me.CheckBox5)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC7)
        Me.tabPanel13.Controls.Add(Me.Button10)
        Me.tabPanel13.Controls.Add(Me.Combo_Legend)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendFont)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleTop1Font)
        Me.tabPanel13.Controls.Add(Me.Check_Legend)
        Me.tabPanel13.Controls.Add(Me.Check_TitleTop1)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleTop2Font)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleBottom2)
        Me.tabPanel13.Controls.Add(Me.Check_TitleTop2)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleBottom1)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleTop2)
        Me.tabPanel13.Controls.Add(Me.Check_TitleBottom2)
        Me.tabPanel13.Controls.Add(Me.Check_TitleBottom1)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleTop1)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.tabPanel13.Controls.Add(Me.Btn_InteriorFill)
        Me.tabPanel13.Controls.Add(Me.Btn_BackgroundFill)
        Me.tabPanel13.Controls.Add(Me.Check_MajorGridX)
        Me.tabPanel13.Controls.Add(Me.Check_MinorGridX)
        Me.tabPanel13.Controls.Add(Me.Check_Line1Hort)
        Me.tabPanel13.Controls.Add(Me.Check_Line2Vert)
        Me.tabPanel13.Controls.Add(Me.Check_MajorGridY)
        Me.tabPanel13.Controls.Add(Me.Check_Line1Vert)
        Me.tabPanel13.Controls.Add(Me.Check_MinorGridY)
        Me.tabPanel13.Controls.Add(Me.Check_Line2Hort)
        Me.tabPanel13.Controls.Add(Me.Check_DataBarsLeft)
        Me.tabPanel13.Controls.Add(Me.Check_DataBarsRight)
        Me.tabPanel13.Controls.Add(Me.Check_DataBarsTop)
        Me.tabPanel13.Controls.Add(Me.Check_DataBarsBottom)
        Me.tabPanel13.Controls.Add(Me.Check_DataTicksLeft)
        Me.tabPanel13.Controls.Add(Me.Check_DataLinesLeft)
        Me.tabPanel13.Controls.Add(Me.Check_DataLinesTop)
        Me.tabPanel13.Controls.Add(Me.Check_HMean)
        Me.tabPanel13.Controls.Add(Me.Check_VMean)
        Me.tabPanel13.Controls.Add(Me.Panel49)
        Me.tabPanel13.Controls.Add(Me.Panel48)
        Me.tabPanel13.Controls.Add(Me.Panel47)
        Me.tabPanel13.Controls.Add(Me.Panel46)
        Me.tabPanel13.Controls.Add(Me.Panel44)
        Me.tabPanel13.Controls.Add(Me.Check_DataLinesRight)
        Me.tabPanel13.Controls.Add(Me.Check_DataLinesBottom)
        Me.tabPanel13.Controls.Add(Me.PanelNC7)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me.Combo_LeftLabel)
        Me.tabPanel13.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me.Combo_TopLabel)
        Me.tabPanel13.Controls.Add(Me.Check_BottomLabel)
        Me.tabPanel13.Controls.Add(Me.Check_RightLabel)
        Me.tabPanel13.Controls.Add(Me.Check_LeftLabel)
        Me.tabPanel13.Controls.Add(Me.Panel50)
        Me.tabPanel13.Controls.Add(Me.Check_RightLine)
        Me.tabPanel13.Controls.Add(Me.Check_LeftLine)
        Me.tabPanel13.Controls.Add(Me.Btn_TopMinorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_TopMajorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftMajorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftMinorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.tabPanel13.Controls.Add(Me.Btn_DataTicksTop)
        Me.tabPanel13.Controls.Add(Me.Check_DataTicksTop)
        Me.tabPanel13.Controls.Add(Me.Btn_DataTicksLeft)
        Me.tabPanel13.Controls.Add(Me.Check_DataTicksRight)
        Me.tabPanel13.Controls.Add(Me.Check_DataTicksBottom)
        Me.tabPanel13.Controls.Add(Me.TabButton_11)
        Me.tabPanel13.Controls.Add(Me.Check_MajorTicksRight)
        Me.tabPanel13.Controls.Add(Me.Check_MajorTicksLeft)
        Me.tabPanel13.Controls.Add(Me.Check_MinorTicksRight)
        Me.tabPanel13.Controls.Add(Me.Check_MinorTicksLeft)
        Me.tabPanel13.Controls.Add(Me.Check_TickLabelsRight)
        Me.tabPanel13.Controls.Add(Me.Check_TickLabelsLeft)
        Me.tabPanel13.Controls.Add(Me.Check_BottomLine)
        Me.tabPanel13.Controls.Add(Me.Check_TopLine)
        Me.tabPanel13.Controls.Add(Me.Check_TickLabelsBottom)
        Me.tabPanel13.Controls.Add(Me.Check_TickLabelsTop)
        Me.tabPanel13.Controls.Add(Me.Check_MajorTicksBottom)
        Me.tabPanel13.Controls.Add(Me.Check_MajorTicksTop)
        Me.tabPanel13.Controls.Add(Me.Check_MinorTicksBottom)
        Me.tabPanel13.Controls.Add(Me.Check_MinorTicksTop)
        Me.tabPanel13.Controls.Add(Me.Check_TopLabel)
        Me.tabPanel13.Controls.Add(Me.PanelNC19)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftAxisLine)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomAxisLine)
        Me.tabPanel13.Controls.Add(Me.Btn_Line2Vert)
        Me.tabPanel13.Controls.Add(Me.Btn_Line1Vert)
        Me.tabPanel13.Controls.Add(Me.Btn_GridMinorV)
        Me.tabPanel13.Controls.Add(Me.Btn_GridMajorV)
        Me.tabPanel13.Controls.Add(Me.Btn_Line2Hort)
        Me.tabPanel13.Controls.Add(Me.Btn_Line1Hort)
        Me.tabPanel13.Controls.Add(Me.Btn_GridMinorH)
        Me.tabPanel13.Controls.Add(Me.Btn_GridMajorH)
        Me.tabPanel13.Controls.Add(Me.Btn_LinRegYXLineFmt)
        Me.tabPanel13.Controls.Add(Me.Btn_HMean)
        Me.tabPanel13.Controls.Add(Me.Btn_VMean)
        Me.tabPanel13.Controls.Add(Me.Btn_Connect)
        Me.tabPanel13.Controls.Add(Me.Btn_Spline)
        Me.tabPanel13.Controls.Add(Me.Btn_LOESS)
        Me.tabPanel13.Controls.Add(Me.Btn_PLLineFmt)
        Me.tabPanel13.Controls.Add(Me.Btn_ResidsFmt)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline1)
        Me.tabPanel13.Controls.Add(Me.PanelNC27)
        Me.tabPanel13.Controls.Add(Me.PanelNC17)
        Me.tabPanel13.Controls.Add(Me.PanelNC33)
        Me.tabPanel13.Controls.Add(Me.Label56)
        Me.tabPanel13.Controls.Add(Me.Label16)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline35)
        Me.tabPanel13.Controls.Add(Me.PanelNC30)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline34)
        Me.tabPanel13.Controls.Add(Me.PanelNC21)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline33)
        Me.tabPanel13.Controls.Add(Me.Label141)
        Me.tabPanel13.Controls.Add(Me.Label144)
        Me.tabPanel13.Controls.Add(Me.Btn_TopLabelShift)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftLabelShift)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendShift)
        Me.tabPanel13.Controls.Add(Me.Panel1)
        Me.tabPanel13.Controls.Add(Me.Label150)
        Me.tabPanel13.Controls.Add(Me.Label149)
        Me.tabPanel13.Controls.Add(Me.Label14)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline11)
        Me.tabPanel13.Controls.Add(Me.PanelNC9)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomLabelShift)
        Me.tabPanel13.Controls.Add(Me.Combo_BottomLabel)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me.PanelNC11)
        Me.tabPanel13.Controls.Add(Me.Btn_RightLabelShift)
        Me.tabPanel13.Controls.Add(Me.Combo_RightLabel)
        Me.tabPanel13.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me.Panel3)
        Me.tabPanel13.Controls.Add(Me.Btn_RightAxisLine)
        Me.tabPanel13.Controls.Add(Me.Btn_TopAxisLine)
        Me.tabPanel13.Controls.Add(Me.PanelNC34)
        Me.tabPanel13.Controls.Add(Me.Btn_RightRefLabShift)
        Me.tabPanel13.Controls.Add(Me.Btn_RightRefLabFont)
        Me.tabPanel13.Controls.Add(Me.PanelNC35)
        Me.tabPanel13.Controls.Add(Me.Btn_TopRefLabShift)
        Me.tabPanel13.Controls.Add(Me.Btn_TopRefLabFont)
        Me.tabPanel13.Controls.Add(Me.Btn_RightMinorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_RightMajorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomMinorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomMajorTick)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleRight2)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleRight2Font)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleRight1)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleRight1Font)
        Me.tabPanel13.Controls.Add(Me.Check_TitleRight1)
        Me.tabPanel13.Controls.Add(Me.Check_TitleRight2)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleLeft2)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.tabPanel13.Controls.Add(Me.Combo_TitleLeft1)
        Me.tabPanel13.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.tabPanel13.Controls.Add(Me.Check_TitleLeft1)
        Me.tabPanel13.Controls.Add(Me.Check_TitleLeft2)
        Me.tabPanel13.Controls.Add(Me.Spin_BorderTop)
        Me.tabPanel13.Controls.Add(Me.Spin_BorderBottom)
        Me.tabPanel13.Controls.Add(Me.Spin_BorderRight)
        Me.tabPanel13.Controls.Add(Me.Spin_BorderLeft)
        Me.tabPanel13.Controls.Add(Me.TabButton_12)
        Me.tabPanel13.Controls.Add(Me.PanelNC14)
        Me.tabPanel13.Controls.Add(Me.PanelNC44)
        Me.tabPanel13.Controls.Add(Me.PanelNC42)
        Me.tabPanel13.Controls.Add(Me.PanelNC47)
        Me.tabPanel13.Controls.Add(Me.PanelNC46)
        Me.tabPanel13.Controls.Add(Me.PanelNC52)
        Me.tabPanel13.Controls.Add(Me.PanelNC51)
        Me.tabPanel13.Controls.Add(Me.PanelNC50)
        Me.tabPanel13.Controls.Add(Me.PanelNC49)
        Me.tabPanel13.Controls.Add(Me.PanelNC54)
        Me.tabPanel13.Controls.Add(Me.PanelNC53)
        Me.tabPanel13.Controls.Add(Me.PanelNC61)
        Me.tabPanel13.Controls.Add(Me.PanelNC62)
        Me.tabPanel13.Controls.Add(Me.PanelNC65)
        Me.tabPanel13.Controls.Add(Me.PanelNC64)
        Me.tabPanel13.Controls.Add(Me.PanelNC63)
        Me.tabPanel13.Controls.Add(Me.TabButton_15)
        Me.tabPanel13.Controls.Add(Me.TabButton_14)
        Me.tabPanel13.Controls.Add(Me.TabButton_13)
        Me.tabPanel13.Controls.Add(Me.PanelNC2)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline5)
        Me.tabPanel13.Controls.Add(Me.PanelNC3)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline15)
        Me.tabPanel13.Controls.Add(Me.PanelNC23)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline19)
        Me.tabPanel13.Controls.Add(Me.PanelNC48)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline22)
        Me.tabPanel13.Controls.Add(Me.PanelNC69)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline26)
        Me.tabPanel13.Controls.Add(Me.PanelNC74)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline29)
        Me.tabPanel13.Controls.Add(Me.PanelNC5)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline36)
        Me.tabPanel13.Controls.Add(Me.PanelNC77)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline37)
        Me.tabPanel13.Controls.Add(Me.TabButton_16)
        Me.tabPanel13.Controls.Add(Me.LabelNC10)
        Me.tabPanel13.Controls.Add(Me.PanelNC106)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline46)
        Me.tabPanel13.Controls.Add(Me.LabelNC11)
        Me.tabPanel13.Controls.Add(Me.LabelNC16)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline42)
        Me.tabPanel13.Controls.Add(Me.Spin_IntTransparency)
        Me.tabPanel13.Controls.Add(Me.Spin_BGTransparency)
        Me.tabPanel13.Controls.Add(Me.Label20)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline44)
        Me.tabPanel13.Controls.Add(Me.Label162)
        Me.tabPanel13.Controls.Add(Me.Label163)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline43)
        Me.tabPanel13.Controls.Add(Me.Check_LegendFrame)
        Me.tabPanel13.Controls.Add(Me.PanelNC107)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendFrame)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendTransparency)
        Me.tabPanel13.Controls.Add(Me.Label157)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendFill)
        Me.tabPanel13.Controls.Add(Me.Check_LegendFill)
        Me.tabPanel13.Controls.Add(Me.PanelNC109)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendShiftH)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendShiftV)
        Me.tabPanel13.Controls.Add(Me.Spin_DataWidth)
        Me.tabPanel13.Controls.Add(Me.Spin_DataHeight)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.tabPanel13.Controls.Add(Me.Label167)
        Me.tabPanel13.Controls.Add(Me.Panel7)
        Me.tabPanel13.Controls.Add(Me.Spin_ExNumGroups)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline50)
        Me.tabPanel13.Controls.Add(Me.Label169)
        Me.tabPanel13.Controls.Add(Me.Panel8)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline51)
        Me.tabPanel13.Controls.Add(Me.PanelNC1)
        Me.tabPanel13.Controls.Add(Me.PanelNC111)
        Me.tabPanel13.Controls.Add(Me.Radio_5)
        Me.tabPanel13.Controls.Add(Me.Radio_14)
        Me.tabPanel13.Controls.Add(Me.Radio_9)
        Me.tabPanel13.Controls.Add(Me.Radio_4)
        Me.tabPanel13.Controls.Add(Me.Radio_18)
        Me.tabPanel13.Controls.Add(Me.Radio_13)
        Me.tabPanel13.Controls.Add(Me.Radio_8)
        Me.tabPanel13.Controls.Add(Me.Radio_21)
        Me.tabPanel13.Controls.Add(Me.Radio_20)
        Me.tabPanel13.Controls.Add(Me.Radio_19)
        Me.tabPanel13.Controls.Add(Me.Radio_3)
        Me.tabPanel13.Controls.Add(Me.Radio_2)
        Me.tabPanel13.Controls.Add(Me.Radio_1)
        Me.tabPanel13.Controls.Add(Me.Radio_17)
        Me.tabPanel13.Controls.Add(Me.Radio_16)
        Me.tabPanel13.Controls.Add(Me.Radio_15)
        Me.tabPanel13.Controls.Add(Me.Radio_12)
        Me.tabPanel13.Controls.Add(Me.Radio_11)
        Me.tabPanel13.Controls.Add(Me.Radio_10)
        Me.tabPanel13.Controls.Add(Me.Radio_7)
        Me.tabPanel13.Controls.Add(Me.Radio_6)
        Me.tabPanel13.Controls.Add(Me.PanelNC115)
        Me.tabPanel13.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.tabPanel13.Controls.Add(Me.Btn_GLabelFontI)
        Me.tabPanel13.Controls.Add(Me.PanelNC120)
        Me.tabPanel13.Controls.Add(Me.PanelNC127)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline25)
        Me.tabPanel13.Controls.Add(Me.PanelNC128)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefLineY2)
        Me.tabPanel13.Controls.Add(Me.LabelNC38)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefLineX2)
        Me.tabPanel13.Controls.Add(Me.LabelNC43)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefLineY1)
        Me.tabPanel13.Controls.Add(Me.LabelNC44)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefLineX1)
        Me.tabPanel13.Controls.Add(Me.Btn_RefLine)
        Me.tabPanel13.Controls.Add(Me.Btn_AddLine)
        Me.tabPanel13.Controls.Add(Me.LabelNC2)
        Me.tabPanel13.Controls.Add(Me.LabelNC3)
        Me.tabPanel13.Controls.Add(Me.LabelNC14)
        Me.tabPanel13.Controls.Add(Me.LabelNC47)
        Me.tabPanel13.Controls.Add(Me.LabelNC48)
        Me.tabPanel13.Controls.Add(Me.LabelNC49)
        Me.tabPanel13.Controls.Add(Me.LabelNC46)
        Me.tabPanel13.Controls.Add(Me.PanelNC129)
        Me.tabPanel13.Controls.Add(Me.Btn_AddComment)
        Me.tabPanel13.Controls.Add(Me.PanelNC131)
        Me.tabPanel13.Controls.Add(Me.Btn_CommentFont)
        Me.tabPanel13.Controls.Add(Me.TextBox_Comment)
        Me.tabPanel13.Controls.Add(Me.TextBox_CommentLocationH)
        Me.tabPanel13.Controls.Add(Me.TextBox_CommentLocationV)
        Me.tabPanel13.Controls.Add(Me.Spin_CommentAngle)
        Me.tabPanel13.Controls.Add(Me.Label170)
        Me.tabPanel13.Controls.Add(Me.Spin_CommentShiftV)
        Me.tabPanel13.Controls.Add(Me.Spin_CommentShiftH)
        Me.tabPanel13.Controls.Add(Me.Label172)
        Me.tabPanel13.Controls.Add(Me.Btn_AddSymbol)
        Me.tabPanel13.Controls.Add(Me.PanelNC73)
        Me.tabPanel13.Controls.Add(Me.LabelNC50)
        Me.tabPanel13.Controls.Add(Me.LabelNC51)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefSymbolY)
        Me.tabPanel13.Controls.Add(Me.LabelNC53)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefSymbolX)
        Me.tabPanel13.Controls.Add(Me.LabelNC55)
        Me.tabPanel13.Controls.Add(Me.LabelNC57)
        Me.tabPanel13.Controls.Add(Me.LabelNC59)
        Me.tabPanel13.Controls.Add(Me.Btn_RefSym)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline54)
        Me.tabPanel13.Controls.Add(Me.Label176)
        Me.tabPanel13.Controls.Add(Me.TextBox_GLabelText)
        Me.tabPanel13.Controls.Add(Me.Btn_GLabelFont)
        Me.tabPanel13.Controls.Add(Me.Btn_GLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.Panel2)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline38)
        Me.tabPanel13.Controls.Add(Me.Btn_GLabelShift)
        Me.tabPanel13.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.tabPanel13.Controls.Add(Me.Check_GLabelCustomFont)
        Me.tabPanel13.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.tabPanel13.Controls.Add(Me.Panel5)
        Me.tabPanel13.Controls.Add(Me.Label179)
        Me.tabPanel13.Controls.Add(Me.Label180)
        Me.tabPanel13.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline39)
        Me.tabPanel13.Controls.Add(Me.Label173)
        Me.tabPanel13.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.PanelNC75)
        Me.tabPanel13.Controls.Add(Me.PanelNC13)
        Me.tabPanel13.Controls.Add(Me.Check_TLabelCustomLayout)
        Me.tabPanel13.Controls.Add(Me.Check_TLabelCustomFont)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline52)
        Me.tabPanel13.Controls.Add(Me.Panel9)
        Me.tabPanel13.Controls.Add(Me.Label187)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline56)
        Me.tabPanel13.Controls.Add(Me.Panel10)
        Me.tabPanel13.Controls.Add(Me.LabelNC40)
        Me.tabPanel13.Controls.Add(Me.DropDown_TLabelWidthSource)
        Me.tabPanel13.Controls.Add(Me.Label191)
        Me.tabPanel13.Controls.Add(Me.DropDown_TLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.Btn_TLabelShift)
        Me.tabPanel13.Controls.Add(Me.Btn_TLabelFont)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline57)
        Me.tabPanel13.Controls.Add(Me.Spin_TLabelWidthI)
        Me.tabPanel13.Controls.Add(Me.Btn_TLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.Btn_TLabelFontI)
        Me.tabPanel13.Controls.Add(Me.Spin_TLabelLengthI)
        Me.tabPanel13.Controls.Add(Me.Check_TLabelCustomLength)
        Me.tabPanel13.Controls.Add(Me.Check_TLabelCustomWidth)
        Me.tabPanel13.Controls.Add(Me.Spin_TLabelLength)
        Me.tabPanel13.Controls.Add(Me.Label178)
        Me.tabPanel13.Controls.Add(Me.Spin_TLabelWidth)
        Me.tabPanel13.Controls.Add(Me.PanelNC76)
        Me.tabPanel13.Controls.Add(Me.Combo_TrendLineLabel)
        Me.tabPanel13.Controls.Add(Me.Label185)
        Me.tabPanel13.Controls.Add(Me.PanelNC78)
        Me.tabPanel13.Controls.Add(Me.PanelNC82)
        Me.tabPanel13.Controls.Add(Me.PanelNC86)
        Me.tabPanel13.Controls.Add(Me.PanelNC85)
        Me.tabPanel13.Controls.Add(Me.PanelNC84)
        Me.tabPanel13.Controls.Add(Me.PanelNC90)
        Me.tabPanel13.Controls.Add(Me.PanelNC89)
        Me.tabPanel13.Controls.Add(Me.PanelNC88)
        Me.tabPanel13.Controls.Add(Me.PanelNC87)
        Me.tabPanel13.Controls.Add(Me.PanelNC91)
        Me.tabPanel13.Controls.Add(Me.PanelNC92)
        Me.tabPanel13.Controls.Add(Me.Panel13)
        Me.tabPanel13.Controls.Add(Me.Label202)
        Me.tabPanel13.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.Btn_VLabelShift)
        Me.tabPanel13.Controls.Add(Me.Btn_VLabelFont)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline60)
        Me.tabPanel13.Controls.Add(Me.Panel16)
        Me.tabPanel13.Controls.Add(Me.Label208)
        Me.tabPanel13.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.Btn_SLabelShift)
        Me.tabPanel13.Controls.Add(Me.Btn_SLabelFont)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline63)
        Me.tabPanel13.Controls.Add(Me.PanelNC79)
        Me.tabPanel13.Controls.Add(Me.PanelNC81)
        Me.tabPanel13.Controls.Add(Me.PanelNC83)
        Me.tabPanel13.Controls.Add(Me.Spin_VLabelLengthI)
        Me.tabPanel13.Controls.Add(Me.PanelNC93)
        Me.tabPanel13.Controls.Add(Me.Spin_VLabelWidthI)
        Me.tabPanel13.Controls.Add(Me.PanelNC94)
        Me.tabPanel13.Controls.Add(Me.Btn_VLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.PanelNC95)
        Me.tabPanel13.Controls.Add(Me.Btn_VLabelFontI)
        Me.tabPanel13.Controls.Add(Me.Label186)
        Me.tabPanel13.Controls.Add(Me.Check_VLabCustomLength)
        Me.tabPanel13.Controls.Add(Me.Check_VLabCustomWidth)
        Me.tabPanel13.Controls.Add(Me.Check_VLabCustomLayout)
        Me.tabPanel13.Controls.Add(Me.Check_VLabCustomFont)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline58)
        Me.tabPanel13.Controls.Add(Me.Panel11)
        Me.tabPanel13.Controls.Add(Me.PanelNC96)
        Me.tabPanel13.Controls.Add(Me.Spin_VLabelWidth)
        Me.tabPanel13.Controls.Add(Me.Label192)
        Me.tabPanel13.Controls.Add(Me.Spin_VLabelLength)
        Me.tabPanel13.Controls.Add(Me.Label193)
        Me.tabPanel13.Controls.Add(Me.LabelNC54)
        Me.tabPanel13.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline59)
        Me.tabPanel13.Controls.Add(Me.PanelNC98)
        Me.tabPanel13.Controls.Add(Me.PanelNC99)
        Me.tabPanel13.Controls.Add(Me.PanelNC102)
        Me.tabPanel13.Controls.Add(Me.Btn_SLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.PanelNC119)
        Me.tabPanel13.Controls.Add(Me.Btn_SLabelFontI)
        Me.tabPanel13.Controls.Add(Me.Label205)
        Me.tabPanel13.Controls.Add(Me.Check_SLabCustomLayout)
        Me.tabPanel13.Controls.Add(Me.Check_SLabCustomFont)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline62)
        Me.tabPanel13.Controls.Add(Me.Panel14)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline61)
        Me.tabPanel13.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.tabPanel13.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.tabPanel13.Controls.Add(Me.Check_ShowByGroups)
        Me.tabPanel13.Controls.Add(Me.Radio_25)
        Me.tabPanel13.Controls.Add(Me.Radio_24)
        Me.tabPanel13.Controls.Add(Me.Radio_23)
        Me.tabPanel13.Controls.Add(Me.Radio_22)
        Me.tabPanel13.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.tabPanel13.Controls.Add(Me.Label216)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.tabPanel13.Controls.Add(Me.Label217)
        Me.tabPanel13.Controls.Add(Me.PanelNC134)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline65)
        Me.tabPanel13.Controls.Add(Me.PanelNC133)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline64)
        Me.tabPanel13.Controls.Add(Me.Label218)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendMarginRight)
        Me.tabPanel13.Controls.Add(Me.Label219)
        Me.tabPanel13.Controls.Add(Me.Label220)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendMarginTop)
        Me.tabPanel13.Controls.Add(Me.PanelNC136)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline67)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.tabPanel13.Controls.Add(Me.Label229)
        Me.tabPanel13.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.tabPanel13.Controls.Add(Me.Spin_LegMargInBottom)
        Me.tabPanel13.Controls.Add(Me.Spin_LegMargInTop)
        Me.tabPanel13.Controls.Add(Me.Spin_LegMargInRight)
        Me.tabPanel13.Controls.Add(Me.Spin_LegMargInLeft)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.tabPanel13.Controls.Add(Me.LabelNC64)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.tabPanel13.Controls.Add(Me.LabelNC41)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.tabPanel13.Controls.Add(Me.LabelNC65)
        Me.tabPanel13.Controls.Add(Me.Check_GLabelCustomSize)
        Me.tabPanel13.Controls.Add(Me.PanelNC137)
        Me.tabPanel13.Controls.Add(Me.Check_LegendNewColValue)
        Me.tabPanel13.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.tabPanel13.Controls.Add(Me.Check_LegendShowGroups)
        Me.tabPanel13.Controls.Add(Me.PanelNC135)
        Me.tabPanel13.Controls.Add(Me.PanelNC140)
        Me.tabPanel13.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.tabPanel13.Controls.Add(Me.Label222)
        Me.tabPanel13.Controls.Add(Me.Check_SLabelCustomSize)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.tabPanel13.Controls.Add(Me.LabelNC66)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.tabPanel13.Controls.Add(Me.LabelNC67)
        Me.tabPanel13.Controls.Add(Me.Label215)
        Me.tabPanel13.Controls.Add(Me.Label221)
        Me.tabPanel13.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.tabPanel13.Controls.Add(Me.Label203)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendMargSymText)
        Me.tabPanel13.Controls.Add(Me.DropDown_TLabelShowSymbols)
        Me.tabPanel13.Controls.Add(Me.Label204)
        Me.tabPanel13.Controls.Add(Me.PanelNC100)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendLabelOrder)
        Me.tabPanel13.Controls.Add(Me.TextBox_LegendSeparator)
        Me.tabPanel13.Controls.Add(Me.Label223)
        Me.tabPanel13.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.tabPanel13.Controls.Add(Me.Label230)
        Me.tabPanel13.Controls.Add(Me.LabelNC58)
        Me.tabPanel13.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.tabPanel13.Controls.Add(Me.Check_LegendNewColGroup)
        Me.tabPanel13.Controls.Add(Me.Label231)
        Me.tabPanel13.Controls.Add(Me.PanelNC139)
        Me.tabPanel13.Controls.Add(Me.Check_LegendShowTitle2)
        Me.tabPanel13.Controls.Add(Me.PanelNC101)
        Me.tabPanel13.Controls.Add(Me.Btn_Legend2Shift)
        Me.tabPanel13.Controls.Add(Me.Combo_Legend2)
        Me.tabPanel13.Controls.Add(Me.Btn_Legend2Font)
        Me.tabPanel13.Controls.Add(Me.Check_LegendShowTitle)
        Me.tabPanel13.Controls.Add(Me.Check_LegendNewColTrend)
        Me.tabPanel13.Controls.Add(Me.PanelNC141)
        Me.tabPanel13.Controls.Add(Me.Spin_GLabVSpace)
        Me.tabPanel13.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.tabPanel13.Controls.Add(Me.PanelNC142)
        Me.tabPanel13.Controls.Add(Me.Spin_TLabVSpace)
        Me.tabPanel13.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me.tabPanel13.Controls.Add(Me.PanelNC143)
        Me.tabPanel13.Controls.Add(Me.Spin_VLabVSpace)
        Me.tabPanel13.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.tabPanel13.Controls.Add(Me.PanelNC144)
        Me.tabPanel13.Controls.Add(Me.Spin_RLabVSpace)
        Me.tabPanel13.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.tabPanel13.Controls.Add(Me.Label225)
        Me.tabPanel13.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.tabPanel13.Controls.Add(Me.Label174)
        Me.tabPanel13.Controls.Add(Me.ListBox_TrendLines)
        Me.tabPanel13.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.tabPanel13.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.tabPanel13.Controls.Add(Me.ListBox_GroupLegend)
        Me.tabPanel13.Controls.Add(Me.PanelNC97)
        Me.tabPanel13.Controls.Add(Me.Label177)
        Me.tabPanel13.Controls.Add(Me.ListBox_ExtraLines)
        Me.tabPanel13.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.tabPanel13.Controls.Add(Me.ListBox_Comment)
        Me.tabPanel13.Controls.Add(Me.PanelNC72)
        Me.tabPanel13.Controls.Add(Me.PanelNC103)
        Me.tabPanel13.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.tabPanel13.Controls.Add(Me.Check_LegendTitleGroup)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.tabPanel13.Controls.Add(Me.PanelNC114)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleLayoutTrend)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleFontTrend)
        Me.tabPanel13.Controls.Add(Me.TextBox_LegendTitleTrend)
        Me.tabPanel13.Controls.Add(Me.Check_LegendTitleTrend)
        Me.tabPanel13.Controls.Add(Me.PanelNC118)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.tabPanel13.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.tabPanel13.Controls.Add(Me.Check_LegendTitleValue)
        Me.tabPanel13.Controls.Add(Me.PanelNC130)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.tabPanel13.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.tabPanel13.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.tabPanel13.Controls.Add(Me.Btn_DataTicksBottom)
        Me.tabPanel13.Controls.Add(Me.Btn_DataTicksRight)
        Me.tabPanel13.Controls.Add(Me.PanelNC145)
        Me.tabPanel13.Controls.Add(Me.PanelNC146)
        Me.tabPanel13.Controls.Add(Me.PanelNC132)
        Me.tabPanel13.Controls.Add(Me.PanelNC138)
        Me.tabPanel13.Controls.Add(Me.PanelNC147)
        Me.tabPanel13.Controls.Add(Me.PanelNC150)
        Me.tabPanel13.Controls.Add(Me.PanelNC149)
        Me.tabPanel13.Controls.Add(Me.PanelNC148)
        Me.tabPanel13.Controls.Add(Me.Btn_DataRefLinesBottom)
        Me.tabPanel13.Controls.Add(Me.Btn_DataRefLinesRight)
        Me.tabPanel13.Controls.Add(Me.Btn_DataRefLinesTop)
        Me.tabPanel13.Controls.Add(Me.Btn_DataRefLinesLeft)
        Me.tabPanel13.Controls.Add(Me.Btn_DataBarsBottom)
        Me.tabPanel13.Controls.Add(Me.Btn_DataBarsTop)
        Me.tabPanel13.Controls.Add(Me.Btn_DataBarsLeft)
        Me.tabPanel13.Controls.Add(Me.Btn_DataBarsRight)
        Me.tabPanel13.Controls.Add(Me.Check_ShowSymbols)
        Me.tabPanel13.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.tabPanel13.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.tabPanel13.Controls.Add(Me.Btn_ExtendYAxis)
        Me.tabPanel13.Controls.Add(Me.Btn_ExtendXAxis)
        Me.tabPanel13.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.tabPanel13.Controls.Add(Me.DropDown_ScaleX)
        Me.tabPanel13.Controls.Add(Me.DropDown_LogBaseX)
        Me.tabPanel13.Controls.Add(Me.DropDown_LogFormatX)
        Me.tabPanel13.Controls.Add(Me.Label153)
        Me.tabPanel13.Controls.Add(Me.LabelNC18)
        Me.tabPanel13.Controls.Add(Me.PanelNC18)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline4)
        Me.tabPanel13.Controls.Add(Me.PanelNC20)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline18)
        Me.tabPanel13.Controls.Add(Me.LabelNC17)
        Me.tabPanel13.Controls.Add(Me.DropDown_ScaleY)
        Me.tabPanel13.Controls.Add(Me.PanelNC29)
        Me.tabPanel13.Controls.Add(Me.Label47)
        Me.tabPanel13.Controls.Add(Me.DropDown_LogBaseY)
        Me.tabPanel13.Controls.Add(Me.DropDown_LogFormatY)
        Me.tabPanel13.Controls.Add(Me.Label51)
        Me.tabPanel13.Controls.Add(Me.LabelNC19)
        Me.tabPanel13.Controls.Add(Me.LabelNC20)
        Me.tabPanel13.Controls.Add(Me.LabelNC21)
        Me.tabPanel13.Controls.Add(Me.PanelNC43)
        Me.tabPanel13.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline20)
        Me.tabPanel13.Controls.Add(Me.Panel17)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline16)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendOrderDown)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendOrderUp)
        Me.tabPanel13.Controls.Add(Me.Label107)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.tabPanel13.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.tabPanel13.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.tabPanel13.Controls.Add(Me.Btn_DeleteLine)
        Me.tabPanel13.Controls.Add(Me.Btn_DeleteSymbol)
        Me.tabPanel13.Controls.Add(Me.Btn_DeleteComment)
        Me.tabPanel13.Controls.Add(Me.PanelNC66)
        Me.tabPanel13.Controls.Add(Me.Btn_PaintDown)
        Me.tabPanel13.Controls.Add(Me.Btn_PaintUp)
        Me.tabPanel13.Controls.Add(Me.ListBox_DrawOrder)
        Me.tabPanel13.Controls.Add(Me.Label111)
        Me.tabPanel13.Controls.Add(Me.HeadingLine4)
        Me.tabPanel13.Controls.Add(Me.Btn_PaintLast)
        Me.tabPanel13.Controls.Add(Me.Btn_PaintFirst)
        Me.tabPanel13.Controls.Add(Me.Label108)
        Me.tabPanel13.Controls.Add(Me.Combo_XAxisMax)
        Me.tabPanel13.Controls.Add(Me.Combo_XAxisMin)
        Me.tabPanel13.Controls.Add(Me.Combo_YAxisMax)
        Me.tabPanel13.Controls.Add(Me.Combo_YAxisMin)
        Me.tabPanel13.Controls.Add(Me.Combo_XLineMax)
        Me.tabPanel13.Controls.Add(Me.Combo_XLineMin)
        Me.tabPanel13.Controls.Add(Me.Combo_YLineMax)
        Me.tabPanel13.Controls.Add(Me.Combo_YLineMin)
        Me.tabPanel13.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.tabPanel13.Controls.Add(Me.Combo_YCrossesXRight)
        Me.tabPanel13.Controls.Add(Me.Combo_XCrossesYTop)
        Me.tabPanel13.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.tabPanel13.Controls.Add(Me.Combo_XGrid2)
        Me.tabPanel13.Controls.Add(Me.Combo_YGrid2)
        Me.tabPanel13.Controls.Add(Me.Combo_YGrid1)
        Me.tabPanel13.Controls.Add(Me.Combo_XGrid1)
        Me.tabPanel13.Controls.Add(Me.LabelNC23)
        Me.tabPanel13.Controls.Add(Me.LabelNC22)
        Me.tabPanel13.Controls.Add(Me.LabelNC24)
        Me.tabPanel13.Controls.Add(Me.LabelNC27)
        Me.tabPanel13.Controls.Add(Me.LabelNC25)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline6)
        Me.tabPanel13.Controls.Add(Me.LabelNC32)
        Me.tabPanel13.Controls.Add(Me.Spin_ExNumPoints)
        Me.tabPanel13.Controls.Add(Me.LabelNC35)
        Me.tabPanel13.Controls.Add(Me.Combo_ExXMax)
        Me.tabPanel13.Controls.Add(Me.LabelNC36)
        Me.tabPanel13.Controls.Add(Me.Combo_ExXMin)
        Me.tabPanel13.Controls.Add(Me.LabelNC52)
        Me.tabPanel13.Controls.Add(Me.Combo_ExYMax)
        Me.tabPanel13.Controls.Add(Me.LabelNC60)
        Me.tabPanel13.Controls.Add(Me.Combo_ExYMin)
        Me.tabPanel13.Controls.Add(Me.PanelNC24)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline9)
        Me.tabPanel13.Controls.Add(Me.Btn_ExNewData)
        Me.tabPanel13.Controls.Add(Me.PanelNC67)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline10)
        Me.tabPanel13.Controls.Add(Me.Check_BackgroundFrame)
        Me.tabPanel13.Controls.Add(Me.PanelNC68)
        Me.tabPanel13.Controls.Add(Me.Btn_BackgroundFrame)
        Me.tabPanel13.Controls.Add(Me.PanelNC70)
        Me.tabPanel13.Controls.Add(Me.HeadingUnderline30)
        Me.tabPanel13.Controls.Add(Me.Check_BackgroundFill)
        Me.tabPanel13.Controls.Add(Me.PanelNC80)
        Me.tabPanel13.Controls.Add(Me.LabelNC33)
        Me.tabPanel13.Controls.Add(Me.Check_InteriorFill)
        Me.tabPanel13.Controls.Add(Me.PanelNC71)
        Me.tabPanel13.Controls.Add(Me.PanelBlueBorder4)
        Me.tabPanel13.Controls.Add(Me.PanelNC104)
        Me.tabPanel13.Controls.Add(Me.Panel_PicBox)
        Me.tabPanel13.Controls.Add(Me.Check_ExActualSize)
        Me.tabPanel13.Controls.Add(Me.Btn_ExHide)
        Me.tabPanel13.Controls.Add(Me.PanelNC108)
        Me.tabPanel13.Controls.Add(Me.PanelBlueBorder6)
        Me.tabPanel13.Controls.Add(Me.PanelNC105)
        Me.tabPanel13.Controls.Add(Me.Btn_Detach)
        Me.tabPanel13.Controls.Add(Me.DropDown_ShowLegend)
        Me.tabPanel13.Controls.Add(Me.RichTextBox_Notes)
        Me.tabPanel13.Controls.Add(Me.Panel_Help)
        Me.tabPanel13.Controls.Add(Me.Btn_Help)
        Me.tabPanel13.Controls.Add(Me.Btn_Symbols)
        Me.tabPanel13.Controls.Add(Me.Panel_Symbols)
        Me.tabPanel13.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.tabPanel13.Controls.Add(Me.Btn_PLFillFmt)
        Me.tabPanel13.Controls.Add(Me.Check_PLFill)
        Me.tabPanel13.Controls.Add(Me.Spin_NumCalc)
        Me.tabPanel13.Controls.Add(Me.DropDown_ConnectionOrder)
        Me.tabPanel13.Controls.Add(Me.Spin_LoessRobIter)
        Me.tabPanel13.Controls.Add(Me.Spin_CalcFracLoess)
        Me.tabPanel13.Controls.Add(Me.Spin_NumCalcLoess)
        Me.tabPanel13.Controls.Add(Me._checkDataLinesRight)
        Me.tabPanel13.Controls.Add(Me._checkDataLinesBottom)
        Me.tabPanel13.Controls.Add(Me._btnLeftAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me._comboLeftLabel)
        Me.tabPanel13.Controls.Add(Me._btnTopAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me._comboTopLabel)
        Me.tabPanel13.Controls.Add(Me._checkBottomLabel)
        Me.tabPanel13.Controls.Add(Me._checkRightLabel)
        Me.tabPanel13.Controls.Add(Me._checkLeftLabel)
        Me.tabPanel13.Controls.Add(Me._checkRightLine)
        Me.tabPanel13.Controls.Add(Me._checkLeftLine)
        Me.tabPanel13.Controls.Add(Me._btnTopMinorTick)
        Me.tabPanel13.Controls.Add(Me._btnTopMajorTick)
        Me.tabPanel13.Controls.Add(Me._btnLeftMajorTick)
        Me.tabPanel13.Controls.Add(Me._btnLeftMinorTick)
        Me.tabPanel13.Controls.Add(Me._btnLeftRefLabFont)
        Me.tabPanel13.Controls.Add(Me._btnBottomRefLabFont)
        Me.tabPanel13.Controls.Add(Me._btnDataTicksTop)
        Me.tabPanel13.Controls.Add(Me._checkDataTicksTop)
        Me.tabPanel13.Controls.Add(Me._btnDataTicksLeft)
        Me.tabPanel13.Controls.Add(Me._checkDataTicksRight)
        Me.tabPanel13.Controls.Add(Me._checkDataTicksBottom)
        Me.tabPanel13.Controls.Add(Me._tabButton11)
        Me.tabPanel13.Controls.Add(Me._checkMajorTicksRight)
        Me.tabPanel13.Controls.Add(Me._checkMajorTicksLeft)
        Me.tabPanel13.Controls.Add(Me._checkMinorTicksRight)
        Me.tabPanel13.Controls.Add(Me._checkMinorTicksLeft)
        Me.tabPanel13.Controls.Add(Me._checkTickLabelsRight)
        Me.tabPanel13.Controls.Add(Me._checkTickLabelsLeft)
        Me.tabPanel13.Controls.Add(Me._checkBottomLine)
        Me.tabPanel13.Controls.Add(Me._checkTopLine)
        Me.tabPanel13.Controls.Add(Me._checkTickLabelsBottom)
        Me.tabPanel13.Controls.Add(Me._checkTickLabelsTop)
        Me.tabPanel13.Controls.Add(Me._checkMajorTicksBottom)
        Me.tabPanel13.Controls.Add(Me._checkMajorTicksTop)
        Me.tabPanel13.Controls.Add(Me._checkMinorTicksBottom)
        Me.tabPanel13.Controls.Add(Me._checkMinorTicksTop)
        Me.tabPanel13.Controls.Add(Me._checkTopLabel)
        Me.tabPanel13.Controls.Add(Me._btnLeftAxisLine)
        Me.tabPanel13.Controls.Add(Me._btnBottomAxisLine)
        Me.tabPanel13.Controls.Add(Me._btnLine2Vert)
        Me.tabPanel13.Controls.Add(Me._btnLine1Vert)
        Me.tabPanel13.Controls.Add(Me._btnGridMinorV)
        Me.tabPanel13.Controls.Add(Me._btnGridMajorV)
        Me.tabPanel13.Controls.Add(Me._btnLine2Hort)
        Me.tabPanel13.Controls.Add(Me.comboYGrid2)
        Me.tabPanel13.Controls.Add(Me.comboYGrid1)
        Me.tabPanel13.Controls.Add(Me.comboXGrid1)
        Me.tabPanel13.Controls.Add(Me.spinExNumPoints)
        Me.tabPanel13.Controls.Add(Me.comboExXMax)
        Me.tabPanel13.Controls.Add(Me.comboExXMin)
        Me.tabPanel13.Controls.Add(Me.comboExYMax)
        Me.tabPanel13.Controls.Add(Me.comboExYMin)
        Me.tabPanel13.Controls.Add(Me.btnExNewData)
        Me.tabPanel13.Controls.Add(Me.checkBackgroundFrame)
        Me.tabPanel13.Controls.Add(Me.btnBackgroundFrame)
        Me.tabPanel13.Controls.Add(Me.checkBackgroundFill)
        Me.tabPanel13.Controls.Add(Me.checkInteriorFill)
        Me.tabPanel13.Controls.Add(Me.panelPicBox)
        Me.tabPanel13.Controls.Add(Me.checkExActualSize)
        Me.tabPanel13.Controls.Add(Me.btnExHide)
        Me.tabPanel13.Controls.Add(Me.btnLine1Hort)
        Me.tabPanel13.Controls.Add(Me.btnGridMinorH)
        Me.tabPanel13.Controls.Add(Me.btnGridMajorH)
        Me.tabPanel13.Controls.Add(Me.btnLinRegYXLineFmt)
        Me.tabPanel13.Controls.Add(Me.btnHMean)
        Me.tabPanel13.Controls.Add(Me.btnVMean)
        Me.tabPanel13.Controls.Add(Me.btnConnect)
        Me.tabPanel13.Controls.Add(Me.btnSpline)
        Me.tabPanel13.Controls.Add(Me.btnLoess)
        Me.tabPanel13.Controls.Add(Me.btnPlLineFmt)
        Me.tabPanel13.Controls.Add(Me.btnResidsFmt)
        Me.tabPanel13.Controls.Add(Me.btnTopLabelShift)
        Me.tabPanel13.Controls.Add(Me.btnLeftLabelShift)
        Me.tabPanel13.Controls.Add(Me.btnTitleBottom2Shift)
        Me.tabPanel13.Controls.Add(Me.btnTitleTop1Shift)
        Me.tabPanel13.Controls.Add(Me.btnTitleBottom1Shift)
        Me.tabPanel13.Controls.Add(Me.btnTitleTop2Shift)
        Me.tabPanel13.Controls.Add(Me.btnLeftRefLabShift)
        Me.tabPanel13.Controls.Add(Me.btnBottomRefLabShift)
        Me.tabPanel13.Controls.Add(Me.btnLegendShift)
        Me.tabPanel13.Controls.Add(Me.btnBottomLabelShift)
        Me.tabPanel13.Controls.Add(Me.comboBottomLabel)
        Me.tabPanel13.Controls.Add(Me.btnBottomAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me.btnRightLabelShift)
        Me.tabPanel13.Controls.Add(Me.comboRightLabel)
        Me.tabPanel13.Controls.Add(Me.btnRightAxisLabelFont)
        Me.tabPanel13.Controls.Add(Me.btnRightAxisLine)
        Me.tabPanel13.Controls.Add(Me.btnTopAxisLine)
        Me.tabPanel13.Controls.Add(Me.btnRightRefLabShift)
        Me.tabPanel13.Controls.Add(Me.btnRightRefLabFont)
        Me.tabPanel13.Controls.Add(Me.btnTopRefLabShift)
        Me.tabPanel13.Controls.Add(Me.SelectedUnderline)
        Me.tabPanel13.Controls.Add(Me.XAxisLabel)
        Me.tabPanel13.Controls.Add(Me.YAxisLabel)
        Me.tabPanel13.Controls.Add(Me.TitleUnderline)
        Me.tabPanel13.Controls.Add(Me.GridCheckBox)
        Me.tabPanel13.Controls.Add(Me.PlotPanel)
        Me.tabPanel13.Controls.Add(Me.MinSpinBox)
        Me.tabPanel13.Controls.Add(Me.LegendCheckBox)
        Me.tabPanel13.Controls.Add(Me.ToolPanel)
        Me.tabPanel13.Controls.Add(Me.MaxSpinBox)
        Me.tabPanel13.Controls.Add(Me.StepSpinBox)
        Me.tabPanel13.Controls.Add(Me.WidthSpinBox)
        Me.tabPanel13.Controls.Add(Me.HeightSpinBox)
        Me.tabPanel13.Controls.Add(Me.btnAddLine)
        Me.tabPanel13.Controls.Add(Me.btnAddComment)
        Me.tabPanel13.Controls.Add(Me.btnCommentFont)
        Me.tabPanel13.Controls.Add(Me.textBoxComment)
        Me.tabPanel13.Controls.Add(Me.textBoxCommentLocationH)
        Me.tabPanel13.Controls.Add(Me.textBoxCommentLocationV)
        Me.tabPanel13.Controls.Add(Me.spinCommentAngle)
        Me.tabPanel13.Controls.Add(Me.spinCommentShiftV)
        Me.tabPanel13.Controls.Add(Me.spinCommentShiftH)
        Me.tabPanel13.Controls.Add(Me.btnAddSymbol)
        Me.tabPanel13.Controls.Add(Me.textBoxRefSymbolY)
        Me.tabPanel13.Controls.Add(Me.textBoxRefSymbolX)
        Me.tabPanel13.Controls.Add(Me.btnRefSym)
        Me.tabPanel13.Controls.Add(Me.textBoxGLabelText)
        Me.tabPanel13.Controls.Add(Me.btnGLabelFont)
        Me.tabPanel13.Controls.Add(Me.btnGLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.btnGLabelShift)
        Me.tabPanel13.Controls.Add(Me.checkGLabelCustomLabel)
        Me.tabPanel13.Controls.Add(Me.checkGLabelCustomFont)
        Me.tabPanel13.Controls.Add(Me.checkGLabelCustomLayout)
        Me.tabPanel13.Controls.Add(Me.spinGLabelSymbolSize)
        Me.tabPanel13.Controls.Add(Me.dropDownGLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.checkTLabelCustomLayout)
        Me.tabPanel13.Controls.Add(Me.checkTLabelCustomFont)
        Me.tabPanel13.Controls.Add(Me.dropDownTLabelWidthSource)
        Me.tabPanel13.Controls.Add(Me.dropDownTLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.btnTLabelShift)
        Me.tabPanel13.Controls.Add(Me.btnTLabelFont)
        Me.tabPanel13.Controls.Add(Me.spinTLabelWidthI)
        Me.tabPanel13.Controls.Add(Me.btnTLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.btnTLabelFontI)
        Me.tabPanel13.Controls.Add(Me.spinTLabelLengthI)
        Me.tabPanel13.Controls.Add(Me.checkTLabelCustomLength)
        Me.tabPanel13.Controls.Add(Me.checkTLabelCustomWidth)
        Me.tabPanel13.Controls.Add(Me.spinTLabelLength)
        Me.tabPanel13.Controls.Add(Me.spinTLabelWidth)
        Me.tabPanel13.Controls.Add(Me.comboTrendLineLabel)
        Me.tabPanel13.Controls.Add(Me.dropDownVLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.btnVLabelShift)
        Me.tabPanel13.Controls.Add(Me.btnVLabelFont)
        Me.tabPanel13.Controls.Add(Me.dropDownSLabelColorSource)
        Me.tabPanel13.Controls.Add(Me.btnSLabelShift)
        Me.tabPanel13.Controls.Add(Me.btnSLabelFont)
        Me.tabPanel13.Controls.Add(Me.spinVLabelLengthI)
        Me.tabPanel13.Controls.Add(Me.spinVLabelWidthI)
        Me.tabPanel13.Controls.Add(Me.dropDownLogBaseX)
        Me.tabPanel13.Controls.Add(Me.dropDownLogFormatX)
        Me.tabPanel13.Controls.Add(Me.dropDownScaleY)
        Me.tabPanel13.Controls.Add(Me.dropDownLogBaseY)
        Me.tabPanel13.Controls.Add(Me.dropDownLogFormatY)
        Me.tabPanel13.Controls.Add(Me.btnNumberMinorTicksY)
        Me.tabPanel13.Controls.Add(Me.btnLegendOrderDown)
        Me.tabPanel13.Controls.Add(Me.btnLegendOrderUp)
        Me.tabPanel13.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.tabPanel13.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.tabPanel13.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.tabPanel13.Controls.Add(Me.btnDeleteLine)
        Me.tabPanel13.Controls.Add(Me.btnDeleteSymbol)
        Me.tabPanel13.Controls.Add(Me.btnDeleteComment)
        Me.tabPanel13.Controls.Add(Me.btnPaintDown)
        Me.tabPanel13.Controls.Add(Me.btnPaintUp)
        Me.tabPanel13.Controls.Add(Me.listBoxDrawOrder)
        Me.tabPanel13.Controls.Add(Me.btnPaintLast)
        Me.tabPanel13.Controls.Add(Me.btnPaintFirst)
        Me.tabPanel13.Controls.Add(Me.comboXAxisMax)
        Me.tabPanel13.Controls.Add(Me.comboXAxisMin)
        Me.tabPanel13.Controls.Add(Me.comboYAxisMax)
        Me.tabPanel13.Controls.Add(Me.comboYAxisMin)
        Me.tabPanel13.Controls.Add(Me.comboXLineMax)
        Me.tabPanel13.Controls.Add(Me.comboXLineMin)
        Me.tabPanel13.Controls.Add(Me.comboYLineMax)
        Me.tabPanel13.Controls.Add(Me.comboYLineMin)
        Me.tabPanel13.Controls.Add(Me.comboYCrossesXLeft)
        Me.tabPanel13.Controls.Add(Me.comboYCrossesXRight)
        Me.tabPanel13.Controls.Add(Me.comboXCrossesYTop)
        Me.tabPanel13.Controls.Add(Me.comboXCrossesYBottom)
        Me.tabPanel13.Controls.Add(Me.comboXGrid2)
        Me.tabPanel13.Controls.Add(Me.panelButtons)
        Me.tabPanel13.Controls.Add(Me.btnCancel)
        Me.tabPanel13.Controls.Add(Me.btnOk)
        Me.tabPanel13.Controls.Add(Me.tabButton7)
        Me.tabPanel13.Controls.Add(Me.tabButton10)
        Me.tabPanel13.Controls.Add(Me.tabButton5)
        Me.tabPanel13.Controls.Add(Me.tabButton4)
        Me.tabPanel13.Controls.Add(Me.tabButton6)
        Me.tabPanel13.Controls.Add(Me.tabButton8)
        Me.tabPanel13.Controls.Add(Me.tabButton9)
        Me.tabPanel13.Controls.Add(Me.tabButton3)
        Me.tabPanel13.Controls.Add(Me.tabButton1)
        Me.tabPanel13.Controls.Add(Me.tabButton2)
        Me.tabPanel13.Controls.Add(Me.tabPanelOne)
        Me.tabPanel13.Controls.Add(Me.checkLinRegYXLine)
        Me.tabPanel13.Controls.Add(Me.checkConnect)
        Me.tabPanel13.Controls.Add(Me.checkSpline)
        Me.tabPanel13.Controls.Add(Me.checkLoess)
        Me.tabPanel13.Controls.Add(Me.checkPlLine)
        Me.tabPanel13.Controls.Add(Me.checkResids)
        Me.tabPanel13.Controls.Add(Me.btnVLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.btnVLabelFontI)
        Me.tabPanel13.Controls.Add(Me.checkVLabCustomLength)
        Me.tabPanel13.Controls.Add(Me.checkVLabCustomWidth)
        Me.tabPanel13.Controls.Add(Me.checkVLabCustomLayout)
        Me.tabPanel13.Controls.Add(Me.checkVLabCustomFont)
        Me.tabPanel13.Controls.Add(Me.spinVLabelWidth)
        Me.tabPanel13.Controls.Add(Me.spinVLabelLength)
        Me.tabPanel13.Controls.Add(Me.dropDownVLabelWidthSource)
        Me.tabPanel13.Controls.Add(Me.btnSLabelShiftI)
        Me.tabPanel13.Controls.Add(Me.btnSLabelFontI)
        Me.tabPanel13.Controls.Add(Me.checkSLabCustomLayout)
        Me.tabPanel13.Controls.Add(Me.checkSLabCustomFont)
        Me.tabPanel13.Controls.Add(Me.textBoxValueLineLabel)
        Me.tabPanel13.Controls.Add(Me.textBoxRefSymbolLabel)
        Me.tabPanel13.Controls.Add(Me.checkShowByGroups)
        Me.tabPanel13.Controls.Add(Me.radio25)
        Me.tabPanel13.Controls.Add(Me.radio24)
        Me.tabPanel13.Controls.Add(Me.radio23)
        Me.tabPanel13.Controls.Add(Me.radio22)
        Me.tabPanel13.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.tabPanel13.Controls.Add(Me.spinLegendSpacingAfter)
        Me.tabPanel13.Controls.Add(Me.spinLegendSpacingBefore)
        Me.tabPanel13.Controls.Add(Me.spinLegendMarginRight)
        Me.tabPanel13.Controls.Add(Me.spinLegendMarginTop)
        Me.tabPanel13.Controls.Add(Me.ActionButton1)
        Me.tabPanel13.Controls.Add(Me.ActionButton2)
        Me.tabPanel13.Controls.Add(Me.ActionButton3)
        Me.tabPanel13.Controls.Add(Me.BrowseButton)
        Me.tabPanel13.Controls.Add(Me.BtnConnectFill)
        Me.tabPanel13.Controls.Add(Me.BtnLinRegYXFillFmt)
        Me.tabPanel13.Controls.Add(Me.BtnLoessFill)
        Me.tabPanel13.Controls.Add(Me.BtnSplineFill)
        Me.tabPanel13.Controls.Add(Me.Button01)
        Me.tabPanel13.Controls.Add(Me.Button012)
        Me.tabPanel13.Controls.Add(Me.Button02)
        Me.tabPanel13.Controls.Add(Me.Button022)
        Me.tabPanel13.Controls.Add(Me.Button023)
        Me.tabPanel13.Controls.Add(Me.Button03)
        Me.tabPanel13.Controls.Add(Me.Button032)
        Me.tabPanel13.Controls.Add(Me.Button033)
        Me.tabPanel13.Controls.Add(Me.Button04)
        Me.tabPanel13.Controls.Add(Me.Button042)
        Me.tabPanel13.Controls.Add(Me.Button043)
        Me.tabPanel13.Controls.Add(Me.Button05)
        Me.tabPanel13.Controls.Add(Me.Button052)
        Me.tabPanel13.Controls.Add(Me.Button053)
        Me.tabPanel13.Controls.Add(Me.Button06)
        Me.tabPanel13.Controls.Add(Me.Button062)
        Me.tabPanel13.Controls.Add(Me.Button063)
        Me.tabPanel13.Controls.Add(Me.Button07)
        Me.tabPanel13.Controls.Add(Me.Button072)
        Me.tabPanel13.Controls.Add(Me.Button073)
        Me.tabPanel13.Controls.Add(Me.Button08)
        Me.tabPanel13.Controls.Add(Me.Button082)
        Me.tabPanel13.Controls.Add(Me.Button09)
        Me.tabPanel13.Controls.Add(Me.Button092)
        Me.tabPanel13.Controls.Add(Me.Button093)
        Me.tabPanel13.Controls.Add(Me.Button102)
        Me.tabPanel13.Controls.Add(Me.Button103)
        Me.tabPanel13.Controls.Add(Me.Button104)
        Me.tabPanel13.Controls.Add(Me.Button105)
        Me.tabPanel13.Controls.Add(Me.Button10A)
        Me.tabPanel13.Controls.Add(Me.Button11)
        Me.tabPanel13.Controls.Add(Me.Button111)
        Me.tabPanel13.Controls.Add(Me.Button112)
        Me.tabPanel13.Controls.Add(Me.Button113)
        Me.tabPanel13.Controls.Add(Me.Button11A)
        Me.tabPanel13.Controls.Add(Me.Button12)
        Me.tabPanel13.Controls.Add(Me.Button122)
        Me.tabPanel13.Controls.Add(Me.Button123)
        Me.tabPanel13.Controls.Add(Me.Button13)
        Me.tabPanel13.Controls.Add(Me.Button132)
        Me.tabPanel13.Controls.Add(Me.Button133)
        Me.tabPanel13.Controls.Add(Me.Button14)
        Me.tabPanel13.Controls.Add(Me.Button142)
        Me.tabPanel13.Controls.Add(Me.Button15)
        Me.tabPanel13.Controls.Add(Me.Button16)
        Me.tabPanel13.Controls.Add(Me.Button162)
        Me.tabPanel13.Controls.Add(Me.Button17)
        Me.tabPanel13.Controls.Add(Me.Button18)
        Me.tabPanel13.Controls.Add(Me.Button19)
        Me.tabPanel13.Controls.Add(Me.Button1A)
        Me.tabPanel13.Controls.Add(Me.Button2)
        Me.tabPanel13.Controls.Add(Me.Button20)
        Me.tabPanel13.Controls.Add(Me.Button21)
        Me.tabPanel13.Controls.Add(Me.Button22)
        Me.tabPanel13.Controls.Add(Me.Button23)
        Me.tabPanel13.Controls.Add(Me.Button24)
        Me.tabPanel13.Controls.Add(Me.Button242)
        Me.tabPanel13.Controls.Add(Me.Button25)
        Me.tabPanel13.Controls.Add(Me.Button26)
        Me.tabPanel13.Controls.Add(Me.Button2A)
        Me.tabPanel13.Controls.Add(Me.Button3)
        Me.tabPanel13.Controls.Add(Me.Button32)
        Me.tabPanel13.Controls.Add(Me.Button33)
        Me.tabPanel13.Controls.Add(Me.Button3A)
        Me.tabPanel13.Controls.Add(Me.Button4)
        Me.tabPanel13.Controls.Add(Me.Button40)
        Me.tabPanel13.Controls.Add(Me.Button41)
        Me.tabPanel13.Controls.Add(Me.Button42)
        Me.tabPanel13.Controls.Add(Me.Button43)
        Me.tabPanel13.Controls.Add(Me.Button46)
        Me.tabPanel13.Controls.Add(Me.Button47)
        Me.tabPanel13.Controls.Add(Me.Button4A)
        Me.tabPanel13.Controls.Add(Me.Button5)
        Me.tabPanel13.Controls.Add(Me.Button52)
        Me.tabPanel13.Controls.Add(Me.Button5A)
        Me.tabPanel13.Controls.Add(Me.Button6)
        Me.tabPanel13.Controls.Add(Me.Button62)
        Me.tabPanel13.Controls.Add(Me.Button6A)
        Me.tabPanel13.Controls.Add(Me.Button7)
        Me.tabPanel13.Controls.Add(Me.Button72)
        Me.tabPanel13.Controls.Add(Me.Button7A)
        Me.tabPanel13.Controls.Add(Me.Button8)
        Me.tabPanel13.Controls.Add(Me.Button82)
        Me.tabPanel13.Controls.Add(Me.Button8A)
        Me.tabPanel13.Controls.Add(Me.Button9)
        Me.tabPanel13.Controls.Add(Me.Button92)
        Me.tabPanel13.Controls.Add(Me.Button9A)
        Me.tabPanel13.Controls.Add(Me.ButtonNC19)
        Me.tabPanel13.Controls.Add(Me.ButtonNC20)
        Me.tabPanel13.Controls.Add(Me.ButtonNC23)
        Me.tabPanel13.Controls.Add(Me.ButtonNC24)
        Me.tabPanel13.Controls.Add(Me.ButtonNC32)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot02)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot03)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot04)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot05)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot06)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot08)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot09)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot11)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot14)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot16)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot17)
        Me.tabPanel13.Controls.Add(Me.ButtonSlot19)
        Me.tabPanel13.Controls.Add(Me.CheckBox01)
        Me.tabPanel13.Controls.Add(Me.CheckBox012)
        Me.tabPanel13.Controls.Add(Me.CheckBox02)
        Me.tabPanel13.Controls.Add(Me.CheckBox022)
        Me.tabPanel13.Controls.Add(Me.CheckBox03)
        Me.tabPanel13.Controls.Add(Me.CheckBox032)
        Me.tabPanel13.Controls.Add(Me.CheckBox04)
        Me.tabPanel13.Controls.Add(Me.CheckBox042)
        Me.tabPanel13.Controls.Add(Me.CheckBox05)
        Me.tabPanel13.Controls.Add(Me.CheckBox052)
        Me.tabPanel13.Controls.Add(Me.CheckBox06)
        Me.tabPanel13.Controls.Add(Me.CheckBox07)
        Me.tabPanel13.Controls.Add(Me.CheckBox08)
        Me.tabPanel13.Controls.Add(Me.CheckBox09)
        Me.tabPanel13.Controls.Add(Me.CheckBox1)
        Me.tabPanel13.Controls.Add(Me.CheckBox10)
        Me.tabPanel13.Controls.Add(Me.CheckBox11)
        Me.tabPanel13.Controls.Add(Me.CheckBox12)
        Me.tabPanel13.Controls.Add(Me.CheckBox13)
        Me.tabPanel13.Controls.Add(Me.CheckBox132)
        Me.tabPanel13.Controls.Add(Me.CheckBox14)
        Me.tabPanel13.Controls.Add(Me.CheckBox15)
        Me.tabPanel13.Controls.Add(Me.CheckBox152)
        Me.tabPanel13.Controls.Add(Me.CheckBox16)
        Me.tabPanel13.Controls.Add(Me.CheckBox162)
        Me.tabPanel13.Controls.Add(Me.CheckBox17)
        Me.tabPanel13.Controls.Add(Me.CheckBox172)
        Me.tabPanel13.Controls.Add(Me.CheckBox18)
        Me.tabPanel13.Controls.Add(Me.CheckBox19)
        Me.tabPanel13.Controls.Add(Me.CheckBox1A)
        Me.tabPanel13.Controls.Add(Me.CheckBox20)
        Me.tabPanel13.Controls.Add(Me.CheckBox21)
        Me.tabPanel13.Controls.Add(Me.CheckBox22)
        Me.tabPanel13.Controls.Add(Me.CheckBox23)
        Me.tabPanel13.Controls.Add(Me.CheckBox24)
        Me.tabPanel13.Controls.Add(Me.CheckBox25)
        Me.tabPanel13.Controls.Add(Me.CheckBox2A)
        Me.tabPanel13.Controls.Add(Me.CheckBox3A)
        Me.tabPanel13.Controls.Add(Me.CheckBox4A)
        Me.tabPanel13.Controls.Add(Me.CheckBox5A)
        Me.tabPanel13.Controls.Add(Me.CheckBox6)
        Me.tabPanel13.Controls.Add(Me.CheckBox6A)
        Me.tabPanel13.Controls.Add(Me.CheckBox7)
        Me.tabPanel13.Controls.Add(Me.CheckBox7A)
        Me.tabPanel13.Controls.Add(Me.CheckBox8)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC21)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC22)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC26)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC29)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC30)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC35)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC36)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC37)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC38)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC39)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC40)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC41)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC42)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC43)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC44)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC45)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC46)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC47)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC48)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC49)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC50)
        Me.tabPanel13.Controls.Add(Me.CheckBoxNC51)
        Me.tabPanel13.Controls.Add(Me.CheckCancelInteractive)
        Me.tabPanel13.Controls.Add(Me.CheckConnectFill)
        Me.tabPanel13.Controls.Add(Me.CheckedList1)
        Me.tabPanel13.Controls.Add(Me.CheckedList2)
        Me.tabPanel13.Controls.Add(Me.CheckedList3)
        Me.tabPanel13.Controls.Add(Me.CheckedList4)
        Me.tabPanel13.Controls.Add(Me.CheckedList6)
        Me.tabPanel13.Controls.Add(Me.CheckedList7)
        Me.tabPanel13.Controls.Add(Me.CheckLinRegYXFill)
        Me.tabPanel13.Controls.Add(Me.CheckLoessFill)
        Me.tabPanel13.Controls.Add(Me.CheckSlot12)
        Me.tabPanel13.Controls.Add(Me.CheckSlot13)
        Me.tabPanel13.Controls.Add(Me.CheckSlot20)
        Me.tabPanel13.Controls.Add(Me.CheckSlot21)
        Me.tabPanel13.Controls.Add(Me.CheckSplineFill)
        Me.tabPanel13.Controls.Add(Me.ClearButton)
        Me.tabPanel13.Controls.Add(Me.ComboBox01)
        Me.tabPanel13.Controls.Add(Me.ComboBox012)
        Me.tabPanel13.Controls.Add(Me.ComboBox013)
        Me.tabPanel13.Controls.Add(Me.ComboBox02)
        Me.tabPanel13.Controls.Add(Me.ComboBox022)
        Me.tabPanel13.Controls.Add(Me.ComboBox03)
        Me.tabPanel13.Controls.Add(Me.ComboBox04)
        Me.tabPanel13.Controls.Add(Me.ComboBox05)
        Me.tabPanel13.Controls.Add(Me.ComboBox06)
        Me.tabPanel13.Controls.Add(Me.ComboBox062)
        Me.tabPanel13.Controls.Add(Me.ComboBox07)
        Me.tabPanel13.Controls.Add(Me.ComboBox08)
        Me.tabPanel13.Controls.Add(Me.ComboBox082)
        Me.tabPanel13.Controls.Add(Me.ComboBox09)
        Me.tabPanel13.Controls.Add(Me.ComboBox1)
        Me.tabPanel13.Controls.Add(Me.ComboBox10)
        Me.tabPanel13.Controls.Add(Me.ComboBox11)
        Me.tabPanel13.Controls.Add(Me.ComboBox12)
        Me.tabPanel13.Controls.Add(Me.ComboBox122)
        Me.tabPanel13.Controls.Add(Me.ComboBox13)
        Me.tabPanel13.Controls.Add(Me.ComboBox14)
        Me.tabPanel13.Controls.Add(Me.ComboBox15)
        Me.tabPanel13.Controls.Add(Me.ComboBox16)
        Me.tabPanel13.Controls.Add(Me.ComboBox17)
        Me.tabPanel13.Controls.Add(Me.ComboBox18)
        Me.tabPanel13.Controls.Add(Me.ComboBox19)
        Me.tabPanel13.Controls.Add(Me.ComboBox2)
        Me.tabPanel13.Controls.Add(Me.ComboBox22)
        Me.tabPanel13.Controls.Add(Me.ComboBox39)
        Me.tabPanel13.Controls.Add(Me.ComboBox45)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC18)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC25)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC27)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC28)
        Me.tabPanel13.Controls.Add(Me.ComboBoxNC31)
        Me.tabPanel13.Controls.Add(Me.ComboSlot07)
        Me.tabPanel13.Controls.Add(Me.ComboSlot10)
        Me.tabPanel13.Controls.Add(Me.ComboSlot15)
        Me.tabPanel13.Controls.Add(Me.ComboSlot18)
        Me.tabPanel13.Controls.Add(Me.ContentPanel3)
        Me.tabPanel13.Controls.Add(Me.ContentPanel5)
        Me.tabPanel13.Controls.Add(Me.ContentPanel6)
        Me.tabPanel13.Controls.Add(Me.ContentPanel9)
        Me.tabPanel13.Controls.Add(Me.DecimalSpinBox)
        Me.tabPanel13.Controls.Add(Me.DropDownFillToConnect)
        Me.tabPanel13.Controls.Add(Me.DropDownFillToLinReg)
        Me.tabPanel13.Controls.Add(Me.DropDownFillToLoess)
        Me.tabPanel13.Controls.Add(Me.DropDownFillToSpline)
        Me.tabPanel13.Controls.Add(Me.ExportButton)
        Me.tabPanel13.Controls.Add(Me.FontComboBox)
        Me.tabPanel13.Controls.Add(Me.FooterBorderPanel)
        Me.tabPanel13.Controls.Add(Me.FooterPanel)
        Me.tabPanel13.Controls.Add(Me.GridCheckBox2)
        Me.tabPanel13.Controls.Add(Me.GridHeadingLine)
        Me.tabPanel13.Controls.Add(Me.ListBox01)
        Me.tabPanel13.Controls.Add(Me.ListBox02)
        Me.tabPanel13.Controls.Add(Me.LogScaleCheck)
        Me.tabPanel13.Controls.Add(Me.MaximumSpinBox)
        Me.tabPanel13.Controls.Add(Me.MinimumSpinBox)
        Me.tabPanel13.Controls.Add(Me.NumberSpinner1)
        Me.tabPanel13.Controls.Add(Me.OptionCheckBox1)
        Me.tabPanel13.Controls.Add(Me.OptionCheckBox2)
        Me.tabPanel13.Controls.Add(Me.OptionCheckBox3)
        Me.tabPanel13.Controls.Add(Me.OptionCheckBox4)
        Me.tabPanel13.Controls.Add(Me.OrangeButtonSlot17)
        Me.tabPanel13.Controls.Add(Me.Panel01)
        Me.tabPanel13.Controls.Add(Me.Panel012)
        Me.tabPanel13.Controls.Add(Me.Panel02)
        Me.tabPanel13.Controls.Add(Me.Panel023)
        Me.tabPanel13.Controls.Add(Me.Panel03)
        Me.tabPanel13.Controls.Add(Me.Panel032)
        Me.tabPanel13.Controls.Add(Me.Panel033)
        Me.tabPanel13.Controls.Add(Me.Panel04)
        Me.tabPanel13.Controls.Add(Me.Panel043)
        Me.tabPanel13.Controls.Add(Me.Panel052)
        Me.tabPanel13.Controls.Add(Me.Panel053)
        Me.tabPanel13.Controls.Add(Me.Panel102)
        Me.tabPanel13.Controls.Add(Me.Panel112)
        Me.tabPanel13.Controls.Add(Me.Panel11A)
        Me.tabPanel13.Controls.Add(Me.Panel12A)
        Me.tabPanel13.Controls.Add(Me.Panel13A)
        Me.tabPanel13.Controls.Add(Me.Panel1A)
        Me.tabPanel13.Controls.Add(Me.Panel21)
        Me.tabPanel13.Controls.Add(Me.Panel22)
        Me.tabPanel13.Controls.Add(Me.Panel23)
        Me.tabPanel13.Controls.Add(Me.Panel28)
        Me.tabPanel13.Controls.Add(Me.Panel29)
        Me.tabPanel13.Controls.Add(Me.Panel2A)
        Me.tabPanel13.Controls.Add(Me.Panel30)
        Me.tabPanel13.Controls.Add(Me.Panel31)
        Me.tabPanel13.Controls.Add(Me.Panel32)
        Me.tabPanel13.Controls.Add(Me.Panel322)
        Me.tabPanel13.Controls.Add(Me.Panel34)
        Me.tabPanel13.Controls.Add(Me.Panel342)
        Me.tabPanel13.Controls.Add(Me.Panel36)
        Me.tabPanel13.Controls.Add(Me.Panel43)
        Me.tabPanel13.Controls.Add(Me.Panel4A)
        Me.tabPanel13.Controls.Add(Me.Panel51)
        Me.tabPanel13.Controls.Add(Me.Panel53)
        Me.tabPanel13.Controls.Add(Me.Panel532)
        Me.tabPanel13.Controls.Add(Me.Panel6)
        Me.tabPanel13.Controls.Add(Me.Panel63)
        Me.tabPanel13.Controls.Add(Me.Panel72)
        Me.tabPanel13.Controls.Add(Me.Panel7A)
        Me.tabPanel13.Controls.Add(Me.Panel82)
        Me.tabPanel13.Controls.Add(Me.Panel83)
        Me.tabPanel13.Controls.Add(Me.Panel92)
        Me.tabPanel13.Controls.Add(Me.Panel9A)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot00)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot01)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot02)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot03)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot04)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot05)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot06)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot07)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot08)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot09)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot10)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot11)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot13)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot14)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot15)
        Me.tabPanel13.Controls.Add(Me.PanelNcSlot16)
        Me.tabPanel13.Controls.Add(Me.PanelSlot45)
        Me.tabPanel13.Controls.Add(Me.PanelSlot46)
        Me.tabPanel13.Controls.Add(Me.PanelSlot47)
        Me.tabPanel13.Controls.Add(Me.PanelSlot48)
        Me.tabPanel13.Controls.Add(Me.PanelSlot49)
        Me.tabPanel13.Controls.Add(Me.PanelSlot50)
        Me.tabPanel13.Controls.Add(Me.PanelSlot51)
        Me.tabPanel13.Controls.Add(Me.PanelSlot52)
        Me.tabPanel13.Controls.Add(Me.PanelSlot53)
        Me.tabPanel13.Controls.Add(Me.PanelSlot54)
        Me.tabPanel13.Controls.Add(Me.PanelSlot55)
        Me.tabPanel13.Controls.Add(Me.PlotTypeComboBox)
        Me.tabPanel13.Controls.Add(Me.PreviewPanel)
        Me.tabPanel13.Controls.Add(Me.PrintButton)
        Me.tabPanel13.Controls.Add(Me.RadioButton1)
        Me.tabPanel13.Controls.Add(Me.RadioButton2)
        Me.tabPanel13.Controls.Add(Me.RadioButton3)
        Me.tabPanel13.Controls.Add(Me.RadioButton4)
        Me.tabPanel13.Controls.Add(Me.RadioExampleAuto)
        Me.tabPanel13.Controls.Add(Me.RadioExampleCustom)
        Me.tabPanel13.Controls.Add(Me.ResetButton)
        Me.tabPanel13.Controls.Add(Me.RightPanel)
        Me.tabPanel13.Controls.Add(Me.SaveButton)
        Me.tabPanel13.Controls.Add(Me.SelectionBox1)
        Me.tabPanel13.Controls.Add(Me.SelectionBox2)
        Me.tabPanel13.Controls.Add(Me.SelectionBox3)
        Me.tabPanel13.Controls.Add(Me.SelectionBox4)
        Me.tabPanel13.Controls.Add(Me.SelectionBox5)
        Me.tabPanel13.Controls.Add(Me.SelectionBox6)
        Me.tabPanel13.Controls.Add(Me.SelectionBox7)
        Me.tabPanel13.Controls.Add(Me.ShowAxesCheck)
        Me.tabPanel13.Controls.Add(Me.ShowFitCheck)
        Me.tabPanel13.Controls.Add(Me.ShowGridCheck)
        Me.tabPanel13.Controls.Add(Me.ShowLegendCheck)
        Me.tabPanel13.Controls.Add(Me.ShowPointsCheck)
        Me.tabPanel13.Controls.Add(Me.SpinAlphaPL)
        Me.tabPanel13.Controls.Add(Me.SpinBox01)
        Me.tabPanel13.Controls.Add(Me.SpinBox02)
        Me.tabPanel13.Controls.Add(Me.SpinBox03)
        Me.tabPanel13.Controls.Add(Me.SpinBox04)
        Me.tabPanel13.Controls.Add(Me.SpinBox1)
        Me.tabPanel13.Controls.Add(Me.SpinBox12)
        Me.tabPanel13.Controls.Add(Me.SpinBox15)
        Me.tabPanel13.Controls.Add(Me.SpinBox18)
        Me.tabPanel13.Controls.Add(Me.SpinBox2)
        Me.tabPanel13.Controls.Add(Me.SpinBox20)
        Me.tabPanel13.Controls.Add(Me.SpinBox2A)
        Me.tabPanel13.Controls.Add(Me.SpinBox3)
        Me.tabPanel13.Controls.Add(Me.SpinBox3A)
        Me.tabPanel13.Controls.Add(Me.SpinBox4)
        Me.tabPanel13.Controls.Add(Me.SpinBox4A)
        Me.tabPanel13.Controls.Add(Me.SpinBox5)
        Me.tabPanel13.Controls.Add(Me.SpinBox52)
        Me.tabPanel13.Controls.Add(Me.SpinBox54)
        Me.tabPanel13.Controls.Add(Me.SpinBox6)
        Me.tabPanel13.Controls.Add(Me.SpinBox7)
        Me.tabPanel13.Controls.Add(Me.SpinBoxSlot51)
        Me.tabPanel13.Controls.Add(Me.SpinBoxSlot52)
        Me.tabPanel13.Controls.Add(Me.SpinLoessPolyOrder)
        Me.tabPanel13.Controls.Add(Me.SpinSlot28)
        Me.tabPanel13.Controls.Add(Me.SpinSlot29)
        Me.tabPanel13.Controls.Add(Me.SpinSlot30)
        Me.tabPanel13.Controls.Add(Me.SpinSlot31)
        Me.tabPanel13.Controls.Add(Me.SpinSplineDerivatives)
        Me.tabPanel13.Controls.Add(Me.SplitButton012)
        Me.tabPanel13.Controls.Add(Me.StepSpinBox2)
        Me.tabPanel13.Controls.Add(Me.TextBox01)
        Me.tabPanel13.Controls.Add(Me.TextBox02)
        Me.tabPanel13.Controls.Add(Me.TextBox03)
        Me.tabPanel13.Controls.Add(Me.TextBox04)
        Me.tabPanel13.Controls.Add(Me.TextBox05)
        Me.tabPanel13.Controls.Add(Me.TextBox06)
        Me.tabPanel13.Controls.Add(Me.TextBox1)
        Me.tabPanel13.Controls.Add(Me.TextBox1A)
        Me.tabPanel13.Controls.Add(Me.TextBox2)
        Me.tabPanel13.Controls.Add(Me.TextBox2A)
        Me.tabPanel13.Controls.Add(Me.TextBox3)
        Me.tabPanel13.Controls.Add(Me.TextBox4)
        Me.tabPanel13.Controls.Add(Me.XAxisHeadingLine)
        Me.tabPanel13.Controls.Add(Me.CancelButton)
        Me.tabPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel13.Name = "tabPanel13"
        Me.tabPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel14.Name = "tabPanel14"
        Me.tabPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel15.Name = "tabPanel15"
        Me.tabButton16.Name = "tabButton16"
        Me.tabPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel16.Name = "tabPanel16"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.spinIntTransparency.Maximum = 100000
        Me.spinIntTransparency.Minimum = -100000
        Me.spinBGTransparency.Name = "spinBGTransparency"
        Me.spinBGTransparency.Maximum = 100000
        Me.spinBGTransparency.Minimum = -100000
        Me.btnDataRefLinesRight.Name = "btnDataRefLinesRight"
        Me.btnDataRefLinesTop.Name = "btnDataRefLinesTop"
        Me.btnDataRefLinesLeft.Name = "btnDataRefLinesLeft"
        Me.label9.Name = "label9"
        Me.panelNC55.Name = "panelNC55"
        Me.btnDataBarsBottom.Name = "btnDataBarsBottom"
        Me.panelNC56.Name = "panelNC56"
        Me.btnDataBarsTop.Name = "btnDataBarsTop"
        Me.panelNC151.Name = "panelNC151"
        Me.btnDataBarsLeft.Name = "btnDataBarsLeft"
        Me.panelNC152.Name = "panelNC152"
        Me.btnDataBarsRight.Name = "btnDataBarsRight"
        Me.label10.Name = "label10"
        Me.checkShowSymbols.Name = "checkShowSymbols"
        Me.panelNC159.Name = "panelNC159"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.labelNC4.Name = "labelNC4"
        Me.labelNC5.Name = "labelNC5"
        Me.labelNC7.Name = "labelNC7"
        Me.labelNC8.Name = "labelNC8"
        Me.labelNC12.Name = "labelNC12"
        Me.labelNC26.Name = "labelNC26"
        Me.labelNC42.Name = "labelNC42"
        Me.labelNC45.Name = "labelNC45"
        Me.labelNC56.Name = "labelNC56"
        Me.tabControlNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlNC2.Name = "tabControlNC2"
        '
        'tabPage1
        '
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(600, 450)
        Me.panelNC45.Name = "panelNC45"
        Me.headingUnderline21.Name = "headingUnderline21"
        '
        'tabPage2Alt
        '
        Me.tabPage2Alt.Name = "tabPage2Alt"
        Me.tabPage2Alt.Size = New System.Drawing.Size(600, 450)
        Me.label22.Name = "label22"
        Me.label43.Name = "label43"
        Me.label42.Name = "label42"
        Me.label24.Name = "label24"
        Me.label23.Name = "label23"
        '
        'tabPage7Alt
        '
        Me.tabPage7Alt.Name = "tabPage7Alt"
        Me.tabPage7Alt.Size = New System.Drawing.Size(600, 450)
        Me.label104.Name = "label104"
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.panelNC4.Name = "panelNC4"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.labelNC13.Name = "labelNC13"
        Me.labelNC15.Name = "labelNC15"
        Me.labelNC1.Name = "labelNC1"
        Me.panelNC16.Name = "panelNC16"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.labelNC9.Name = "labelNC9"
        Me.buttonNC122.Name = "buttonNC122"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.panelNC41.Name = "panelNC41"
        Me.label50.Name = "label50"
        Me.btnDetach.Name = "btnDetach"
        Me.labelNC61.Name = "labelNC61"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.panelNC110.Name = "panelNC110"
        Me.panelNC112.Name = "panelNC112"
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
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnTopRefLabFormat.Name = "btnTopRefLabFormat"
        Me.btnBottomRefLabFormat.Name = "btnBottomRefLabFormat"
        Me.labelNC62.Name = "labelNC62"
        Me.panelNC113.Name = "panelNC113"
        Me.panelNC117.Name = "panelNC117"
        Me.headingUnderline32.Name = "headingUnderline32"
        Me.panelNC121.Name = "panelNC121"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.btnPLFillFmt.Name = "btnPLFillFmt"
        Me.checkPLFill.Name = "checkPLFill"
        Me.spinNumCalc.Name = "spinNumCalc"
        Me.spinNumCalc.Maximum = 100000
        Me.spinNumCalc.Minimum = -100000
        Me.label8.Name = "label8"
        Me.labelNC63.Name = "labelNC63"
        Me.dropDownConnectionOrder.Name = "dropDownConnectionOrder"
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
        Me.Label15.Name = "Label15"
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC164.Name = "PanelNC164"
        Me.Label17.Name = "Label17"
        Me.PanelNC169.Name = "PanelNC169"
        Me.Btn_LinRegYXFillFmt.Name = "Btn_LinRegYXFillFmt"
        Me.Check_LinRegYXFill.Name = "Check_LinRegYXFill"
        Me.Btn_SplineFill.Name = "Btn_SplineFill"
        Me.Check_SplineFill.Name = "Check_SplineFill"
        Me.Btn_LoessFill.Name = "Btn_LoessFill"
        Me.Check_LoessFill.Name = "Check_LoessFill"
        Me.PanelNC172.Name = "PanelNC172"
        Me.PanelNC171.Name = "PanelNC171"
        Me.PanelNC174.Name = "PanelNC174"
        Me.Btn_ConnectFill.Name = "Btn_ConnectFill"
        Me.Check_ConnectFill.Name = "Check_ConnectFill"
        Me.DropDown_FillToLoess.Name = "DropDown_FillToLoess"
        Me.DropDown_FillToConnect.Name = "DropDown_FillToConnect"
        Me.DropDown_FillToLinReg.Name = "DropDown_FillToLinReg"
        Me.DropDown_FillToSpline.Name = "DropDown_FillToSpline"
        Me.Spin_LoessPolyOrder.Name = "Spin_LoessPolyOrder"
        Me.Spin_LoessPolyOrder.Maximum = 100000
        Me.Spin_LoessPolyOrder.Minimum = -100000
        Me.Label18.Name = "Label18"
        Me.Spin_SplineDerivatives.Name = "Spin_SplineDerivatives"
        Me.Spin_SplineDerivatives.Maximum = 100000
        Me.Spin_SplineDerivatives.Minimum = -100000
        Me.PanelNC168.Name = "PanelNC168"
        Me.PanelNC180.Name = "PanelNC180"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_AlphaPL.Maximum = 100000
        Me.Spin_AlphaPL.Minimum = -100000
        Me.LabelNC74.Name = "LabelNC74"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.PanelNC6.Name = "PanelNC6"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.PanelNC12.Name = "PanelNC12"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.RectangleShape1.Parent = Me.ShapeContainer2
        Me.ShapeContainer2.Size = New System.Drawing.Size(600, 300)
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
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
        Me.panel12.Name = "panel12"
        Me.headingUnderline14.Name = "headingUnderline14"
        Me.label146.Name = "label146"
        Me.label151.Name = "label151"
        Me.label160.Name = "label160"
        Me.label161.Name = "label161"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.spinBorderTop.Maximum = 100000
        Me.spinBorderTop.Minimum = -100000
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderBottom.Maximum = 100000
        Me.spinBorderBottom.Minimum = -100000
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderRight.Maximum = 100000
        Me.spinBorderRight.Minimum = -100000
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderLeft.Maximum = 100000
        Me.spinBorderLeft.Minimum = -100000
        Me.tabButton12.Name = "tabButton12"
        '
        'tabPage12
        '
        Me.tabPage12.Name = "tabPage12"
        Me.tabPage12.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel12.Name = "tabPanel12"
        Me.panelBlueBorder3.Name = "panelBlueBorder3"
        Me.panelNC40.Name = "panelNC40"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.labelNC29.Name = "labelNC29"
        Me.labelNC30.Name = "labelNC30"
        Me.labelNC31.Name = "labelNC31"
        Me.labelNC34.Name = "labelNC34"
        Me.panelNC10.Name = "panelNC10"
        Me.headingUnderline12.Name = "headingUnderline12"
        Me.labelNC6.Name = "labelNC6"
        Me.panelNC37.Name = "panelNC37"
        Me.panelNC32.Name = "panelNC32"
        Me.panelNC31.Name = "panelNC31"
        Me.panelNC28.Name = "panelNC28"
        Me.panelNC15.Name = "panelNC15"
        Me.panelNC8.Name = "panelNC8"
        Me.panelNC39.Name = "panelNC39"
        Me.panelNC38.Name = "panelNC38"
        Me.panelNC36.Name = "panelNC36"
        Me.panelNC26.Name = "panelNC26"
        Me.panelNC25.Name = "panelNC25"
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.SplitLayout)
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer1.SplitterDistance = 400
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
        Me.TabPage_1.Controls.Add(Me.TabPanel_1)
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
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
        '
        'TabPage_11
        '
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_11.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel4.Name = "Panel4"
        Me.Panel15.Name = "Panel15"
        Me.Check_LinRegYXLine.Name = "Check_LinRegYXLine"
        Me.Check_Connect.Name = "Check_Connect"
        Me.Check_Spline.Name = "Check_Spline"
        Me.Check_LOESS.Name = "Check_LOESS"
        Me.Check_PLLine.Name = "Check_PLLine"
        Me.Check_Resids.Name = "Check_Resids"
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
        Me.Check_DataBarsLeft.Name = "Check_DataBarsLeft"
        Me.Check_DataBarsRight.Name = "Check_DataBarsRight"
        Me.Check_DataBarsTop.Name = "Check_DataBarsTop"
        Me.Check_DataBarsBottom.Name = "Check_DataBarsBottom"
        Me.Check_DataTicksLeft.Name = "Check_DataTicksLeft"
        Me.Check_DataLinesLeft.Name = "Check_DataLinesLeft"
        Me.Check_DataLinesTop.Name = "Check_DataLinesTop"
        Me.Check_HMean.Name = "Check_HMean"
        Me.Check_VMean.Name = "Check_VMean"
        Me.Panel49.Name = "Panel49"
        Me.Panel48.Name = "Panel48"
        Me.Panel47.Name = "Panel47"
        Me.Panel46.Name = "Panel46"
        Me.Panel44.Name = "Panel44"
        Me.Check_DataLinesRight.Name = "Check_DataLinesRight"
        Me.Check_DataLinesBottom.Name = "Check_DataLinesBottom"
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
        Me.Btn_DataTicksTop.Name = "Btn_DataTicksTop"
        Me.Check_DataTicksTop.Name = "Check_DataTicksTop"
        Me.Btn_DataTicksLeft.Name = "Btn_DataTicksLeft"
        Me.Check_DataTicksRight.Name = "Check_DataTicksRight"
        Me.Check_DataTicksBottom.Name = "Check_DataTicksBottom"
        '
        'TabPage_5
        '
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_5.Size = New System.Drawing.Size(600, 450)
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_5.Name = "TabPanel_5"
        '
        'TabPage_3
        '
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
        Me.Btn_LOESS.Name = "Btn_LOESS"
        Me.Btn_PLLineFmt.Name = "Btn_PLLineFmt"
        Me.Btn_ResidsFmt.Name = "Btn_ResidsFmt"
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
        Me.Panel1.Name = "Panel1"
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
        Me.TabPage_12.Controls.Add(Me.tabPanel12)
        Me.TabPage_12.Controls.Add(Me.TabPanel_12)
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_12.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_12.Name = "TabPanel_12"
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
        Me.TabPage_13.Controls.Add(Me.tabPanel13)
        Me.TabPage_13.Controls.Add(Me.TabPanel_13)
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_14
        '
        Me.TabPage_14.Controls.Add(Me.tabPanel14)
        Me.TabPage_14.Controls.Add(Me.TabPanel_14)
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Controls.Add(Me.tabPanel15)
        Me.TabPage_15.Controls.Add(Me.TabPanel_15)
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
        Me.LabelNC10.Name = "LabelNC10"
        Me.PanelNC106.Name = "PanelNC106"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_IntTransparency.Maximum = 100000
        Me.Spin_IntTransparency.Minimum = -100000
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BGTransparency.Maximum = 100000
        Me.Spin_BGTransparency.Minimum = -100000
        Me.Label20.Name = "Label20"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.PanelNC107.Name = "PanelNC107"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegendTransparency.Maximum = 100000
        Me.Spin_LegendTransparency.Minimum = -100000
        Me.Label157.Name = "Label157"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.PanelNC109.Name = "PanelNC109"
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
        Me.TabPage4.Controls.Add(Me.tabPanel4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabPanel_8)
        Me.TabPage8.Controls.Add(Me.tabPanel8)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC111.Name = "PanelNC111"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TabPanel_9)
        Me.TabPage9.Controls.Add(Me.tabPanel9)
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
        Me.TabPage16.Controls.Add(Me.tabPanel16)
        Me.TabPage16.Controls.Add(Me.TabPanel_16)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(600, 450)
        Me.Panel2.Name = "Panel2"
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
        Me.Btn_DataBarsBottom.Name = "Btn_DataBarsBottom"
        Me.Btn_DataBarsTop.Name = "Btn_DataBarsTop"
        Me.Btn_DataBarsLeft.Name = "Btn_DataBarsLeft"
        Me.Btn_DataBarsRight.Name = "Btn_DataBarsRight"
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabPanel_2)
        Me.TabPage2.Controls.Add(Me.tabPanel2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TabPanel_7)
        Me.TabPage7.Controls.Add(Me.tabPanel7)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(600, 450)
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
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
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.Panel17.Name = "Panel17"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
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
        Me.Btn_PLFillFmt.Name = "Btn_PLFillFmt"
        Me.Check_PLFill.Name = "Check_PLFill"
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Spin_NumCalc.Maximum = 100000
        Me.Spin_NumCalc.Minimum = -100000
        Me.DropDown_ConnectionOrder.Name = "DropDown_ConnectionOrder"
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_LoessRobIter.Maximum = 100000
        Me.Spin_LoessRobIter.Minimum = -100000
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_CalcFracLoess.Maximum = 100000
        Me.Spin_CalcFracLoess.Minimum = -100000
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Spin_NumCalcLoess.Maximum = 100000
        Me.Spin_NumCalcLoess.Minimum = -100000
        Me._checkDataLinesRight.Name = "_checkDataLinesRight"
        Me._checkDataLinesBottom.Name = "_checkDataLinesBottom"
        Me._btnLeftAxisLabelFont.Name = "_btnLeftAxisLabelFont"
        Me._comboLeftLabel.Name = "_comboLeftLabel"
        Me._btnTopAxisLabelFont.Name = "_btnTopAxisLabelFont"
        Me._comboTopLabel.Name = "_comboTopLabel"
        Me._checkBottomLabel.Name = "_checkBottomLabel"
        Me._checkRightLabel.Name = "_checkRightLabel"
        Me._checkLeftLabel.Name = "_checkLeftLabel"
        Me._checkRightLine.Name = "_checkRightLine"
        Me._checkLeftLine.Name = "_checkLeftLine"
        Me._btnTopMinorTick.Name = "_btnTopMinorTick"
        Me._btnTopMajorTick.Name = "_btnTopMajorTick"
        Me._btnLeftMajorTick.Name = "_btnLeftMajorTick"
        Me._btnLeftMinorTick.Name = "_btnLeftMinorTick"
        Me._btnLeftRefLabFont.Name = "_btnLeftRefLabFont"
        Me._btnBottomRefLabFont.Name = "_btnBottomRefLabFont"
        Me._btnDataTicksTop.Name = "_btnDataTicksTop"
        Me._checkDataTicksTop.Name = "_checkDataTicksTop"
        Me._btnDataTicksLeft.Name = "_btnDataTicksLeft"
        Me._checkDataTicksRight.Name = "_checkDataTicksRight"
        Me._checkDataTicksBottom.Name = "_checkDataTicksBottom"
        '
        '_tabPage5
        '
        Me._tabPage5.Controls.Add(Me.TabPanel_5)
        Me._tabPage5.Controls.Add(Me._tabPanel5)
        Me._tabPage5.Name = "_tabPage5"
        Me._tabPage5.Size = New System.Drawing.Size(600, 450)
        Me._tabButton11.Name = "_tabButton11"
        Me._tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel5.Name = "_tabPanel5"
        '
        '_tabPage3
        '
        Me._tabPage3.Controls.Add(Me.TabPanel_3)
        Me._tabPage3.Controls.Add(Me._tabPanel3)
        Me._tabPage3.Name = "_tabPage3"
        Me._tabPage3.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel3.Name = "_tabPanel3"
        Me._checkMajorTicksRight.Name = "_checkMajorTicksRight"
        Me._checkMajorTicksLeft.Name = "_checkMajorTicksLeft"
        Me._checkMinorTicksRight.Name = "_checkMinorTicksRight"
        Me._checkMinorTicksLeft.Name = "_checkMinorTicksLeft"
        Me._checkTickLabelsRight.Name = "_checkTickLabelsRight"
        Me._checkTickLabelsLeft.Name = "_checkTickLabelsLeft"
        Me._checkBottomLine.Name = "_checkBottomLine"
        Me._checkTopLine.Name = "_checkTopLine"
        Me._checkTickLabelsBottom.Name = "_checkTickLabelsBottom"
        Me._checkTickLabelsTop.Name = "_checkTickLabelsTop"
        Me._checkMajorTicksBottom.Name = "_checkMajorTicksBottom"
        Me._checkMajorTicksTop.Name = "_checkMajorTicksTop"
        Me._checkMinorTicksBottom.Name = "_checkMinorTicksBottom"
        Me._checkMinorTicksTop.Name = "_checkMinorTicksTop"
        Me._checkTopLabel.Name = "_checkTopLabel"
        Me._btnLeftAxisLine.Name = "_btnLeftAxisLine"
        Me._btnBottomAxisLine.Name = "_btnBottomAxisLine"
        Me._btnLine2Vert.Name = "_btnLine2Vert"
        Me._btnLine1Vert.Name = "_btnLine1Vert"
        Me._btnGridMinorV.Name = "_btnGridMinorV"
        Me._btnGridMajorV.Name = "_btnGridMajorV"
        Me._btnLine2Hort.Name = "_btnLine2Hort"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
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
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnLinRegYXLineFmt.Name = "btnLinRegYXLineFmt"
        Me.btnHMean.Name = "btnHMean"
        Me.btnVMean.Name = "btnVMean"
        Me.btnConnect.Name = "btnConnect"
        Me.btnSpline.Name = "btnSpline"
        Me.btnLoess.Name = "btnLoess"
        Me.btnPlLineFmt.Name = "btnPlLineFmt"
        Me.btnResidsFmt.Name = "btnResidsFmt"
        Me.btnTopLabelShift.Name = "btnTopLabelShift"
        Me.btnLeftLabelShift.Name = "btnLeftLabelShift"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnLeftRefLabShift.Name = "btnLeftRefLabShift"
        Me.btnBottomRefLabShift.Name = "btnBottomRefLabShift"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnBottomLabelShift.Name = "btnBottomLabelShift"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.btnRightLabelShift.Name = "btnRightLabelShift"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.btnRightRefLabShift.Name = "btnRightRefLabShift"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.SelectedUnderline.Name = "SelectedUnderline"
        Me.XAxisLabel.Name = "XAxisLabel"
        Me.YAxisLabel.Name = "YAxisLabel"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.PlotPanel.Name = "PlotPanel"
        Me.MinSpinBox.Name = "MinSpinBox"
        Me.MinSpinBox.Maximum = 100000
        Me.MinSpinBox.Minimum = -100000
        Me.LegendCheckBox.Name = "LegendCheckBox"
        Me.ToolPanel.Name = "ToolPanel"
        Me.MaxSpinBox.Name = "MaxSpinBox"
        Me.MaxSpinBox.Maximum = 100000
        Me.MaxSpinBox.Minimum = -100000
        Me.StepSpinBox.Name = "StepSpinBox"
        Me.StepSpinBox.Maximum = 100000
        Me.StepSpinBox.Minimum = -100000
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.WidthSpinBox.Maximum = 100000
        Me.WidthSpinBox.Minimum = -100000
        Me.HeightSpinBox.Name = "HeightSpinBox"
        Me.HeightSpinBox.Maximum = 100000
        Me.HeightSpinBox.Minimum = -100000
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
        'tabPage16Alt
        '
        Me.tabPage16Alt.Name = "tabPage16Alt"
        Me.tabPage16Alt.Size = New System.Drawing.Size(600, 450)
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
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
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelLengthI.Maximum = 100000
        Me.spinVLabelLengthI.Minimum = -100000
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.spinVLabelWidthI.Maximum = 100000
        Me.spinVLabelWidthI.Minimum = -100000
        Me.dropDownLogBaseX.Name = "dropDownLogBaseX"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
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
        Me.panelButtons.Name = "panelButtons"
        Me.btnCancel.Name = "btnCancel"
        Me.btnOk.Name = "btnOk"
        Me.tabButton7.Name = "tabButton7"
        Me.tabButton10.Name = "tabButton10"
        Me.tabButton5.Name = "tabButton5"
        Me.tabButton4.Name = "tabButton4"
        Me.tabButton6.Name = "tabButton6"
        Me.tabButton8.Name = "tabButton8"
        Me.tabButton9.Name = "tabButton9"
        Me.tabButton3.Name = "tabButton3"
        Me.tabButton1.Name = "tabButton1"
        Me.tabButton2.Name = "tabButton2"
        '
        'tabPageOne
        '
        Me.tabPageOne.Name = "tabPageOne"
        Me.tabPageOne.Size = New System.Drawing.Size(600, 450)
        Me.tabPanelOne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanelOne.Name = "tabPanelOne"
        Me.tabPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel4.Name = "tabPanel4"
        '
        'tabPage6
        '
        Me.tabPage6.Controls.Add(Me.TabPanel_6)
        Me.tabPage6.Controls.Add(Me.tabPanel6)
        Me.tabPage6.Name = "tabPage6"
        Me.tabPage6.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel6.Name = "tabPanel6"
        Me.tabPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel7.Name = "tabPanel7"
        Me.tabPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel8.Name = "tabPanel8"
        Me.tabPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel9.Name = "tabPanel9"
        '
        'tabPage10
        '
        Me.tabPage10.Controls.Add(Me.TabPanel_10)
        Me.tabPage10.Controls.Add(Me.tabPanel10)
        Me.tabPage10.Name = "tabPage10"
        Me.tabPage10.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel10.Name = "tabPanel10"
        '
        'tabPage11
        '
        Me.tabPage11.Controls.Add(Me.TabPanel_11)
        Me.tabPage11.Controls.Add(Me.tabPanel11)
        Me.tabPage11.Name = "tabPage11"
        Me.tabPage11.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel11.Name = "tabPanel11"
        Me.checkLinRegYXLine.Name = "checkLinRegYXLine"
        Me.checkConnect.Name = "checkConnect"
        Me.checkSpline.Name = "checkSpline"
        Me.checkLoess.Name = "checkLoess"
        Me.checkPlLine.Name = "checkPlLine"
        Me.checkResids.Name = "checkResids"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelWidth.Maximum = 100000
        Me.spinVLabelWidth.Minimum = -100000
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.spinVLabelLength.Maximum = 100000
        Me.spinVLabelLength.Minimum = -100000
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.checkShowByGroups.Name = "checkShowByGroups"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingAfter.Maximum = 100000
        Me.spinLegendSpacingAfter.Minimum = -100000
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendSpacingBefore.Maximum = 100000
        Me.spinLegendSpacingBefore.Minimum = -100000
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginRight.Maximum = 100000
        Me.spinLegendMarginRight.Minimum = -100000
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMarginTop.Maximum = 100000
        Me.spinLegendMarginTop.Minimum = -100000
        Me.ActionButton1.Name = "ActionButton1"
        Me.ActionButton2.Name = "ActionButton2"
        Me.ActionButton3.Name = "ActionButton3"
        Me.BrowseButton.Name = "BrowseButton"
        Me.BtnConnectFill.Name = "BtnConnectFill"
        Me.BtnLinRegYXFillFmt.Name = "BtnLinRegYXFillFmt"
        Me.BtnLoessFill.Name = "BtnLoessFill"
        Me.BtnSplineFill.Name = "BtnSplineFill"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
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
        Me.Button082.Name = "Button082"
        Me.Button09.Name = "Button09"
        Me.Button092.Name = "Button092"
        Me.Button093.Name = "Button093"
        Me.Button102.Name = "Button102"
        Me.Button103.Name = "Button103"
        Me.Button104.Name = "Button104"
        Me.Button105.Name = "Button105"
        Me.Button10A.Name = "Button10A"
        Me.Button11.Name = "Button11"
        Me.Button111.Name = "Button111"
        Me.Button112.Name = "Button112"
        Me.Button113.Name = "Button113"
        Me.Button11A.Name = "Button11A"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button123.Name = "Button123"
        Me.Button13.Name = "Button13"
        Me.Button132.Name = "Button132"
        Me.Button133.Name = "Button133"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button15.Name = "Button15"
        Me.Button16.Name = "Button16"
        Me.Button162.Name = "Button162"
        Me.Button17.Name = "Button17"
        Me.Button18.Name = "Button18"
        Me.Button19.Name = "Button19"
        Me.Button1A.Name = "Button1A"
        Me.Button2.Name = "Button2"
        Me.Button20.Name = "Button20"
        Me.Button21.Name = "Button21"
        Me.Button22.Name = "Button22"
        Me.Button23.Name = "Button23"
        Me.Button24.Name = "Button24"
        Me.Button242.Name = "Button242"
        Me.Button25.Name = "Button25"
        Me.Button26.Name = "Button26"
        Me.Button2A.Name = "Button2A"
        Me.Button3.Name = "Button3"
        Me.Button32.Name = "Button32"
        Me.Button33.Name = "Button33"
        Me.Button3A.Name = "Button3A"
        Me.Button4.Name = "Button4"
        Me.Button40.Name = "Button40"
        Me.Button41.Name = "Button41"
        Me.Button42.Name = "Button42"
        Me.Button43.Name = "Button43"
        Me.Button46.Name = "Button46"
        Me.Button47.Name = "Button47"
        Me.Button4A.Name = "Button4A"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button5A.Name = "Button5A"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button6A.Name = "Button6A"
        Me.Button7.Name = "Button7"
        Me.Button72.Name = "Button72"
        Me.Button7A.Name = "Button7A"
        Me.Button8.Name = "Button8"
        Me.Button82.Name = "Button82"
        Me.Button8A.Name = "Button8A"
        Me.Button9.Name = "Button9"
        Me.Button92.Name = "Button92"
        Me.Button9A.Name = "Button9A"
        Me.ButtonNC19.Name = "ButtonNC19"
        Me.ButtonNC20.Name = "ButtonNC20"
        Me.ButtonNC23.Name = "ButtonNC23"
        Me.ButtonNC24.Name = "ButtonNC24"
        Me.ButtonNC32.Name = "ButtonNC32"
        Me.ButtonSlot02.Name = "ButtonSlot02"
        Me.ButtonSlot03.Name = "ButtonSlot03"
        Me.ButtonSlot04.Name = "ButtonSlot04"
        Me.ButtonSlot05.Name = "ButtonSlot05"
        Me.ButtonSlot06.Name = "ButtonSlot06"
        Me.ButtonSlot08.Name = "ButtonSlot08"
        Me.ButtonSlot09.Name = "ButtonSlot09"
        Me.ButtonSlot11.Name = "ButtonSlot11"
        Me.ButtonSlot14.Name = "ButtonSlot14"
        Me.ButtonSlot16.Name = "ButtonSlot16"
        Me.ButtonSlot17.Name = "ButtonSlot17"
        Me.ButtonSlot19.Name = "ButtonSlot19"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox012.Name = "CheckBox012"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox152.Name = "CheckBox152"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox162.Name = "CheckBox162"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox172.Name = "CheckBox172"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox1A.Name = "CheckBox1A"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox2A.Name = "CheckBox2A"
        Me.CheckBox3A.Name = "CheckBox3A"
        Me.CheckBox4A.Name = "CheckBox4A"
        Me.CheckBox5A.Name = "CheckBox5A"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6A.Name = "CheckBox6A"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7A.Name = "CheckBox7A"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBoxNC21.Name = "CheckBoxNC21"
        Me.CheckBoxNC22.Name = "CheckBoxNC22"
        Me.CheckBoxNC26.Name = "CheckBoxNC26"
        Me.CheckBoxNC29.Name = "CheckBoxNC29"
        Me.CheckBoxNC30.Name = "CheckBoxNC30"
        Me.CheckBoxNC35.Name = "CheckBoxNC35"
        Me.CheckBoxNC36.Name = "CheckBoxNC36"
        Me.CheckBoxNC37.Name = "CheckBoxNC37"
        Me.CheckBoxNC38.Name = "CheckBoxNC38"
        Me.CheckBoxNC39.Name = "CheckBoxNC39"
        Me.CheckBoxNC40.Name = "CheckBoxNC40"
        Me.CheckBoxNC41.Name = "CheckBoxNC41"
        Me.CheckBoxNC42.Name = "CheckBoxNC42"
        Me.CheckBoxNC43.Name = "CheckBoxNC43"
        Me.CheckBoxNC44.Name = "CheckBoxNC44"
        Me.CheckBoxNC45.Name = "CheckBoxNC45"
        Me.CheckBoxNC46.Name = "CheckBoxNC46"
        Me.CheckBoxNC47.Name = "CheckBoxNC47"
        Me.CheckBoxNC48.Name = "CheckBoxNC48"
        Me.CheckBoxNC49.Name = "CheckBoxNC49"
        Me.CheckBoxNC50.Name = "CheckBoxNC50"
        Me.CheckBoxNC51.Name = "CheckBoxNC51"
        Me.CheckCancelInteractive.Name = "CheckCancelInteractive"
        Me.CheckConnectFill.Name = "CheckConnectFill"
        Me.CheckedList1.Name = "CheckedList1"
        Me.CheckedList2.Name = "CheckedList2"
        Me.CheckedList3.Name = "CheckedList3"
        Me.CheckedList4.Name = "CheckedList4"
        Me.CheckedList6.Name = "CheckedList6"
        Me.CheckedList7.Name = "CheckedList7"
        Me.CheckLinRegYXFill.Name = "CheckLinRegYXFill"
        Me.CheckLoessFill.Name = "CheckLoessFill"
        Me.CheckSlot12.Name = "CheckSlot12"
        Me.CheckSlot13.Name = "CheckSlot13"
        Me.CheckSlot20.Name = "CheckSlot20"
        Me.CheckSlot21.Name = "CheckSlot21"
        Me.CheckSplineFill.Name = "CheckSplineFill"
        Me.ClearButton.Name = "ClearButton"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox013.Name = "ComboBox013"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox062.Name = "ComboBox062"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox082.Name = "ComboBox082"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox122.Name = "ComboBox122"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox39.Name = "ComboBox39"
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBoxNC18.Name = "ComboBoxNC18"
        Me.ComboBoxNC25.Name = "ComboBoxNC25"
        Me.ComboBoxNC27.Name = "ComboBoxNC27"
        Me.ComboBoxNC28.Name = "ComboBoxNC28"
        Me.ComboBoxNC31.Name = "ComboBoxNC31"
        Me.ComboSlot07.Name = "ComboSlot07"
        Me.ComboSlot10.Name = "ComboSlot10"
        Me.ComboSlot15.Name = "ComboSlot15"
        Me.ComboSlot18.Name = "ComboSlot18"
        Me.ContentPanel3.Name = "ContentPanel3"
        Me.ContentPanel5.Name = "ContentPanel5"
        Me.ContentPanel6.Name = "ContentPanel6"
        Me.ContentPanel9.Name = "ContentPanel9"
        Me.CurvedPanel1.Name = "CurvedPanel1"
        Me.DecimalSpinBox.Name = "DecimalSpinBox"
        Me.DecimalSpinBox.Maximum = 100000
        Me.DecimalSpinBox.Minimum = -100000
        Me.DropDownFillToConnect.Name = "DropDownFillToConnect"
        Me.DropDownFillToLinReg.Name = "DropDownFillToLinReg"
        Me.DropDownFillToLoess.Name = "DropDownFillToLoess"
        Me.DropDownFillToSpline.Name = "DropDownFillToSpline"
        Me.ExportButton.Name = "ExportButton"
        Me.FontComboBox.Name = "FontComboBox"
        Me.FooterBorderPanel.Name = "FooterBorderPanel"
        Me.FooterPanel.Name = "FooterPanel"
        Me.GridCheckBox2.Name = "GridCheckBox2"
        Me.GridHeadingLine.Name = "GridHeadingLine"
        Me.ImageBox1.Name = "ImageBox1"
        Me.ListBox01.Name = "ListBox01"
        Me.ListBox02.Name = "ListBox02"
        Me.LogScaleCheck.Name = "LogScaleCheck"
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitter.SplitterDistance = 400
        Me.MaximumSpinBox.Name = "MaximumSpinBox"
        Me.MaximumSpinBox.Maximum = 100000
        Me.MaximumSpinBox.Minimum = -100000
        Me.MinimumSpinBox.Name = "MinimumSpinBox"
        Me.MinimumSpinBox.Maximum = 100000
        Me.MinimumSpinBox.Minimum = -100000
        Me.NumberSpinner1.Name = "NumberSpinner1"
        Me.NumberSpinner1.Maximum = 100000
        Me.NumberSpinner1.Minimum = -100000
        Me.OptionCheckBox1.Name = "OptionCheckBox1"
        Me.OptionCheckBox2.Name = "OptionCheckBox2"
        Me.OptionCheckBox3.Name = "OptionCheckBox3"
        Me.OptionCheckBox4.Name = "OptionCheckBox4"
        Me.OrangeButtonSlot17.Name = "OrangeButtonSlot17"
        Me.Panel01.Name = "Panel01"
        Me.Panel012.Name = "Panel012"
        Me.Panel02.Name = "Panel02"
        Me.Panel023.Name = "Panel023"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel033.Name = "Panel033"
        Me.Panel04.Name = "Panel04"
        Me.Panel043.Name = "Panel043"
        Me.Panel052.Name = "Panel052"
        Me.Panel053.Name = "Panel053"
        Me.Panel102.Name = "Panel102"
        Me.Panel112.Name = "Panel112"
        Me.Panel11A.Name = "Panel11A"
        Me.Panel12A.Name = "Panel12A"
        Me.Panel13A.Name = "Panel13A"
        Me.Panel1A.Name = "Panel1A"
        Me.Panel21.Name = "Panel21"
        Me.Panel22.Name = "Panel22"
        Me.Panel23.Name = "Panel23"
        Me.Panel28.Name = "Panel28"
        Me.Panel29.Name = "Panel29"
        Me.Panel2A.Name = "Panel2A"
        Me.Panel30.Name = "Panel30"
        Me.Panel31.Name = "Panel31"
        Me.Panel32.Name = "Panel32"
        Me.Panel322.Name = "Panel322"
        Me.Panel34.Name = "Panel34"
        Me.Panel342.Name = "Panel342"
        Me.Panel36.Name = "Panel36"
        Me.Panel43.Name = "Panel43"
        Me.Panel4A.Name = "Panel4A"
        Me.Panel51.Name = "Panel51"
        Me.Panel53.Name = "Panel53"
        Me.Panel532.Name = "Panel532"
        Me.Panel6.Name = "Panel6"
        Me.Panel63.Name = "Panel63"
        Me.Panel72.Name = "Panel72"
        Me.Panel7A.Name = "Panel7A"
        Me.Panel82.Name = "Panel82"
        Me.Panel83.Name = "Panel83"
        Me.Panel92.Name = "Panel92"
        Me.Panel9A.Name = "Panel9A"
        Me.PanelNcSlot00.Name = "PanelNcSlot00"
        Me.PanelNcSlot01.Name = "PanelNcSlot01"
        Me.PanelNcSlot02.Name = "PanelNcSlot02"
        Me.PanelNcSlot03.Name = "PanelNcSlot03"
        Me.PanelNcSlot04.Name = "PanelNcSlot04"
        Me.PanelNcSlot05.Name = "PanelNcSlot05"
        Me.PanelNcSlot06.Name = "PanelNcSlot06"
        Me.PanelNcSlot07.Name = "PanelNcSlot07"
        Me.PanelNcSlot08.Name = "PanelNcSlot08"
        Me.PanelNcSlot09.Name = "PanelNcSlot09"
        Me.PanelNcSlot10.Name = "PanelNcSlot10"
        Me.PanelNcSlot11.Name = "PanelNcSlot11"
        Me.PanelNcSlot13.Name = "PanelNcSlot13"
        Me.PanelNcSlot14.Name = "PanelNcSlot14"
        Me.PanelNcSlot15.Name = "PanelNcSlot15"
        Me.PanelNcSlot16.Name = "PanelNcSlot16"
        Me.PanelSlot45.Name = "PanelSlot45"
        Me.PanelSlot46.Name = "PanelSlot46"
        Me.PanelSlot47.Name = "PanelSlot47"
        Me.PanelSlot48.Name = "PanelSlot48"
        Me.PanelSlot49.Name = "PanelSlot49"
        Me.PanelSlot50.Name = "PanelSlot50"
        Me.PanelSlot51.Name = "PanelSlot51"
        Me.PanelSlot52.Name = "PanelSlot52"
        Me.PanelSlot53.Name = "PanelSlot53"
        Me.PanelSlot54.Name = "PanelSlot54"
        Me.PanelSlot55.Name = "PanelSlot55"
        '
        'PlotSplitter
        '
        Me.PlotSplitter.Panel2.Controls.Add(Me.MainTabs)
        Me.PlotSplitter.Panel2.Controls.Add(Me.tabControlNC2)
        Me.PlotSplitter.Panel2.Controls.Add(Me.TabControl1)
        Me.PlotSplitter.Panel2.Controls.Add(Me.TabControlNC1)
        Me.PlotSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlotSplitter.Name = "PlotSplitter"
        Me.PlotSplitter.Size = New System.Drawing.Size(957, 790)
        Me.PlotSplitter.SplitterDistance = 400
        Me.PlotTypeComboBox.Name = "PlotTypeComboBox"
        Me.PreviewPanel.Name = "PreviewPanel"
        Me.PrintButton.Name = "PrintButton"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioExampleAuto.Name = "RadioExampleAuto"
        Me.RadioExampleCustom.Name = "RadioExampleCustom"
        Me.ResetButton.Name = "ResetButton"
        Me.RightPanel.Name = "RightPanel"
        Me.SaveButton.Name = "SaveButton"
        Me.SelectionBox1.Name = "SelectionBox1"
        Me.SelectionBox2.Name = "SelectionBox2"
        Me.SelectionBox3.Name = "SelectionBox3"
        Me.SelectionBox4.Name = "SelectionBox4"
        Me.SelectionBox5.Name = "SelectionBox5"
        Me.SelectionBox6.Name = "SelectionBox6"
        Me.SelectionBox7.Name = "SelectionBox7"
        Me.ShowAxesCheck.Name = "ShowAxesCheck"
        Me.ShowFitCheck.Name = "ShowFitCheck"
        Me.ShowGridCheck.Name = "ShowGridCheck"
        Me.ShowLegendCheck.Name = "ShowLegendCheck"
        Me.ShowPointsCheck.Name = "ShowPointsCheck"
        Me.SpinAlphaPL.Name = "SpinAlphaPL"
        Me.SpinAlphaPL.Maximum = 100000
        Me.SpinAlphaPL.Minimum = -100000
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
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Maximum = 100000
        Me.SpinBox12.Minimum = -100000
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Maximum = 100000
        Me.SpinBox15.Minimum = -100000
        Me.SpinBox18.Name = "SpinBox18"
        Me.SpinBox18.Maximum = 100000
        Me.SpinBox18.Minimum = -100000
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.SpinBox20.Name = "SpinBox20"
        Me.SpinBox20.Maximum = 100000
        Me.SpinBox20.Minimum = -100000
        Me.SpinBox2A.Name = "SpinBox2A"
        Me.SpinBox2A.Maximum = 100000
        Me.SpinBox2A.Minimum = -100000
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Maximum = 100000
        Me.SpinBox3.Minimum = -100000
        Me.SpinBox3A.Name = "SpinBox3A"
        Me.SpinBox3A.Maximum = 100000
        Me.SpinBox3A.Minimum = -100000
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Maximum = 100000
        Me.SpinBox4.Minimum = -100000
        Me.SpinBox4A.Name = "SpinBox4A"
        Me.SpinBox4A.Maximum = 100000
        Me.SpinBox4A.Minimum = -100000
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Maximum = 100000
        Me.SpinBox5.Minimum = -100000
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox52.Maximum = 100000
        Me.SpinBox52.Minimum = -100000
        Me.SpinBox54.Name = "SpinBox54"
        Me.SpinBox54.Maximum = 100000
        Me.SpinBox54.Minimum = -100000
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox6.Maximum = 100000
        Me.SpinBox6.Minimum = -100000
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox7.Maximum = 100000
        Me.SpinBox7.Minimum = -100000
        Me.SpinBoxSlot51.Name = "SpinBoxSlot51"
        Me.SpinBoxSlot51.Maximum = 100000
        Me.SpinBoxSlot51.Minimum = -100000
        Me.SpinBoxSlot52.Name = "SpinBoxSlot52"
        Me.SpinBoxSlot52.Maximum = 100000
        Me.SpinBoxSlot52.Minimum = -100000
        Me.SpinLoessPolyOrder.Name = "SpinLoessPolyOrder"
        Me.SpinLoessPolyOrder.Maximum = 100000
        Me.SpinLoessPolyOrder.Minimum = -100000
        Me.SpinSlot28.Name = "SpinSlot28"
        Me.SpinSlot28.Maximum = 100000
        Me.SpinSlot28.Minimum = -100000
        Me.SpinSlot29.Name = "SpinSlot29"
        Me.SpinSlot29.Maximum = 100000
        Me.SpinSlot29.Minimum = -100000
        Me.SpinSlot30.Name = "SpinSlot30"
        Me.SpinSlot30.Maximum = 100000
        Me.SpinSlot30.Minimum = -100000
        Me.SpinSlot31.Name = "SpinSlot31"
        Me.SpinSlot31.Maximum = 100000
        Me.SpinSlot31.Minimum = -100000
        Me.SpinSplineDerivatives.Name = "SpinSplineDerivatives"
        Me.SpinSplineDerivatives.Maximum = 100000
        Me.SpinSplineDerivatives.Minimum = -100000
        Me.SplitButton012.Name = "SplitButton012"
        '
        'SplitLayout
        '
        Me.SplitLayout.Panel1.Controls.Add(Me.ShapeContainer2)
        Me.SplitLayout.Panel1.Controls.Add(Me.PicBox)
        Me.SplitLayout.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.SplitLayout.Panel1.Controls.Add(Me.panelCurvedExHide)
        Me.SplitLayout.Panel1.Controls.Add(Me.CurvedPanel1)
        Me.SplitLayout.Panel1.Controls.Add(Me.ImageBox1)
        Me.SplitLayout.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitLayout.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitLayout.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitLayout.Panel2.Controls.Add(Me.MainSplitter)
        Me.SplitLayout.Panel2.Controls.Add(Me.PlotSplitter)
        Me.SplitLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitLayout.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitLayout.Name = "SplitLayout"
        Me.SplitLayout.Size = New System.Drawing.Size(957, 790)
        Me.SplitLayout.SplitterDistance = 300
        Me.StepSpinBox2.Name = "StepSpinBox2"
        Me.StepSpinBox2.Maximum = 100000
        Me.StepSpinBox2.Minimum = -100000
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox03.Name = "TextBox03"
        Me.TextBox04.Name = "TextBox04"
        Me.TextBox05.Name = "TextBox05"
        Me.TextBox06.Name = "TextBox06"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1A.Name = "TextBox1A"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2A.Name = "TextBox2A"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox4.Name = "TextBox4"
        Me.XAxisHeadingLine.Name = "XAxisHeadingLine"
        Me.CancelButton.Name = "CancelButton"
        '
        'CFPlotFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Name = "CFPlotFrm"
        Me.SplitLayout.Panel1.ResumeLayout(False)
        Me.SplitLayout.Panel2.ResumeLayout(False)
        CType(Me.SplitLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitLayout.ResumeLayout(False)
        Me.PlotSplitter.Panel1.ResumeLayout(False)
        Me.PlotSplitter.Panel2.ResumeLayout(False)
        CType(Me.PlotSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlotSplitter.ResumeLayout(False)
        Me.tabPage11.ResumeLayout(False)
        Me.tabPage10.ResumeLayout(False)
        Me.tabPage6.ResumeLayout(False)
        Me._tabPage3.ResumeLayout(False)
        Me._tabPage5.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage_15.ResumeLayout(False)
        Me.TabPage_14.ResumeLayout(False)
        Me.TabPage_13.ResumeLayout(False)
        Me.TabPage_12.ResumeLayout(False)
        Me.TabPage_1.ResumeLayout(False)
        Me.PanelFormBack1.ResumeLayout(False)
        Me.tabPanel13.ResumeLayout(False)
        Me.MainTabs.ResumeLayout(False)
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
