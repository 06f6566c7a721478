Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents DetailSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNc1 As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNc2 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNc1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc2 As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents PageTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc3 As RenlevoControls.PanelNC
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents LabelNc1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc2 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc4 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNc1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNc5 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc4 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc5 As RenlevoControls.PanelNC
    Friend WithEvents BackgroundWorkerFirst As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnAxis1Line As RenlevoControls.SplitButton
    Friend WithEvents btnAxis2GridMax As RenlevoControls.SplitButton
    Friend WithEvents btnAxis2GridMin As RenlevoControls.SplitButton
    Friend WithEvents btnAxis2Line As RenlevoControls.SplitButton
    Friend WithEvents btnAxis3Line As RenlevoControls.SplitButton
    Friend WithEvents btnAxis4Line As RenlevoControls.SplitButton
    Friend WithEvents btnAxis4MajorGridAxis1 As RenlevoControls.SplitButton
    Friend WithEvents btnAxis4MajorGridAxis3 As RenlevoControls.SplitButton
    Friend WithEvents btnAxis4MinorGridAxis1 As RenlevoControls.SplitButton
    Friend WithEvents btnAxis4MinorGridAxis3 As RenlevoControls.SplitButton
    Friend WithEvents btnAxisLabelFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat10 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat11 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat12 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat3 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat4 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat5 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat6 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat7 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat8 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLabelFormat9 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLineFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnAxisLineFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents btnBackgroundFillColor As RenlevoControls.SplitButton
    Friend WithEvents BtnConnectingLineFormat As RenlevoControls.SplitButton
    Friend WithEvents btnCustomFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnCustomFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnGLineCustomConnectingLineFormat As RenlevoControls.SplitButton
    Friend WithEvents btnGridXMajor As RenlevoControls.SplitButton
    Friend WithEvents btnGridXMinor As RenlevoControls.SplitButton
    Friend WithEvents btnInteriorFillColor As RenlevoControls.SplitButton
    Friend WithEvents btnLegendFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFormat3 As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFormat4 As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFormat5 As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFormat6 As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendFormat7 As RenlevoControls.ButtonNC
    Friend WithEvents BtnPercentFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnRefFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnRefFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents btnRefFormat3 As RenlevoControls.ButtonNC
    Friend WithEvents btnRefFormat4 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat10 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat3 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat4 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat5 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat6 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat7 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat8 As RenlevoControls.ButtonNC
    Friend WithEvents btnTickFormat9 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat10 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat11 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat12 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat13 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat14 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat15 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat16 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat3 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat4 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat5 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat6 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat7 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat8 As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleFormat9 As RenlevoControls.ButtonNC
    Friend WithEvents BtnValueFormat As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents Button083 As RenlevoControls.ButtonNC
    Friend WithEvents Button093 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button113 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button123 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button133 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button143 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button48 As RenlevoControls.ButtonNC
    Friend WithEvents Button49 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button73 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFirst As RenlevoControls.ButtonNC
    Friend WithEvents ButtonMain As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC33 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC82 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC84 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC88 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC90 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrange01 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSecond As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThird As RenlevoControls.ButtonNC
    Friend WithEvents cboAxis1Label As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis1RefDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis2Label As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis2RefDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis3Label As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis3RefDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis4Label As RenlevoControls.ComboBoxNC
    Friend WithEvents cboAxis4RefDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents cboGroupLegendLabelFontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboGroupLegendLabelFontName2 As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLabelsOutAngle As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendEntryDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendNumColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendSymDisplayType As RenlevoControls.ComboBoxNC
    Friend WithEvents cboLegendVertSpacing As RenlevoControls.ComboBoxNC
    Friend WithEvents cboPercentsAngle As RenlevoControls.ComboBoxNC
    Friend WithEvents cboPercentsColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle1FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle2FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle3FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle4FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle5FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle6FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle7FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboTitle8FontName As RenlevoControls.ComboBoxNC
    Friend WithEvents cboValuesAngle As RenlevoControls.ComboBoxNC
    Friend WithEvents cboValuesColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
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
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox103 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox123 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox143 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox162 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox60 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox92 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox94 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFifth As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFirst As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFourth As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxThird As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList18 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList96 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox12 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox16 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox18 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox20 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckGLineCustomEnd As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckShowConnectingLines As RenlevoControls.CheckBoxNC
    Friend WithEvents chkAxis1Label As RenlevoControls.CheckBoxNC
    Friend WithEvents chkAxis2Label As RenlevoControls.CheckBoxNC
    Friend WithEvents chkAxis3Label As RenlevoControls.CheckBoxNC
    Friend WithEvents chkAxis4Label As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridXMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridXMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridY1Major As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridY1Minor As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridY2Major As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridY2Minor As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridY3Major As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGridY3Minor As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendActive As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendLabel2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendLabelsGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendPercentsGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents chkGroupLegendValuesGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLabelsOutCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLabelsOutCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLabelsOutCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendAddVerticalLine As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendCustom As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLineAxis1 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLineAxis2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLineAxis3 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLineAxis4 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLineConnect2Format As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLineConnect2Start As RenlevoControls.CheckBoxNC
    Friend WithEvents chkRef1 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkRef2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkRef3 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkRef4 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMajor1 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMajor2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMajor3 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMajor4 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMinor1 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMinor2 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMinor3 As RenlevoControls.CheckBoxNC
    Friend WithEvents chkTickMinor4 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle4 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle5 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle6 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle7 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChkTitle8 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox032 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox46 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox50 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox58 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox62 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox66 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox70 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxEighth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFifth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxFourth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNinth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSecond As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSeventh As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSixth As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxThird As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownGLineCustomEnd As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownGLineCustomStart As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownGLineEnd As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownGLineStart As RenlevoControls.ComboBoxNC
    Friend WithEvents ExplodeOffsetSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents GapWidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelOffsetSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendGroupsPanel As RenlevoControls.PanelNC
    Friend WithEvents LineWidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents Panel108 As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Panel38 As RenlevoControls.PanelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel64 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel76 As RenlevoControls.PanelNC
    Friend WithEvents Panel78 As RenlevoControls.PanelNC
    Friend WithEvents Panel80 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Panel90 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelAxis1Label As RenlevoControls.LabelNC
    Friend WithEvents PanelAxis2Label As RenlevoControls.LabelNC
    Friend WithEvents PanelAxis3Label As RenlevoControls.LabelNC
    Friend WithEvents PanelAxis4Label As RenlevoControls.LabelNC
    Friend WithEvents PanelCurvedFirst As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelEighth As RenlevoControls.PanelNC
    Friend WithEvents PanelFifth As RenlevoControls.PanelNC
    Friend WithEvents PanelGridXMajor As RenlevoControls.PanelNC
    Friend WithEvents PanelGridXMinor As RenlevoControls.PanelNC
    Friend WithEvents PanelGridY1Major As RenlevoControls.PanelNC
    Friend WithEvents PanelGridY1Minor As RenlevoControls.PanelNC
    Friend WithEvents PanelGridY2Major As RenlevoControls.PanelNC
    Friend WithEvents PanelGridY2Minor As RenlevoControls.PanelNC
    Friend WithEvents PanelGridY3Major As RenlevoControls.PanelNC
    Friend WithEvents PanelGridY3Minor As RenlevoControls.PanelNC
    Friend WithEvents PanelGroupLegendGroupsFunc As RenlevoControls.PanelNC
    Friend WithEvents PanelGroupLegendGroupsMain As RenlevoControls.PanelNC
    Friend WithEvents PanelGroupLegendLabel As RenlevoControls.LabelNC
    Friend WithEvents PanelGroupLegendLabel2 As RenlevoControls.LabelNC
    Friend WithEvents PanelGroupLegendLabelsGroupsMain As RenlevoControls.LabelNC
    Friend WithEvents PanelGroupLegendPercentsGroupsMain As RenlevoControls.PanelNC
    Friend WithEvents PanelGroupLegendValuesGroupsMain As RenlevoControls.PanelNC
    Friend WithEvents PanelLabelsOutCustomFont As RenlevoControls.LabelNC
    Friend WithEvents PanelLabelsOutCustomLabel As RenlevoControls.LabelNC
    Friend WithEvents PanelLabelsOutCustomLayout As RenlevoControls.LabelNC
    Friend WithEvents PanelLegendAddVerticalLine As RenlevoControls.PanelNC
    Friend WithEvents PanelLegendCustom As RenlevoControls.PanelNC
    Friend WithEvents PanelLegendCustomSize As RenlevoControls.PanelNC
    Friend WithEvents PanelLineAxis1 As RenlevoControls.PanelNC
    Friend WithEvents PanelLineAxis2 As RenlevoControls.PanelNC
    Friend WithEvents PanelLineAxis3 As RenlevoControls.PanelNC
    Friend WithEvents PanelLineAxis4 As RenlevoControls.PanelNC
    Friend WithEvents PanelLineConnect As RenlevoControls.PanelNC
    Friend WithEvents PanelLineConnect2Format As RenlevoControls.PanelNC
    Friend WithEvents PanelLineConnect2Start As RenlevoControls.PanelNC
    Friend WithEvents PanelNc01 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc02 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc03 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc04 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc05 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc06 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc07 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc08 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc09 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC222 As RenlevoControls.PanelNC
    Friend WithEvents PanelNinth As RenlevoControls.PanelNC
    Friend WithEvents PanelRef1 As RenlevoControls.PanelNC
    Friend WithEvents PanelRef2 As RenlevoControls.PanelNC
    Friend WithEvents PanelRef3 As RenlevoControls.PanelNC
    Friend WithEvents PanelRef4 As RenlevoControls.PanelNC
    Friend WithEvents PanelSixth As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot50 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot54 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot55 As RenlevoControls.PanelNC
    Friend WithEvents PanelThird As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMajor1 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMajor2 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMajor3 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMajor4 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMinor1 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMinor2 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMinor3 As RenlevoControls.PanelNC
    Friend WithEvents PanelTickMinor4 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle1 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle2 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle3 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle4 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle5 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle6 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle7 As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle8 As RenlevoControls.PanelNC
    Friend WithEvents PictureBoxFirst As System.Windows.Forms.PictureBox
    Friend WithEvents PieSizeSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton52 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton54 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonEighteenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonEighth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonEleventh As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFifteenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFifth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFirst As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFourteenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFourth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNineteenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNinth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSecond As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSeventeenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSeventh As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSixteenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSixth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonThird As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonThirteenth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwelfth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwentieth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwentyFirst As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents ShowLegendCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowValuesCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox222 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox322 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox68 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox82 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox86 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFirst As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSecond As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxThird As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinCustomLineShiftEndX As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinCustomLineShiftEndY As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton022 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonFirst As RenlevoControls.SplitButton
    Friend WithEvents SplitContainerFirst As System.Windows.Forms.SplitContainer
    Friend WithEvents spnGraphLayoutBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spnGraphLayoutLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spnGraphLayoutRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spnGraphLayoutTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spnInteriorTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLabelsOutRadius As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLabelsOutRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLabelsOutShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLabelsOutShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLegendMargin2 As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLegendMargin3 As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLegendRowSectionMargin As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLegendVerticalSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLineConnect2ShiftStartX As RenlevoControls.SpinBoxNC
    Friend WithEvents spnLineConnect2ShiftStartY As RenlevoControls.SpinBoxNC
    Friend WithEvents spnPieLabelPercent As RenlevoControls.SpinBoxNC
    Friend WithEvents spnPieLabelValue As RenlevoControls.SpinBoxNC
    Friend WithEvents spnRadiusMatch As RenlevoControls.SpinBoxNC
    Friend WithEvents StartAngleSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxFirst As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxFourth As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC26 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSecond As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxThird As RenlevoControls.TextBoxNC
    Friend WithEvents txtLabelsOutText As RenlevoControls.TextBoxNC
    Friend WithEvents txtLegendTitle As RenlevoControls.TextBoxNC

    Friend Function GetButton6() As RenlevoControls.ButtonNC
        Return Button6
    End Function
    Friend Function GetButtonOrange01() As RenlevoControls.ButtonOrange
        Return ButtonOrange01
    End Function
    Friend Function GetCheckBox12() As RenlevoControls.CheckBoxNC
        Return CheckBox12
    End Function
    Friend Function GetCheckBox143() As RenlevoControls.CheckBoxNC
        Return CheckBox143
    End Function
    Friend Function GetCheckBox16() As RenlevoControls.CheckBoxNC
        Return CheckBox16
    End Function
    Friend Function GetCheckBox2() As RenlevoControls.CheckBoxNC
        Return CheckBox2
    End Function
    Friend Function GetCheckBox4() As RenlevoControls.CheckBoxNC
        Return CheckBox4
    End Function
    Friend Function GetCheckBoxNC28() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC28
    End Function
    Friend Function GetCheckBoxNC6() As RenlevoControls.CheckBoxNC
        Return checkBoxNC6
    End Function
    Friend Function GetCheckCancelInteractive() As RenlevoControls.CheckBoxNC
        Return CheckCancelInteractive
    End Function
    Friend Function GetCheckedList18() As System.Windows.Forms.CheckedListBox
        Return CheckedList18
    End Function
    Friend Function GetCheckedList96() As System.Windows.Forms.CheckedListBox
        Return CheckedList96
    End Function
    Friend Function GetCheckedListBox12() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox12
    End Function
    Friend Function GetCheckedListBox16() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox16
    End Function
    Friend Function GetCheckedListBox18() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox18
    End Function
    Friend Function GetCheckedListBox20() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox20
    End Function
    Friend Function GetComboBox032() As RenlevoControls.ComboBoxNC
        Return ComboBox032
    End Function
    Friend Function GetComboBox09() As RenlevoControls.ComboBoxNC
        Return ComboBox09
    End Function
    Friend Function GetComboBox10() As RenlevoControls.ComboBoxNC
        Return ComboBox10
    End Function
    Friend Function GetComboBox22() As RenlevoControls.ComboBoxNC
        Return ComboBox22
    End Function
    Friend Function GetSpinBox222() As RenlevoControls.SpinBoxNC
        Return SpinBox222
    End Function
    Friend Function GetSpinBox26() As RenlevoControls.SpinBoxNC
        Return SpinBox26
    End Function
    Friend Function GetSpinBox30() As RenlevoControls.SpinBoxNC
        Return SpinBox30
    End Function
    Friend Function GetSpinBox322() As RenlevoControls.SpinBoxNC
        Return SpinBox322
    End Function
    Friend Function GetTextBox10() As RenlevoControls.TextBoxNC
        Return TextBox10
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.panelNC100 = New RenlevoControls.PanelNC()
        Me.panelNC116 = New RenlevoControls.PanelNC()
        Me.panelNC117 = New RenlevoControls.PanelNC()
        Me.btnGLabelFontIPieOut = New RenlevoControls.ButtonNC()
        Me.panelNC118 = New RenlevoControls.PanelNC()
        Me.textBoxGLabelTextPieOut = New RenlevoControls.TextBoxNC()
        Me.checkGLabelCustomLabelPieOut = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayoutPieOut = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFontPieOut = New RenlevoControls.CheckBoxNC()
        Me.listBoxGroupLegendPieOut = New System.Windows.Forms.CheckedListBox()
        Me.label8 = New RenlevoControls.LabelNC()
        Me.spinCustomLabelAngle = New RenlevoControls.SpinBoxNC()
        Me.labelNC100 = New RenlevoControls.LabelNC()
        Me.spinCustomLabelShiftH = New RenlevoControls.SpinBoxNC()
        Me.labelNC101 = New RenlevoControls.LabelNC()
        Me.spinCustomLabelShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinCustomLabelExtraRadius = New RenlevoControls.SpinBoxNC()
        Me.labelNC102 = New RenlevoControls.LabelNC()
        Me.spinExtraRadiusAll = New RenlevoControls.SpinBoxNC()
        Me.panelNC121 = New RenlevoControls.PanelNC()
        Me.spinExtraRadiusAllValue = New RenlevoControls.SpinBoxNC()
        Me.labelNC108 = New RenlevoControls.LabelNC()
        Me.labelNC110 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelColorSourcePieValue = New RenlevoControls.ComboBoxNC()
        Me.btnGLabelFontPieValue = New RenlevoControls.ButtonNC()
        Me.dropDownGLabelAngleAllPieOut = New RenlevoControls.ComboBoxNC()
        Me.radioRotationCustom = New RenlevoControls.RadioButtonNC()
        Me.radioRotationWithSlice = New RenlevoControls.RadioButtonNC()
        Me.labelNC104 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelAngleAllPieValue = New RenlevoControls.ComboBoxNC()
        Me.checkLegendShowGroupsPieValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowGroupsPiePercent = New RenlevoControls.CheckBoxNC()
        Me.panelNC102 = New RenlevoControls.PanelNC()
        Me.dropDownGLabelAngleAllPiePercent = New RenlevoControls.ComboBoxNC()
        Me.spinExtraRadiusAllPercent = New RenlevoControls.SpinBoxNC()
        Me.dropDownGLabelColorSourcePiePercent = New RenlevoControls.ComboBoxNC()
        Me.btnGLabelFontPiePercent = New RenlevoControls.ButtonNC()
        Me.panelNC114 = New RenlevoControls.PanelNC()
        Me.panelNC122 = New RenlevoControls.PanelNC()
        Me.panelNC124 = New RenlevoControls.PanelNC()
        Me.panelNC126 = New RenlevoControls.PanelNC()
        Me.spinCustomLineShiftStartY = New RenlevoControls.SpinBoxNC()
        Me.labelNC105 = New RenlevoControls.LabelNC()
        Me.spinCustomLineShiftStartX = New RenlevoControls.SpinBoxNC()
        Me.labelNC112 = New RenlevoControls.LabelNC()
        Me.panelNC132 = New RenlevoControls.PanelNC()
        Me.checkGLineCustomFormat = New RenlevoControls.CheckBoxNC()
        Me.checkGLineCustomStart = New RenlevoControls.CheckBoxNC()
        Me.listBoxGroupLines = New System.Windows.Forms.CheckedListBox()
        Me.headingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.panelNC113 = New RenlevoControls.PanelNC()
        Me.labelNC103 = New RenlevoControls.LabelNC()
        Me.labelNC106 = New RenlevoControls.LabelNC()
        Me.labelNC109 = New RenlevoControls.LabelNC()
        Me.panelNC123 = New RenlevoControls.PanelNC()
        Me.dropDownRightDecimals = New RenlevoControls.ComboBoxNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.panelNC35 = New RenlevoControls.PanelNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.label158 = New RenlevoControls.LabelNC()
        Me.dropDownTopDecimals = New RenlevoControls.ComboBoxNC()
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
        Me._spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinBGTransparency = New RenlevoControls.SpinBoxNC()
        Me._checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me._btnLegendFrame = New RenlevoControls.SplitButton()
        Me._spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me._btnLegendFill = New RenlevoControls.SplitButton()
        Me._checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me._tmsItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tmsItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me._spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me._spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me._spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me._spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me._tsmItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButtonMain = New RenlevoControls.SplitButton()
        Me.ButtonOne = New RenlevoControls.ButtonNC()
        Me.LabelOne = New RenlevoControls.LabelNC()
        Me.LabelTwo = New RenlevoControls.LabelNC()
        Me.LabelThree = New RenlevoControls.LabelNC()
        Me.LabelFour = New RenlevoControls.LabelNC()
        Me.LabelFive = New RenlevoControls.LabelNC()
        Me.LabelSix = New RenlevoControls.LabelNC()
        Me.LabelSeven = New RenlevoControls.LabelNC()
        Me.PanelOne = New RenlevoControls.PanelNC()
        Me.ButtonTwo = New RenlevoControls.ButtonNC()
        Me.PanelTwo = New RenlevoControls.PanelNC()
        Me.ButtonThree = New RenlevoControls.ButtonNC()
        Me.TextBoxOne = New RenlevoControls.TextBoxNC()
        Me.TextBoxTwo = New RenlevoControls.TextBoxNC()
        Me.TextBoxThree = New RenlevoControls.TextBoxNC()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.LabelEight = New RenlevoControls.LabelNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThree = New RenlevoControls.SpinBoxNC()
        Me.LabelNine = New RenlevoControls.LabelNC()
        Me.ButtonFour = New RenlevoControls.ButtonNC()
        Me.PanelThree = New RenlevoControls.PanelNC()
        Me.LabelTen = New RenlevoControls.LabelNC()
        Me.LabelEleven = New RenlevoControls.LabelNC()
        Me.TextBoxFour = New RenlevoControls.TextBoxNC()
        Me.LabelTwelve = New RenlevoControls.LabelNC()
        Me.TextBoxFive = New RenlevoControls.TextBoxNC()
        Me.LabelThirteen = New RenlevoControls.LabelNC()
        Me.LabelFourteen = New RenlevoControls.LabelNC()
        Me.LabelFifteen = New RenlevoControls.LabelNC()
        Me.SplitButtonSecond = New RenlevoControls.SplitButton()
        Me.HeadingUnderlineOne = New RenlevoControls.HeadingUnderline()
        Me.LabelSixteen = New RenlevoControls.LabelNC()
        Me.TextBoxSix = New RenlevoControls.TextBoxNC()
        Me.ButtonFive = New RenlevoControls.ButtonNC()
        Me.ButtonSix = New RenlevoControls.ButtonNC()
        Me.TabPageOne = New System.Windows.Forms.TabPage()
        Me.PanelFour = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineTwo = New RenlevoControls.HeadingUnderline()
        Me.ButtonSeven = New RenlevoControls.ButtonNC()
        Me.CheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxThree = New RenlevoControls.CheckBoxNC()
        Me.PanelFive = New RenlevoControls.PanelNC()
        Me.LabelSeventeen = New RenlevoControls.LabelNC()
        Me.LabelEighteen = New RenlevoControls.LabelNC()
        Me.SpinBoxFour = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderlineThree = New RenlevoControls.HeadingUnderline()
        Me.LabelNineteen = New RenlevoControls.LabelNC()
        Me.ComboBoxOne = New RenlevoControls.ComboBoxNC()
        Me.LabelTwenty = New RenlevoControls.LabelNC()
        Me.ComboBoxTwo = New RenlevoControls.ComboBoxNC()
        Me.PanelSix = New RenlevoControls.PanelNC()
        Me.PanelSeven = New RenlevoControls.PanelNC()
        Me._spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me._spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me._listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me._listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me._textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me._btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me._tabPage1b = New System.Windows.Forms.TabPage()
        Me._tabPage2b = New System.Windows.Forms.TabPage()
        Me._tabPage7b = New System.Windows.Forms.TabPage()
        Me._btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me._btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me._btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me._btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubjectCombo = New RenlevoControls.ComboBoxNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.NotesBox = New System.Windows.Forms.RichTextBox()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.FileSaveItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileExitItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpContentsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.PrintItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.HeaderPanel = New RenlevoControls.PanelLabelTop()
        Me.BackButton = New RenlevoControls.ButtonNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.ShowLabelsCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowPercentCheck = New RenlevoControls.CheckBoxNC()
        Me.TotalLabel = New RenlevoControls.LabelNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.ColorCombo = New RenlevoControls.ComboBoxNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.SliceSpin = New RenlevoControls.SpinBoxNC()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.ChartTab = New System.Windows.Forms.TabPage()
        Me.TabPanel = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.PrintSplit = New RenlevoControls.SplitButton()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.AngleSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendCheck = New RenlevoControls.CheckBoxNC()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.ExportSplit = New RenlevoControls.SplitButton()
        Me.GridCheck = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.FontCombo = New RenlevoControls.ComboBoxNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.BorderCheck = New RenlevoControls.CheckBoxNC()
        Me.FramePanel = New RenlevoControls.PanelNC()
        Me._tabPage5b = New System.Windows.Forms.TabPage()
        Me.comboBoxNC8 = New RenlevoControls.ComboBoxNC()
        Me.labelNC73 = New RenlevoControls.LabelNC()
        Me.LstCategoryLabels = New RenlevoControls.ListBoxNC()
        Me.labelNC74 = New RenlevoControls.LabelNC()
        Me.headingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.panelNC60 = New RenlevoControls.PanelNC()
        Me.labelNC75 = New RenlevoControls.LabelNC()
        Me.spinBoxNC8 = New RenlevoControls.SpinBoxNC()
        Me.comboBoxNC9 = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.labelNC76 = New RenlevoControls.LabelNC()
        Me.labelNC77 = New RenlevoControls.LabelNC()
        Me.labelNC78 = New RenlevoControls.LabelNC()
        Me.spinBoxNC9 = New RenlevoControls.SpinBoxNC()
        Me.panelNC75 = New RenlevoControls.PanelNC()
        Me.labelNC79 = New RenlevoControls.LabelNC()
        Me.labelNC80 = New RenlevoControls.LabelNC()
        Me.labelNC81 = New RenlevoControls.LabelNC()
        Me.labelNC82 = New RenlevoControls.LabelNC()
        Me.labelNC83 = New RenlevoControls.LabelNC()
        Me.spinBoxNC10 = New RenlevoControls.SpinBoxNC()
        Me.spinBoxNC11 = New RenlevoControls.SpinBoxNC()
        Me.spinBoxNC12 = New RenlevoControls.SpinBoxNC()
        Me.spinBoxNC13 = New RenlevoControls.SpinBoxNC()
        Me.spinBoxNC14 = New RenlevoControls.SpinBoxNC()
        Me.spinBoxNC15 = New RenlevoControls.SpinBoxNC()
        Me.labelNC84 = New RenlevoControls.LabelNC()
        Me.labelNC85 = New RenlevoControls.LabelNC()
        Me.spinBoxNC16 = New RenlevoControls.SpinBoxNC()
        Me.labelNC86 = New RenlevoControls.LabelNC()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.panelNC76 = New RenlevoControls.PanelNC()
        Me.labelNC87 = New RenlevoControls.LabelNC()
        Me.comboBoxNC10 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNC11 = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.labelNC88 = New RenlevoControls.LabelNC()
        Me.tabPage6b = New System.Windows.Forms.TabPage()
        Me.panelNC78 = New RenlevoControls.PanelNC()
        Me.panelNC79 = New RenlevoControls.PanelNC()
        Me.panelNC81 = New RenlevoControls.PanelNC()
        Me.buttonNC7 = New RenlevoControls.ButtonNC()
        Me.buttonNC8 = New RenlevoControls.ButtonNC()
        Me.panelNC82 = New RenlevoControls.PanelNC()
        Me.panelNC83 = New RenlevoControls.PanelNC()
        Me.buttonNC9 = New RenlevoControls.ButtonNC()
        Me.buttonNC10 = New RenlevoControls.ButtonNC()
        Me.textBoxNC1 = New RenlevoControls.TextBoxNC()
        Me.checkBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.panelNC87 = New RenlevoControls.PanelNC()
        Me.spinBoxNC17 = New RenlevoControls.SpinBoxNC()
        Me.checkBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.panelNC88 = New RenlevoControls.PanelNC()
        Me.spinBoxNC18 = New RenlevoControls.SpinBoxNC()
        Me._tabPage10b = New System.Windows.Forms.TabPage()
        Me._tabPage12b = New System.Windows.Forms.TabPage()
        Me._dropDownGLabelColorSourcePieOut = New RenlevoControls.ComboBoxNC()
        Me._btnGLabelFontPieOut = New RenlevoControls.ButtonNC()
        Me._checkLegendShowGroupsPieOut = New RenlevoControls.CheckBoxNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.DetailSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNc1 = New RenlevoControls.PanelNC()
        Me.BlueBorderPanel2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNc2 = New RenlevoControls.PanelNC()
        Me.ButtonNc1 = New RenlevoControls.ButtonNC()
        Me.ButtonNc2 = New RenlevoControls.ButtonNC()
        Me.OrangeButton1 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton2 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton3 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton4 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton5 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton6 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton7 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton8 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton9 = New RenlevoControls.ButtonOrange()
        Me.PageTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel3 = New RenlevoControls.PanelLabelTop()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel6 = New RenlevoControls.PanelLabelTop()
        Me.PanelNc3 = New RenlevoControls.PanelNC()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.LabelNc1 = New RenlevoControls.LabelNC()
        Me.LabelNc2 = New RenlevoControls.LabelNC()
        Me.HeadingLine = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc3 = New RenlevoControls.LabelNC()
        Me.LabelNc4 = New RenlevoControls.LabelNC()
        Me.ComboBoxNc1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc2 = New RenlevoControls.ComboBoxNC()
        Me.LabelNc5 = New RenlevoControls.LabelNC()
        Me.PanelNc4 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc2 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNc3 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc3 = New RenlevoControls.ButtonNC()
        Me.PanelNc5 = New RenlevoControls.PanelNC()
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
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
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
        Me.DropDown_LeftDecimals = New RenlevoControls.ComboBoxNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.DropDown_BottomDecimals = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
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
        Me.DropDown_RightDecimals = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabShift = New RenlevoControls.ButtonNC()
        Me.DropDown_TopDecimals = New RenlevoControls.ComboBoxNC()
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
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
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
        Me.Legend_TabControl = New RenlevoControls.TabControlNC()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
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
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.DropDown_GLabelTextSource = New RenlevoControls.ComboBoxNC()
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.PanelNC85 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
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
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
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
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Label104 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Label109 = New RenlevoControls.LabelNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.Label11 = New RenlevoControls.LabelNC()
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
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.Label26 = New RenlevoControls.LabelNC()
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
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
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
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.Btn_ExplodeSlices = New RenlevoControls.ButtonNC()
        Me.Btn_SliceSizes = New RenlevoControls.ButtonNC()
        Me.Btn_FormatSliceFill = New RenlevoControls.ButtonNC()
        Me.Btn_FormatSliceBorder = New RenlevoControls.ButtonNC()
        Me.Check_SliceFill = New RenlevoControls.CheckBoxNC()
        Me.Check_SliceBorder = New RenlevoControls.CheckBoxNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.DropDown_SliceDirection = New RenlevoControls.ComboBoxNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.Spin_StartAngle = New RenlevoControls.SpinBoxNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC17 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC22 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC23 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC24 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC25 = New RenlevoControls.RadioButtonNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.LabelNC69 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC7 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ListBoxNC1 = New RenlevoControls.ListBoxNC()
        Me.LabelNC89 = New RenlevoControls.LabelNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC89 = New RenlevoControls.PanelNC()
        Me.ButtonNC11 = New RenlevoControls.ButtonNC()
        Me.PanelNC90 = New RenlevoControls.PanelNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.PanelNC91 = New RenlevoControls.PanelNC()
        Me.TextBoxNC2 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNC10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC12 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.LabelNC90 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC12 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC91 = New RenlevoControls.LabelNC()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC19 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNC13 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC93 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.LabelNC94 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC14 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC95 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC15 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNC13 = New RenlevoControls.ButtonNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC13 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
        Me.LabelNC96 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC16 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC97 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC17 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNC15 = New RenlevoControls.ButtonNC()
        Me.ButtonNC16 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC14 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC125 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.DropDown_GLabelColorSource_PieOut = New RenlevoControls.ComboBoxNC()
        Me.Btn_GLabelFont_PieOut = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowGroups_PieOut = New RenlevoControls.CheckBoxNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.Btn_GLabelFontI_PieOut = New RenlevoControls.ButtonNC()
        Me.TextBox_GLabelText_PieOut = New RenlevoControls.TextBoxNC()
        Me.Check_GLabelCustomLabel_PieOut = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout_PieOut = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont_PieOut = New RenlevoControls.CheckBoxNC()
        Me.ListBox_GroupLegend_PieOut = New System.Windows.Forms.CheckedListBox()
        Me.Spin_CustomLabelAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CustomLabelShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CustomLabelShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_CustomLabelExtraRadius = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExtraRadiusAll = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExtraRadiusAll_Value = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GLabelColorSource_PieValue = New RenlevoControls.ComboBoxNC()
        Me.Btn_GLabelFont_PieValue = New RenlevoControls.ButtonNC()
        Me.DropDown_GLabelAngleAll_PieOut = New RenlevoControls.ComboBoxNC()
        Me.Radio_RotationCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_RotationWithSlice = New RenlevoControls.RadioButtonNC()
        Me.DropDown_GLabelAngleAll_PieValue = New RenlevoControls.ComboBoxNC()
        Me.Check_LegendShowGroups_PieValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroups_PiePercent = New RenlevoControls.CheckBoxNC()
        Me.DropDown_GLabelAngleAll_PiePercent = New RenlevoControls.ComboBoxNC()
        Me.Spin_ExtraRadiusAll_Percent = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GLabelColorSource_PiePercent = New RenlevoControls.ComboBoxNC()
        Me.Btn_GLabelFont_PiePercent = New RenlevoControls.ButtonNC()
        Me.Spin_CustomLineShiftStartY = New RenlevoControls.SpinBoxNC()
        Me.Spin_CustomLineShiftStartX = New RenlevoControls.SpinBoxNC()
        Me.Check_GLineCustomFormat = New RenlevoControls.CheckBoxNC()
        Me.Check_GLineCustomStart = New RenlevoControls.CheckBoxNC()
        Me.ListBox_GroupLines = New System.Windows.Forms.CheckedListBox()
        Me.DropDown_GLineStart = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GLineEnd = New RenlevoControls.ComboBoxNC()
        Me.Check_ShowConnectingLines = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.Btn_GLineCustomConnectingLineFormat = New RenlevoControls.SplitButton()
        Me.Btn_ConnectingLineFormat = New RenlevoControls.SplitButton()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.LabelNC111 = New RenlevoControls.LabelNC()
        Me.DropDown_GLineCustomEnd = New RenlevoControls.ComboBoxNC()
        Me.Spin_CustomLineShiftEndY = New RenlevoControls.SpinBoxNC()
        Me.LabelNC114 = New RenlevoControls.LabelNC()
        Me.Spin_CustomLineShiftEndX = New RenlevoControls.SpinBoxNC()
        Me.LabelNC115 = New RenlevoControls.LabelNC()
        Me.Check_GLineCustomEnd = New RenlevoControls.CheckBoxNC()
        Me.LabelNC99 = New RenlevoControls.LabelNC()
        Me.DropDown_GLineCustomStart = New RenlevoControls.ComboBoxNC()
        Me.PanelNC138 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline49 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Btn_ValueFormat = New RenlevoControls.ButtonNC()
        Me.Btn_PercentFormat = New RenlevoControls.ButtonNC()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.ButtonNC17 = New RenlevoControls.ButtonNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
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
        Me._btnLine1Hort = New RenlevoControls.SplitButton()
        Me._btnGridMinorH = New RenlevoControls.SplitButton()
        Me._btnGridMajorH = New RenlevoControls.SplitButton()
        Me._btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me._btnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me._btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me._btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me._btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me._btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me._btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me._btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me._btnLegendShift = New RenlevoControls.ButtonNC()
        Me._btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me._comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me._btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._btnRightLabelShift = New RenlevoControls.ButtonNC()
        Me._comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me._btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._btnRightAxisLine = New RenlevoControls.SplitButton()
        Me._btnTopAxisLine = New RenlevoControls.SplitButton()
        Me._btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me._tabButton15 = New RenlevoControls.ButtonOrange()
        Me._tabButton13 = New RenlevoControls.ButtonOrange()
        Me._tabPage13 = New System.Windows.Forms.TabPage()
        Me._tabPage15 = New System.Windows.Forms.TabPage()
        Me._tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me._tabButton16 = New RenlevoControls.ButtonOrange()
        Me._tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.tsmItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.legendTabControl = New RenlevoControls.TabControlNC()
        Me.tabPage4b = New System.Windows.Forms.TabPage()
        Me.tabPage8b = New System.Windows.Forms.TabPage()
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
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Label01 = New RenlevoControls.LabelNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.Label02 = New RenlevoControls.LabelNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.Label04 = New RenlevoControls.LabelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.Label05 = New RenlevoControls.LabelNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Label06 = New RenlevoControls.LabelNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.Label07 = New RenlevoControls.LabelNC()
        Me.Label08 = New RenlevoControls.LabelNC()
        Me.Label09 = New RenlevoControls.LabelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline03 = New RenlevoControls.HeadingUnderline()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.ListBox01 = New RenlevoControls.ListBoxNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.ListBox02 = New RenlevoControls.ListBoxNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.HeadingLine01 = New RenlevoControls.HeadingLine()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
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
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me._radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me._menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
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
        Me._checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me._checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me._checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me._checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me._checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me._checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me._checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me._checkLine2Hort = New RenlevoControls.CheckBoxNC()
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
        Me._dropDownLeftDecimals = New RenlevoControls.ComboBoxNC()
        Me._btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me._dropDownBottomDecimals = New RenlevoControls.ComboBoxNC()
        Me._btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me._tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me._checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me._checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.BackgroundWorkerFirst = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerFirst.WorkerSupportsCancellation = True
        Me.btnAxis1Line = New RenlevoControls.SplitButton()
        Me.btnAxis2GridMax = New RenlevoControls.SplitButton()
        Me.btnAxis2GridMin = New RenlevoControls.SplitButton()
        Me.btnAxis2Line = New RenlevoControls.SplitButton()
        Me.btnAxis3Line = New RenlevoControls.SplitButton()
        Me.btnAxis4Line = New RenlevoControls.SplitButton()
        Me.btnAxis4MajorGridAxis1 = New RenlevoControls.SplitButton()
        Me.btnAxis4MajorGridAxis3 = New RenlevoControls.SplitButton()
        Me.btnAxis4MinorGridAxis1 = New RenlevoControls.SplitButton()
        Me.btnAxis4MinorGridAxis3 = New RenlevoControls.SplitButton()
        Me.btnAxisLabelFormat1 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat10 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat11 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat12 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat2 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat3 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat4 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat5 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat6 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat7 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat8 = New RenlevoControls.ButtonNC()
        Me.btnAxisLabelFormat9 = New RenlevoControls.ButtonNC()
        Me.btnAxisLineFormat1 = New RenlevoControls.ButtonNC()
        Me.btnAxisLineFormat2 = New RenlevoControls.ButtonNC()
        Me.btnBackgroundFillColor = New RenlevoControls.SplitButton()
        Me.BtnConnectingLineFormat = New RenlevoControls.SplitButton()
        Me.btnCustomFormat1 = New RenlevoControls.ButtonNC()
        Me.btnCustomFormat2 = New RenlevoControls.ButtonNC()
        Me.BtnGLineCustomConnectingLineFormat = New RenlevoControls.SplitButton()
        Me.btnGridXMajor = New RenlevoControls.SplitButton()
        Me.btnGridXMinor = New RenlevoControls.SplitButton()
        Me.btnInteriorFillColor = New RenlevoControls.SplitButton()
        Me.btnLegendFormat1 = New RenlevoControls.ButtonNC()
        Me.btnLegendFormat2 = New RenlevoControls.ButtonNC()
        Me.btnLegendFormat3 = New RenlevoControls.ButtonNC()
        Me.btnLegendFormat4 = New RenlevoControls.ButtonNC()
        Me.btnLegendFormat5 = New RenlevoControls.ButtonNC()
        Me.btnLegendFormat6 = New RenlevoControls.ButtonNC()
        Me.btnLegendFormat7 = New RenlevoControls.ButtonNC()
        Me.BtnPercentFormat = New RenlevoControls.ButtonNC()
        Me.btnRefFormat1 = New RenlevoControls.ButtonNC()
        Me.btnRefFormat2 = New RenlevoControls.ButtonNC()
        Me.btnRefFormat3 = New RenlevoControls.ButtonNC()
        Me.btnRefFormat4 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat1 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat10 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat2 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat3 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat4 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat5 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat6 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat7 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat8 = New RenlevoControls.ButtonNC()
        Me.btnTickFormat9 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat1 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat10 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat11 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat12 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat13 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat14 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat15 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat16 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat2 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat3 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat4 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat5 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat6 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat7 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat8 = New RenlevoControls.ButtonNC()
        Me.btnTitleFormat9 = New RenlevoControls.ButtonNC()
        Me.BtnValueFormat = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.Button062 = New RenlevoControls.ButtonNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.Button082 = New RenlevoControls.ButtonNC()
        Me.Button083 = New RenlevoControls.ButtonNC()
        Me.Button093 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button113 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button123 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button133 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button143 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button48 = New RenlevoControls.ButtonNC()
        Me.Button49 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button73 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.ButtonFirst = New RenlevoControls.ButtonNC()
        Me.ButtonMain = New RenlevoControls.ButtonNC()
        Me.ButtonNC30 = New RenlevoControls.ButtonNC()
        Me.ButtonNC32 = New RenlevoControls.ButtonNC()
        Me.ButtonNC33 = New RenlevoControls.ButtonNC()
        Me.ButtonNC82 = New RenlevoControls.ButtonNC()
        Me.ButtonNC84 = New RenlevoControls.ButtonNC()
        Me.ButtonNC88 = New RenlevoControls.ButtonNC()
        Me.ButtonNC90 = New RenlevoControls.ButtonNC()
        Me.ButtonOrange01 = New RenlevoControls.ButtonOrange()
        Me.ButtonSecond = New RenlevoControls.ButtonNC()
        Me.ButtonSlot52 = New RenlevoControls.ButtonNC()
        Me.ButtonThird = New RenlevoControls.ButtonNC()
        Me.cboAxis1Label = New RenlevoControls.ComboBoxNC()
        Me.cboAxis1RefDecimals = New RenlevoControls.ComboBoxNC()
        Me.cboAxis2Label = New RenlevoControls.ComboBoxNC()
        Me.cboAxis2RefDecimals = New RenlevoControls.ComboBoxNC()
        Me.cboAxis3Label = New RenlevoControls.ComboBoxNC()
        Me.cboAxis3RefDecimals = New RenlevoControls.ComboBoxNC()
        Me.cboAxis4Label = New RenlevoControls.ComboBoxNC()
        Me.cboAxis4RefDecimals = New RenlevoControls.ComboBoxNC()
        Me.cboGroupLegendLabelFontName = New RenlevoControls.ComboBoxNC()
        Me.cboGroupLegendLabelFontName2 = New RenlevoControls.ComboBoxNC()
        Me.cboLabelsOutAngle = New RenlevoControls.ComboBoxNC()
        Me.cboLegendEntryDirection = New RenlevoControls.ComboBoxNC()
        Me.cboLegendNumColumns = New RenlevoControls.ComboBoxNC()
        Me.cboLegendSymDisplayType = New RenlevoControls.ComboBoxNC()
        Me.cboLegendVertSpacing = New RenlevoControls.ComboBoxNC()
        Me.cboPercentsAngle = New RenlevoControls.ComboBoxNC()
        Me.cboPercentsColorSource = New RenlevoControls.ComboBoxNC()
        Me.cboTitle1FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle2FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle3FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle4FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle5FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle6FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle7FontName = New RenlevoControls.ComboBoxNC()
        Me.cboTitle8FontName = New RenlevoControls.ComboBoxNC()
        Me.cboValuesAngle = New RenlevoControls.ComboBoxNC()
        Me.cboValuesColorSource = New RenlevoControls.ComboBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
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
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox103 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox123 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox143 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox60 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox92 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox94 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFifth = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFirst = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFourth = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSecond = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxThird = New RenlevoControls.CheckBoxNC()
        Me.CheckCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.CheckedList18 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList96 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox12 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox16 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox18 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox20 = New System.Windows.Forms.CheckedListBox()
        Me.CheckGLineCustomEnd = New RenlevoControls.CheckBoxNC()
        Me.CheckShowConnectingLines = New RenlevoControls.CheckBoxNC()
        Me.chkAxis1Label = New RenlevoControls.CheckBoxNC()
        Me.chkAxis2Label = New RenlevoControls.CheckBoxNC()
        Me.chkAxis3Label = New RenlevoControls.CheckBoxNC()
        Me.chkAxis4Label = New RenlevoControls.CheckBoxNC()
        Me.chkGridXMajor = New RenlevoControls.CheckBoxNC()
        Me.chkGridXMinor = New RenlevoControls.CheckBoxNC()
        Me.chkGridY1Major = New RenlevoControls.CheckBoxNC()
        Me.chkGridY1Minor = New RenlevoControls.CheckBoxNC()
        Me.chkGridY2Major = New RenlevoControls.CheckBoxNC()
        Me.chkGridY2Minor = New RenlevoControls.CheckBoxNC()
        Me.chkGridY3Major = New RenlevoControls.CheckBoxNC()
        Me.chkGridY3Minor = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendActive = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendGroups = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendLabel = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendLabel2 = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendLabelsGroups = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendPercentsGroups = New RenlevoControls.CheckBoxNC()
        Me.chkGroupLegendValuesGroups = New RenlevoControls.CheckBoxNC()
        Me.chkLabelsOutCustomFont = New RenlevoControls.CheckBoxNC()
        Me.chkLabelsOutCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.chkLabelsOutCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.chkLegendAddVerticalLine = New RenlevoControls.CheckBoxNC()
        Me.chkLegendCustom = New RenlevoControls.CheckBoxNC()
        Me.chkLegendNewColumn = New RenlevoControls.CheckBoxNC()
        Me.chkLineAxis1 = New RenlevoControls.CheckBoxNC()
        Me.chkLineAxis2 = New RenlevoControls.CheckBoxNC()
        Me.chkLineAxis3 = New RenlevoControls.CheckBoxNC()
        Me.chkLineAxis4 = New RenlevoControls.CheckBoxNC()
        Me.chkLineConnect2Format = New RenlevoControls.CheckBoxNC()
        Me.chkLineConnect2Start = New RenlevoControls.CheckBoxNC()
        Me.chkRef1 = New RenlevoControls.CheckBoxNC()
        Me.chkRef2 = New RenlevoControls.CheckBoxNC()
        Me.chkRef3 = New RenlevoControls.CheckBoxNC()
        Me.chkRef4 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMajor1 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMajor2 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMajor3 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMajor4 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMinor1 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMinor2 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMinor3 = New RenlevoControls.CheckBoxNC()
        Me.chkTickMinor4 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle1 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle2 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle3 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle4 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle5 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle6 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle7 = New RenlevoControls.CheckBoxNC()
        Me.ChkTitle8 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox032 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox46 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox50 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox58 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox62 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox66 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox70 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxEighth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFifth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxFourth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNinth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSecond = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSeventh = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSixth = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot51 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxThird = New RenlevoControls.ComboBoxNC()
        Me.DropDownGLineCustomEnd = New RenlevoControls.ComboBoxNC()
        Me.DropDownGLineCustomStart = New RenlevoControls.ComboBoxNC()
        Me.DropDownGLineEnd = New RenlevoControls.ComboBoxNC()
        Me.DropDownGLineStart = New RenlevoControls.ComboBoxNC()
        Me.ExplodeOffsetSpin = New RenlevoControls.SpinBoxNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.GapWidthSpin = New RenlevoControls.SpinBoxNC()
        Me.LabelOffsetSpin = New RenlevoControls.SpinBoxNC()
        Me.LegendGroupsPanel = New RenlevoControls.PanelNC()
        Me.LineWidthSpin = New RenlevoControls.SpinBoxNC()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel108 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Panel38 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel64 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel76 = New RenlevoControls.PanelNC()
        Me.Panel78 = New RenlevoControls.PanelNC()
        Me.Panel80 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel90 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.PanelAxis1Label = New RenlevoControls.LabelNC()
        Me.PanelAxis2Label = New RenlevoControls.LabelNC()
        Me.PanelAxis3Label = New RenlevoControls.LabelNC()
        Me.PanelAxis4Label = New RenlevoControls.LabelNC()
        Me.PanelCurvedFirst = New RenlevoControls.PanelCurvedNC()
        Me.PanelEighth = New RenlevoControls.PanelNC()
        Me.PanelFifth = New RenlevoControls.PanelNC()
        Me.PanelGridXMajor = New RenlevoControls.PanelNC()
        Me.PanelGridXMinor = New RenlevoControls.PanelNC()
        Me.PanelGridY1Major = New RenlevoControls.PanelNC()
        Me.PanelGridY1Minor = New RenlevoControls.PanelNC()
        Me.PanelGridY2Major = New RenlevoControls.PanelNC()
        Me.PanelGridY2Minor = New RenlevoControls.PanelNC()
        Me.PanelGridY3Major = New RenlevoControls.PanelNC()
        Me.PanelGridY3Minor = New RenlevoControls.PanelNC()
        Me.PanelGroupLegendGroupsFunc = New RenlevoControls.PanelNC()
        Me.PanelGroupLegendGroupsMain = New RenlevoControls.PanelNC()
        Me.PanelGroupLegendLabel = New RenlevoControls.LabelNC()
        Me.PanelGroupLegendLabel2 = New RenlevoControls.LabelNC()
        Me.PanelGroupLegendLabelsGroupsMain = New RenlevoControls.LabelNC()
        Me.PanelGroupLegendPercentsGroupsMain = New RenlevoControls.PanelNC()
        Me.PanelGroupLegendValuesGroupsMain = New RenlevoControls.PanelNC()
        Me.PanelLabelsOutCustomFont = New RenlevoControls.LabelNC()
        Me.PanelLabelsOutCustomLabel = New RenlevoControls.LabelNC()
        Me.PanelLabelsOutCustomLayout = New RenlevoControls.LabelNC()
        Me.PanelLegendAddVerticalLine = New RenlevoControls.PanelNC()
        Me.PanelLegendCustom = New RenlevoControls.PanelNC()
        Me.PanelLegendCustomSize = New RenlevoControls.PanelNC()
        Me.PanelLineAxis1 = New RenlevoControls.PanelNC()
        Me.PanelLineAxis2 = New RenlevoControls.PanelNC()
        Me.PanelLineAxis3 = New RenlevoControls.PanelNC()
        Me.PanelLineAxis4 = New RenlevoControls.PanelNC()
        Me.PanelLineConnect = New RenlevoControls.PanelNC()
        Me.PanelLineConnect2Format = New RenlevoControls.PanelNC()
        Me.PanelLineConnect2Start = New RenlevoControls.PanelNC()
        Me.PanelNc01 = New RenlevoControls.PanelNC()
        Me.PanelNc02 = New RenlevoControls.PanelNC()
        Me.PanelNc03 = New RenlevoControls.PanelNC()
        Me.PanelNc04 = New RenlevoControls.PanelNC()
        Me.PanelNc05 = New RenlevoControls.PanelNC()
        Me.PanelNc06 = New RenlevoControls.PanelNC()
        Me.PanelNc07 = New RenlevoControls.PanelNC()
        Me.PanelNc08 = New RenlevoControls.PanelNC()
        Me.PanelNc09 = New RenlevoControls.PanelNC()
        Me.PanelNc12 = New RenlevoControls.PanelNC()
        Me.PanelNC222 = New RenlevoControls.PanelNC()
        Me.PanelNinth = New RenlevoControls.PanelNC()
        Me.PanelRef1 = New RenlevoControls.PanelNC()
        Me.PanelRef2 = New RenlevoControls.PanelNC()
        Me.PanelRef3 = New RenlevoControls.PanelNC()
        Me.PanelRef4 = New RenlevoControls.PanelNC()
        Me.PanelSixth = New RenlevoControls.PanelNC()
        Me.PanelSlot50 = New RenlevoControls.PanelNC()
        Me.PanelSlot54 = New RenlevoControls.PanelNC()
        Me.PanelSlot55 = New RenlevoControls.PanelNC()
        Me.PanelThird = New RenlevoControls.PanelNC()
        Me.PanelTickMajor1 = New RenlevoControls.PanelNC()
        Me.PanelTickMajor2 = New RenlevoControls.PanelNC()
        Me.PanelTickMajor3 = New RenlevoControls.PanelNC()
        Me.PanelTickMajor4 = New RenlevoControls.PanelNC()
        Me.PanelTickMinor1 = New RenlevoControls.PanelNC()
        Me.PanelTickMinor2 = New RenlevoControls.PanelNC()
        Me.PanelTickMinor3 = New RenlevoControls.PanelNC()
        Me.PanelTickMinor4 = New RenlevoControls.PanelNC()
        Me.PanelTitle1 = New RenlevoControls.PanelNC()
        Me.PanelTitle2 = New RenlevoControls.PanelNC()
        Me.PanelTitle3 = New RenlevoControls.PanelNC()
        Me.PanelTitle4 = New RenlevoControls.PanelNC()
        Me.PanelTitle5 = New RenlevoControls.PanelNC()
        Me.PanelTitle6 = New RenlevoControls.PanelNC()
        Me.PanelTitle7 = New RenlevoControls.PanelNC()
        Me.PanelTitle8 = New RenlevoControls.PanelNC()
        Me.PictureBoxFirst = New System.Windows.Forms.PictureBox()
        Me.PieSizeSpin = New RenlevoControls.SpinBoxNC()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton52 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton54 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEighteenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEighth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEleventh = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFifteenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFifth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFirst = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFourteenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFourth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNineteenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNinth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSecond = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSeventeenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSeventh = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSixteenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSixth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThird = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThirteenth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwelfth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwentieth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwentyFirst = New RenlevoControls.RadioButtonNC()
        Me.RadioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.ShowLegendCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowValuesCheck = New RenlevoControls.CheckBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox222 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox322 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox68 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox82 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox86 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFirst = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSecond = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThird = New RenlevoControls.SpinBoxNC()
        Me.SpinCustomLineShiftEndX = New RenlevoControls.SpinBoxNC()
        Me.SpinCustomLineShiftEndY = New RenlevoControls.SpinBoxNC()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton022 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButtonFirst = New RenlevoControls.SplitButton()
        Me.SplitContainerFirst = New System.Windows.Forms.SplitContainer()
        Me.spnGraphLayoutBottom = New RenlevoControls.SpinBoxNC()
        Me.spnGraphLayoutLeft = New RenlevoControls.SpinBoxNC()
        Me.spnGraphLayoutRight = New RenlevoControls.SpinBoxNC()
        Me.spnGraphLayoutTop = New RenlevoControls.SpinBoxNC()
        Me.spnInteriorTransparency = New RenlevoControls.SpinBoxNC()
        Me.spnLabelsOutRadius = New RenlevoControls.SpinBoxNC()
        Me.spnLabelsOutRotation = New RenlevoControls.SpinBoxNC()
        Me.spnLabelsOutShiftH = New RenlevoControls.SpinBoxNC()
        Me.spnLabelsOutShiftV = New RenlevoControls.SpinBoxNC()
        Me.spnLegendMargin2 = New RenlevoControls.SpinBoxNC()
        Me.spnLegendMargin3 = New RenlevoControls.SpinBoxNC()
        Me.spnLegendRowSectionMargin = New RenlevoControls.SpinBoxNC()
        Me.spnLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spnLegendVerticalSpace = New RenlevoControls.SpinBoxNC()
        Me.spnLineConnect2ShiftStartX = New RenlevoControls.SpinBoxNC()
        Me.spnLineConnect2ShiftStartY = New RenlevoControls.SpinBoxNC()
        Me.spnPieLabelPercent = New RenlevoControls.SpinBoxNC()
        Me.spnPieLabelValue = New RenlevoControls.SpinBoxNC()
        Me.spnRadiusMatch = New RenlevoControls.SpinBoxNC()
        Me.StartAngleSpin = New RenlevoControls.SpinBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.TextBoxFirst = New RenlevoControls.TextBoxNC()
        Me.TextBoxFourth = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC26 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSecond = New RenlevoControls.TextBoxNC()
        Me.TextBoxThird = New RenlevoControls.TextBoxNC()
        Me.txtLabelsOutText = New RenlevoControls.TextBoxNC()
        Me.txtLegendTitle = New RenlevoControls.TextBoxNC()
        Me.tabPanel12.SuspendLayout()
        Me.FormBackPanel.SuspendLayout()
        Me.PageTabControl.SuspendLayout()
        Me.TabPage_1.SuspendLayout()
        Me.TabPage_2.SuspendLayout()
        Me.TabPage_4.SuspendLayout()
        Me.TabPage_6.SuspendLayout()
        Me.TabPage_7.SuspendLayout()
        Me.TabPage_5.SuspendLayout()
        Me.TabPage_3.SuspendLayout()
        Me.TabPage_12.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me._tabPage13.SuspendLayout()
        Me._tabPage15.SuspendLayout()
        CType(Me.SplitContainerFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerFirst.Panel1.SuspendLayout()
        Me.SplitContainerFirst.Panel2.SuspendLayout()
        Me.SplitContainerFirst.SuspendLayout()
        Me.SuspendLayout()
        Me.panelNC100.Name = "panelNC100"
        Me.panelNC116.Name = "panelNC116"
        Me.panelNC117.Name = "panelNC117"
        Me.btnGLabelFontIPieOut.Name = "btnGLabelFontIPieOut"
        Me.panelNC118.Name = "panelNC118"
        Me.textBoxGLabelTextPieOut.Name = "textBoxGLabelTextPieOut"
        Me.checkGLabelCustomLabelPieOut.Name = "checkGLabelCustomLabelPieOut"
        Me.checkGLabelCustomLayoutPieOut.Name = "checkGLabelCustomLayoutPieOut"
        Me.checkGLabelCustomFontPieOut.Name = "checkGLabelCustomFontPieOut"
        Me.listBoxGroupLegendPieOut.Name = "listBoxGroupLegendPieOut"
        Me.label8.Name = "label8"
        Me.spinCustomLabelAngle.Name = "spinCustomLabelAngle"
        Me.spinCustomLabelAngle.Maximum = 100000
        Me.spinCustomLabelAngle.Minimum = -100000
        Me.labelNC100.Name = "labelNC100"
        Me.spinCustomLabelShiftH.Name = "spinCustomLabelShiftH"
        Me.spinCustomLabelShiftH.Maximum = 100000
        Me.spinCustomLabelShiftH.Minimum = -100000
        Me.labelNC101.Name = "labelNC101"
        Me.spinCustomLabelShiftV.Name = "spinCustomLabelShiftV"
        Me.spinCustomLabelShiftV.Maximum = 100000
        Me.spinCustomLabelShiftV.Minimum = -100000
        Me.spinCustomLabelExtraRadius.Name = "spinCustomLabelExtraRadius"
        Me.spinCustomLabelExtraRadius.Maximum = 100000
        Me.spinCustomLabelExtraRadius.Minimum = -100000
        Me.labelNC102.Name = "labelNC102"
        Me.spinExtraRadiusAll.Name = "spinExtraRadiusAll"
        Me.spinExtraRadiusAll.Maximum = 100000
        Me.spinExtraRadiusAll.Minimum = -100000
        Me.panelNC121.Name = "panelNC121"
        Me.spinExtraRadiusAllValue.Name = "spinExtraRadiusAllValue"
        Me.spinExtraRadiusAllValue.Maximum = 100000
        Me.spinExtraRadiusAllValue.Minimum = -100000
        Me.labelNC108.Name = "labelNC108"
        Me.labelNC110.Name = "labelNC110"
        Me.dropDownGLabelColorSourcePieValue.Name = "dropDownGLabelColorSourcePieValue"
        Me.btnGLabelFontPieValue.Name = "btnGLabelFontPieValue"
        Me.dropDownGLabelAngleAllPieOut.Name = "dropDownGLabelAngleAllPieOut"
        Me.radioRotationCustom.Name = "radioRotationCustom"
        Me.radioRotationWithSlice.Name = "radioRotationWithSlice"
        Me.labelNC104.Name = "labelNC104"
        Me.dropDownGLabelAngleAllPieValue.Name = "dropDownGLabelAngleAllPieValue"
        Me.checkLegendShowGroupsPieValue.Name = "checkLegendShowGroupsPieValue"
        Me.checkLegendShowGroupsPiePercent.Name = "checkLegendShowGroupsPiePercent"
        Me.panelNC102.Name = "panelNC102"
        Me.dropDownGLabelAngleAllPiePercent.Name = "dropDownGLabelAngleAllPiePercent"
        Me.spinExtraRadiusAllPercent.Name = "spinExtraRadiusAllPercent"
        Me.spinExtraRadiusAllPercent.Maximum = 100000
        Me.spinExtraRadiusAllPercent.Minimum = -100000
        Me.dropDownGLabelColorSourcePiePercent.Name = "dropDownGLabelColorSourcePiePercent"
        Me.btnGLabelFontPiePercent.Name = "btnGLabelFontPiePercent"
        Me.panelNC114.Name = "panelNC114"
        Me.panelNC122.Name = "panelNC122"
        Me.panelNC124.Name = "panelNC124"
        Me.panelNC126.Name = "panelNC126"
        Me.spinCustomLineShiftStartY.Name = "spinCustomLineShiftStartY"
        Me.spinCustomLineShiftStartY.Maximum = 100000
        Me.spinCustomLineShiftStartY.Minimum = -100000
        Me.labelNC105.Name = "labelNC105"
        Me.spinCustomLineShiftStartX.Name = "spinCustomLineShiftStartX"
        Me.spinCustomLineShiftStartX.Maximum = 100000
        Me.spinCustomLineShiftStartX.Minimum = -100000
        Me.labelNC112.Name = "labelNC112"
        Me.panelNC132.Name = "panelNC132"
        Me.checkGLineCustomFormat.Name = "checkGLineCustomFormat"
        Me.checkGLineCustomStart.Name = "checkGLineCustomStart"
        Me.listBoxGroupLines.Name = "listBoxGroupLines"
        Me.headingUnderline48.Name = "headingUnderline48"
        Me.panelNC113.Name = "panelNC113"
        Me.labelNC103.Name = "labelNC103"
        Me.labelNC106.Name = "labelNC106"
        Me.labelNC109.Name = "labelNC109"
        Me.panelNC123.Name = "panelNC123"
        Me.dropDownRightDecimals.Name = "dropDownRightDecimals"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.panelNC35.Name = "panelNC35"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.label158.Name = "label158"
        Me.dropDownTopDecimals.Name = "dropDownTopDecimals"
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
        '
        'tabPanel12
        '
        Me.tabPanel12.Controls.Add(Me.panelNC100)
        Me.tabPanel12.Controls.Add(Me.panelNC116)
        Me.tabPanel12.Controls.Add(Me.panelNC117)
        Me.tabPanel12.Controls.Add(Me.btnGLabelFontIPieOut)
        Me.tabPanel12.Controls.Add(Me.panelNC118)
        Me.tabPanel12.Controls.Add(Me.textBoxGLabelTextPieOut)
        Me.tabPanel12.Controls.Add(Me.checkGLabelCustomLabelPieOut)
        Me.tabPanel12.Controls.Add(Me.checkGLabelCustomLayoutPieOut)
        Me.tabPanel12.Controls.Add(Me.checkGLabelCustomFontPieOut)
        Me.tabPanel12.Controls.Add(Me.listBoxGroupLegendPieOut)
        Me.tabPanel12.Controls.Add(Me.label8)
        Me.tabPanel12.Controls.Add(Me.spinCustomLabelAngle)
        Me.tabPanel12.Controls.Add(Me.labelNC100)
        Me.tabPanel12.Controls.Add(Me.spinCustomLabelShiftH)
        Me.tabPanel12.Controls.Add(Me.labelNC101)
        Me.tabPanel12.Controls.Add(Me.spinCustomLabelShiftV)
        Me.tabPanel12.Controls.Add(Me.spinCustomLabelExtraRadius)
        Me.tabPanel12.Controls.Add(Me.labelNC102)
        Me.tabPanel12.Controls.Add(Me.spinExtraRadiusAll)
        Me.tabPanel12.Controls.Add(Me.panelNC121)
        Me.tabPanel12.Controls.Add(Me.spinExtraRadiusAllValue)
        Me.tabPanel12.Controls.Add(Me.labelNC108)
        Me.tabPanel12.Controls.Add(Me.labelNC110)
        Me.tabPanel12.Controls.Add(Me.dropDownGLabelColorSourcePieValue)
        Me.tabPanel12.Controls.Add(Me.btnGLabelFontPieValue)
        Me.tabPanel12.Controls.Add(Me.dropDownGLabelAngleAllPieOut)
        Me.tabPanel12.Controls.Add(Me.radioRotationCustom)
        Me.tabPanel12.Controls.Add(Me.radioRotationWithSlice)
        Me.tabPanel12.Controls.Add(Me.labelNC104)
        Me.tabPanel12.Controls.Add(Me.dropDownGLabelAngleAllPieValue)
        Me.tabPanel12.Controls.Add(Me.checkLegendShowGroupsPieValue)
        Me.tabPanel12.Controls.Add(Me.checkLegendShowGroupsPiePercent)
        Me.tabPanel12.Controls.Add(Me.panelNC102)
        Me.tabPanel12.Controls.Add(Me.dropDownGLabelAngleAllPiePercent)
        Me.tabPanel12.Controls.Add(Me.spinExtraRadiusAllPercent)
        Me.tabPanel12.Controls.Add(Me.dropDownGLabelColorSourcePiePercent)
        Me.tabPanel12.Controls.Add(Me.btnGLabelFontPiePercent)
        Me.tabPanel12.Controls.Add(Me.panelNC114)
        Me.tabPanel12.Controls.Add(Me.panelNC122)
        Me.tabPanel12.Controls.Add(Me.panelNC124)
        Me.tabPanel12.Controls.Add(Me.panelNC126)
        Me.tabPanel12.Controls.Add(Me.spinCustomLineShiftStartY)
        Me.tabPanel12.Controls.Add(Me.labelNC105)
        Me.tabPanel12.Controls.Add(Me.spinCustomLineShiftStartX)
        Me.tabPanel12.Controls.Add(Me.labelNC112)
        Me.tabPanel12.Controls.Add(Me.panelNC132)
        Me.tabPanel12.Controls.Add(Me.checkGLineCustomFormat)
        Me.tabPanel12.Controls.Add(Me.checkGLineCustomStart)
        Me.tabPanel12.Controls.Add(Me.listBoxGroupLines)
        Me.tabPanel12.Controls.Add(Me.headingUnderline48)
        Me.tabPanel12.Controls.Add(Me.panelNC113)
        Me.tabPanel12.Controls.Add(Me.labelNC103)
        Me.tabPanel12.Controls.Add(Me.labelNC106)
        Me.tabPanel12.Controls.Add(Me.labelNC109)
        Me.tabPanel12.Controls.Add(Me.panelNC123)
        Me.tabPanel12.Controls.Add(Me.dropDownRightDecimals)
        Me.tabPanel12.Controls.Add(Me.btnRightRefLabFont)
        Me.tabPanel12.Controls.Add(Me.panelNC35)
        Me.tabPanel12.Controls.Add(Me.btnTopRefLabShift)
        Me.tabPanel12.Controls.Add(Me.label158)
        Me.tabPanel12.Controls.Add(Me.dropDownTopDecimals)
        Me.tabPanel12.Controls.Add(Me.btnTopRefLabFont)
        Me.tabPanel12.Controls.Add(Me.btnRightMinorTick)
        Me.tabPanel12.Controls.Add(Me.btnRightMajorTick)
        Me.tabPanel12.Controls.Add(Me.btnBottomMinorTick)
        Me.tabPanel12.Controls.Add(Me.btnBottomMajorTick)
        Me.tabPanel12.Controls.Add(Me.btnTitleRight2Shift)
        Me.tabPanel12.Controls.Add(Me.comboTitleRight2)
        Me.tabPanel12.Controls.Add(Me.btnTitleRight2Font)
        Me.tabPanel12.Controls.Add(Me.btnTitleRight1Shift)
        Me.tabPanel12.Controls.Add(Me.comboTitleRight1)
        Me.tabPanel12.Controls.Add(Me.btnTitleRight1Font)
        Me.tabPanel12.Controls.Add(Me.checkTitleRight1)
        Me.tabPanel12.Controls.Add(Me.checkTitleRight2)
        Me.tabPanel12.Controls.Add(Me.btnTitleLeft2Shift)
        Me.tabPanel12.Controls.Add(Me.comboTitleLeft2)
        Me.tabPanel12.Controls.Add(Me.btnTitleLeft2Font)
        Me.tabPanel12.Controls.Add(Me.btnTitleLeft1Shift)
        Me.tabPanel12.Controls.Add(Me.comboTitleLeft1)
        Me.tabPanel12.Controls.Add(Me.btnTitleLeft1Font)
        Me.tabPanel12.Controls.Add(Me.checkTitleLeft1)
        Me.tabPanel12.Controls.Add(Me.checkTitleLeft2)
        Me.tabPanel12.Controls.Add(Me.panel12)
        Me.tabPanel12.Controls.Add(Me.headingUnderline14)
        Me.tabPanel12.Controls.Add(Me.label146)
        Me.tabPanel12.Controls.Add(Me.label151)
        Me.tabPanel12.Controls.Add(Me.label160)
        Me.tabPanel12.Controls.Add(Me.label161)
        Me.tabPanel12.Controls.Add(Me.spinBorderTop)
        Me.tabPanel12.Controls.Add(Me.spinBorderBottom)
        Me.tabPanel12.Controls.Add(Me.spinBorderRight)
        Me.tabPanel12.Controls.Add(Me.spinBorderLeft)
        Me.tabPanel12.Controls.Add(Me.tabButton12)
        Me.tabPanel12.Controls.Add(Me.panelBlueBorder3)
        Me.tabPanel12.Controls.Add(Me.panelNC40)
        Me.tabPanel12.Controls.Add(Me.headingUnderline17)
        Me.tabPanel12.Controls.Add(Me.labelNC29)
        Me.tabPanel12.Controls.Add(Me.labelNC30)
        Me.tabPanel12.Controls.Add(Me.labelNC31)
        Me.tabPanel12.Controls.Add(Me.labelNC34)
        Me.tabPanel12.Controls.Add(Me.panelNC10)
        Me.tabPanel12.Controls.Add(Me.headingUnderline12)
        Me.tabPanel12.Controls.Add(Me.labelNC6)
        Me.tabPanel12.Controls.Add(Me.panelNC37)
        Me.tabPanel12.Controls.Add(Me.panelNC32)
        Me.tabPanel12.Controls.Add(Me.panelNC31)
        Me.tabPanel12.Controls.Add(Me.panelNC28)
        Me.tabPanel12.Controls.Add(Me.panelNC15)
        Me.tabPanel12.Controls.Add(Me._spinIntTransparency)
        Me.tabPanel12.Controls.Add(Me._spinBGTransparency)
        Me.tabPanel12.Controls.Add(Me._checkLegendFrame)
        Me.tabPanel12.Controls.Add(Me._btnLegendFrame)
        Me.tabPanel12.Controls.Add(Me._spinLegendTransparency)
        Me.tabPanel12.Controls.Add(Me._btnLegendFill)
        Me.tabPanel12.Controls.Add(Me._checkLegendFill)
        Me.tabPanel12.Controls.Add(Me._spinLegendShiftH)
        Me.tabPanel12.Controls.Add(Me._spinLegendShiftV)
        Me.tabPanel12.Controls.Add(Me._spinDataWidth)
        Me.tabPanel12.Controls.Add(Me._spinDataHeight)
        Me.tabPanel12.Controls.Add(Me.SplitButtonMain)
        Me.tabPanel12.Controls.Add(Me.ButtonOne)
        Me.tabPanel12.Controls.Add(Me.LabelOne)
        Me.tabPanel12.Controls.Add(Me.LabelTwo)
        Me.tabPanel12.Controls.Add(Me.LabelThree)
        Me.tabPanel12.Controls.Add(Me.LabelFour)
        Me.tabPanel12.Controls.Add(Me.LabelFive)
        Me.tabPanel12.Controls.Add(Me.LabelSix)
        Me.tabPanel12.Controls.Add(Me.LabelSeven)
        Me.tabPanel12.Controls.Add(Me.PanelOne)
        Me.tabPanel12.Controls.Add(Me.ButtonTwo)
        Me.tabPanel12.Controls.Add(Me.PanelTwo)
        Me.tabPanel12.Controls.Add(Me.ButtonThree)
        Me.tabPanel12.Controls.Add(Me.TextBoxOne)
        Me.tabPanel12.Controls.Add(Me.TextBoxTwo)
        Me.tabPanel12.Controls.Add(Me.TextBoxThree)
        Me.tabPanel12.Controls.Add(Me.SpinBoxOne)
        Me.tabPanel12.Controls.Add(Me.LabelEight)
        Me.tabPanel12.Controls.Add(Me.SpinBoxTwo)
        Me.tabPanel12.Controls.Add(Me.SpinBoxThree)
        Me.tabPanel12.Controls.Add(Me.LabelNine)
        Me.tabPanel12.Controls.Add(Me.ButtonFour)
        Me.tabPanel12.Controls.Add(Me.PanelThree)
        Me.tabPanel12.Controls.Add(Me.LabelTen)
        Me.tabPanel12.Controls.Add(Me.LabelEleven)
        Me.tabPanel12.Controls.Add(Me.TextBoxFour)
        Me.tabPanel12.Controls.Add(Me.LabelTwelve)
        Me.tabPanel12.Controls.Add(Me.TextBoxFive)
        Me.tabPanel12.Controls.Add(Me.LabelThirteen)
        Me.tabPanel12.Controls.Add(Me.LabelFourteen)
        Me.tabPanel12.Controls.Add(Me.LabelFifteen)
        Me.tabPanel12.Controls.Add(Me.SplitButtonSecond)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderlineOne)
        Me.tabPanel12.Controls.Add(Me.LabelSixteen)
        Me.tabPanel12.Controls.Add(Me.TextBoxSix)
        Me.tabPanel12.Controls.Add(Me.ButtonFive)
        Me.tabPanel12.Controls.Add(Me.ButtonSix)
        Me.tabPanel12.Controls.Add(Me.PanelFour)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderlineTwo)
        Me.tabPanel12.Controls.Add(Me.ButtonSeven)
        Me.tabPanel12.Controls.Add(Me.CheckBoxOne)
        Me.tabPanel12.Controls.Add(Me.CheckBoxTwo)
        Me.tabPanel12.Controls.Add(Me.CheckBoxThree)
        Me.tabPanel12.Controls.Add(Me.PanelFive)
        Me.tabPanel12.Controls.Add(Me.LabelSeventeen)
        Me.tabPanel12.Controls.Add(Me.LabelEighteen)
        Me.tabPanel12.Controls.Add(Me.SpinBoxFour)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderlineThree)
        Me.tabPanel12.Controls.Add(Me.LabelNineteen)
        Me.tabPanel12.Controls.Add(Me.ComboBoxOne)
        Me.tabPanel12.Controls.Add(Me.LabelTwenty)
        Me.tabPanel12.Controls.Add(Me.ComboBoxTwo)
        Me.tabPanel12.Controls.Add(Me.PanelSix)
        Me.tabPanel12.Controls.Add(Me.PanelSeven)
        Me.tabPanel12.Controls.Add(Me._spinGLabVSpace)
        Me.tabPanel12.Controls.Add(Me._checkLegendVSpaceGroup)
        Me.tabPanel12.Controls.Add(Me._spinLegendMargBetweenRows)
        Me.tabPanel12.Controls.Add(Me._listBoxGroupLegend)
        Me.tabPanel12.Controls.Add(Me._listBoxExtraLines)
        Me.tabPanel12.Controls.Add(Me._listBoxExtraSymbols)
        Me.tabPanel12.Controls.Add(Me._listBoxComment)
        Me.tabPanel12.Controls.Add(Me._textBoxLegendTitleGroup)
        Me.tabPanel12.Controls.Add(Me._checkLegendTitleGroup)
        Me.tabPanel12.Controls.Add(Me._btnLegendTitleLayoutGroup)
        Me.tabPanel12.Controls.Add(Me._btnLegendTitleFontGroup)
        Me.tabPanel12.Controls.Add(Me._btnNumberMajorTicksX)
        Me.tabPanel12.Controls.Add(Me._btnNumberMajorTicksY)
        Me.tabPanel12.Controls.Add(Me._btnExtendYAxis)
        Me.tabPanel12.Controls.Add(Me._btnExtendXAxis)
        Me.tabPanel12.Controls.Add(Me.TitleLabel)
        Me.tabPanel12.Controls.Add(Me.SubjectCombo)
        Me.tabPanel12.Controls.Add(Me.ChartPanel)
        Me.tabPanel12.Controls.Add(Me.NotesBox)
        Me.tabPanel12.Controls.Add(Me.LegendPanel)
        Me.tabPanel12.Controls.Add(Me.MainMenu)
        Me.tabPanel12.Controls.Add(Me.ToolbarPanel)
        Me.tabPanel12.Controls.Add(Me.ExportButton)
        Me.tabPanel12.Controls.Add(Me.HeaderPanel)
        Me.tabPanel12.Controls.Add(Me.BackButton)
        Me.tabPanel12.Controls.Add(Me.NextButton)
        Me.tabPanel12.Controls.Add(Me.ResetButton)
        Me.tabPanel12.Controls.Add(Me.SaveButton)
        Me.tabPanel12.Controls.Add(Me.ShowLabelsCheck)
        Me.tabPanel12.Controls.Add(Me.ShowPercentCheck)
        Me.tabPanel12.Controls.Add(Me.TotalLabel)
        Me.tabPanel12.Controls.Add(Me.ValueLabel)
        Me.tabPanel12.Controls.Add(Me.ColorCombo)
        Me.tabPanel12.Controls.Add(Me.CaptionLabel)
        Me.tabPanel12.Controls.Add(Me.SliceSpin)
        Me.tabPanel12.Controls.Add(Me.FooterLabel)
        Me.tabPanel12.Controls.Add(Me.TabPanel)
        Me.tabPanel12.Controls.Add(Me.OptionsPanel)
        Me.tabPanel12.Controls.Add(Me.PrintSplit)
        Me.tabPanel12.Controls.Add(Me.HintLabel)
        Me.tabPanel12.Controls.Add(Me.AngleSpin)
        Me.tabPanel12.Controls.Add(Me.LegendCheck)
        Me.tabPanel12.Controls.Add(Me.DetailPanel)
        Me.tabPanel12.Controls.Add(Me.ExportSplit)
        Me.tabPanel12.Controls.Add(Me.GridCheck)
        Me.tabPanel12.Controls.Add(Me.SidePanel)
        Me.tabPanel12.Controls.Add(Me.BottomPanel)
        Me.tabPanel12.Controls.Add(Me.CloseButton)
        Me.tabPanel12.Controls.Add(Me.FontCombo)
        Me.tabPanel12.Controls.Add(Me.ApplyButton)
        Me.tabPanel12.Controls.Add(Me.BorderCheck)
        Me.tabPanel12.Controls.Add(Me.FramePanel)
        Me.tabPanel12.Controls.Add(Me.comboBoxNC8)
        Me.tabPanel12.Controls.Add(Me.labelNC73)
        Me.tabPanel12.Controls.Add(Me.LstCategoryLabels)
        Me.tabPanel12.Controls.Add(Me.labelNC74)
        Me.tabPanel12.Controls.Add(Me.headingUnderline16)
        Me.tabPanel12.Controls.Add(Me.panelNC60)
        Me.tabPanel12.Controls.Add(Me.labelNC75)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC8)
        Me.tabPanel12.Controls.Add(Me.comboBoxNC9)
        Me.tabPanel12.Controls.Add(Me.headingUnderline23)
        Me.tabPanel12.Controls.Add(Me.labelNC76)
        Me.tabPanel12.Controls.Add(Me.labelNC77)
        Me.tabPanel12.Controls.Add(Me.labelNC78)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC9)
        Me.tabPanel12.Controls.Add(Me.panelNC75)
        Me.tabPanel12.Controls.Add(Me.labelNC79)
        Me.tabPanel12.Controls.Add(Me.labelNC80)
        Me.tabPanel12.Controls.Add(Me.labelNC81)
        Me.tabPanel12.Controls.Add(Me.labelNC82)
        Me.tabPanel12.Controls.Add(Me.labelNC83)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC10)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC11)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC12)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC13)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC14)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC15)
        Me.tabPanel12.Controls.Add(Me.labelNC84)
        Me.tabPanel12.Controls.Add(Me.labelNC85)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC16)
        Me.tabPanel12.Controls.Add(Me.labelNC86)
        Me.tabPanel12.Controls.Add(Me.headingUnderline24)
        Me.tabPanel12.Controls.Add(Me.panelNC76)
        Me.tabPanel12.Controls.Add(Me.labelNC87)
        Me.tabPanel12.Controls.Add(Me.comboBoxNC10)
        Me.tabPanel12.Controls.Add(Me.comboBoxNC11)
        Me.tabPanel12.Controls.Add(Me.headingUnderline31)
        Me.tabPanel12.Controls.Add(Me.labelNC88)
        Me.tabPanel12.Controls.Add(Me.panelNC78)
        Me.tabPanel12.Controls.Add(Me.panelNC79)
        Me.tabPanel12.Controls.Add(Me.panelNC81)
        Me.tabPanel12.Controls.Add(Me.buttonNC7)
        Me.tabPanel12.Controls.Add(Me.buttonNC8)
        Me.tabPanel12.Controls.Add(Me.panelNC82)
        Me.tabPanel12.Controls.Add(Me.panelNC83)
        Me.tabPanel12.Controls.Add(Me.buttonNC9)
        Me.tabPanel12.Controls.Add(Me.buttonNC10)
        Me.tabPanel12.Controls.Add(Me.textBoxNC1)
        Me.tabPanel12.Controls.Add(Me.checkBoxNC6)
        Me.tabPanel12.Controls.Add(Me.panelNC87)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC17)
        Me.tabPanel12.Controls.Add(Me.checkBoxNC7)
        Me.tabPanel12.Controls.Add(Me.checkBoxNC8)
        Me.tabPanel12.Controls.Add(Me.panelNC88)
        Me.tabPanel12.Controls.Add(Me.spinBoxNC18)
        Me.tabPanel12.Controls.Add(Me._dropDownGLabelColorSourcePieOut)
        Me.tabPanel12.Controls.Add(Me._btnGLabelFontPieOut)
        Me.tabPanel12.Controls.Add(Me._checkLegendShowGroupsPieOut)
        Me.tabPanel12.Controls.Add(Me.BlueBorderPanel1)
        Me.tabPanel12.Controls.Add(Me.PanelNc1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.BlueBorderPanel2)
        Me.tabPanel12.Controls.Add(Me.PanelNc2)
        Me.tabPanel12.Controls.Add(Me.ButtonNc1)
        Me.tabPanel12.Controls.Add(Me.ButtonNc2)
        Me.tabPanel12.Controls.Add(Me.OrangeButton1)
        Me.tabPanel12.Controls.Add(Me.OrangeButton2)
        Me.tabPanel12.Controls.Add(Me.OrangeButton3)
        Me.tabPanel12.Controls.Add(Me.OrangeButton4)
        Me.tabPanel12.Controls.Add(Me.OrangeButton5)
        Me.tabPanel12.Controls.Add(Me.OrangeButton6)
        Me.tabPanel12.Controls.Add(Me.OrangeButton7)
        Me.tabPanel12.Controls.Add(Me.OrangeButton8)
        Me.tabPanel12.Controls.Add(Me.OrangeButton9)
        Me.tabPanel12.Controls.Add(Me.LabelTopPanel1)
        Me.tabPanel12.Controls.Add(Me.LabelTopPanel2)
        Me.tabPanel12.Controls.Add(Me.LabelTopPanel3)
        Me.tabPanel12.Controls.Add(Me.LabelTopPanel4)
        Me.tabPanel12.Controls.Add(Me.LabelTopPanel5)
        Me.tabPanel12.Controls.Add(Me.LabelTopPanel6)
        Me.tabPanel12.Controls.Add(Me.PanelNc3)
        Me.tabPanel12.Controls.Add(Me.BlueTopPanel)
        Me.tabPanel12.Controls.Add(Me.LabelNc1)
        Me.tabPanel12.Controls.Add(Me.LabelNc2)
        Me.tabPanel12.Controls.Add(Me.HeadingLine)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline1)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline2)
        Me.tabPanel12.Controls.Add(Me.LabelNc3)
        Me.tabPanel12.Controls.Add(Me.LabelNc4)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNc1)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNc2)
        Me.tabPanel12.Controls.Add(Me.LabelNc5)
        Me.tabPanel12.Controls.Add(Me.PanelNc4)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNc1)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNc2)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNc3)
        Me.tabPanel12.Controls.Add(Me.ButtonNc3)
        Me.tabPanel12.Controls.Add(Me.PanelNc5)
        Me.tabPanel12.Controls.Add(Me.PanelFormBack1)
        Me.tabPanel12.Controls.Add(Me.PanelBlueBorder1)
        Me.tabPanel12.Controls.Add(Me.TabButtonsPanel)
        Me.tabPanel12.Controls.Add(Me.PanelBlueBorder2)
        Me.tabPanel12.Controls.Add(Me.Panel_Buttons)
        Me.tabPanel12.Controls.Add(Me.Btn_Cancel)
        Me.tabPanel12.Controls.Add(Me.Btn_OK)
        Me.tabPanel12.Controls.Add(Me.TabButton_7)
        Me.tabPanel12.Controls.Add(Me.TabButton_10)
        Me.tabPanel12.Controls.Add(Me.TabButton_5)
        Me.tabPanel12.Controls.Add(Me.TabButton_4)
        Me.tabPanel12.Controls.Add(Me.TabButton_6)
        Me.tabPanel12.Controls.Add(Me.TabButton_8)
        Me.tabPanel12.Controls.Add(Me.TabButton_3)
        Me.tabPanel12.Controls.Add(Me.TabButton_1)
        Me.tabPanel12.Controls.Add(Me.TabButton_2)
        Me.tabPanel12.Controls.Add(Me.Panel4)
        Me.tabPanel12.Controls.Add(Me.PanelBlueTop1)
        Me.tabPanel12.Controls.Add(Me.Label1)
        Me.tabPanel12.Controls.Add(Me.Label2)
        Me.tabPanel12.Controls.Add(Me.HeadingLine3)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline27)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline28)
        Me.tabPanel12.Controls.Add(Me.Label3)
        Me.tabPanel12.Controls.Add(Me.Label4)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC4)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC5)
        Me.tabPanel12.Controls.Add(Me.Label5)
        Me.tabPanel12.Controls.Add(Me.Panel33)
        Me.tabPanel12.Controls.Add(Me.CheckBox2)
        Me.tabPanel12.Controls.Add(Me.CheckBox3)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC6)
        Me.tabPanel12.Controls.Add(Me.Button1)
        Me.tabPanel12.Controls.Add(Me.Panel35)
        Me.tabPanel12.Controls.Add(Me.CheckBox4)
        Me.tabPanel12.Controls.Add(Me.CheckBox5)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC7)
        Me.tabPanel12.Controls.Add(Me.Button10)
        Me.tabPanel12.Controls.Add(Me.Combo_Legend)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendFont)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleTop1Font)
        Me.tabPanel12.Controls.Add(Me.Check_Legend)
        Me.tabPanel12.Controls.Add(Me.Check_TitleTop1)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleTop2Font)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleBottom2)
        Me.tabPanel12.Controls.Add(Me.Check_TitleTop2)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleBottom1)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleTop2)
        Me.tabPanel12.Controls.Add(Me.Check_TitleBottom2)
        Me.tabPanel12.Controls.Add(Me.Check_TitleBottom1)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleTop1)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.tabPanel12.Controls.Add(Me.Btn_InteriorFill)
        Me.tabPanel12.Controls.Add(Me.Btn_BackgroundFill)
        Me.tabPanel12.Controls.Add(Me.Check_MajorGridX)
        Me.tabPanel12.Controls.Add(Me.Check_MinorGridX)
        Me.tabPanel12.Controls.Add(Me.Check_Line1Hort)
        Me.tabPanel12.Controls.Add(Me.Check_Line2Vert)
        Me.tabPanel12.Controls.Add(Me.Check_MajorGridY)
        Me.tabPanel12.Controls.Add(Me.Check_Line1Vert)
        Me.tabPanel12.Controls.Add(Me.Check_MinorGridY)
        Me.tabPanel12.Controls.Add(Me.Check_Line2Hort)
        Me.tabPanel12.Controls.Add(Me.PanelNC7)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me.Combo_LeftLabel)
        Me.tabPanel12.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me.Combo_TopLabel)
        Me.tabPanel12.Controls.Add(Me.Check_BottomLabel)
        Me.tabPanel12.Controls.Add(Me.Check_RightLabel)
        Me.tabPanel12.Controls.Add(Me.Check_LeftLabel)
        Me.tabPanel12.Controls.Add(Me.Panel50)
        Me.tabPanel12.Controls.Add(Me.Check_RightLine)
        Me.tabPanel12.Controls.Add(Me.Check_LeftLine)
        Me.tabPanel12.Controls.Add(Me.Btn_TopMinorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_TopMajorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftMajorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftMinorTick)
        Me.tabPanel12.Controls.Add(Me.DropDown_LeftDecimals)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.tabPanel12.Controls.Add(Me.DropDown_BottomDecimals)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.tabPanel12.Controls.Add(Me.Check_MajorTicksRight)
        Me.tabPanel12.Controls.Add(Me.Check_MajorTicksLeft)
        Me.tabPanel12.Controls.Add(Me.Check_MinorTicksRight)
        Me.tabPanel12.Controls.Add(Me.Check_MinorTicksLeft)
        Me.tabPanel12.Controls.Add(Me.Check_TickLabelsRight)
        Me.tabPanel12.Controls.Add(Me.Check_TickLabelsLeft)
        Me.tabPanel12.Controls.Add(Me.Check_BottomLine)
        Me.tabPanel12.Controls.Add(Me.Check_TopLine)
        Me.tabPanel12.Controls.Add(Me.Check_TickLabelsBottom)
        Me.tabPanel12.Controls.Add(Me.Check_TickLabelsTop)
        Me.tabPanel12.Controls.Add(Me.Check_MajorTicksBottom)
        Me.tabPanel12.Controls.Add(Me.Check_MajorTicksTop)
        Me.tabPanel12.Controls.Add(Me.Check_MinorTicksBottom)
        Me.tabPanel12.Controls.Add(Me.Check_MinorTicksTop)
        Me.tabPanel12.Controls.Add(Me.Check_TopLabel)
        Me.tabPanel12.Controls.Add(Me.PanelNC19)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftAxisLine)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomAxisLine)
        Me.tabPanel12.Controls.Add(Me.Btn_Line2Vert)
        Me.tabPanel12.Controls.Add(Me.Btn_Line1Vert)
        Me.tabPanel12.Controls.Add(Me.Btn_GridMinorV)
        Me.tabPanel12.Controls.Add(Me.Btn_GridMajorV)
        Me.tabPanel12.Controls.Add(Me.Btn_Line2Hort)
        Me.tabPanel12.Controls.Add(Me.Btn_Line1Hort)
        Me.tabPanel12.Controls.Add(Me.Btn_GridMinorH)
        Me.tabPanel12.Controls.Add(Me.Btn_GridMajorH)
        Me.tabPanel12.Controls.Add(Me.PanelNC27)
        Me.tabPanel12.Controls.Add(Me.PanelNC17)
        Me.tabPanel12.Controls.Add(Me.Btn_TopLabelShift)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftLabelShift)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.tabPanel12.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendShift)
        Me.tabPanel12.Controls.Add(Me.Panel1)
        Me.tabPanel12.Controls.Add(Me.Label150)
        Me.tabPanel12.Controls.Add(Me.Label149)
        Me.tabPanel12.Controls.Add(Me.Label14)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline11)
        Me.tabPanel12.Controls.Add(Me.PanelNC9)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomLabelShift)
        Me.tabPanel12.Controls.Add(Me.Combo_BottomLabel)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me.PanelNC11)
        Me.tabPanel12.Controls.Add(Me.Btn_RightLabelShift)
        Me.tabPanel12.Controls.Add(Me.Combo_RightLabel)
        Me.tabPanel12.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me.Panel3)
        Me.tabPanel12.Controls.Add(Me.Btn_RightAxisLine)
        Me.tabPanel12.Controls.Add(Me.Btn_TopAxisLine)
        Me.tabPanel12.Controls.Add(Me.PanelNC34)
        Me.tabPanel12.Controls.Add(Me.Btn_RightRefLabShift)
        Me.tabPanel12.Controls.Add(Me.DropDown_RightDecimals)
        Me.tabPanel12.Controls.Add(Me.Btn_RightRefLabFont)
        Me.tabPanel12.Controls.Add(Me.Btn_TopRefLabShift)
        Me.tabPanel12.Controls.Add(Me.DropDown_TopDecimals)
        Me.tabPanel12.Controls.Add(Me.Btn_TopRefLabFont)
        Me.tabPanel12.Controls.Add(Me.Btn_RightMinorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_RightMajorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomMinorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_BottomMajorTick)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleRight2)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleRight2Font)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleRight1)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleRight1Font)
        Me.tabPanel12.Controls.Add(Me.Check_TitleRight1)
        Me.tabPanel12.Controls.Add(Me.Check_TitleRight2)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleLeft2)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.tabPanel12.Controls.Add(Me.Combo_TitleLeft1)
        Me.tabPanel12.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.tabPanel12.Controls.Add(Me.Check_TitleLeft1)
        Me.tabPanel12.Controls.Add(Me.Check_TitleLeft2)
        Me.tabPanel12.Controls.Add(Me.Spin_BorderTop)
        Me.tabPanel12.Controls.Add(Me.Spin_BorderBottom)
        Me.tabPanel12.Controls.Add(Me.Spin_BorderRight)
        Me.tabPanel12.Controls.Add(Me.Spin_BorderLeft)
        Me.tabPanel12.Controls.Add(Me.TabButton_12)
        Me.tabPanel12.Controls.Add(Me.PanelNC8)
        Me.tabPanel12.Controls.Add(Me.PanelNC39)
        Me.tabPanel12.Controls.Add(Me.PanelNC38)
        Me.tabPanel12.Controls.Add(Me.PanelNC36)
        Me.tabPanel12.Controls.Add(Me.PanelNC26)
        Me.tabPanel12.Controls.Add(Me.PanelNC25)
        Me.tabPanel12.Controls.Add(Me.PanelNC14)
        Me.tabPanel12.Controls.Add(Me.PanelNC44)
        Me.tabPanel12.Controls.Add(Me.PanelNC42)
        Me.tabPanel12.Controls.Add(Me.PanelNC47)
        Me.tabPanel12.Controls.Add(Me.PanelNC46)
        Me.tabPanel12.Controls.Add(Me.PanelNC52)
        Me.tabPanel12.Controls.Add(Me.PanelNC51)
        Me.tabPanel12.Controls.Add(Me.PanelNC50)
        Me.tabPanel12.Controls.Add(Me.PanelNC49)
        Me.tabPanel12.Controls.Add(Me.PanelNC54)
        Me.tabPanel12.Controls.Add(Me.PanelNC53)
        Me.tabPanel12.Controls.Add(Me.PanelNC61)
        Me.tabPanel12.Controls.Add(Me.PanelNC62)
        Me.tabPanel12.Controls.Add(Me.PanelNC65)
        Me.tabPanel12.Controls.Add(Me.PanelNC64)
        Me.tabPanel12.Controls.Add(Me.PanelNC63)
        Me.tabPanel12.Controls.Add(Me.TabButton_15)
        Me.tabPanel12.Controls.Add(Me.TabButton_13)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline5)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline15)
        Me.tabPanel12.Controls.Add(Me.PanelNC23)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline19)
        Me.tabPanel12.Controls.Add(Me.PanelNC48)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline22)
        Me.tabPanel12.Controls.Add(Me.PanelNC69)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline26)
        Me.tabPanel12.Controls.Add(Me.PanelNC74)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline29)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline36)
        Me.tabPanel12.Controls.Add(Me.PanelNC77)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline37)
        Me.tabPanel12.Controls.Add(Me.TabButton_16)
        Me.tabPanel12.Controls.Add(Me.LabelNC10)
        Me.tabPanel12.Controls.Add(Me.PanelNC106)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline46)
        Me.tabPanel12.Controls.Add(Me.LabelNC11)
        Me.tabPanel12.Controls.Add(Me.LabelNC16)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline42)
        Me.tabPanel12.Controls.Add(Me.Spin_IntTransparency)
        Me.tabPanel12.Controls.Add(Me.Spin_BGTransparency)
        Me.tabPanel12.Controls.Add(Me.Label20)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline44)
        Me.tabPanel12.Controls.Add(Me.Label162)
        Me.tabPanel12.Controls.Add(Me.Label163)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline43)
        Me.tabPanel12.Controls.Add(Me.Check_LegendFrame)
        Me.tabPanel12.Controls.Add(Me.PanelNC107)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendFrame)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendTransparency)
        Me.tabPanel12.Controls.Add(Me.Label157)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendFill)
        Me.tabPanel12.Controls.Add(Me.Check_LegendFill)
        Me.tabPanel12.Controls.Add(Me.PanelNC109)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendShiftH)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendShiftV)
        Me.tabPanel12.Controls.Add(Me.Spin_DataWidth)
        Me.tabPanel12.Controls.Add(Me.Spin_DataHeight)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.tabPanel12.Controls.Add(Me.Label167)
        Me.tabPanel12.Controls.Add(Me.Panel7)
        Me.tabPanel12.Controls.Add(Me.Spin_ExNumGroups)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline50)
        Me.tabPanel12.Controls.Add(Me.Label169)
        Me.tabPanel12.Controls.Add(Me.Panel8)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline51)
        Me.tabPanel12.Controls.Add(Me.PanelNC111)
        Me.tabPanel12.Controls.Add(Me.Radio_5)
        Me.tabPanel12.Controls.Add(Me.Radio_14)
        Me.tabPanel12.Controls.Add(Me.Radio_9)
        Me.tabPanel12.Controls.Add(Me.Radio_4)
        Me.tabPanel12.Controls.Add(Me.Radio_18)
        Me.tabPanel12.Controls.Add(Me.Radio_13)
        Me.tabPanel12.Controls.Add(Me.Radio_8)
        Me.tabPanel12.Controls.Add(Me.Radio_21)
        Me.tabPanel12.Controls.Add(Me.Radio_20)
        Me.tabPanel12.Controls.Add(Me.Radio_19)
        Me.tabPanel12.Controls.Add(Me.Radio_3)
        Me.tabPanel12.Controls.Add(Me.Radio_2)
        Me.tabPanel12.Controls.Add(Me.Radio_1)
        Me.tabPanel12.Controls.Add(Me.Radio_17)
        Me.tabPanel12.Controls.Add(Me.Radio_16)
        Me.tabPanel12.Controls.Add(Me.Radio_15)
        Me.tabPanel12.Controls.Add(Me.Radio_12)
        Me.tabPanel12.Controls.Add(Me.Radio_11)
        Me.tabPanel12.Controls.Add(Me.Radio_10)
        Me.tabPanel12.Controls.Add(Me.Radio_7)
        Me.tabPanel12.Controls.Add(Me.Radio_6)
        Me.tabPanel12.Controls.Add(Me.PanelNC115)
        Me.tabPanel12.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelFontI)
        Me.tabPanel12.Controls.Add(Me.PanelNC120)
        Me.tabPanel12.Controls.Add(Me.PanelNC127)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline25)
        Me.tabPanel12.Controls.Add(Me.PanelNC128)
        Me.tabPanel12.Controls.Add(Me.TextBox_RefLineY2)
        Me.tabPanel12.Controls.Add(Me.LabelNC38)
        Me.tabPanel12.Controls.Add(Me.TextBox_RefLineX2)
        Me.tabPanel12.Controls.Add(Me.LabelNC43)
        Me.tabPanel12.Controls.Add(Me.TextBox_RefLineY1)
        Me.tabPanel12.Controls.Add(Me.LabelNC44)
        Me.tabPanel12.Controls.Add(Me.TextBox_RefLineX1)
        Me.tabPanel12.Controls.Add(Me.Btn_RefLine)
        Me.tabPanel12.Controls.Add(Me.Btn_AddLine)
        Me.tabPanel12.Controls.Add(Me.LabelNC14)
        Me.tabPanel12.Controls.Add(Me.LabelNC47)
        Me.tabPanel12.Controls.Add(Me.LabelNC48)
        Me.tabPanel12.Controls.Add(Me.LabelNC49)
        Me.tabPanel12.Controls.Add(Me.LabelNC46)
        Me.tabPanel12.Controls.Add(Me.PanelNC129)
        Me.tabPanel12.Controls.Add(Me.Btn_AddComment)
        Me.tabPanel12.Controls.Add(Me.PanelNC131)
        Me.tabPanel12.Controls.Add(Me.Btn_CommentFont)
        Me.tabPanel12.Controls.Add(Me.TextBox_Comment)
        Me.tabPanel12.Controls.Add(Me.TextBox_CommentLocationH)
        Me.tabPanel12.Controls.Add(Me.TextBox_CommentLocationV)
        Me.tabPanel12.Controls.Add(Me.Spin_CommentAngle)
        Me.tabPanel12.Controls.Add(Me.Label170)
        Me.tabPanel12.Controls.Add(Me.Spin_CommentShiftV)
        Me.tabPanel12.Controls.Add(Me.Spin_CommentShiftH)
        Me.tabPanel12.Controls.Add(Me.Label172)
        Me.tabPanel12.Controls.Add(Me.Btn_AddSymbol)
        Me.tabPanel12.Controls.Add(Me.PanelNC73)
        Me.tabPanel12.Controls.Add(Me.LabelNC50)
        Me.tabPanel12.Controls.Add(Me.LabelNC51)
        Me.tabPanel12.Controls.Add(Me.TextBox_RefSymbolY)
        Me.tabPanel12.Controls.Add(Me.LabelNC53)
        Me.tabPanel12.Controls.Add(Me.TextBox_RefSymbolX)
        Me.tabPanel12.Controls.Add(Me.LabelNC55)
        Me.tabPanel12.Controls.Add(Me.LabelNC57)
        Me.tabPanel12.Controls.Add(Me.LabelNC59)
        Me.tabPanel12.Controls.Add(Me.Btn_RefSym)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline54)
        Me.tabPanel12.Controls.Add(Me.Label176)
        Me.tabPanel12.Controls.Add(Me.TextBox_GLabelText)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelFont)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelShiftI)
        Me.tabPanel12.Controls.Add(Me.Panel2)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline38)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelShift)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomFont)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.tabPanel12.Controls.Add(Me.Panel5)
        Me.tabPanel12.Controls.Add(Me.Label179)
        Me.tabPanel12.Controls.Add(Me.Label180)
        Me.tabPanel12.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline39)
        Me.tabPanel12.Controls.Add(Me.Label173)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.tabPanel12.Controls.Add(Me.LabelNC28)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelTextSource)
        Me.tabPanel12.Controls.Add(Me.PanelNC86)
        Me.tabPanel12.Controls.Add(Me.PanelNC85)
        Me.tabPanel12.Controls.Add(Me.PanelNC84)
        Me.tabPanel12.Controls.Add(Me.PanelNC92)
        Me.tabPanel12.Controls.Add(Me.Radio_25)
        Me.tabPanel12.Controls.Add(Me.Radio_24)
        Me.tabPanel12.Controls.Add(Me.Radio_23)
        Me.tabPanel12.Controls.Add(Me.Radio_22)
        Me.tabPanel12.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.tabPanel12.Controls.Add(Me.Label216)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.tabPanel12.Controls.Add(Me.Label217)
        Me.tabPanel12.Controls.Add(Me.PanelNC134)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline65)
        Me.tabPanel12.Controls.Add(Me.PanelNC133)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline64)
        Me.tabPanel12.Controls.Add(Me.Label218)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendMarginRight)
        Me.tabPanel12.Controls.Add(Me.Label219)
        Me.tabPanel12.Controls.Add(Me.Label220)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendMarginTop)
        Me.tabPanel12.Controls.Add(Me.PanelNC136)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline67)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.tabPanel12.Controls.Add(Me.Label229)
        Me.tabPanel12.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.tabPanel12.Controls.Add(Me.Spin_LegMargInBottom)
        Me.tabPanel12.Controls.Add(Me.Spin_LegMargInTop)
        Me.tabPanel12.Controls.Add(Me.Spin_LegMargInRight)
        Me.tabPanel12.Controls.Add(Me.Spin_LegMargInLeft)
        Me.tabPanel12.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.tabPanel12.Controls.Add(Me.LabelNC64)
        Me.tabPanel12.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.tabPanel12.Controls.Add(Me.LabelNC41)
        Me.tabPanel12.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.tabPanel12.Controls.Add(Me.LabelNC65)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomSize)
        Me.tabPanel12.Controls.Add(Me.PanelNC137)
        Me.tabPanel12.Controls.Add(Me.Check_LegendShowGroups)
        Me.tabPanel12.Controls.Add(Me.PanelNC135)
        Me.tabPanel12.Controls.Add(Me.Label203)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendMargSymText)
        Me.tabPanel12.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.tabPanel12.Controls.Add(Me.Label230)
        Me.tabPanel12.Controls.Add(Me.LabelNC58)
        Me.tabPanel12.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.tabPanel12.Controls.Add(Me.Check_LegendNewColGroup)
        Me.tabPanel12.Controls.Add(Me.Label231)
        Me.tabPanel12.Controls.Add(Me.PanelNC139)
        Me.tabPanel12.Controls.Add(Me.Check_LegendShowTitle2)
        Me.tabPanel12.Controls.Add(Me.PanelNC101)
        Me.tabPanel12.Controls.Add(Me.Btn_Legend2Shift)
        Me.tabPanel12.Controls.Add(Me.Combo_Legend2)
        Me.tabPanel12.Controls.Add(Me.Btn_Legend2Font)
        Me.tabPanel12.Controls.Add(Me.Check_LegendShowTitle)
        Me.tabPanel12.Controls.Add(Me.PanelNC141)
        Me.tabPanel12.Controls.Add(Me.Spin_GLabVSpace)
        Me.tabPanel12.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.tabPanel12.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.tabPanel12.Controls.Add(Me.Label174)
        Me.tabPanel12.Controls.Add(Me.ListBox_GroupLegend)
        Me.tabPanel12.Controls.Add(Me.Label177)
        Me.tabPanel12.Controls.Add(Me.ListBox_ExtraLines)
        Me.tabPanel12.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.tabPanel12.Controls.Add(Me.ListBox_Comment)
        Me.tabPanel12.Controls.Add(Me.PanelNC72)
        Me.tabPanel12.Controls.Add(Me.PanelNC103)
        Me.tabPanel12.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.tabPanel12.Controls.Add(Me.Check_LegendTitleGroup)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.tabPanel12.Controls.Add(Me.PanelNC159)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline8)
        Me.tabPanel12.Controls.Add(Me.LabelNC7)
        Me.tabPanel12.Controls.Add(Me.LabelNC8)
        Me.tabPanel12.Controls.Add(Me.LabelNC12)
        Me.tabPanel12.Controls.Add(Me.LabelNC26)
        Me.tabPanel12.Controls.Add(Me.LabelNC42)
        Me.tabPanel12.Controls.Add(Me.LabelNC45)
        Me.tabPanel12.Controls.Add(Me.LabelNC56)
        Me.tabPanel12.Controls.Add(Me.PanelNC45)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline21)
        Me.tabPanel12.Controls.Add(Me.Label22)
        Me.tabPanel12.Controls.Add(Me.Label43)
        Me.tabPanel12.Controls.Add(Me.Label42)
        Me.tabPanel12.Controls.Add(Me.Label24)
        Me.tabPanel12.Controls.Add(Me.Label23)
        Me.tabPanel12.Controls.Add(Me.Label104)
        Me.tabPanel12.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.tabPanel12.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.tabPanel12.Controls.Add(Me.Label109)
        Me.tabPanel12.Controls.Add(Me.Btn_ExtendYAxis)
        Me.tabPanel12.Controls.Add(Me.Btn_ExtendXAxis)
        Me.tabPanel12.Controls.Add(Me.LabelNC13)
        Me.tabPanel12.Controls.Add(Me.LabelNC15)
        Me.tabPanel12.Controls.Add(Me.PanelNC16)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline13)
        Me.tabPanel12.Controls.Add(Me.LabelNC9)
        Me.tabPanel12.Controls.Add(Me.Label11)
        Me.tabPanel12.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.tabPanel12.Controls.Add(Me.DropDown_ScaleX)
        Me.tabPanel12.Controls.Add(Me.PanelNC41)
        Me.tabPanel12.Controls.Add(Me.Label50)
        Me.tabPanel12.Controls.Add(Me.DropDown_LogBaseX)
        Me.tabPanel12.Controls.Add(Me.DropDown_LogFormatX)
        Me.tabPanel12.Controls.Add(Me.Label153)
        Me.tabPanel12.Controls.Add(Me.LabelNC18)
        Me.tabPanel12.Controls.Add(Me.PanelNC18)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline4)
        Me.tabPanel12.Controls.Add(Me.PanelNC20)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline18)
        Me.tabPanel12.Controls.Add(Me.LabelNC17)
        Me.tabPanel12.Controls.Add(Me.DropDown_ScaleY)
        Me.tabPanel12.Controls.Add(Me.PanelNC29)
        Me.tabPanel12.Controls.Add(Me.Label47)
        Me.tabPanel12.Controls.Add(Me.DropDown_LogBaseY)
        Me.tabPanel12.Controls.Add(Me.DropDown_LogFormatY)
        Me.tabPanel12.Controls.Add(Me.Label51)
        Me.tabPanel12.Controls.Add(Me.LabelNC19)
        Me.tabPanel12.Controls.Add(Me.LabelNC20)
        Me.tabPanel12.Controls.Add(Me.LabelNC21)
        Me.tabPanel12.Controls.Add(Me.PanelNC43)
        Me.tabPanel12.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline20)
        Me.tabPanel12.Controls.Add(Me.Label26)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendOrderDown)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendOrderUp)
        Me.tabPanel12.Controls.Add(Me.Label107)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.tabPanel12.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.tabPanel12.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.tabPanel12.Controls.Add(Me.Btn_DeleteLine)
        Me.tabPanel12.Controls.Add(Me.Btn_DeleteSymbol)
        Me.tabPanel12.Controls.Add(Me.Btn_DeleteComment)
        Me.tabPanel12.Controls.Add(Me.PanelNC66)
        Me.tabPanel12.Controls.Add(Me.Btn_PaintDown)
        Me.tabPanel12.Controls.Add(Me.Btn_PaintUp)
        Me.tabPanel12.Controls.Add(Me.ListBox_DrawOrder)
        Me.tabPanel12.Controls.Add(Me.Label111)
        Me.tabPanel12.Controls.Add(Me.HeadingLine4)
        Me.tabPanel12.Controls.Add(Me.Btn_PaintLast)
        Me.tabPanel12.Controls.Add(Me.Btn_PaintFirst)
        Me.tabPanel12.Controls.Add(Me.Label108)
        Me.tabPanel12.Controls.Add(Me.Combo_XAxisMax)
        Me.tabPanel12.Controls.Add(Me.Combo_XAxisMin)
        Me.tabPanel12.Controls.Add(Me.Combo_YAxisMax)
        Me.tabPanel12.Controls.Add(Me.Combo_YAxisMin)
        Me.tabPanel12.Controls.Add(Me.Combo_XLineMax)
        Me.tabPanel12.Controls.Add(Me.Combo_XLineMin)
        Me.tabPanel12.Controls.Add(Me.Combo_YLineMax)
        Me.tabPanel12.Controls.Add(Me.Combo_YLineMin)
        Me.tabPanel12.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.tabPanel12.Controls.Add(Me.Combo_YCrossesXRight)
        Me.tabPanel12.Controls.Add(Me.Combo_XCrossesYTop)
        Me.tabPanel12.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.tabPanel12.Controls.Add(Me.Combo_XGrid2)
        Me.tabPanel12.Controls.Add(Me.Combo_YGrid2)
        Me.tabPanel12.Controls.Add(Me.Combo_YGrid1)
        Me.tabPanel12.Controls.Add(Me.Combo_XGrid1)
        Me.tabPanel12.Controls.Add(Me.LabelNC23)
        Me.tabPanel12.Controls.Add(Me.LabelNC22)
        Me.tabPanel12.Controls.Add(Me.LabelNC24)
        Me.tabPanel12.Controls.Add(Me.LabelNC27)
        Me.tabPanel12.Controls.Add(Me.LabelNC25)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline6)
        Me.tabPanel12.Controls.Add(Me.Check_ExYIntsOnly)
        Me.tabPanel12.Controls.Add(Me.LabelNC52)
        Me.tabPanel12.Controls.Add(Me.Combo_ExYMax)
        Me.tabPanel12.Controls.Add(Me.LabelNC60)
        Me.tabPanel12.Controls.Add(Me.Combo_ExYMin)
        Me.tabPanel12.Controls.Add(Me.PanelNC24)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline9)
        Me.tabPanel12.Controls.Add(Me.Btn_ExNewData)
        Me.tabPanel12.Controls.Add(Me.PanelNC67)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline10)
        Me.tabPanel12.Controls.Add(Me.Check_BackgroundFrame)
        Me.tabPanel12.Controls.Add(Me.PanelNC68)
        Me.tabPanel12.Controls.Add(Me.Btn_BackgroundFrame)
        Me.tabPanel12.Controls.Add(Me.PanelNC70)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline30)
        Me.tabPanel12.Controls.Add(Me.Check_BackgroundFill)
        Me.tabPanel12.Controls.Add(Me.PanelNC80)
        Me.tabPanel12.Controls.Add(Me.LabelNC33)
        Me.tabPanel12.Controls.Add(Me.Check_InteriorFill)
        Me.tabPanel12.Controls.Add(Me.PanelNC71)
        Me.tabPanel12.Controls.Add(Me.PanelBlueBorder4)
        Me.tabPanel12.Controls.Add(Me.PanelNC104)
        Me.tabPanel12.Controls.Add(Me.Panel_PicBox)
        Me.tabPanel12.Controls.Add(Me.Check_ExActualSize)
        Me.tabPanel12.Controls.Add(Me.Btn_ExHide)
        Me.tabPanel12.Controls.Add(Me.PanelNC108)
        Me.tabPanel12.Controls.Add(Me.PanelBlueBorder6)
        Me.tabPanel12.Controls.Add(Me.PanelNC105)
        Me.tabPanel12.Controls.Add(Me.Btn_Detach)
        Me.tabPanel12.Controls.Add(Me.LabelNC61)
        Me.tabPanel12.Controls.Add(Me.DropDown_ShowLegend)
        Me.tabPanel12.Controls.Add(Me.PanelNC110)
        Me.tabPanel12.Controls.Add(Me.RichTextBox_Notes)
        Me.tabPanel12.Controls.Add(Me.PanelNC112)
        Me.tabPanel12.Controls.Add(Me.MenuStrip1)
        Me.tabPanel12.Controls.Add(Me.Panel_Help)
        Me.tabPanel12.Controls.Add(Me.Btn_Help)
        Me.tabPanel12.Controls.Add(Me.Btn_ExplodeSlices)
        Me.tabPanel12.Controls.Add(Me.Btn_SliceSizes)
        Me.tabPanel12.Controls.Add(Me.Btn_FormatSliceFill)
        Me.tabPanel12.Controls.Add(Me.Btn_FormatSliceBorder)
        Me.tabPanel12.Controls.Add(Me.Check_SliceFill)
        Me.tabPanel12.Controls.Add(Me.Check_SliceBorder)
        Me.tabPanel12.Controls.Add(Me.LabelNC39)
        Me.tabPanel12.Controls.Add(Me.LabelNC37)
        Me.tabPanel12.Controls.Add(Me.DropDown_SliceDirection)
        Me.tabPanel12.Controls.Add(Me.LabelNC68)
        Me.tabPanel12.Controls.Add(Me.Spin_StartAngle)
        Me.tabPanel12.Controls.Add(Me.LabelNC62)
        Me.tabPanel12.Controls.Add(Me.PanelNC13)
        Me.tabPanel12.Controls.Add(Me.PanelNC21)
        Me.tabPanel12.Controls.Add(Me.SplitButton1)
        Me.tabPanel12.Controls.Add(Me.LabelNC40)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC1)
        Me.tabPanel12.Controls.Add(Me.PanelNC30)
        Me.tabPanel12.Controls.Add(Me.SplitButton2)
        Me.tabPanel12.Controls.Add(Me.PanelNC33)
        Me.tabPanel12.Controls.Add(Me.PanelNC55)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC3)
        Me.tabPanel12.Controls.Add(Me.PanelNC56)
        Me.tabPanel12.Controls.Add(Me.ButtonNC4)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC4)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline3)
        Me.tabPanel12.Controls.Add(Me.PanelNC57)
        Me.tabPanel12.Controls.Add(Me.LabelNC54)
        Me.tabPanel12.Controls.Add(Me.LabelNC63)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC2)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC5)
        Me.tabPanel12.Controls.Add(Me.LabelNC66)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline7)
        Me.tabPanel12.Controls.Add(Me.PanelNC58)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC1)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC2)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC3)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC4)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC5)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC6)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC7)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC8)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC9)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC10)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC11)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC12)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC13)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC14)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC15)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC16)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC17)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC18)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC19)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC20)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC21)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC22)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC23)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC24)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNC25)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC3)
        Me.tabPanel12.Controls.Add(Me.LabelNC67)
        Me.tabPanel12.Controls.Add(Me.LabelNC69)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC4)
        Me.tabPanel12.Controls.Add(Me.LabelNC70)
        Me.tabPanel12.Controls.Add(Me.LabelNC71)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC5)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC6)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC7)
        Me.tabPanel12.Controls.Add(Me.LabelNC72)
        Me.tabPanel12.Controls.Add(Me.PanelNC59)
        Me.tabPanel12.Controls.Add(Me.ButtonNC5)
        Me.tabPanel12.Controls.Add(Me.ButtonNC6)
        Me.tabPanel12.Controls.Add(Me.ListBoxNC1)
        Me.tabPanel12.Controls.Add(Me.LabelNC89)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC9)
        Me.tabPanel12.Controls.Add(Me.PanelNC89)
        Me.tabPanel12.Controls.Add(Me.ButtonNC11)
        Me.tabPanel12.Controls.Add(Me.PanelNC90)
        Me.tabPanel12.Controls.Add(Me.ButtonNC12)
        Me.tabPanel12.Controls.Add(Me.PanelNC91)
        Me.tabPanel12.Controls.Add(Me.TextBoxNC2)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC10)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC11)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC12)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline32)
        Me.tabPanel12.Controls.Add(Me.CheckedListBox1)
        Me.tabPanel12.Controls.Add(Me.PanelNC93)
        Me.tabPanel12.Controls.Add(Me.LabelNC90)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC12)
        Me.tabPanel12.Controls.Add(Me.LabelNC91)
        Me.tabPanel12.Controls.Add(Me.LabelNC92)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNC19)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC13)
        Me.tabPanel12.Controls.Add(Me.LabelNC93)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline33)
        Me.tabPanel12.Controls.Add(Me.PanelNC94)
        Me.tabPanel12.Controls.Add(Me.PanelNC95)
        Me.tabPanel12.Controls.Add(Me.LabelNC94)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC14)
        Me.tabPanel12.Controls.Add(Me.LabelNC95)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC15)
        Me.tabPanel12.Controls.Add(Me.ButtonNC13)
        Me.tabPanel12.Controls.Add(Me.ButtonNC14)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC13)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline34)
        Me.tabPanel12.Controls.Add(Me.PanelNC97)
        Me.tabPanel12.Controls.Add(Me.LabelNC96)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC16)
        Me.tabPanel12.Controls.Add(Me.LabelNC97)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNC17)
        Me.tabPanel12.Controls.Add(Me.ButtonNC15)
        Me.tabPanel12.Controls.Add(Me.ButtonNC16)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC14)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline35)
        Me.tabPanel12.Controls.Add(Me.PanelNC119)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline45)
        Me.tabPanel12.Controls.Add(Me.PanelNC125)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline47)
        Me.tabPanel12.Controls.Add(Me.PanelNC98)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelColorSource_PieOut)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelFont_PieOut)
        Me.tabPanel12.Controls.Add(Me.Check_LegendShowGroups_PieOut)
        Me.tabPanel12.Controls.Add(Me.PanelNC99)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelFontI_PieOut)
        Me.tabPanel12.Controls.Add(Me.TextBox_GLabelText_PieOut)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomLabel_PieOut)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomLayout_PieOut)
        Me.tabPanel12.Controls.Add(Me.Check_GLabelCustomFont_PieOut)
        Me.tabPanel12.Controls.Add(Me.ListBox_GroupLegend_PieOut)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLabelAngle)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLabelShiftH)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLabelShiftV)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLabelExtraRadius)
        Me.tabPanel12.Controls.Add(Me.Spin_ExtraRadiusAll)
        Me.tabPanel12.Controls.Add(Me.Spin_ExtraRadiusAll_Value)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelColorSource_PieValue)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelFont_PieValue)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelAngleAll_PieOut)
        Me.tabPanel12.Controls.Add(Me.Radio_RotationCustom)
        Me.tabPanel12.Controls.Add(Me.Radio_RotationWithSlice)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelAngleAll_PieValue)
        Me.tabPanel12.Controls.Add(Me.Check_LegendShowGroups_PieValue)
        Me.tabPanel12.Controls.Add(Me.Check_LegendShowGroups_PiePercent)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelAngleAll_PiePercent)
        Me.tabPanel12.Controls.Add(Me.Spin_ExtraRadiusAll_Percent)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLabelColorSource_PiePercent)
        Me.tabPanel12.Controls.Add(Me.Btn_GLabelFont_PiePercent)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLineShiftStartY)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLineShiftStartX)
        Me.tabPanel12.Controls.Add(Me.Check_GLineCustomFormat)
        Me.tabPanel12.Controls.Add(Me.Check_GLineCustomStart)
        Me.tabPanel12.Controls.Add(Me.ListBox_GroupLines)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLineStart)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLineEnd)
        Me.tabPanel12.Controls.Add(Me.Check_ShowConnectingLines)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline41)
        Me.tabPanel12.Controls.Add(Me.Btn_GLineCustomConnectingLineFormat)
        Me.tabPanel12.Controls.Add(Me.Btn_ConnectingLineFormat)
        Me.tabPanel12.Controls.Add(Me.PanelNC130)
        Me.tabPanel12.Controls.Add(Me.LabelNC111)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLineCustomEnd)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLineShiftEndY)
        Me.tabPanel12.Controls.Add(Me.LabelNC114)
        Me.tabPanel12.Controls.Add(Me.Spin_CustomLineShiftEndX)
        Me.tabPanel12.Controls.Add(Me.LabelNC115)
        Me.tabPanel12.Controls.Add(Me.Check_GLineCustomEnd)
        Me.tabPanel12.Controls.Add(Me.LabelNC99)
        Me.tabPanel12.Controls.Add(Me.DropDown_GLineCustomStart)
        Me.tabPanel12.Controls.Add(Me.PanelNC138)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline49)
        Me.tabPanel12.Controls.Add(Me.PanelNC96)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline40)
        Me.tabPanel12.Controls.Add(Me.PanelNC140)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline52)
        Me.tabPanel12.Controls.Add(Me.HeadingLine5)
        Me.tabPanel12.Controls.Add(Me.PanelNC22)
        Me.tabPanel12.Controls.Add(Me.Radio_ExampleCustom)
        Me.tabPanel12.Controls.Add(Me.Radio_ExampleAuto)
        Me.tabPanel12.Controls.Add(Me.Btn_ValueFormat)
        Me.tabPanel12.Controls.Add(Me.Btn_PercentFormat)
        Me.tabPanel12.Controls.Add(Me.HeadingLine6)
        Me.tabPanel12.Controls.Add(Me.HeadingLine1)
        Me.tabPanel12.Controls.Add(Me.HeadingLine2)
        Me.tabPanel12.Controls.Add(Me.HeadingLine7)
        Me.tabPanel12.Controls.Add(Me.ButtonNC17)
        Me.tabPanel12.Controls.Add(Me.Check_CancelInteractive)
        Me.tabPanel12.Controls.Add(Me._checkMinorTicksRight)
        Me.tabPanel12.Controls.Add(Me._checkMinorTicksLeft)
        Me.tabPanel12.Controls.Add(Me._checkTickLabelsRight)
        Me.tabPanel12.Controls.Add(Me._checkTickLabelsLeft)
        Me.tabPanel12.Controls.Add(Me._checkBottomLine)
        Me.tabPanel12.Controls.Add(Me._checkTopLine)
        Me.tabPanel12.Controls.Add(Me._checkTickLabelsBottom)
        Me.tabPanel12.Controls.Add(Me._checkTickLabelsTop)
        Me.tabPanel12.Controls.Add(Me._checkMajorTicksBottom)
        Me.tabPanel12.Controls.Add(Me._checkMajorTicksTop)
        Me.tabPanel12.Controls.Add(Me._checkMinorTicksBottom)
        Me.tabPanel12.Controls.Add(Me._checkMinorTicksTop)
        Me.tabPanel12.Controls.Add(Me._checkTopLabel)
        Me.tabPanel12.Controls.Add(Me._btnLeftAxisLine)
        Me.tabPanel12.Controls.Add(Me._btnBottomAxisLine)
        Me.tabPanel12.Controls.Add(Me._btnLine2Vert)
        Me.tabPanel12.Controls.Add(Me._btnLine1Vert)
        Me.tabPanel12.Controls.Add(Me._btnGridMinorV)
        Me.tabPanel12.Controls.Add(Me._btnGridMajorV)
        Me.tabPanel12.Controls.Add(Me._btnLine2Hort)
        Me.tabPanel12.Controls.Add(Me._btnLine1Hort)
        Me.tabPanel12.Controls.Add(Me._btnGridMinorH)
        Me.tabPanel12.Controls.Add(Me._btnGridMajorH)
        Me.tabPanel12.Controls.Add(Me._btnTopLabelShift)
        Me.tabPanel12.Controls.Add(Me._btnLeftLabelShift)
        Me.tabPanel12.Controls.Add(Me._btnTitleBottom2Shift)
        Me.tabPanel12.Controls.Add(Me._btnTitleTop1Shift)
        Me.tabPanel12.Controls.Add(Me._btnTitleBottom1Shift)
        Me.tabPanel12.Controls.Add(Me._btnTitleTop2Shift)
        Me.tabPanel12.Controls.Add(Me._btnLeftRefLabShift)
        Me.tabPanel12.Controls.Add(Me._btnBottomRefLabShift)
        Me.tabPanel12.Controls.Add(Me._btnLegendShift)
        Me.tabPanel12.Controls.Add(Me._btnBottomLabelShift)
        Me.tabPanel12.Controls.Add(Me._comboBottomLabel)
        Me.tabPanel12.Controls.Add(Me._btnBottomAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me._btnRightLabelShift)
        Me.tabPanel12.Controls.Add(Me._comboRightLabel)
        Me.tabPanel12.Controls.Add(Me._btnRightAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me._btnRightAxisLine)
        Me.tabPanel12.Controls.Add(Me._btnTopAxisLine)
        Me.tabPanel12.Controls.Add(Me._btnRightRefLabShift)
        Me.tabPanel12.Controls.Add(Me._tabButton15)
        Me.tabPanel12.Controls.Add(Me._tabButton13)
        Me.tabPanel12.Controls.Add(Me._tabButton16)
        Me.tabPanel12.Controls.Add(Me.spinLegendMarginLeft)
        Me.tabPanel12.Controls.Add(Me.spinExNumGroups)
        Me.tabPanel12.Controls.Add(Me.radio5)
        Me.tabPanel12.Controls.Add(Me.radio14)
        Me.tabPanel12.Controls.Add(Me.radio9)
        Me.tabPanel12.Controls.Add(Me.radio4)
        Me.tabPanel12.Controls.Add(Me.radio18)
        Me.tabPanel12.Controls.Add(Me.radio13)
        Me.tabPanel12.Controls.Add(Me.radio8)
        Me.tabPanel12.Controls.Add(Me.radio21)
        Me.tabPanel12.Controls.Add(Me.radio20)
        Me.tabPanel12.Controls.Add(Me.radio19)
        Me.tabPanel12.Controls.Add(Me.radio3)
        Me.tabPanel12.Controls.Add(Me.radio2)
        Me.tabPanel12.Controls.Add(Me.radio1)
        Me.tabPanel12.Controls.Add(Me.radio17)
        Me.tabPanel12.Controls.Add(Me.radio16)
        Me.tabPanel12.Controls.Add(Me.radio15)
        Me.tabPanel12.Controls.Add(Me.radio12)
        Me.tabPanel12.Controls.Add(Me.radio11)
        Me.tabPanel12.Controls.Add(Me.radio10)
        Me.tabPanel12.Controls.Add(Me.radio7)
        Me.tabPanel12.Controls.Add(Me.radio6)
        Me.tabPanel12.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.tabPanel12.Controls.Add(Me.btnGLabelFontI)
        Me.tabPanel12.Controls.Add(Me.textBoxRefLineY2)
        Me.tabPanel12.Controls.Add(Me.textBoxRefLineX2)
        Me.tabPanel12.Controls.Add(Me.textBoxRefLineY1)
        Me.tabPanel12.Controls.Add(Me.textBoxRefLineX1)
        Me.tabPanel12.Controls.Add(Me.btnRefLine)
        Me.tabPanel12.Controls.Add(Me.radio25)
        Me.tabPanel12.Controls.Add(Me.radio24)
        Me.tabPanel12.Controls.Add(Me.radio23)
        Me.tabPanel12.Controls.Add(Me.radio22)
        Me.tabPanel12.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.tabPanel12.Controls.Add(Me.spinLegendSpacingAfter)
        Me.tabPanel12.Controls.Add(Me.spinLegendSpacingBefore)
        Me.tabPanel12.Controls.Add(Me.spinLegendMarginRight)
        Me.tabPanel12.Controls.Add(Me.spinLegendMarginTop)
        Me.tabPanel12.Controls.Add(Me.spinLegendMarginBottom)
        Me.tabPanel12.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me.tabPanel12.Controls.Add(Me.spinLegMargInBottom)
        Me.tabPanel12.Controls.Add(Me.spinLegMargInTop)
        Me.tabPanel12.Controls.Add(Me.spinLegMargInRight)
        Me.tabPanel12.Controls.Add(Me.spinLegMargInLeft)
        Me.tabPanel12.Controls.Add(Me.dropDownLegendVertSpacingGrp)
        Me.tabPanel12.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me.tabPanel12.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me.tabPanel12.Controls.Add(Me.checkGLabelCustomSize)
        Me.tabPanel12.Controls.Add(Me.checkLegendShowGroups)
        Me.tabPanel12.Controls.Add(Me.spinLegendMargSymText)
        Me.tabPanel12.Controls.Add(Me.dropDownNumLegendColumns)
        Me.tabPanel12.Controls.Add(Me.dropDownLegendEntryOrder)
        Me.tabPanel12.Controls.Add(Me.checkLegendNewColGroup)
        Me.tabPanel12.Controls.Add(Me.checkLegendShowTitle2)
        Me.tabPanel12.Controls.Add(Me.btnLegend2Shift)
        Me.tabPanel12.Controls.Add(Me.comboLegend2)
        Me.tabPanel12.Controls.Add(Me.btnLegend2Font)
        Me.tabPanel12.Controls.Add(Me.checkLegendShowTitle)
        Me.tabPanel12.Controls.Add(Me.Label01)
        Me.tabPanel12.Controls.Add(Me.Button01)
        Me.tabPanel12.Controls.Add(Me.ComboBox01)
        Me.tabPanel12.Controls.Add(Me.Panel01)
        Me.tabPanel12.Controls.Add(Me.Label02)
        Me.tabPanel12.Controls.Add(Me.ComboBox02)
        Me.tabPanel12.Controls.Add(Me.ComboBox03)
        Me.tabPanel12.Controls.Add(Me.Label03)
        Me.tabPanel12.Controls.Add(Me.Label04)
        Me.tabPanel12.Controls.Add(Me.Panel02)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline01)
        Me.tabPanel12.Controls.Add(Me.Panel03)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline02)
        Me.tabPanel12.Controls.Add(Me.Label05)
        Me.tabPanel12.Controls.Add(Me.ComboBox04)
        Me.tabPanel12.Controls.Add(Me.Panel04)
        Me.tabPanel12.Controls.Add(Me.Label06)
        Me.tabPanel12.Controls.Add(Me.ComboBox05)
        Me.tabPanel12.Controls.Add(Me.ComboBox06)
        Me.tabPanel12.Controls.Add(Me.Label07)
        Me.tabPanel12.Controls.Add(Me.Label08)
        Me.tabPanel12.Controls.Add(Me.Label09)
        Me.tabPanel12.Controls.Add(Me.Label10)
        Me.tabPanel12.Controls.Add(Me.Panel05)
        Me.tabPanel12.Controls.Add(Me.Button02)
        Me.tabPanel12.Controls.Add(Me.HeadingUnderline03)
        Me.tabPanel12.Controls.Add(Me.Button03)
        Me.tabPanel12.Controls.Add(Me.Button04)
        Me.tabPanel12.Controls.Add(Me.Label12)
        Me.tabPanel12.Controls.Add(Me.Button05)
        Me.tabPanel12.Controls.Add(Me.Button06)
        Me.tabPanel12.Controls.Add(Me.ListBox01)
        Me.tabPanel12.Controls.Add(Me.Button07)
        Me.tabPanel12.Controls.Add(Me.Button08)
        Me.tabPanel12.Controls.Add(Me.Button09)
        Me.tabPanel12.Controls.Add(Me.Panel06)
        Me.tabPanel12.Controls.Add(Me.Button11)
        Me.tabPanel12.Controls.Add(Me.ListBox02)
        Me.tabPanel12.Controls.Add(Me.Label13)
        Me.tabPanel12.Controls.Add(Me.HeadingLine01)
        Me.tabPanel12.Controls.Add(Me.Button12)
        Me.tabPanel12.Controls.Add(Me.Button13)
        Me.tabPanel12.Controls.Add(Me.ComboBox07)
        Me.tabPanel12.Controls.Add(Me.ComboBox08)
        Me.tabPanel12.Controls.Add(Me.ComboBox09)
        Me.tabPanel12.Controls.Add(Me.ComboBox10)
        Me.tabPanel12.Controls.Add(Me.ComboBox11)
        Me.tabPanel12.Controls.Add(Me.ComboBox12)
        Me.tabPanel12.Controls.Add(Me.ComboBox13)
        Me.tabPanel12.Controls.Add(Me.ComboBox14)
        Me.tabPanel12.Controls.Add(Me.ComboBox15)
        Me.tabPanel12.Controls.Add(Me.ComboBox16)
        Me.tabPanel12.Controls.Add(Me.comboYCrossesXRight)
        Me.tabPanel12.Controls.Add(Me.comboXCrossesYTop)
        Me.tabPanel12.Controls.Add(Me.comboXCrossesYBottom)
        Me.tabPanel12.Controls.Add(Me.comboXGrid2)
        Me.tabPanel12.Controls.Add(Me.comboYGrid2)
        Me.tabPanel12.Controls.Add(Me.comboYGrid1)
        Me.tabPanel12.Controls.Add(Me.comboXGrid1)
        Me.tabPanel12.Controls.Add(Me.checkExYIntsOnly)
        Me.tabPanel12.Controls.Add(Me.comboExYMax)
        Me.tabPanel12.Controls.Add(Me.comboExYMin)
        Me.tabPanel12.Controls.Add(Me.btnExNewData)
        Me.tabPanel12.Controls.Add(Me.checkBackgroundFrame)
        Me.tabPanel12.Controls.Add(Me.btnBackgroundFrame)
        Me.tabPanel12.Controls.Add(Me.checkBackgroundFill)
        Me.tabPanel12.Controls.Add(Me.checkInteriorFill)
        Me.tabPanel12.Controls.Add(Me.panelPicBox)
        Me.tabPanel12.Controls.Add(Me.checkExActualSize)
        Me.tabPanel12.Controls.Add(Me.btnExHide)
        Me.tabPanel12.Controls.Add(Me.btnDetach)
        Me.tabPanel12.Controls.Add(Me._radioExampleCustom)
        Me.tabPanel12.Controls.Add(Me._comboLegend)
        Me.tabPanel12.Controls.Add(Me._btnLegendFont)
        Me.tabPanel12.Controls.Add(Me._btnTitleTop1Font)
        Me.tabPanel12.Controls.Add(Me._checkLegend)
        Me.tabPanel12.Controls.Add(Me._checkTitleTop1)
        Me.tabPanel12.Controls.Add(Me._btnTitleBottom2Font)
        Me.tabPanel12.Controls.Add(Me._btnTitleTop2Font)
        Me.tabPanel12.Controls.Add(Me._comboTitleBottom2)
        Me.tabPanel12.Controls.Add(Me._checkTitleTop2)
        Me.tabPanel12.Controls.Add(Me._comboTitleBottom1)
        Me.tabPanel12.Controls.Add(Me._comboTitleTop2)
        Me.tabPanel12.Controls.Add(Me._checkTitleBottom2)
        Me.tabPanel12.Controls.Add(Me._checkTitleBottom1)
        Me.tabPanel12.Controls.Add(Me._comboTitleTop1)
        Me.tabPanel12.Controls.Add(Me._btnTitleBottom1Font)
        Me.tabPanel12.Controls.Add(Me._btnInteriorFill)
        Me.tabPanel12.Controls.Add(Me._btnBackgroundFill)
        Me.tabPanel12.Controls.Add(Me._checkMajorGridX)
        Me.tabPanel12.Controls.Add(Me._checkMinorGridX)
        Me.tabPanel12.Controls.Add(Me._checkLine1Hort)
        Me.tabPanel12.Controls.Add(Me._checkLine2Vert)
        Me.tabPanel12.Controls.Add(Me._checkMajorGridY)
        Me.tabPanel12.Controls.Add(Me._checkLine1Vert)
        Me.tabPanel12.Controls.Add(Me._checkMinorGridY)
        Me.tabPanel12.Controls.Add(Me._checkLine2Hort)
        Me.tabPanel12.Controls.Add(Me._btnLeftAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me._comboLeftLabel)
        Me.tabPanel12.Controls.Add(Me._btnTopAxisLabelFont)
        Me.tabPanel12.Controls.Add(Me._comboTopLabel)
        Me.tabPanel12.Controls.Add(Me._checkBottomLabel)
        Me.tabPanel12.Controls.Add(Me._checkRightLabel)
        Me.tabPanel12.Controls.Add(Me._checkLeftLabel)
        Me.tabPanel12.Controls.Add(Me._checkRightLine)
        Me.tabPanel12.Controls.Add(Me._checkLeftLine)
        Me.tabPanel12.Controls.Add(Me._btnTopMinorTick)
        Me.tabPanel12.Controls.Add(Me._btnTopMajorTick)
        Me.tabPanel12.Controls.Add(Me._btnLeftMajorTick)
        Me.tabPanel12.Controls.Add(Me._btnLeftMinorTick)
        Me.tabPanel12.Controls.Add(Me._dropDownLeftDecimals)
        Me.tabPanel12.Controls.Add(Me._btnLeftRefLabFont)
        Me.tabPanel12.Controls.Add(Me._dropDownBottomDecimals)
        Me.tabPanel12.Controls.Add(Me._btnBottomRefLabFont)
        Me.tabPanel12.Controls.Add(Me._checkMajorTicksRight)
        Me.tabPanel12.Controls.Add(Me._checkMajorTicksLeft)
        Me.tabPanel12.Controls.Add(Me.btnAxis1Line)
        Me.tabPanel12.Controls.Add(Me.btnAxis2GridMax)
        Me.tabPanel12.Controls.Add(Me.btnAxis2GridMin)
        Me.tabPanel12.Controls.Add(Me.btnAxis2Line)
        Me.tabPanel12.Controls.Add(Me.btnAxis3Line)
        Me.tabPanel12.Controls.Add(Me.btnAxis4Line)
        Me.tabPanel12.Controls.Add(Me.btnAxis4MajorGridAxis1)
        Me.tabPanel12.Controls.Add(Me.btnAxis4MajorGridAxis3)
        Me.tabPanel12.Controls.Add(Me.btnAxis4MinorGridAxis1)
        Me.tabPanel12.Controls.Add(Me.btnAxis4MinorGridAxis3)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat1)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat10)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat11)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat12)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat2)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat3)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat4)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat5)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat6)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat7)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat8)
        Me.tabPanel12.Controls.Add(Me.btnAxisLabelFormat9)
        Me.tabPanel12.Controls.Add(Me.btnAxisLineFormat1)
        Me.tabPanel12.Controls.Add(Me.btnAxisLineFormat2)
        Me.tabPanel12.Controls.Add(Me.btnBackgroundFillColor)
        Me.tabPanel12.Controls.Add(Me.BtnConnectingLineFormat)
        Me.tabPanel12.Controls.Add(Me.btnCustomFormat1)
        Me.tabPanel12.Controls.Add(Me.btnCustomFormat2)
        Me.tabPanel12.Controls.Add(Me.BtnGLineCustomConnectingLineFormat)
        Me.tabPanel12.Controls.Add(Me.btnGridXMajor)
        Me.tabPanel12.Controls.Add(Me.btnGridXMinor)
        Me.tabPanel12.Controls.Add(Me.btnInteriorFillColor)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat1)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat2)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat3)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat4)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat5)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat6)
        Me.tabPanel12.Controls.Add(Me.btnLegendFormat7)
        Me.tabPanel12.Controls.Add(Me.BtnPercentFormat)
        Me.tabPanel12.Controls.Add(Me.btnRefFormat1)
        Me.tabPanel12.Controls.Add(Me.btnRefFormat2)
        Me.tabPanel12.Controls.Add(Me.btnRefFormat3)
        Me.tabPanel12.Controls.Add(Me.btnRefFormat4)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat1)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat10)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat2)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat3)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat4)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat5)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat6)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat7)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat8)
        Me.tabPanel12.Controls.Add(Me.btnTickFormat9)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat1)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat10)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat11)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat12)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat13)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat14)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat15)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat16)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat2)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat3)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat4)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat5)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat6)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat7)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat8)
        Me.tabPanel12.Controls.Add(Me.btnTitleFormat9)
        Me.tabPanel12.Controls.Add(Me.BtnValueFormat)
        Me.tabPanel12.Controls.Add(Me.Button012)
        Me.tabPanel12.Controls.Add(Me.Button022)
        Me.tabPanel12.Controls.Add(Me.Button032)
        Me.tabPanel12.Controls.Add(Me.Button042)
        Me.tabPanel12.Controls.Add(Me.Button052)
        Me.tabPanel12.Controls.Add(Me.Button062)
        Me.tabPanel12.Controls.Add(Me.Button072)
        Me.tabPanel12.Controls.Add(Me.Button082)
        Me.tabPanel12.Controls.Add(Me.Button083)
        Me.tabPanel12.Controls.Add(Me.Button093)
        Me.tabPanel12.Controls.Add(Me.Button102)
        Me.tabPanel12.Controls.Add(Me.Button103)
        Me.tabPanel12.Controls.Add(Me.Button112)
        Me.tabPanel12.Controls.Add(Me.Button113)
        Me.tabPanel12.Controls.Add(Me.Button122)
        Me.tabPanel12.Controls.Add(Me.Button123)
        Me.tabPanel12.Controls.Add(Me.Button132)
        Me.tabPanel12.Controls.Add(Me.Button133)
        Me.tabPanel12.Controls.Add(Me.Button14)
        Me.tabPanel12.Controls.Add(Me.Button142)
        Me.tabPanel12.Controls.Add(Me.Button143)
        Me.tabPanel12.Controls.Add(Me.Button15)
        Me.tabPanel12.Controls.Add(Me.Button152)
        Me.tabPanel12.Controls.Add(Me.Button2)
        Me.tabPanel12.Controls.Add(Me.Button22)
        Me.tabPanel12.Controls.Add(Me.Button3)
        Me.tabPanel12.Controls.Add(Me.Button4)
        Me.tabPanel12.Controls.Add(Me.Button48)
        Me.tabPanel12.Controls.Add(Me.Button49)
        Me.tabPanel12.Controls.Add(Me.Button5)
        Me.tabPanel12.Controls.Add(Me.Button6)
        Me.tabPanel12.Controls.Add(Me.Button62)
        Me.tabPanel12.Controls.Add(Me.Button7)
        Me.tabPanel12.Controls.Add(Me.Button72)
        Me.tabPanel12.Controls.Add(Me.Button73)
        Me.tabPanel12.Controls.Add(Me.Button8)
        Me.tabPanel12.Controls.Add(Me.Button9)
        Me.tabPanel12.Controls.Add(Me.ButtonFirst)
        Me.tabPanel12.Controls.Add(Me.ButtonMain)
        Me.tabPanel12.Controls.Add(Me.ButtonNC30)
        Me.tabPanel12.Controls.Add(Me.ButtonNC32)
        Me.tabPanel12.Controls.Add(Me.ButtonNC33)
        Me.tabPanel12.Controls.Add(Me.ButtonNC82)
        Me.tabPanel12.Controls.Add(Me.ButtonNC84)
        Me.tabPanel12.Controls.Add(Me.ButtonNC88)
        Me.tabPanel12.Controls.Add(Me.ButtonNC90)
        Me.tabPanel12.Controls.Add(Me.ButtonOrange01)
        Me.tabPanel12.Controls.Add(Me.ButtonSecond)
        Me.tabPanel12.Controls.Add(Me.ButtonSlot52)
        Me.tabPanel12.Controls.Add(Me.ButtonThird)
        Me.tabPanel12.Controls.Add(Me.cboAxis1Label)
        Me.tabPanel12.Controls.Add(Me.cboAxis1RefDecimals)
        Me.tabPanel12.Controls.Add(Me.cboAxis2Label)
        Me.tabPanel12.Controls.Add(Me.cboAxis2RefDecimals)
        Me.tabPanel12.Controls.Add(Me.cboAxis3Label)
        Me.tabPanel12.Controls.Add(Me.cboAxis3RefDecimals)
        Me.tabPanel12.Controls.Add(Me.cboAxis4Label)
        Me.tabPanel12.Controls.Add(Me.cboAxis4RefDecimals)
        Me.tabPanel12.Controls.Add(Me.cboGroupLegendLabelFontName)
        Me.tabPanel12.Controls.Add(Me.cboGroupLegendLabelFontName2)
        Me.tabPanel12.Controls.Add(Me.cboLabelsOutAngle)
        Me.tabPanel12.Controls.Add(Me.cboLegendEntryDirection)
        Me.tabPanel12.Controls.Add(Me.cboLegendNumColumns)
        Me.tabPanel12.Controls.Add(Me.cboLegendSymDisplayType)
        Me.tabPanel12.Controls.Add(Me.cboLegendVertSpacing)
        Me.tabPanel12.Controls.Add(Me.cboPercentsAngle)
        Me.tabPanel12.Controls.Add(Me.cboPercentsColorSource)
        Me.tabPanel12.Controls.Add(Me.cboTitle1FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle2FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle3FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle4FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle5FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle6FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle7FontName)
        Me.tabPanel12.Controls.Add(Me.cboTitle8FontName)
        Me.tabPanel12.Controls.Add(Me.cboValuesAngle)
        Me.tabPanel12.Controls.Add(Me.cboValuesColorSource)
        Me.tabPanel12.Controls.Add(Me.CheckBox022)
        Me.tabPanel12.Controls.Add(Me.CheckBox03)
        Me.tabPanel12.Controls.Add(Me.CheckBox032)
        Me.tabPanel12.Controls.Add(Me.CheckBox04)
        Me.tabPanel12.Controls.Add(Me.CheckBox042)
        Me.tabPanel12.Controls.Add(Me.CheckBox05)
        Me.tabPanel12.Controls.Add(Me.CheckBox052)
        Me.tabPanel12.Controls.Add(Me.CheckBox06)
        Me.tabPanel12.Controls.Add(Me.CheckBox062)
        Me.tabPanel12.Controls.Add(Me.CheckBox07)
        Me.tabPanel12.Controls.Add(Me.CheckBox072)
        Me.tabPanel12.Controls.Add(Me.CheckBox08)
        Me.tabPanel12.Controls.Add(Me.CheckBox082)
        Me.tabPanel12.Controls.Add(Me.CheckBox09)
        Me.tabPanel12.Controls.Add(Me.CheckBox092)
        Me.tabPanel12.Controls.Add(Me.CheckBox1)
        Me.tabPanel12.Controls.Add(Me.CheckBox10)
        Me.tabPanel12.Controls.Add(Me.CheckBox103)
        Me.tabPanel12.Controls.Add(Me.CheckBox11)
        Me.tabPanel12.Controls.Add(Me.CheckBox112)
        Me.tabPanel12.Controls.Add(Me.CheckBox12)
        Me.tabPanel12.Controls.Add(Me.CheckBox122)
        Me.tabPanel12.Controls.Add(Me.CheckBox123)
        Me.tabPanel12.Controls.Add(Me.CheckBox13)
        Me.tabPanel12.Controls.Add(Me.CheckBox132)
        Me.tabPanel12.Controls.Add(Me.CheckBox14)
        Me.tabPanel12.Controls.Add(Me.CheckBox142)
        Me.tabPanel12.Controls.Add(Me.CheckBox143)
        Me.tabPanel12.Controls.Add(Me.CheckBox15)
        Me.tabPanel12.Controls.Add(Me.CheckBox16)
        Me.tabPanel12.Controls.Add(Me.CheckBox162)
        Me.tabPanel12.Controls.Add(Me.CheckBox17)
        Me.tabPanel12.Controls.Add(Me.CheckBox18)
        Me.tabPanel12.Controls.Add(Me.CheckBox19)
        Me.tabPanel12.Controls.Add(Me.CheckBox20)
        Me.tabPanel12.Controls.Add(Me.CheckBox21)
        Me.tabPanel12.Controls.Add(Me.CheckBox22)
        Me.tabPanel12.Controls.Add(Me.CheckBox23)
        Me.tabPanel12.Controls.Add(Me.CheckBox32)
        Me.tabPanel12.Controls.Add(Me.CheckBox42)
        Me.tabPanel12.Controls.Add(Me.CheckBox6)
        Me.tabPanel12.Controls.Add(Me.CheckBox60)
        Me.tabPanel12.Controls.Add(Me.CheckBox62)
        Me.tabPanel12.Controls.Add(Me.CheckBox92)
        Me.tabPanel12.Controls.Add(Me.CheckBox94)
        Me.tabPanel12.Controls.Add(Me.CheckBoxFifth)
        Me.tabPanel12.Controls.Add(Me.CheckBoxFirst)
        Me.tabPanel12.Controls.Add(Me.CheckBoxFourth)
        Me.tabPanel12.Controls.Add(Me.CheckBoxNC28)
        Me.tabPanel12.Controls.Add(Me.CheckBoxSecond)
        Me.tabPanel12.Controls.Add(Me.CheckBoxSlot53)
        Me.tabPanel12.Controls.Add(Me.CheckBoxThird)
        Me.tabPanel12.Controls.Add(Me.CheckCancelInteractive)
        Me.tabPanel12.Controls.Add(Me.CheckedList18)
        Me.tabPanel12.Controls.Add(Me.CheckedList96)
        Me.tabPanel12.Controls.Add(Me.CheckedListBox12)
        Me.tabPanel12.Controls.Add(Me.CheckedListBox16)
        Me.tabPanel12.Controls.Add(Me.CheckedListBox18)
        Me.tabPanel12.Controls.Add(Me.CheckedListBox20)
        Me.tabPanel12.Controls.Add(Me.CheckGLineCustomEnd)
        Me.tabPanel12.Controls.Add(Me.CheckShowConnectingLines)
        Me.tabPanel12.Controls.Add(Me.chkAxis1Label)
        Me.tabPanel12.Controls.Add(Me.chkAxis2Label)
        Me.tabPanel12.Controls.Add(Me.chkAxis3Label)
        Me.tabPanel12.Controls.Add(Me.chkAxis4Label)
        Me.tabPanel12.Controls.Add(Me.chkGridXMajor)
        Me.tabPanel12.Controls.Add(Me.chkGridXMinor)
        Me.tabPanel12.Controls.Add(Me.chkGridY1Major)
        Me.tabPanel12.Controls.Add(Me.chkGridY1Minor)
        Me.tabPanel12.Controls.Add(Me.chkGridY2Major)
        Me.tabPanel12.Controls.Add(Me.chkGridY2Minor)
        Me.tabPanel12.Controls.Add(Me.chkGridY3Major)
        Me.tabPanel12.Controls.Add(Me.chkGridY3Minor)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendActive)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendGroups)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendLabel)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendLabel2)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendLabelsGroups)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendPercentsGroups)
        Me.tabPanel12.Controls.Add(Me.chkGroupLegendValuesGroups)
        Me.tabPanel12.Controls.Add(Me.chkLabelsOutCustomFont)
        Me.tabPanel12.Controls.Add(Me.chkLabelsOutCustomLabel)
        Me.tabPanel12.Controls.Add(Me.chkLabelsOutCustomLayout)
        Me.tabPanel12.Controls.Add(Me.chkLegendAddVerticalLine)
        Me.tabPanel12.Controls.Add(Me.chkLegendCustom)
        Me.tabPanel12.Controls.Add(Me.chkLegendNewColumn)
        Me.tabPanel12.Controls.Add(Me.chkLineAxis1)
        Me.tabPanel12.Controls.Add(Me.chkLineAxis2)
        Me.tabPanel12.Controls.Add(Me.chkLineAxis3)
        Me.tabPanel12.Controls.Add(Me.chkLineAxis4)
        Me.tabPanel12.Controls.Add(Me.chkLineConnect2Format)
        Me.tabPanel12.Controls.Add(Me.chkLineConnect2Start)
        Me.tabPanel12.Controls.Add(Me.chkRef1)
        Me.tabPanel12.Controls.Add(Me.chkRef2)
        Me.tabPanel12.Controls.Add(Me.chkRef3)
        Me.tabPanel12.Controls.Add(Me.chkRef4)
        Me.tabPanel12.Controls.Add(Me.chkTickMajor1)
        Me.tabPanel12.Controls.Add(Me.chkTickMajor2)
        Me.tabPanel12.Controls.Add(Me.chkTickMajor3)
        Me.tabPanel12.Controls.Add(Me.chkTickMajor4)
        Me.tabPanel12.Controls.Add(Me.chkTickMinor1)
        Me.tabPanel12.Controls.Add(Me.chkTickMinor2)
        Me.tabPanel12.Controls.Add(Me.chkTickMinor3)
        Me.tabPanel12.Controls.Add(Me.chkTickMinor4)
        Me.tabPanel12.Controls.Add(Me.ChkTitle1)
        Me.tabPanel12.Controls.Add(Me.ChkTitle2)
        Me.tabPanel12.Controls.Add(Me.ChkTitle3)
        Me.tabPanel12.Controls.Add(Me.ChkTitle4)
        Me.tabPanel12.Controls.Add(Me.ChkTitle5)
        Me.tabPanel12.Controls.Add(Me.ChkTitle6)
        Me.tabPanel12.Controls.Add(Me.ChkTitle7)
        Me.tabPanel12.Controls.Add(Me.ChkTitle8)
        Me.tabPanel12.Controls.Add(Me.ComboBox012)
        Me.tabPanel12.Controls.Add(Me.ComboBox022)
        Me.tabPanel12.Controls.Add(Me.ComboBox032)
        Me.tabPanel12.Controls.Add(Me.ComboBox1)
        Me.tabPanel12.Controls.Add(Me.ComboBox2)
        Me.tabPanel12.Controls.Add(Me.ComboBox22)
        Me.tabPanel12.Controls.Add(Me.ComboBox3)
        Me.tabPanel12.Controls.Add(Me.ComboBox32)
        Me.tabPanel12.Controls.Add(Me.ComboBox4)
        Me.tabPanel12.Controls.Add(Me.ComboBox42)
        Me.tabPanel12.Controls.Add(Me.ComboBox46)
        Me.tabPanel12.Controls.Add(Me.ComboBox5)
        Me.tabPanel12.Controls.Add(Me.ComboBox50)
        Me.tabPanel12.Controls.Add(Me.ComboBox52)
        Me.tabPanel12.Controls.Add(Me.ComboBox58)
        Me.tabPanel12.Controls.Add(Me.ComboBox6)
        Me.tabPanel12.Controls.Add(Me.ComboBox62)
        Me.tabPanel12.Controls.Add(Me.ComboBox66)
        Me.tabPanel12.Controls.Add(Me.ComboBox70)
        Me.tabPanel12.Controls.Add(Me.ComboBoxEighth)
        Me.tabPanel12.Controls.Add(Me.ComboBoxFifth)
        Me.tabPanel12.Controls.Add(Me.ComboBoxFourth)
        Me.tabPanel12.Controls.Add(Me.ComboBoxNinth)
        Me.tabPanel12.Controls.Add(Me.ComboBoxSecond)
        Me.tabPanel12.Controls.Add(Me.ComboBoxSeventh)
        Me.tabPanel12.Controls.Add(Me.ComboBoxSixth)
        Me.tabPanel12.Controls.Add(Me.ComboBoxSlot51)
        Me.tabPanel12.Controls.Add(Me.ComboBoxThird)
        Me.tabPanel12.Controls.Add(Me.DropDownGLineCustomEnd)
        Me.tabPanel12.Controls.Add(Me.DropDownGLineCustomStart)
        Me.tabPanel12.Controls.Add(Me.DropDownGLineEnd)
        Me.tabPanel12.Controls.Add(Me.DropDownGLineStart)
        Me.tabPanel12.Controls.Add(Me.ExplodeOffsetSpin)
        Me.tabPanel12.Controls.Add(Me.ExportSplitButton)
        Me.tabPanel12.Controls.Add(Me.GapWidthSpin)
        Me.tabPanel12.Controls.Add(Me.LabelOffsetSpin)
        Me.tabPanel12.Controls.Add(Me.LegendGroupsPanel)
        Me.tabPanel12.Controls.Add(Me.LineWidthSpin)
        Me.tabPanel12.Controls.Add(Me.Panel012)
        Me.tabPanel12.Controls.Add(Me.Panel022)
        Me.tabPanel12.Controls.Add(Me.Panel07)
        Me.tabPanel12.Controls.Add(Me.Panel08)
        Me.tabPanel12.Controls.Add(Me.Panel10)
        Me.tabPanel12.Controls.Add(Me.Panel108)
        Me.tabPanel12.Controls.Add(Me.Panel22)
        Me.tabPanel12.Controls.Add(Me.Panel38)
        Me.tabPanel12.Controls.Add(Me.Panel6)
        Me.tabPanel12.Controls.Add(Me.Panel64)
        Me.tabPanel12.Controls.Add(Me.Panel72)
        Me.tabPanel12.Controls.Add(Me.Panel76)
        Me.tabPanel12.Controls.Add(Me.Panel78)
        Me.tabPanel12.Controls.Add(Me.Panel80)
        Me.tabPanel12.Controls.Add(Me.Panel82)
        Me.tabPanel12.Controls.Add(Me.Panel83)
        Me.tabPanel12.Controls.Add(Me.Panel9)
        Me.tabPanel12.Controls.Add(Me.Panel90)
        Me.tabPanel12.Controls.Add(Me.Panel92)
        Me.tabPanel12.Controls.Add(Me.PanelAxis1Label)
        Me.tabPanel12.Controls.Add(Me.PanelAxis2Label)
        Me.tabPanel12.Controls.Add(Me.PanelAxis3Label)
        Me.tabPanel12.Controls.Add(Me.PanelAxis4Label)
        Me.tabPanel12.Controls.Add(Me.PanelEighth)
        Me.tabPanel12.Controls.Add(Me.PanelFifth)
        Me.tabPanel12.Controls.Add(Me.PanelGridXMajor)
        Me.tabPanel12.Controls.Add(Me.PanelGridXMinor)
        Me.tabPanel12.Controls.Add(Me.PanelGridY1Major)
        Me.tabPanel12.Controls.Add(Me.PanelGridY1Minor)
        Me.tabPanel12.Controls.Add(Me.PanelGridY2Major)
        Me.tabPanel12.Controls.Add(Me.PanelGridY2Minor)
        Me.tabPanel12.Controls.Add(Me.PanelGridY3Major)
        Me.tabPanel12.Controls.Add(Me.PanelGridY3Minor)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendGroupsFunc)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendGroupsMain)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendLabel)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendLabel2)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendLabelsGroupsMain)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendPercentsGroupsMain)
        Me.tabPanel12.Controls.Add(Me.PanelGroupLegendValuesGroupsMain)
        Me.tabPanel12.Controls.Add(Me.PanelLabelsOutCustomFont)
        Me.tabPanel12.Controls.Add(Me.PanelLabelsOutCustomLabel)
        Me.tabPanel12.Controls.Add(Me.PanelLabelsOutCustomLayout)
        Me.tabPanel12.Controls.Add(Me.PanelLegendAddVerticalLine)
        Me.tabPanel12.Controls.Add(Me.PanelLegendCustom)
        Me.tabPanel12.Controls.Add(Me.PanelLegendCustomSize)
        Me.tabPanel12.Controls.Add(Me.PanelLineAxis1)
        Me.tabPanel12.Controls.Add(Me.PanelLineAxis2)
        Me.tabPanel12.Controls.Add(Me.PanelLineAxis3)
        Me.tabPanel12.Controls.Add(Me.PanelLineAxis4)
        Me.tabPanel12.Controls.Add(Me.PanelLineConnect)
        Me.tabPanel12.Controls.Add(Me.PanelLineConnect2Format)
        Me.tabPanel12.Controls.Add(Me.PanelLineConnect2Start)
        Me.tabPanel12.Controls.Add(Me.PanelNc01)
        Me.tabPanel12.Controls.Add(Me.PanelNc02)
        Me.tabPanel12.Controls.Add(Me.PanelNc03)
        Me.tabPanel12.Controls.Add(Me.PanelNc04)
        Me.tabPanel12.Controls.Add(Me.PanelNc05)
        Me.tabPanel12.Controls.Add(Me.PanelNc06)
        Me.tabPanel12.Controls.Add(Me.PanelNc07)
        Me.tabPanel12.Controls.Add(Me.PanelNc08)
        Me.tabPanel12.Controls.Add(Me.PanelNc09)
        Me.tabPanel12.Controls.Add(Me.PanelNc12)
        Me.tabPanel12.Controls.Add(Me.PanelNC222)
        Me.tabPanel12.Controls.Add(Me.PanelNinth)
        Me.tabPanel12.Controls.Add(Me.PanelRef1)
        Me.tabPanel12.Controls.Add(Me.PanelRef2)
        Me.tabPanel12.Controls.Add(Me.PanelRef3)
        Me.tabPanel12.Controls.Add(Me.PanelRef4)
        Me.tabPanel12.Controls.Add(Me.PanelSixth)
        Me.tabPanel12.Controls.Add(Me.PanelSlot50)
        Me.tabPanel12.Controls.Add(Me.PanelSlot54)
        Me.tabPanel12.Controls.Add(Me.PanelSlot55)
        Me.tabPanel12.Controls.Add(Me.PanelThird)
        Me.tabPanel12.Controls.Add(Me.PanelTickMajor1)
        Me.tabPanel12.Controls.Add(Me.PanelTickMajor2)
        Me.tabPanel12.Controls.Add(Me.PanelTickMajor3)
        Me.tabPanel12.Controls.Add(Me.PanelTickMajor4)
        Me.tabPanel12.Controls.Add(Me.PanelTickMinor1)
        Me.tabPanel12.Controls.Add(Me.PanelTickMinor2)
        Me.tabPanel12.Controls.Add(Me.PanelTickMinor3)
        Me.tabPanel12.Controls.Add(Me.PanelTickMinor4)
        Me.tabPanel12.Controls.Add(Me.PanelTitle1)
        Me.tabPanel12.Controls.Add(Me.PanelTitle2)
        Me.tabPanel12.Controls.Add(Me.PanelTitle3)
        Me.tabPanel12.Controls.Add(Me.PanelTitle4)
        Me.tabPanel12.Controls.Add(Me.PanelTitle5)
        Me.tabPanel12.Controls.Add(Me.PanelTitle6)
        Me.tabPanel12.Controls.Add(Me.PanelTitle7)
        Me.tabPanel12.Controls.Add(Me.PanelTitle8)
        Me.tabPanel12.Controls.Add(Me.PieSizeSpin)
        Me.tabPanel12.Controls.Add(Me.PrintSplitButton)
        Me.tabPanel12.Controls.Add(Me.RadioButton1)
        Me.tabPanel12.Controls.Add(Me.RadioButton2)
        Me.tabPanel12.Controls.Add(Me.RadioButton3)
        Me.tabPanel12.Controls.Add(Me.RadioButton4)
        Me.tabPanel12.Controls.Add(Me.RadioButton52)
        Me.tabPanel12.Controls.Add(Me.RadioButton54)
        Me.tabPanel12.Controls.Add(Me.RadioButtonEighteenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonEighth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonEleventh)
        Me.tabPanel12.Controls.Add(Me.RadioButtonFifteenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonFifth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonFirst)
        Me.tabPanel12.Controls.Add(Me.RadioButtonFourteenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonFourth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNineteenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonNinth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonSecond)
        Me.tabPanel12.Controls.Add(Me.RadioButtonSeventeenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonSeventh)
        Me.tabPanel12.Controls.Add(Me.RadioButtonSixteenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonSixth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonTenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonThird)
        Me.tabPanel12.Controls.Add(Me.RadioButtonThirteenth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonTwelfth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonTwentieth)
        Me.tabPanel12.Controls.Add(Me.RadioButtonTwentyFirst)
        Me.tabPanel12.Controls.Add(Me.RadioExampleAuto)
        Me.tabPanel12.Controls.Add(Me.ShowLegendCheck)
        Me.tabPanel12.Controls.Add(Me.ShowValuesCheck)
        Me.tabPanel12.Controls.Add(Me.SpinBox1)
        Me.tabPanel12.Controls.Add(Me.SpinBox10)
        Me.tabPanel12.Controls.Add(Me.SpinBox11)
        Me.tabPanel12.Controls.Add(Me.SpinBox12)
        Me.tabPanel12.Controls.Add(Me.SpinBox2)
        Me.tabPanel12.Controls.Add(Me.SpinBox22)
        Me.tabPanel12.Controls.Add(Me.SpinBox222)
        Me.tabPanel12.Controls.Add(Me.SpinBox26)
        Me.tabPanel12.Controls.Add(Me.SpinBox3)
        Me.tabPanel12.Controls.Add(Me.SpinBox30)
        Me.tabPanel12.Controls.Add(Me.SpinBox32)
        Me.tabPanel12.Controls.Add(Me.SpinBox322)
        Me.tabPanel12.Controls.Add(Me.SpinBox36)
        Me.tabPanel12.Controls.Add(Me.SpinBox4)
        Me.tabPanel12.Controls.Add(Me.SpinBox40)
        Me.tabPanel12.Controls.Add(Me.SpinBox42)
        Me.tabPanel12.Controls.Add(Me.SpinBox5)
        Me.tabPanel12.Controls.Add(Me.SpinBox6)
        Me.tabPanel12.Controls.Add(Me.SpinBox68)
        Me.tabPanel12.Controls.Add(Me.SpinBox7)
        Me.tabPanel12.Controls.Add(Me.SpinBox8)
        Me.tabPanel12.Controls.Add(Me.SpinBox82)
        Me.tabPanel12.Controls.Add(Me.SpinBox86)
        Me.tabPanel12.Controls.Add(Me.SpinBox9)
        Me.tabPanel12.Controls.Add(Me.SpinBoxFirst)
        Me.tabPanel12.Controls.Add(Me.SpinBoxNc01)
        Me.tabPanel12.Controls.Add(Me.SpinBoxSecond)
        Me.tabPanel12.Controls.Add(Me.SpinBoxThird)
        Me.tabPanel12.Controls.Add(Me.SpinCustomLineShiftEndX)
        Me.tabPanel12.Controls.Add(Me.SpinCustomLineShiftEndY)
        Me.tabPanel12.Controls.Add(Me.SplitButton01)
        Me.tabPanel12.Controls.Add(Me.SplitButton012)
        Me.tabPanel12.Controls.Add(Me.SplitButton02)
        Me.tabPanel12.Controls.Add(Me.SplitButton022)
        Me.tabPanel12.Controls.Add(Me.SplitButton03)
        Me.tabPanel12.Controls.Add(Me.SplitButton04)
        Me.tabPanel12.Controls.Add(Me.SplitButton05)
        Me.tabPanel12.Controls.Add(Me.SplitButton06)
        Me.tabPanel12.Controls.Add(Me.SplitButton07)
        Me.tabPanel12.Controls.Add(Me.SplitButton08)
        Me.tabPanel12.Controls.Add(Me.SplitButton09)
        Me.tabPanel12.Controls.Add(Me.SplitButton10)
        Me.tabPanel12.Controls.Add(Me.SplitButton11)
        Me.tabPanel12.Controls.Add(Me.SplitButton12)
        Me.tabPanel12.Controls.Add(Me.SplitButtonFirst)
        Me.tabPanel12.Controls.Add(Me.spnGraphLayoutBottom)
        Me.tabPanel12.Controls.Add(Me.spnGraphLayoutLeft)
        Me.tabPanel12.Controls.Add(Me.spnGraphLayoutRight)
        Me.tabPanel12.Controls.Add(Me.spnGraphLayoutTop)
        Me.tabPanel12.Controls.Add(Me.spnInteriorTransparency)
        Me.tabPanel12.Controls.Add(Me.spnLabelsOutRadius)
        Me.tabPanel12.Controls.Add(Me.spnLabelsOutRotation)
        Me.tabPanel12.Controls.Add(Me.spnLabelsOutShiftH)
        Me.tabPanel12.Controls.Add(Me.spnLabelsOutShiftV)
        Me.tabPanel12.Controls.Add(Me.spnLegendMargin2)
        Me.tabPanel12.Controls.Add(Me.spnLegendMargin3)
        Me.tabPanel12.Controls.Add(Me.spnLegendRowSectionMargin)
        Me.tabPanel12.Controls.Add(Me.spnLegendSpacingAfter)
        Me.tabPanel12.Controls.Add(Me.spnLegendVerticalSpace)
        Me.tabPanel12.Controls.Add(Me.spnLineConnect2ShiftStartX)
        Me.tabPanel12.Controls.Add(Me.spnLineConnect2ShiftStartY)
        Me.tabPanel12.Controls.Add(Me.spnPieLabelPercent)
        Me.tabPanel12.Controls.Add(Me.spnPieLabelValue)
        Me.tabPanel12.Controls.Add(Me.spnRadiusMatch)
        Me.tabPanel12.Controls.Add(Me.StartAngleSpin)
        Me.tabPanel12.Controls.Add(Me.TextBox10)
        Me.tabPanel12.Controls.Add(Me.TextBoxFirst)
        Me.tabPanel12.Controls.Add(Me.TextBoxFourth)
        Me.tabPanel12.Controls.Add(Me.TextBoxNC26)
        Me.tabPanel12.Controls.Add(Me.TextBoxSecond)
        Me.tabPanel12.Controls.Add(Me.TextBoxThird)
        Me.tabPanel12.Controls.Add(Me.txtLabelsOutText)
        Me.tabPanel12.Controls.Add(Me.txtLegendTitle)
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
        Me._spinIntTransparency.Name = "_spinIntTransparency"
        Me._spinIntTransparency.Maximum = 100000
        Me._spinIntTransparency.Minimum = -100000
        Me._spinBGTransparency.Name = "_spinBGTransparency"
        Me._spinBGTransparency.Maximum = 100000
        Me._spinBGTransparency.Minimum = -100000
        Me._checkLegendFrame.Name = "_checkLegendFrame"
        Me._btnLegendFrame.Name = "_btnLegendFrame"
        Me._spinLegendTransparency.Name = "_spinLegendTransparency"
        Me._spinLegendTransparency.Maximum = 100000
        Me._spinLegendTransparency.Minimum = -100000
        Me._btnLegendFill.Name = "_btnLegendFill"
        Me._checkLegendFill.Name = "_checkLegendFill"
        Me._spinLegendShiftH.Name = "_spinLegendShiftH"
        Me._spinLegendShiftH.Maximum = 100000
        Me._spinLegendShiftH.Minimum = -100000
        Me._spinLegendShiftV.Name = "_spinLegendShiftV"
        Me._spinLegendShiftV.Maximum = 100000
        Me._spinLegendShiftV.Minimum = -100000
        Me._spinDataWidth.Name = "_spinDataWidth"
        Me._spinDataWidth.Maximum = 100000
        Me._spinDataWidth.Minimum = -100000
        Me._spinDataHeight.Name = "_spinDataHeight"
        Me._spinDataHeight.Maximum = 100000
        Me._spinDataHeight.Minimum = -100000
        Me.SplitButtonMain.Name = "SplitButtonMain"
        Me.ButtonOne.Name = "ButtonOne"
        Me.LabelOne.Name = "LabelOne"
        Me.LabelTwo.Name = "LabelTwo"
        Me.LabelThree.Name = "LabelThree"
        Me.LabelFour.Name = "LabelFour"
        Me.LabelFive.Name = "LabelFive"
        Me.LabelSix.Name = "LabelSix"
        Me.LabelSeven.Name = "LabelSeven"
        Me.PanelOne.Name = "PanelOne"
        Me.ButtonTwo.Name = "ButtonTwo"
        Me.PanelTwo.Name = "PanelTwo"
        Me.ButtonThree.Name = "ButtonThree"
        Me.TextBoxOne.Name = "TextBoxOne"
        Me.TextBoxTwo.Name = "TextBoxTwo"
        Me.TextBoxThree.Name = "TextBoxThree"
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.SpinBoxOne.Maximum = 100000
        Me.SpinBoxOne.Minimum = -100000
        Me.LabelEight.Name = "LabelEight"
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.SpinBoxTwo.Maximum = 100000
        Me.SpinBoxTwo.Minimum = -100000
        Me.SpinBoxThree.Name = "SpinBoxThree"
        Me.SpinBoxThree.Maximum = 100000
        Me.SpinBoxThree.Minimum = -100000
        Me.LabelNine.Name = "LabelNine"
        Me.ButtonFour.Name = "ButtonFour"
        Me.PanelThree.Name = "PanelThree"
        Me.LabelTen.Name = "LabelTen"
        Me.LabelEleven.Name = "LabelEleven"
        Me.TextBoxFour.Name = "TextBoxFour"
        Me.LabelTwelve.Name = "LabelTwelve"
        Me.TextBoxFive.Name = "TextBoxFive"
        Me.LabelThirteen.Name = "LabelThirteen"
        Me.LabelFourteen.Name = "LabelFourteen"
        Me.LabelFifteen.Name = "LabelFifteen"
        Me.SplitButtonSecond.Name = "SplitButtonSecond"
        Me.HeadingUnderlineOne.Name = "HeadingUnderlineOne"
        Me.LabelSixteen.Name = "LabelSixteen"
        Me.TextBoxSix.Name = "TextBoxSix"
        Me.ButtonFive.Name = "ButtonFive"
        Me.ButtonSix.Name = "ButtonSix"
        '
        'TabPageOne
        '
        Me.TabPageOne.Name = "TabPageOne"
        Me.TabPageOne.Size = New System.Drawing.Size(600, 450)
        Me.PanelFour.Name = "PanelFour"
        Me.HeadingUnderlineTwo.Name = "HeadingUnderlineTwo"
        Me.ButtonSeven.Name = "ButtonSeven"
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.CheckBoxThree.Name = "CheckBoxThree"
        Me.PanelFive.Name = "PanelFive"
        Me.LabelSeventeen.Name = "LabelSeventeen"
        Me.LabelEighteen.Name = "LabelEighteen"
        Me.SpinBoxFour.Name = "SpinBoxFour"
        Me.SpinBoxFour.Maximum = 100000
        Me.SpinBoxFour.Minimum = -100000
        Me.HeadingUnderlineThree.Name = "HeadingUnderlineThree"
        Me.LabelNineteen.Name = "LabelNineteen"
        Me.ComboBoxOne.Name = "ComboBoxOne"
        Me.LabelTwenty.Name = "LabelTwenty"
        Me.ComboBoxTwo.Name = "ComboBoxTwo"
        Me.PanelSix.Name = "PanelSix"
        Me.PanelSeven.Name = "PanelSeven"
        Me._spinGLabVSpace.Name = "_spinGLabVSpace"
        Me._spinGLabVSpace.Maximum = 100000
        Me._spinGLabVSpace.Minimum = -100000
        Me._checkLegendVSpaceGroup.Name = "_checkLegendVSpaceGroup"
        Me._spinLegendMargBetweenRows.Name = "_spinLegendMargBetweenRows"
        Me._spinLegendMargBetweenRows.Maximum = 100000
        Me._spinLegendMargBetweenRows.Minimum = -100000
        Me._listBoxGroupLegend.Name = "_listBoxGroupLegend"
        Me._listBoxExtraLines.Name = "_listBoxExtraLines"
        Me._listBoxExtraSymbols.Name = "_listBoxExtraSymbols"
        Me._listBoxComment.Name = "_listBoxComment"
        Me._textBoxLegendTitleGroup.Name = "_textBoxLegendTitleGroup"
        Me._checkLegendTitleGroup.Name = "_checkLegendTitleGroup"
        Me._btnLegendTitleLayoutGroup.Name = "_btnLegendTitleLayoutGroup"
        Me._btnLegendTitleFontGroup.Name = "_btnLegendTitleFontGroup"
        '
        '_tabPage1b
        '
        Me._tabPage1b.Name = "_tabPage1b"
        Me._tabPage1b.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage2b
        '
        Me._tabPage2b.Name = "_tabPage2b"
        Me._tabPage2b.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage7b
        '
        Me._tabPage7b.Name = "_tabPage7b"
        Me._tabPage7b.Size = New System.Drawing.Size(600, 450)
        Me._btnNumberMajorTicksX.Name = "_btnNumberMajorTicksX"
        Me._btnNumberMajorTicksY.Name = "_btnNumberMajorTicksY"
        Me._btnExtendYAxis.Name = "_btnExtendYAxis"
        Me._btnExtendXAxis.Name = "_btnExtendXAxis"
        Me.TitleLabel.Name = "TitleLabel"
        Me.SubjectCombo.Name = "SubjectCombo"
        Me.ChartPanel.Name = "ChartPanel"
        Me.NotesBox.Name = "NotesBox"
        Me.LegendPanel.Name = "LegendPanel"
        Me.MainMenu.Name = "MainMenu"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.ExportButton.Name = "ExportButton"
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.BackButton.Name = "BackButton"
        Me.NextButton.Name = "NextButton"
        Me.ResetButton.Name = "ResetButton"
        Me.SaveButton.Name = "SaveButton"
        Me.ShowLabelsCheck.Name = "ShowLabelsCheck"
        Me.ShowPercentCheck.Name = "ShowPercentCheck"
        Me.TotalLabel.Name = "TotalLabel"
        Me.ValueLabel.Name = "ValueLabel"
        Me.ColorCombo.Name = "ColorCombo"
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.SliceSpin.Name = "SliceSpin"
        Me.SliceSpin.Maximum = 100000
        Me.SliceSpin.Minimum = -100000
        Me.FooterLabel.Name = "FooterLabel"
        '
        'ChartTab
        '
        Me.ChartTab.Name = "ChartTab"
        Me.ChartTab.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel.Name = "TabPanel"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.PrintSplit.Name = "PrintSplit"
        Me.HintLabel.Name = "HintLabel"
        Me.AngleSpin.Name = "AngleSpin"
        Me.AngleSpin.Maximum = 100000
        Me.AngleSpin.Minimum = -100000
        Me.LegendCheck.Name = "LegendCheck"
        Me.DetailPanel.Name = "DetailPanel"
        Me.ExportSplit.Name = "ExportSplit"
        Me.GridCheck.Name = "GridCheck"
        Me.SidePanel.Name = "SidePanel"
        Me.BottomPanel.Name = "BottomPanel"
        Me.CloseButton.Name = "CloseButton"
        Me.FontCombo.Name = "FontCombo"
        Me.ApplyButton.Name = "ApplyButton"
        Me.BorderCheck.Name = "BorderCheck"
        Me.FramePanel.Name = "FramePanel"
        '
        '_tabPage5b
        '
        Me._tabPage5b.Name = "_tabPage5b"
        Me._tabPage5b.Size = New System.Drawing.Size(600, 450)
        Me.comboBoxNC8.Name = "comboBoxNC8"
        Me.labelNC73.Name = "labelNC73"
        Me.LstCategoryLabels.Name = "LstCategoryLabels"
        Me.labelNC74.Name = "labelNC74"
        Me.headingUnderline16.Name = "headingUnderline16"
        Me.panelNC60.Name = "panelNC60"
        Me.labelNC75.Name = "labelNC75"
        Me.spinBoxNC8.Name = "spinBoxNC8"
        Me.spinBoxNC8.Maximum = 100000
        Me.spinBoxNC8.Minimum = -100000
        Me.comboBoxNC9.Name = "comboBoxNC9"
        Me.headingUnderline23.Name = "headingUnderline23"
        Me.labelNC76.Name = "labelNC76"
        Me.labelNC77.Name = "labelNC77"
        Me.labelNC78.Name = "labelNC78"
        Me.spinBoxNC9.Name = "spinBoxNC9"
        Me.spinBoxNC9.Maximum = 100000
        Me.spinBoxNC9.Minimum = -100000
        Me.panelNC75.Name = "panelNC75"
        Me.labelNC79.Name = "labelNC79"
        Me.labelNC80.Name = "labelNC80"
        Me.labelNC81.Name = "labelNC81"
        Me.labelNC82.Name = "labelNC82"
        Me.labelNC83.Name = "labelNC83"
        Me.spinBoxNC10.Name = "spinBoxNC10"
        Me.spinBoxNC10.Maximum = 100000
        Me.spinBoxNC10.Minimum = -100000
        Me.spinBoxNC11.Name = "spinBoxNC11"
        Me.spinBoxNC11.Maximum = 100000
        Me.spinBoxNC11.Minimum = -100000
        Me.spinBoxNC12.Name = "spinBoxNC12"
        Me.spinBoxNC12.Maximum = 100000
        Me.spinBoxNC12.Minimum = -100000
        Me.spinBoxNC13.Name = "spinBoxNC13"
        Me.spinBoxNC13.Maximum = 100000
        Me.spinBoxNC13.Minimum = -100000
        Me.spinBoxNC14.Name = "spinBoxNC14"
        Me.spinBoxNC14.Maximum = 100000
        Me.spinBoxNC14.Minimum = -100000
        Me.spinBoxNC15.Name = "spinBoxNC15"
        Me.spinBoxNC15.Maximum = 100000
        Me.spinBoxNC15.Minimum = -100000
        Me.labelNC84.Name = "labelNC84"
        Me.labelNC85.Name = "labelNC85"
        Me.spinBoxNC16.Name = "spinBoxNC16"
        Me.spinBoxNC16.Maximum = 100000
        Me.spinBoxNC16.Minimum = -100000
        Me.labelNC86.Name = "labelNC86"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.panelNC76.Name = "panelNC76"
        Me.labelNC87.Name = "labelNC87"
        Me.comboBoxNC10.Name = "comboBoxNC10"
        Me.comboBoxNC11.Name = "comboBoxNC11"
        Me.headingUnderline31.Name = "headingUnderline31"
        Me.labelNC88.Name = "labelNC88"
        '
        'tabPage6b
        '
        Me.tabPage6b.Name = "tabPage6b"
        Me.tabPage6b.Size = New System.Drawing.Size(600, 450)
        Me.panelNC78.Name = "panelNC78"
        Me.panelNC79.Name = "panelNC79"
        Me.panelNC81.Name = "panelNC81"
        Me.buttonNC7.Name = "buttonNC7"
        Me.buttonNC8.Name = "buttonNC8"
        Me.panelNC82.Name = "panelNC82"
        Me.panelNC83.Name = "panelNC83"
        Me.buttonNC9.Name = "buttonNC9"
        Me.buttonNC10.Name = "buttonNC10"
        Me.textBoxNC1.Name = "textBoxNC1"
        Me.checkBoxNC6.Name = "checkBoxNC6"
        Me.panelNC87.Name = "panelNC87"
        Me.spinBoxNC17.Name = "spinBoxNC17"
        Me.spinBoxNC17.Maximum = 100000
        Me.spinBoxNC17.Minimum = -100000
        Me.checkBoxNC7.Name = "checkBoxNC7"
        Me.checkBoxNC8.Name = "checkBoxNC8"
        Me.panelNC88.Name = "panelNC88"
        Me.spinBoxNC18.Name = "spinBoxNC18"
        Me.spinBoxNC18.Maximum = 100000
        Me.spinBoxNC18.Minimum = -100000
        '
        '_tabPage10b
        '
        Me._tabPage10b.Name = "_tabPage10b"
        Me._tabPage10b.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage12b
        '
        Me._tabPage12b.Name = "_tabPage12b"
        Me._tabPage12b.Size = New System.Drawing.Size(600, 450)
        Me._dropDownGLabelColorSourcePieOut.Name = "_dropDownGLabelColorSourcePieOut"
        Me._btnGLabelFontPieOut.Name = "_btnGLabelFontPieOut"
        Me._checkLegendShowGroupsPieOut.Name = "_checkLegendShowGroupsPieOut"
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.SplitContainerFirst)
        Me.FormBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitContainer.SplitterDistance = 400
        Me.DetailSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailSplitContainer.Name = "DetailSplitContainer"
        Me.DetailSplitContainer.Size = New System.Drawing.Size(957, 790)
        Me.DetailSplitContainer.SplitterDistance = 400
        Me.BlueBorderPanel1.Name = "BlueBorderPanel1"
        Me.PanelNc1.Name = "PanelNc1"
        Me.BlueBorderPanel2.Name = "BlueBorderPanel2"
        Me.PanelNc2.Name = "PanelNc2"
        Me.ButtonNc1.Name = "ButtonNc1"
        Me.ButtonNc2.Name = "ButtonNc2"
        Me.OrangeButton1.Name = "OrangeButton1"
        Me.OrangeButton2.Name = "OrangeButton2"
        Me.OrangeButton3.Name = "OrangeButton3"
        Me.OrangeButton4.Name = "OrangeButton4"
        Me.OrangeButton5.Name = "OrangeButton5"
        Me.OrangeButton6.Name = "OrangeButton6"
        Me.OrangeButton7.Name = "OrangeButton7"
        Me.OrangeButton8.Name = "OrangeButton8"
        Me.OrangeButton9.Name = "OrangeButton9"
        '
        'PageTabControl
        '
        Me.PageTabControl.Controls.Add(Me.tabPage12)
        Me.PageTabControl.Controls.Add(Me.TabPageOne)
        Me.PageTabControl.Controls.Add(Me._tabPage1b)
        Me.PageTabControl.Controls.Add(Me._tabPage2b)
        Me.PageTabControl.Controls.Add(Me._tabPage7b)
        Me.PageTabControl.Controls.Add(Me.ChartTab)
        Me.PageTabControl.Controls.Add(Me._tabPage5b)
        Me.PageTabControl.Controls.Add(Me.tabPage6b)
        Me.PageTabControl.Controls.Add(Me._tabPage10b)
        Me.PageTabControl.Controls.Add(Me._tabPage12b)
        Me.PageTabControl.Controls.Add(Me.TabPage1)
        Me.PageTabControl.Controls.Add(Me.TabPage2)
        Me.PageTabControl.Controls.Add(Me.TabPage3)
        Me.PageTabControl.Controls.Add(Me.TabPage4)
        Me.PageTabControl.Controls.Add(Me.TabPage5)
        Me.PageTabControl.Controls.Add(Me.TabPage6)
        Me.PageTabControl.Controls.Add(Me.TabPage7)
        Me.PageTabControl.Controls.Add(Me.TabPage_1)
        Me.PageTabControl.Controls.Add(Me.TabPage_2)
        Me.PageTabControl.Controls.Add(Me.TabPage_4)
        Me.PageTabControl.Controls.Add(Me.TabPage_6)
        Me.PageTabControl.Controls.Add(Me.TabPage_7)
        Me.PageTabControl.Controls.Add(Me.TabPage_8)
        Me.PageTabControl.Controls.Add(Me.TabPage_10)
        Me.PageTabControl.Controls.Add(Me.TabPage_5)
        Me.PageTabControl.Controls.Add(Me.TabPage_3)
        Me.PageTabControl.Controls.Add(Me.TabPage_12)
        Me.PageTabControl.Controls.Add(Me.TabPage_13)
        Me.PageTabControl.Controls.Add(Me.TabPage_15)
        Me.PageTabControl.Controls.Add(Me.TabPage_16)
        Me.PageTabControl.Controls.Add(Me.TabPage8)
        Me.PageTabControl.Controls.Add(Me.TabPage16)
        Me.PageTabControl.Controls.Add(Me.TabPage10)
        Me.PageTabControl.Controls.Add(Me.TabPage11)
        Me.PageTabControl.Controls.Add(Me._tabPage13)
        Me.PageTabControl.Controls.Add(Me._tabPage15)
        Me.PageTabControl.Controls.Add(Me.tabPage4b)
        Me.PageTabControl.Controls.Add(Me.tabPage8b)
        Me.PageTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageTabControl.Name = "PageTabControl"
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(600, 450)
        Me.LabelTopPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTopPanel1.Name = "LabelTopPanel1"
        '
        'TabPage2
        '
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(600, 450)
        Me.LabelTopPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTopPanel2.Name = "LabelTopPanel2"
        '
        'TabPage3
        '
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(600, 450)
        Me.LabelTopPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTopPanel3.Name = "LabelTopPanel3"
        '
        'TabPage4
        '
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage5
        '
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(600, 450)
        Me.LabelTopPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTopPanel4.Name = "LabelTopPanel4"
        '
        'TabPage6
        '
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(600, 450)
        Me.LabelTopPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTopPanel5.Name = "LabelTopPanel5"
        '
        'TabPage7
        '
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(600, 450)
        Me.LabelTopPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTopPanel6.Name = "LabelTopPanel6"
        Me.PanelNc3.Name = "PanelNc3"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.LabelNc1.Name = "LabelNc1"
        Me.LabelNc2.Name = "LabelNc2"
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNc3.Name = "LabelNc3"
        Me.LabelNc4.Name = "LabelNc4"
        Me.ComboBoxNc1.Name = "ComboBoxNc1"
        Me.ComboBoxNc2.Name = "ComboBoxNc2"
        Me.LabelNc5.Name = "LabelNc5"
        Me.PanelNc4.Name = "PanelNc4"
        Me.CheckBoxNc1.Name = "CheckBoxNc1"
        Me.CheckBoxNc2.Name = "CheckBoxNc2"
        Me.ComboBoxNc3.Name = "ComboBoxNc3"
        Me.ButtonNc3.Name = "ButtonNc3"
        Me.PanelNc5.Name = "PanelNc5"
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
        Me.TabPage_2.Controls.Add(Me.TabPanel_2)
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_2.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_2.Name = "TabPanel_2"
        '
        'TabPage_4
        '
        Me.TabPage_4.Controls.Add(Me.TabPanel_4)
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
        '
        'TabPage_7
        '
        Me.TabPage_7.Controls.Add(Me.TabPanel_7)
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
        'TabPage_10
        '
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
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
        Me.DropDown_LeftDecimals.Name = "DropDown_LeftDecimals"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.DropDown_BottomDecimals.Name = "DropDown_BottomDecimals"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        '
        'TabPage_5
        '
        Me.TabPage_5.Controls.Add(Me.TabPanel_5)
        Me.TabPage_5.Controls.Add(Me._tabPanel5)
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_5.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_5.Name = "TabPanel_5"
        '
        'TabPage_3
        '
        Me.TabPage_3.Controls.Add(Me.TabPanel_3)
        Me.TabPage_3.Controls.Add(Me._tabPanel3)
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
        Me.DropDown_RightDecimals.Name = "DropDown_RightDecimals"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_TopRefLabShift.Name = "Btn_TopRefLabShift"
        Me.DropDown_TopDecimals.Name = "DropDown_TopDecimals"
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
        Me.TabButton_13.Name = "TabButton_13"
        '
        'TabPage_13
        '
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_15.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.PanelNC23.Name = "PanelNC23"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.PanelNC48.Name = "PanelNC48"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC74.Name = "PanelNC74"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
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
        Me.Legend_TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Legend_TabControl.Name = "Legend_TabControl"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabPanel_8)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(600, 450)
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
        Me.TabPage16.Controls.Add(Me.TabPanel_16)
        Me.TabPage16.Controls.Add(Me._tabPanel16)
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
        Me.LabelNC28.Name = "LabelNC28"
        Me.DropDown_GLabelTextSource.Name = "DropDown_GLabelTextSource"
        Me.PanelNC86.Name = "PanelNC86"
        Me.PanelNC85.Name = "PanelNC85"
        Me.PanelNC84.Name = "PanelNC84"
        Me.PanelNC92.Name = "PanelNC92"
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
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.PanelNC135.Name = "PanelNC135"
        Me.Label203.Name = "Label203"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendMargSymText.Maximum = 100000
        Me.Spin_LegendMargSymText.Minimum = -100000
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
        Me.PanelNC141.Name = "PanelNC141"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GLabVSpace.Maximum = 100000
        Me.Spin_GLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMargBetweenRows.Maximum = 100000
        Me.Spin_LegendMargBetweenRows.Minimum = -100000
        Me.Label174.Name = "Label174"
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
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        Me.Label104.Name = "Label104"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Label109.Name = "Label109"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.PanelNC16.Name = "PanelNC16"
        Me.HeadingUnderline13.Name = "HeadingUnderline13"
        Me.LabelNC9.Name = "LabelNC9"
        Me.Label11.Name = "Label11"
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
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.Label26.Name = "Label26"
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
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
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
        Me.SplitContainer3.Panel2.Controls.Add(Me.PageTabControl)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Legend_TabControl)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControlNC2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.legendTabControl)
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
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.PanelNC112.Name = "PanelNC112"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Btn_Help.Name = "Btn_Help"
        Me.TabPanel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.Btn_ExplodeSlices.Name = "Btn_ExplodeSlices"
        Me.Btn_SliceSizes.Name = "Btn_SliceSizes"
        Me.Btn_FormatSliceFill.Name = "Btn_FormatSliceFill"
        Me.Btn_FormatSliceBorder.Name = "Btn_FormatSliceBorder"
        Me.Check_SliceFill.Name = "Check_SliceFill"
        Me.Check_SliceBorder.Name = "Check_SliceBorder"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC37.Name = "LabelNC37"
        Me.DropDown_SliceDirection.Name = "DropDown_SliceDirection"
        Me.LabelNC68.Name = "LabelNC68"
        Me.Spin_StartAngle.Name = "Spin_StartAngle"
        Me.Spin_StartAngle.Maximum = 100000
        Me.Spin_StartAngle.Minimum = -100000
        Me.LabelNC62.Name = "LabelNC62"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC21.Name = "PanelNC21"
        Me.SplitButton1.Name = "SplitButton1"
        Me.LabelNC40.Name = "LabelNC40"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC1.Maximum = 100000
        Me.SpinBoxNC1.Minimum = -100000
        Me.PanelNC30.Name = "PanelNC30"
        Me.SplitButton2.Name = "SplitButton2"
        Me.PanelNC33.Name = "PanelNC33"
        Me.PanelNC55.Name = "PanelNC55"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.PanelNC56.Name = "PanelNC56"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.PanelNC57.Name = "PanelNC57"
        Me.LabelNC54.Name = "LabelNC54"
        Me.LabelNC63.Name = "LabelNC63"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC2.Maximum = 100000
        Me.SpinBoxNC2.Minimum = -100000
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.LabelNC66.Name = "LabelNC66"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.PanelNC58.Name = "PanelNC58"
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.RadioButtonNC2.Name = "RadioButtonNC2"
        Me.RadioButtonNC3.Name = "RadioButtonNC3"
        Me.RadioButtonNC4.Name = "RadioButtonNC4"
        Me.RadioButtonNC5.Name = "RadioButtonNC5"
        Me.RadioButtonNC6.Name = "RadioButtonNC6"
        Me.RadioButtonNC7.Name = "RadioButtonNC7"
        Me.RadioButtonNC8.Name = "RadioButtonNC8"
        Me.RadioButtonNC9.Name = "RadioButtonNC9"
        Me.RadioButtonNC10.Name = "RadioButtonNC10"
        Me.RadioButtonNC11.Name = "RadioButtonNC11"
        Me.RadioButtonNC12.Name = "RadioButtonNC12"
        Me.RadioButtonNC13.Name = "RadioButtonNC13"
        Me.RadioButtonNC14.Name = "RadioButtonNC14"
        Me.RadioButtonNC15.Name = "RadioButtonNC15"
        Me.RadioButtonNC16.Name = "RadioButtonNC16"
        Me.RadioButtonNC17.Name = "RadioButtonNC17"
        Me.RadioButtonNC18.Name = "RadioButtonNC18"
        Me.RadioButtonNC19.Name = "RadioButtonNC19"
        Me.RadioButtonNC20.Name = "RadioButtonNC20"
        Me.RadioButtonNC21.Name = "RadioButtonNC21"
        Me.RadioButtonNC22.Name = "RadioButtonNC22"
        Me.RadioButtonNC23.Name = "RadioButtonNC23"
        Me.RadioButtonNC24.Name = "RadioButtonNC24"
        Me.RadioButtonNC25.Name = "RadioButtonNC25"
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.SpinBoxNC3.Maximum = 100000
        Me.SpinBoxNC3.Minimum = -100000
        Me.LabelNC67.Name = "LabelNC67"
        Me.LabelNC69.Name = "LabelNC69"
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC4.Maximum = 100000
        Me.SpinBoxNC4.Minimum = -100000
        Me.LabelNC70.Name = "LabelNC70"
        Me.LabelNC71.Name = "LabelNC71"
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.SpinBoxNC5.Maximum = 100000
        Me.SpinBoxNC5.Minimum = -100000
        Me.SpinBoxNC6.Name = "SpinBoxNC6"
        Me.SpinBoxNC6.Maximum = 100000
        Me.SpinBoxNC6.Minimum = -100000
        Me.SpinBoxNC7.Name = "SpinBoxNC7"
        Me.SpinBoxNC7.Maximum = 100000
        Me.SpinBoxNC7.Minimum = -100000
        Me.LabelNC72.Name = "LabelNC72"
        Me.PanelNC59.Name = "PanelNC59"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ListBoxNC1.Name = "ListBoxNC1"
        Me.LabelNC89.Name = "LabelNC89"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.PanelNC89.Name = "PanelNC89"
        Me.ButtonNC11.Name = "ButtonNC11"
        Me.PanelNC90.Name = "PanelNC90"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.PanelNC91.Name = "PanelNC91"
        Me.TextBoxNC2.Name = "TextBoxNC2"
        Me.CheckBoxNC10.Name = "CheckBoxNC10"
        Me.CheckBoxNC11.Name = "CheckBoxNC11"
        Me.CheckBoxNC12.Name = "CheckBoxNC12"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.PanelNC93.Name = "PanelNC93"
        Me.LabelNC90.Name = "LabelNC90"
        Me.ComboBoxNC12.Name = "ComboBoxNC12"
        Me.LabelNC91.Name = "LabelNC91"
        Me.LabelNC92.Name = "LabelNC92"
        Me.SpinBoxNC19.Name = "SpinBoxNC19"
        Me.SpinBoxNC19.Maximum = 100000
        Me.SpinBoxNC19.Minimum = -100000
        Me.ComboBoxNC13.Name = "ComboBoxNC13"
        Me.LabelNC93.Name = "LabelNC93"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.PanelNC94.Name = "PanelNC94"
        Me.PanelNC95.Name = "PanelNC95"
        Me.LabelNC94.Name = "LabelNC94"
        Me.ComboBoxNC14.Name = "ComboBoxNC14"
        Me.LabelNC95.Name = "LabelNC95"
        Me.ComboBoxNC15.Name = "ComboBoxNC15"
        Me.ButtonNC13.Name = "ButtonNC13"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.CheckBoxNC13.Name = "CheckBoxNC13"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.TabPanel_10)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage11
        '
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC97.Name = "PanelNC97"
        Me.LabelNC96.Name = "LabelNC96"
        Me.ComboBoxNC16.Name = "ComboBoxNC16"
        Me.LabelNC97.Name = "LabelNC97"
        Me.ComboBoxNC17.Name = "ComboBoxNC17"
        Me.ButtonNC15.Name = "ButtonNC15"
        Me.ButtonNC16.Name = "ButtonNC16"
        Me.CheckBoxNC14.Name = "CheckBoxNC14"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.PanelNC119.Name = "PanelNC119"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.PanelNC125.Name = "PanelNC125"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.PanelNC98.Name = "PanelNC98"
        Me.DropDown_GLabelColorSource_PieOut.Name = "DropDown_GLabelColorSource_PieOut"
        Me.Btn_GLabelFont_PieOut.Name = "Btn_GLabelFont_PieOut"
        Me.Check_LegendShowGroups_PieOut.Name = "Check_LegendShowGroups_PieOut"
        Me.PanelNC99.Name = "PanelNC99"
        Me.Btn_GLabelFontI_PieOut.Name = "Btn_GLabelFontI_PieOut"
        Me.TextBox_GLabelText_PieOut.Name = "TextBox_GLabelText_PieOut"
        Me.Check_GLabelCustomLabel_PieOut.Name = "Check_GLabelCustomLabel_PieOut"
        Me.Check_GLabelCustomLayout_PieOut.Name = "Check_GLabelCustomLayout_PieOut"
        Me.Check_GLabelCustomFont_PieOut.Name = "Check_GLabelCustomFont_PieOut"
        Me.ListBox_GroupLegend_PieOut.Name = "ListBox_GroupLegend_PieOut"
        Me.Spin_CustomLabelAngle.Name = "Spin_CustomLabelAngle"
        Me.Spin_CustomLabelAngle.Maximum = 100000
        Me.Spin_CustomLabelAngle.Minimum = -100000
        Me.Spin_CustomLabelShiftH.Name = "Spin_CustomLabelShiftH"
        Me.Spin_CustomLabelShiftH.Maximum = 100000
        Me.Spin_CustomLabelShiftH.Minimum = -100000
        Me.Spin_CustomLabelShiftV.Name = "Spin_CustomLabelShiftV"
        Me.Spin_CustomLabelShiftV.Maximum = 100000
        Me.Spin_CustomLabelShiftV.Minimum = -100000
        Me.Spin_CustomLabelExtraRadius.Name = "Spin_CustomLabelExtraRadius"
        Me.Spin_CustomLabelExtraRadius.Maximum = 100000
        Me.Spin_CustomLabelExtraRadius.Minimum = -100000
        Me.Spin_ExtraRadiusAll.Name = "Spin_ExtraRadiusAll"
        Me.Spin_ExtraRadiusAll.Maximum = 100000
        Me.Spin_ExtraRadiusAll.Minimum = -100000
        Me.Spin_ExtraRadiusAll_Value.Name = "Spin_ExtraRadiusAll_Value"
        Me.Spin_ExtraRadiusAll_Value.Maximum = 100000
        Me.Spin_ExtraRadiusAll_Value.Minimum = -100000
        Me.DropDown_GLabelColorSource_PieValue.Name = "DropDown_GLabelColorSource_PieValue"
        Me.Btn_GLabelFont_PieValue.Name = "Btn_GLabelFont_PieValue"
        Me.DropDown_GLabelAngleAll_PieOut.Name = "DropDown_GLabelAngleAll_PieOut"
        Me.Radio_RotationCustom.Name = "Radio_RotationCustom"
        Me.Radio_RotationWithSlice.Name = "Radio_RotationWithSlice"
        Me.DropDown_GLabelAngleAll_PieValue.Name = "DropDown_GLabelAngleAll_PieValue"
        Me.Check_LegendShowGroups_PieValue.Name = "Check_LegendShowGroups_PieValue"
        Me.Check_LegendShowGroups_PiePercent.Name = "Check_LegendShowGroups_PiePercent"
        Me.DropDown_GLabelAngleAll_PiePercent.Name = "DropDown_GLabelAngleAll_PiePercent"
        Me.Spin_ExtraRadiusAll_Percent.Name = "Spin_ExtraRadiusAll_Percent"
        Me.Spin_ExtraRadiusAll_Percent.Maximum = 100000
        Me.Spin_ExtraRadiusAll_Percent.Minimum = -100000
        Me.DropDown_GLabelColorSource_PiePercent.Name = "DropDown_GLabelColorSource_PiePercent"
        Me.Btn_GLabelFont_PiePercent.Name = "Btn_GLabelFont_PiePercent"
        Me.Spin_CustomLineShiftStartY.Name = "Spin_CustomLineShiftStartY"
        Me.Spin_CustomLineShiftStartY.Maximum = 100000
        Me.Spin_CustomLineShiftStartY.Minimum = -100000
        Me.Spin_CustomLineShiftStartX.Name = "Spin_CustomLineShiftStartX"
        Me.Spin_CustomLineShiftStartX.Maximum = 100000
        Me.Spin_CustomLineShiftStartX.Minimum = -100000
        Me.Check_GLineCustomFormat.Name = "Check_GLineCustomFormat"
        Me.Check_GLineCustomStart.Name = "Check_GLineCustomStart"
        Me.ListBox_GroupLines.Name = "ListBox_GroupLines"
        Me.DropDown_GLineStart.Name = "DropDown_GLineStart"
        Me.DropDown_GLineEnd.Name = "DropDown_GLineEnd"
        Me.Check_ShowConnectingLines.Name = "Check_ShowConnectingLines"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.Btn_GLineCustomConnectingLineFormat.Name = "Btn_GLineCustomConnectingLineFormat"
        Me.Btn_ConnectingLineFormat.Name = "Btn_ConnectingLineFormat"
        Me.PanelNC130.Name = "PanelNC130"
        Me.LabelNC111.Name = "LabelNC111"
        Me.DropDown_GLineCustomEnd.Name = "DropDown_GLineCustomEnd"
        Me.Spin_CustomLineShiftEndY.Name = "Spin_CustomLineShiftEndY"
        Me.Spin_CustomLineShiftEndY.Maximum = 100000
        Me.Spin_CustomLineShiftEndY.Minimum = -100000
        Me.LabelNC114.Name = "LabelNC114"
        Me.Spin_CustomLineShiftEndX.Name = "Spin_CustomLineShiftEndX"
        Me.Spin_CustomLineShiftEndX.Maximum = 100000
        Me.Spin_CustomLineShiftEndX.Minimum = -100000
        Me.LabelNC115.Name = "LabelNC115"
        Me.Check_GLineCustomEnd.Name = "Check_GLineCustomEnd"
        Me.LabelNC99.Name = "LabelNC99"
        Me.DropDown_GLineCustomStart.Name = "DropDown_GLineCustomStart"
        Me.PanelNC138.Name = "PanelNC138"
        Me.HeadingUnderline49.Name = "HeadingUnderline49"
        Me.PanelNC96.Name = "PanelNC96"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.PanelNC140.Name = "PanelNC140"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.PanelNC22.Name = "PanelNC22"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Btn_ValueFormat.Name = "Btn_ValueFormat"
        Me.Btn_PercentFormat.Name = "Btn_PercentFormat"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.ButtonNC17.Name = "ButtonNC17"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.RectangleShape1.Parent = Me.ShapeContainer2
        Me.RectangleShape2.Parent = Me.ShapeContainer2
        Me.ShapeContainer2.Size = New System.Drawing.Size(600, 300)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(600, 300)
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
        Me._btnLine1Hort.Name = "_btnLine1Hort"
        Me._btnGridMinorH.Name = "_btnGridMinorH"
        Me._btnGridMajorH.Name = "_btnGridMajorH"
        Me._btnTopLabelShift.Name = "_btnTopLabelShift"
        Me._btnLeftLabelShift.Name = "_btnLeftLabelShift"
        Me._btnTitleBottom2Shift.Name = "_btnTitleBottom2Shift"
        Me._btnTitleTop1Shift.Name = "_btnTitleTop1Shift"
        Me._btnTitleBottom1Shift.Name = "_btnTitleBottom1Shift"
        Me._btnTitleTop2Shift.Name = "_btnTitleTop2Shift"
        Me._btnLeftRefLabShift.Name = "_btnLeftRefLabShift"
        Me._btnBottomRefLabShift.Name = "_btnBottomRefLabShift"
        Me._btnLegendShift.Name = "_btnLegendShift"
        Me._btnBottomLabelShift.Name = "_btnBottomLabelShift"
        Me._comboBottomLabel.Name = "_comboBottomLabel"
        Me._btnBottomAxisLabelFont.Name = "_btnBottomAxisLabelFont"
        Me._btnRightLabelShift.Name = "_btnRightLabelShift"
        Me._comboRightLabel.Name = "_comboRightLabel"
        Me._btnRightAxisLabelFont.Name = "_btnRightAxisLabelFont"
        Me._btnRightAxisLine.Name = "_btnRightAxisLine"
        Me._btnTopAxisLine.Name = "_btnTopAxisLine"
        Me._btnRightRefLabShift.Name = "_btnRightRefLabShift"
        Me._tabButton15.Name = "_tabButton15"
        Me._tabButton13.Name = "_tabButton13"
        '
        '_tabPage13
        '
        Me._tabPage13.Controls.Add(Me.TabPanel_13)
        Me._tabPage13.Controls.Add(Me._tabPanel13)
        Me._tabPage13.Name = "_tabPage13"
        Me._tabPage13.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage15
        '
        Me._tabPage15.Controls.Add(Me.TabPanel_15)
        Me._tabPage15.Controls.Add(Me._tabPanel15)
        Me._tabPage15.Name = "_tabPage15"
        Me._tabPage15.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel13.Name = "_tabPanel13"
        Me._tabPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel15.Name = "_tabPanel15"
        Me._tabButton16.Name = "_tabButton16"
        Me._tabPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel16.Name = "_tabPanel16"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendMarginLeft.Maximum = 100000
        Me.spinLegendMarginLeft.Minimum = -100000
        Me.spinExNumGroups.Name = "spinExNumGroups"
        Me.spinExNumGroups.Maximum = 100000
        Me.spinExNumGroups.Minimum = -100000
        Me.legendTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.legendTabControl.Name = "legendTabControl"
        '
        'tabPage4b
        '
        Me.tabPage4b.Name = "tabPage4b"
        Me.tabPage4b.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage8b
        '
        Me.tabPage8b.Name = "tabPage8b"
        Me.tabPage8b.Size = New System.Drawing.Size(600, 450)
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
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.btnRefLine.Name = "btnRefLine"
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
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegendMarginBottom.Maximum = 100000
        Me.spinLegendMarginBottom.Minimum = -100000
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBetweenColumns.Maximum = 100000
        Me.spinLegMargInBetweenColumns.Minimum = -100000
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInBottom.Maximum = 100000
        Me.spinLegMargInBottom.Minimum = -100000
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinLegMargInTop.Maximum = 100000
        Me.spinLegMargInTop.Minimum = -100000
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInRight.Maximum = 100000
        Me.spinLegMargInRight.Minimum = -100000
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.spinLegMargInLeft.Maximum = 100000
        Me.spinLegMargInLeft.Minimum = -100000
        Me.dropDownLegendVertSpacingGrp.Name = "dropDownLegendVertSpacingGrp"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.checkLegendShowGroups.Name = "checkLegendShowGroups"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinLegendMargSymText.Maximum = 100000
        Me.spinLegendMargSymText.Minimum = -100000
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.Label01.Name = "Label01"
        Me.Button01.Name = "Button01"
        Me.ComboBox01.Name = "ComboBox01"
        Me.Panel01.Name = "Panel01"
        Me.Label02.Name = "Label02"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox03.Name = "ComboBox03"
        Me.Label03.Name = "Label03"
        Me.Label04.Name = "Label04"
        Me.Panel02.Name = "Panel02"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.Panel03.Name = "Panel03"
        Me.HeadingUnderline02.Name = "HeadingUnderline02"
        Me.Label05.Name = "Label05"
        Me.ComboBox04.Name = "ComboBox04"
        Me.Panel04.Name = "Panel04"
        Me.Label06.Name = "Label06"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox06.Name = "ComboBox06"
        Me.Label07.Name = "Label07"
        Me.Label08.Name = "Label08"
        Me.Label09.Name = "Label09"
        Me.Label10.Name = "Label10"
        Me.Panel05.Name = "Panel05"
        Me.Button02.Name = "Button02"
        Me.HeadingUnderline03.Name = "HeadingUnderline03"
        Me.Button03.Name = "Button03"
        Me.Button04.Name = "Button04"
        Me.Label12.Name = "Label12"
        Me.Button05.Name = "Button05"
        Me.Button06.Name = "Button06"
        Me.ListBox01.Name = "ListBox01"
        Me.Button07.Name = "Button07"
        Me.Button08.Name = "Button08"
        Me.Button09.Name = "Button09"
        Me.Panel06.Name = "Panel06"
        Me.Button11.Name = "Button11"
        Me.ListBox02.Name = "ListBox02"
        Me.Label13.Name = "Label13"
        Me.HeadingLine01.Name = "HeadingLine01"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox16.Name = "ComboBox16"
        Me.comboYCrossesXRight.Name = "comboYCrossesXRight"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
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
        Me._radioExampleCustom.Name = "_radioExampleCustom"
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
        Me._checkMajorGridX.Name = "_checkMajorGridX"
        Me._checkMinorGridX.Name = "_checkMinorGridX"
        Me._checkLine1Hort.Name = "_checkLine1Hort"
        Me._checkLine2Vert.Name = "_checkLine2Vert"
        Me._checkMajorGridY.Name = "_checkMajorGridY"
        Me._checkLine1Vert.Name = "_checkLine1Vert"
        Me._checkMinorGridY.Name = "_checkMinorGridY"
        Me._checkLine2Hort.Name = "_checkLine2Hort"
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
        Me._dropDownLeftDecimals.Name = "_dropDownLeftDecimals"
        Me._btnLeftRefLabFont.Name = "_btnLeftRefLabFont"
        Me._dropDownBottomDecimals.Name = "_dropDownBottomDecimals"
        Me._btnBottomRefLabFont.Name = "_btnBottomRefLabFont"
        Me._tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel5.Name = "_tabPanel5"
        Me._tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel3.Name = "_tabPanel3"
        Me._checkMajorTicksRight.Name = "_checkMajorTicksRight"
        Me._checkMajorTicksLeft.Name = "_checkMajorTicksLeft"
        Me.btnAxis1Line.Name = "btnAxis1Line"
        Me.btnAxis2GridMax.Name = "btnAxis2GridMax"
        Me.btnAxis2GridMin.Name = "btnAxis2GridMin"
        Me.btnAxis2Line.Name = "btnAxis2Line"
        Me.btnAxis3Line.Name = "btnAxis3Line"
        Me.btnAxis4Line.Name = "btnAxis4Line"
        Me.btnAxis4MajorGridAxis1.Name = "btnAxis4MajorGridAxis1"
        Me.btnAxis4MajorGridAxis3.Name = "btnAxis4MajorGridAxis3"
        Me.btnAxis4MinorGridAxis1.Name = "btnAxis4MinorGridAxis1"
        Me.btnAxis4MinorGridAxis3.Name = "btnAxis4MinorGridAxis3"
        Me.btnAxisLabelFormat1.Name = "btnAxisLabelFormat1"
        Me.btnAxisLabelFormat10.Name = "btnAxisLabelFormat10"
        Me.btnAxisLabelFormat11.Name = "btnAxisLabelFormat11"
        Me.btnAxisLabelFormat12.Name = "btnAxisLabelFormat12"
        Me.btnAxisLabelFormat2.Name = "btnAxisLabelFormat2"
        Me.btnAxisLabelFormat3.Name = "btnAxisLabelFormat3"
        Me.btnAxisLabelFormat4.Name = "btnAxisLabelFormat4"
        Me.btnAxisLabelFormat5.Name = "btnAxisLabelFormat5"
        Me.btnAxisLabelFormat6.Name = "btnAxisLabelFormat6"
        Me.btnAxisLabelFormat7.Name = "btnAxisLabelFormat7"
        Me.btnAxisLabelFormat8.Name = "btnAxisLabelFormat8"
        Me.btnAxisLabelFormat9.Name = "btnAxisLabelFormat9"
        Me.btnAxisLineFormat1.Name = "btnAxisLineFormat1"
        Me.btnAxisLineFormat2.Name = "btnAxisLineFormat2"
        Me.btnBackgroundFillColor.Name = "btnBackgroundFillColor"
        Me.BtnConnectingLineFormat.Name = "BtnConnectingLineFormat"
        Me.btnCustomFormat1.Name = "btnCustomFormat1"
        Me.btnCustomFormat2.Name = "btnCustomFormat2"
        Me.BtnGLineCustomConnectingLineFormat.Name = "BtnGLineCustomConnectingLineFormat"
        Me.btnGridXMajor.Name = "btnGridXMajor"
        Me.btnGridXMinor.Name = "btnGridXMinor"
        Me.btnInteriorFillColor.Name = "btnInteriorFillColor"
        Me.btnLegendFormat1.Name = "btnLegendFormat1"
        Me.btnLegendFormat2.Name = "btnLegendFormat2"
        Me.btnLegendFormat3.Name = "btnLegendFormat3"
        Me.btnLegendFormat4.Name = "btnLegendFormat4"
        Me.btnLegendFormat5.Name = "btnLegendFormat5"
        Me.btnLegendFormat6.Name = "btnLegendFormat6"
        Me.btnLegendFormat7.Name = "btnLegendFormat7"
        Me.BtnPercentFormat.Name = "BtnPercentFormat"
        Me.btnRefFormat1.Name = "btnRefFormat1"
        Me.btnRefFormat2.Name = "btnRefFormat2"
        Me.btnRefFormat3.Name = "btnRefFormat3"
        Me.btnRefFormat4.Name = "btnRefFormat4"
        Me.btnTickFormat1.Name = "btnTickFormat1"
        Me.btnTickFormat10.Name = "btnTickFormat10"
        Me.btnTickFormat2.Name = "btnTickFormat2"
        Me.btnTickFormat3.Name = "btnTickFormat3"
        Me.btnTickFormat4.Name = "btnTickFormat4"
        Me.btnTickFormat5.Name = "btnTickFormat5"
        Me.btnTickFormat6.Name = "btnTickFormat6"
        Me.btnTickFormat7.Name = "btnTickFormat7"
        Me.btnTickFormat8.Name = "btnTickFormat8"
        Me.btnTickFormat9.Name = "btnTickFormat9"
        Me.btnTitleFormat1.Name = "btnTitleFormat1"
        Me.btnTitleFormat10.Name = "btnTitleFormat10"
        Me.btnTitleFormat11.Name = "btnTitleFormat11"
        Me.btnTitleFormat12.Name = "btnTitleFormat12"
        Me.btnTitleFormat13.Name = "btnTitleFormat13"
        Me.btnTitleFormat14.Name = "btnTitleFormat14"
        Me.btnTitleFormat15.Name = "btnTitleFormat15"
        Me.btnTitleFormat16.Name = "btnTitleFormat16"
        Me.btnTitleFormat2.Name = "btnTitleFormat2"
        Me.btnTitleFormat3.Name = "btnTitleFormat3"
        Me.btnTitleFormat4.Name = "btnTitleFormat4"
        Me.btnTitleFormat5.Name = "btnTitleFormat5"
        Me.btnTitleFormat6.Name = "btnTitleFormat6"
        Me.btnTitleFormat7.Name = "btnTitleFormat7"
        Me.btnTitleFormat8.Name = "btnTitleFormat8"
        Me.btnTitleFormat9.Name = "btnTitleFormat9"
        Me.BtnValueFormat.Name = "BtnValueFormat"
        Me.Button012.Name = "Button012"
        Me.Button022.Name = "Button022"
        Me.Button032.Name = "Button032"
        Me.Button042.Name = "Button042"
        Me.Button052.Name = "Button052"
        Me.Button062.Name = "Button062"
        Me.Button072.Name = "Button072"
        Me.Button082.Name = "Button082"
        Me.Button083.Name = "Button083"
        Me.Button093.Name = "Button093"
        Me.Button102.Name = "Button102"
        Me.Button103.Name = "Button103"
        Me.Button112.Name = "Button112"
        Me.Button113.Name = "Button113"
        Me.Button122.Name = "Button122"
        Me.Button123.Name = "Button123"
        Me.Button132.Name = "Button132"
        Me.Button133.Name = "Button133"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button143.Name = "Button143"
        Me.Button15.Name = "Button15"
        Me.Button152.Name = "Button152"
        Me.Button2.Name = "Button2"
        Me.Button22.Name = "Button22"
        Me.Button3.Name = "Button3"
        Me.Button4.Name = "Button4"
        Me.Button48.Name = "Button48"
        Me.Button49.Name = "Button49"
        Me.Button5.Name = "Button5"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button7.Name = "Button7"
        Me.Button72.Name = "Button72"
        Me.Button73.Name = "Button73"
        Me.Button8.Name = "Button8"
        Me.Button9.Name = "Button9"
        Me.ButtonFirst.Name = "ButtonFirst"
        Me.ButtonMain.Name = "ButtonMain"
        Me.ButtonNC30.Name = "ButtonNC30"
        Me.ButtonNC32.Name = "ButtonNC32"
        Me.ButtonNC33.Name = "ButtonNC33"
        Me.ButtonNC82.Name = "ButtonNC82"
        Me.ButtonNC84.Name = "ButtonNC84"
        Me.ButtonNC88.Name = "ButtonNC88"
        Me.ButtonNC90.Name = "ButtonNC90"
        Me.ButtonOrange01.Name = "ButtonOrange01"
        Me.ButtonSecond.Name = "ButtonSecond"
        Me.ButtonSlot52.Name = "ButtonSlot52"
        Me.ButtonThird.Name = "ButtonThird"
        Me.cboAxis1Label.Name = "cboAxis1Label"
        Me.cboAxis1RefDecimals.Name = "cboAxis1RefDecimals"
        Me.cboAxis2Label.Name = "cboAxis2Label"
        Me.cboAxis2RefDecimals.Name = "cboAxis2RefDecimals"
        Me.cboAxis3Label.Name = "cboAxis3Label"
        Me.cboAxis3RefDecimals.Name = "cboAxis3RefDecimals"
        Me.cboAxis4Label.Name = "cboAxis4Label"
        Me.cboAxis4RefDecimals.Name = "cboAxis4RefDecimals"
        Me.cboGroupLegendLabelFontName.Name = "cboGroupLegendLabelFontName"
        Me.cboGroupLegendLabelFontName2.Name = "cboGroupLegendLabelFontName2"
        Me.cboLabelsOutAngle.Name = "cboLabelsOutAngle"
        Me.cboLegendEntryDirection.Name = "cboLegendEntryDirection"
        Me.cboLegendNumColumns.Name = "cboLegendNumColumns"
        Me.cboLegendSymDisplayType.Name = "cboLegendSymDisplayType"
        Me.cboLegendVertSpacing.Name = "cboLegendVertSpacing"
        Me.cboPercentsAngle.Name = "cboPercentsAngle"
        Me.cboPercentsColorSource.Name = "cboPercentsColorSource"
        Me.cboTitle1FontName.Name = "cboTitle1FontName"
        Me.cboTitle2FontName.Name = "cboTitle2FontName"
        Me.cboTitle3FontName.Name = "cboTitle3FontName"
        Me.cboTitle4FontName.Name = "cboTitle4FontName"
        Me.cboTitle5FontName.Name = "cboTitle5FontName"
        Me.cboTitle6FontName.Name = "cboTitle6FontName"
        Me.cboTitle7FontName.Name = "cboTitle7FontName"
        Me.cboTitle8FontName.Name = "cboTitle8FontName"
        Me.cboValuesAngle.Name = "cboValuesAngle"
        Me.cboValuesColorSource.Name = "cboValuesColorSource"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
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
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox123.Name = "CheckBox123"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox143.Name = "CheckBox143"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox162.Name = "CheckBox162"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBoxFifth.Name = "CheckBoxFifth"
        Me.CheckBoxFirst.Name = "CheckBoxFirst"
        Me.CheckBoxFourth.Name = "CheckBoxFourth"
        Me.CheckBoxNC28.Name = "CheckBoxNC28"
        Me.CheckBoxSecond.Name = "CheckBoxSecond"
        Me.CheckBoxSlot53.Name = "CheckBoxSlot53"
        Me.CheckBoxThird.Name = "CheckBoxThird"
        Me.CheckCancelInteractive.Name = "CheckCancelInteractive"
        Me.CheckedList18.Name = "CheckedList18"
        Me.CheckedList96.Name = "CheckedList96"
        Me.CheckedListBox12.Name = "CheckedListBox12"
        Me.CheckedListBox16.Name = "CheckedListBox16"
        Me.CheckedListBox18.Name = "CheckedListBox18"
        Me.CheckedListBox20.Name = "CheckedListBox20"
        Me.CheckGLineCustomEnd.Name = "CheckGLineCustomEnd"
        Me.CheckShowConnectingLines.Name = "CheckShowConnectingLines"
        Me.chkAxis1Label.Name = "chkAxis1Label"
        Me.chkAxis2Label.Name = "chkAxis2Label"
        Me.chkAxis3Label.Name = "chkAxis3Label"
        Me.chkAxis4Label.Name = "chkAxis4Label"
        Me.chkGridXMajor.Name = "chkGridXMajor"
        Me.chkGridXMinor.Name = "chkGridXMinor"
        Me.chkGridY1Major.Name = "chkGridY1Major"
        Me.chkGridY1Minor.Name = "chkGridY1Minor"
        Me.chkGridY2Major.Name = "chkGridY2Major"
        Me.chkGridY2Minor.Name = "chkGridY2Minor"
        Me.chkGridY3Major.Name = "chkGridY3Major"
        Me.chkGridY3Minor.Name = "chkGridY3Minor"
        Me.chkGroupLegendActive.Name = "chkGroupLegendActive"
        Me.chkGroupLegendGroups.Name = "chkGroupLegendGroups"
        Me.chkGroupLegendLabel.Name = "chkGroupLegendLabel"
        Me.chkGroupLegendLabel2.Name = "chkGroupLegendLabel2"
        Me.chkGroupLegendLabelsGroups.Name = "chkGroupLegendLabelsGroups"
        Me.chkGroupLegendPercentsGroups.Name = "chkGroupLegendPercentsGroups"
        Me.chkGroupLegendValuesGroups.Name = "chkGroupLegendValuesGroups"
        Me.chkLabelsOutCustomFont.Name = "chkLabelsOutCustomFont"
        Me.chkLabelsOutCustomLabel.Name = "chkLabelsOutCustomLabel"
        Me.chkLabelsOutCustomLayout.Name = "chkLabelsOutCustomLayout"
        Me.chkLegendAddVerticalLine.Name = "chkLegendAddVerticalLine"
        Me.chkLegendCustom.Name = "chkLegendCustom"
        Me.chkLegendNewColumn.Name = "chkLegendNewColumn"
        Me.chkLineAxis1.Name = "chkLineAxis1"
        Me.chkLineAxis2.Name = "chkLineAxis2"
        Me.chkLineAxis3.Name = "chkLineAxis3"
        Me.chkLineAxis4.Name = "chkLineAxis4"
        Me.chkLineConnect2Format.Name = "chkLineConnect2Format"
        Me.chkLineConnect2Start.Name = "chkLineConnect2Start"
        Me.chkRef1.Name = "chkRef1"
        Me.chkRef2.Name = "chkRef2"
        Me.chkRef3.Name = "chkRef3"
        Me.chkRef4.Name = "chkRef4"
        Me.chkTickMajor1.Name = "chkTickMajor1"
        Me.chkTickMajor2.Name = "chkTickMajor2"
        Me.chkTickMajor3.Name = "chkTickMajor3"
        Me.chkTickMajor4.Name = "chkTickMajor4"
        Me.chkTickMinor1.Name = "chkTickMinor1"
        Me.chkTickMinor2.Name = "chkTickMinor2"
        Me.chkTickMinor3.Name = "chkTickMinor3"
        Me.chkTickMinor4.Name = "chkTickMinor4"
        Me.ChkTitle1.Name = "ChkTitle1"
        Me.ChkTitle2.Name = "ChkTitle2"
        Me.ChkTitle3.Name = "ChkTitle3"
        Me.ChkTitle4.Name = "ChkTitle4"
        Me.ChkTitle5.Name = "ChkTitle5"
        Me.ChkTitle6.Name = "ChkTitle6"
        Me.ChkTitle7.Name = "ChkTitle7"
        Me.ChkTitle8.Name = "ChkTitle8"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox032.Name = "ComboBox032"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox46.Name = "ComboBox46"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox50.Name = "ComboBox50"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox58.Name = "ComboBox58"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox66.Name = "ComboBox66"
        Me.ComboBox70.Name = "ComboBox70"
        Me.ComboBoxEighth.Name = "ComboBoxEighth"
        Me.ComboBoxFifth.Name = "ComboBoxFifth"
        Me.ComboBoxFourth.Name = "ComboBoxFourth"
        Me.ComboBoxNinth.Name = "ComboBoxNinth"
        Me.ComboBoxSecond.Name = "ComboBoxSecond"
        Me.ComboBoxSeventh.Name = "ComboBoxSeventh"
        Me.ComboBoxSixth.Name = "ComboBoxSixth"
        Me.ComboBoxSlot51.Name = "ComboBoxSlot51"
        Me.ComboBoxThird.Name = "ComboBoxThird"
        Me.DropDownGLineCustomEnd.Name = "DropDownGLineCustomEnd"
        Me.DropDownGLineCustomStart.Name = "DropDownGLineCustomStart"
        Me.DropDownGLineEnd.Name = "DropDownGLineEnd"
        Me.DropDownGLineStart.Name = "DropDownGLineStart"
        Me.ExplodeOffsetSpin.Name = "ExplodeOffsetSpin"
        Me.ExplodeOffsetSpin.Maximum = 100000
        Me.ExplodeOffsetSpin.Minimum = -100000
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.GapWidthSpin.Name = "GapWidthSpin"
        Me.GapWidthSpin.Maximum = 100000
        Me.GapWidthSpin.Minimum = -100000
        Me.LabelOffsetSpin.Name = "LabelOffsetSpin"
        Me.LabelOffsetSpin.Maximum = 100000
        Me.LabelOffsetSpin.Minimum = -100000
        Me.LegendGroupsPanel.Name = "LegendGroupsPanel"
        Me.LineWidthSpin.Name = "LineWidthSpin"
        Me.LineWidthSpin.Maximum = 100000
        Me.LineWidthSpin.Minimum = -100000
        Me.Panel012.Name = "Panel012"
        Me.Panel022.Name = "Panel022"
        Me.Panel07.Name = "Panel07"
        Me.Panel08.Name = "Panel08"
        Me.Panel10.Name = "Panel10"
        Me.Panel108.Name = "Panel108"
        Me.Panel22.Name = "Panel22"
        Me.Panel38.Name = "Panel38"
        Me.Panel6.Name = "Panel6"
        Me.Panel64.Name = "Panel64"
        Me.Panel72.Name = "Panel72"
        Me.Panel76.Name = "Panel76"
        Me.Panel78.Name = "Panel78"
        Me.Panel80.Name = "Panel80"
        Me.Panel82.Name = "Panel82"
        Me.Panel83.Name = "Panel83"
        Me.Panel9.Name = "Panel9"
        Me.Panel90.Name = "Panel90"
        Me.Panel92.Name = "Panel92"
        Me.PanelAxis1Label.Name = "PanelAxis1Label"
        Me.PanelAxis2Label.Name = "PanelAxis2Label"
        Me.PanelAxis3Label.Name = "PanelAxis3Label"
        Me.PanelAxis4Label.Name = "PanelAxis4Label"
        Me.PanelCurvedFirst.Name = "PanelCurvedFirst"
        Me.PanelEighth.Name = "PanelEighth"
        Me.PanelFifth.Name = "PanelFifth"
        Me.PanelGridXMajor.Name = "PanelGridXMajor"
        Me.PanelGridXMinor.Name = "PanelGridXMinor"
        Me.PanelGridY1Major.Name = "PanelGridY1Major"
        Me.PanelGridY1Minor.Name = "PanelGridY1Minor"
        Me.PanelGridY2Major.Name = "PanelGridY2Major"
        Me.PanelGridY2Minor.Name = "PanelGridY2Minor"
        Me.PanelGridY3Major.Name = "PanelGridY3Major"
        Me.PanelGridY3Minor.Name = "PanelGridY3Minor"
        Me.PanelGroupLegendGroupsFunc.Name = "PanelGroupLegendGroupsFunc"
        Me.PanelGroupLegendGroupsMain.Name = "PanelGroupLegendGroupsMain"
        Me.PanelGroupLegendLabel.Name = "PanelGroupLegendLabel"
        Me.PanelGroupLegendLabel2.Name = "PanelGroupLegendLabel2"
        Me.PanelGroupLegendLabelsGroupsMain.Name = "PanelGroupLegendLabelsGroupsMain"
        Me.PanelGroupLegendPercentsGroupsMain.Name = "PanelGroupLegendPercentsGroupsMain"
        Me.PanelGroupLegendValuesGroupsMain.Name = "PanelGroupLegendValuesGroupsMain"
        Me.PanelLabelsOutCustomFont.Name = "PanelLabelsOutCustomFont"
        Me.PanelLabelsOutCustomLabel.Name = "PanelLabelsOutCustomLabel"
        Me.PanelLabelsOutCustomLayout.Name = "PanelLabelsOutCustomLayout"
        Me.PanelLegendAddVerticalLine.Name = "PanelLegendAddVerticalLine"
        Me.PanelLegendCustom.Name = "PanelLegendCustom"
        Me.PanelLegendCustomSize.Name = "PanelLegendCustomSize"
        Me.PanelLineAxis1.Name = "PanelLineAxis1"
        Me.PanelLineAxis2.Name = "PanelLineAxis2"
        Me.PanelLineAxis3.Name = "PanelLineAxis3"
        Me.PanelLineAxis4.Name = "PanelLineAxis4"
        Me.PanelLineConnect.Name = "PanelLineConnect"
        Me.PanelLineConnect2Format.Name = "PanelLineConnect2Format"
        Me.PanelLineConnect2Start.Name = "PanelLineConnect2Start"
        Me.PanelNc01.Name = "PanelNc01"
        Me.PanelNc02.Name = "PanelNc02"
        Me.PanelNc03.Name = "PanelNc03"
        Me.PanelNc04.Name = "PanelNc04"
        Me.PanelNc05.Name = "PanelNc05"
        Me.PanelNc06.Name = "PanelNc06"
        Me.PanelNc07.Name = "PanelNc07"
        Me.PanelNc08.Name = "PanelNc08"
        Me.PanelNc09.Name = "PanelNc09"
        Me.PanelNc12.Name = "PanelNc12"
        Me.PanelNC222.Name = "PanelNC222"
        Me.PanelNinth.Name = "PanelNinth"
        Me.PanelRef1.Name = "PanelRef1"
        Me.PanelRef2.Name = "PanelRef2"
        Me.PanelRef3.Name = "PanelRef3"
        Me.PanelRef4.Name = "PanelRef4"
        Me.PanelSixth.Name = "PanelSixth"
        Me.PanelSlot50.Name = "PanelSlot50"
        Me.PanelSlot54.Name = "PanelSlot54"
        Me.PanelSlot55.Name = "PanelSlot55"
        Me.PanelThird.Name = "PanelThird"
        Me.PanelTickMajor1.Name = "PanelTickMajor1"
        Me.PanelTickMajor2.Name = "PanelTickMajor2"
        Me.PanelTickMajor3.Name = "PanelTickMajor3"
        Me.PanelTickMajor4.Name = "PanelTickMajor4"
        Me.PanelTickMinor1.Name = "PanelTickMinor1"
        Me.PanelTickMinor2.Name = "PanelTickMinor2"
        Me.PanelTickMinor3.Name = "PanelTickMinor3"
        Me.PanelTickMinor4.Name = "PanelTickMinor4"
        Me.PanelTitle1.Name = "PanelTitle1"
        Me.PanelTitle2.Name = "PanelTitle2"
        Me.PanelTitle3.Name = "PanelTitle3"
        Me.PanelTitle4.Name = "PanelTitle4"
        Me.PanelTitle5.Name = "PanelTitle5"
        Me.PanelTitle6.Name = "PanelTitle6"
        Me.PanelTitle7.Name = "PanelTitle7"
        Me.PanelTitle8.Name = "PanelTitle8"
        Me.PictureBoxFirst.Name = "PictureBoxFirst"
        Me.PieSizeSpin.Name = "PieSizeSpin"
        Me.PieSizeSpin.Maximum = 100000
        Me.PieSizeSpin.Minimum = -100000
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButtonEighteenth.Name = "RadioButtonEighteenth"
        Me.RadioButtonEighth.Name = "RadioButtonEighth"
        Me.RadioButtonEleventh.Name = "RadioButtonEleventh"
        Me.RadioButtonFifteenth.Name = "RadioButtonFifteenth"
        Me.RadioButtonFifth.Name = "RadioButtonFifth"
        Me.RadioButtonFirst.Name = "RadioButtonFirst"
        Me.RadioButtonFourteenth.Name = "RadioButtonFourteenth"
        Me.RadioButtonFourth.Name = "RadioButtonFourth"
        Me.RadioButtonNineteenth.Name = "RadioButtonNineteenth"
        Me.RadioButtonNinth.Name = "RadioButtonNinth"
        Me.RadioButtonSecond.Name = "RadioButtonSecond"
        Me.RadioButtonSeventeenth.Name = "RadioButtonSeventeenth"
        Me.RadioButtonSeventh.Name = "RadioButtonSeventh"
        Me.RadioButtonSixteenth.Name = "RadioButtonSixteenth"
        Me.RadioButtonSixth.Name = "RadioButtonSixth"
        Me.RadioButtonTenth.Name = "RadioButtonTenth"
        Me.RadioButtonThird.Name = "RadioButtonThird"
        Me.RadioButtonThirteenth.Name = "RadioButtonThirteenth"
        Me.RadioButtonTwelfth.Name = "RadioButtonTwelfth"
        Me.RadioButtonTwentieth.Name = "RadioButtonTwentieth"
        Me.RadioButtonTwentyFirst.Name = "RadioButtonTwentyFirst"
        Me.RadioExampleAuto.Name = "RadioExampleAuto"
        Me.ShowLegendCheck.Name = "ShowLegendCheck"
        Me.ShowValuesCheck.Name = "ShowValuesCheck"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox10.Maximum = 100000
        Me.SpinBox10.Minimum = -100000
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox11.Maximum = 100000
        Me.SpinBox11.Minimum = -100000
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Maximum = 100000
        Me.SpinBox12.Minimum = -100000
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Maximum = 100000
        Me.SpinBox22.Minimum = -100000
        Me.SpinBox222.Name = "SpinBox222"
        Me.SpinBox222.Maximum = 100000
        Me.SpinBox222.Minimum = -100000
        Me.SpinBox26.Name = "SpinBox26"
        Me.SpinBox26.Maximum = 100000
        Me.SpinBox26.Minimum = -100000
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Maximum = 100000
        Me.SpinBox3.Minimum = -100000
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox30.Maximum = 100000
        Me.SpinBox30.Minimum = -100000
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox32.Maximum = 100000
        Me.SpinBox32.Minimum = -100000
        Me.SpinBox322.Name = "SpinBox322"
        Me.SpinBox322.Maximum = 100000
        Me.SpinBox322.Minimum = -100000
        Me.SpinBox36.Name = "SpinBox36"
        Me.SpinBox36.Maximum = 100000
        Me.SpinBox36.Minimum = -100000
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Maximum = 100000
        Me.SpinBox4.Minimum = -100000
        Me.SpinBox40.Name = "SpinBox40"
        Me.SpinBox40.Maximum = 100000
        Me.SpinBox40.Minimum = -100000
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Maximum = 100000
        Me.SpinBox42.Minimum = -100000
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Maximum = 100000
        Me.SpinBox5.Minimum = -100000
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox6.Maximum = 100000
        Me.SpinBox6.Minimum = -100000
        Me.SpinBox68.Name = "SpinBox68"
        Me.SpinBox68.Maximum = 100000
        Me.SpinBox68.Minimum = -100000
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox7.Maximum = 100000
        Me.SpinBox7.Minimum = -100000
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox8.Maximum = 100000
        Me.SpinBox8.Minimum = -100000
        Me.SpinBox82.Name = "SpinBox82"
        Me.SpinBox82.Maximum = 100000
        Me.SpinBox82.Minimum = -100000
        Me.SpinBox86.Name = "SpinBox86"
        Me.SpinBox86.Maximum = 100000
        Me.SpinBox86.Minimum = -100000
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox9.Maximum = 100000
        Me.SpinBox9.Minimum = -100000
        Me.SpinBoxFirst.Name = "SpinBoxFirst"
        Me.SpinBoxFirst.Maximum = 100000
        Me.SpinBoxFirst.Minimum = -100000
        Me.SpinBoxNc01.Name = "SpinBoxNc01"
        Me.SpinBoxNc01.Maximum = 100000
        Me.SpinBoxNc01.Minimum = -100000
        Me.SpinBoxSecond.Name = "SpinBoxSecond"
        Me.SpinBoxSecond.Maximum = 100000
        Me.SpinBoxSecond.Minimum = -100000
        Me.SpinBoxThird.Name = "SpinBoxThird"
        Me.SpinBoxThird.Maximum = 100000
        Me.SpinBoxThird.Minimum = -100000
        Me.SpinCustomLineShiftEndX.Name = "SpinCustomLineShiftEndX"
        Me.SpinCustomLineShiftEndX.Maximum = 100000
        Me.SpinCustomLineShiftEndX.Minimum = -100000
        Me.SpinCustomLineShiftEndY.Name = "SpinCustomLineShiftEndY"
        Me.SpinCustomLineShiftEndY.Maximum = 100000
        Me.SpinCustomLineShiftEndY.Minimum = -100000
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton022.Name = "SplitButton022"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton07.Name = "SplitButton07"
        Me.SplitButton08.Name = "SplitButton08"
        Me.SplitButton09.Name = "SplitButton09"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton11.Name = "SplitButton11"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButtonFirst.Name = "SplitButtonFirst"
        '
        'SplitContainerFirst
        '
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.PicBox)
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.ShapeContainer2)
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.ShapeContainer1)
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.panelCurvedExHide)
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.PanelCurvedFirst)
        Me.SplitContainerFirst.Panel1.Controls.Add(Me.PictureBoxFirst)
        Me.SplitContainerFirst.Panel2.Controls.Add(Me.MainSplitContainer)
        Me.SplitContainerFirst.Panel2.Controls.Add(Me.DetailSplitContainer)
        Me.SplitContainerFirst.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerFirst.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainerFirst.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainerFirst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerFirst.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainerFirst.Name = "SplitContainerFirst"
        Me.SplitContainerFirst.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainerFirst.SplitterDistance = 300
        Me.spnGraphLayoutBottom.Name = "spnGraphLayoutBottom"
        Me.spnGraphLayoutBottom.Maximum = 100000
        Me.spnGraphLayoutBottom.Minimum = -100000
        Me.spnGraphLayoutLeft.Name = "spnGraphLayoutLeft"
        Me.spnGraphLayoutLeft.Maximum = 100000
        Me.spnGraphLayoutLeft.Minimum = -100000
        Me.spnGraphLayoutRight.Name = "spnGraphLayoutRight"
        Me.spnGraphLayoutRight.Maximum = 100000
        Me.spnGraphLayoutRight.Minimum = -100000
        Me.spnGraphLayoutTop.Name = "spnGraphLayoutTop"
        Me.spnGraphLayoutTop.Maximum = 100000
        Me.spnGraphLayoutTop.Minimum = -100000
        Me.spnInteriorTransparency.Name = "spnInteriorTransparency"
        Me.spnInteriorTransparency.Maximum = 100000
        Me.spnInteriorTransparency.Minimum = -100000
        Me.spnLabelsOutRadius.Name = "spnLabelsOutRadius"
        Me.spnLabelsOutRadius.Maximum = 100000
        Me.spnLabelsOutRadius.Minimum = -100000
        Me.spnLabelsOutRotation.Name = "spnLabelsOutRotation"
        Me.spnLabelsOutRotation.Maximum = 100000
        Me.spnLabelsOutRotation.Minimum = -100000
        Me.spnLabelsOutShiftH.Name = "spnLabelsOutShiftH"
        Me.spnLabelsOutShiftH.Maximum = 100000
        Me.spnLabelsOutShiftH.Minimum = -100000
        Me.spnLabelsOutShiftV.Name = "spnLabelsOutShiftV"
        Me.spnLabelsOutShiftV.Maximum = 100000
        Me.spnLabelsOutShiftV.Minimum = -100000
        Me.spnLegendMargin2.Name = "spnLegendMargin2"
        Me.spnLegendMargin2.Maximum = 100000
        Me.spnLegendMargin2.Minimum = -100000
        Me.spnLegendMargin3.Name = "spnLegendMargin3"
        Me.spnLegendMargin3.Maximum = 100000
        Me.spnLegendMargin3.Minimum = -100000
        Me.spnLegendRowSectionMargin.Name = "spnLegendRowSectionMargin"
        Me.spnLegendRowSectionMargin.Maximum = 100000
        Me.spnLegendRowSectionMargin.Minimum = -100000
        Me.spnLegendSpacingAfter.Name = "spnLegendSpacingAfter"
        Me.spnLegendSpacingAfter.Maximum = 100000
        Me.spnLegendSpacingAfter.Minimum = -100000
        Me.spnLegendVerticalSpace.Name = "spnLegendVerticalSpace"
        Me.spnLegendVerticalSpace.Maximum = 100000
        Me.spnLegendVerticalSpace.Minimum = -100000
        Me.spnLineConnect2ShiftStartX.Name = "spnLineConnect2ShiftStartX"
        Me.spnLineConnect2ShiftStartX.Maximum = 100000
        Me.spnLineConnect2ShiftStartX.Minimum = -100000
        Me.spnLineConnect2ShiftStartY.Name = "spnLineConnect2ShiftStartY"
        Me.spnLineConnect2ShiftStartY.Maximum = 100000
        Me.spnLineConnect2ShiftStartY.Minimum = -100000
        Me.spnPieLabelPercent.Name = "spnPieLabelPercent"
        Me.spnPieLabelPercent.Maximum = 100000
        Me.spnPieLabelPercent.Minimum = -100000
        Me.spnPieLabelValue.Name = "spnPieLabelValue"
        Me.spnPieLabelValue.Maximum = 100000
        Me.spnPieLabelValue.Minimum = -100000
        Me.spnRadiusMatch.Name = "spnRadiusMatch"
        Me.spnRadiusMatch.Maximum = 100000
        Me.spnRadiusMatch.Minimum = -100000
        Me.StartAngleSpin.Name = "StartAngleSpin"
        Me.StartAngleSpin.Maximum = 100000
        Me.StartAngleSpin.Minimum = -100000
        Me.TextBox10.Name = "TextBox10"
        Me.TextBoxFirst.Name = "TextBoxFirst"
        Me.TextBoxFourth.Name = "TextBoxFourth"
        Me.TextBoxNC26.Name = "TextBoxNC26"
        Me.TextBoxSecond.Name = "TextBoxSecond"
        Me.TextBoxThird.Name = "TextBoxThird"
        Me.txtLabelsOutText.Name = "txtLabelsOutText"
        Me.txtLegendTitle.Name = "txtLegendTitle"
        '
        'PieChartFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Name = "PieChartFrm"
        Me.SplitContainerFirst.Panel1.ResumeLayout(False)
        Me.SplitContainerFirst.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerFirst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerFirst.ResumeLayout(False)
        Me._tabPage15.ResumeLayout(False)
        Me._tabPage13.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage_12.ResumeLayout(False)
        Me.TabPage_3.ResumeLayout(False)
        Me.TabPage_5.ResumeLayout(False)
        Me.TabPage_7.ResumeLayout(False)
        Me.TabPage_6.ResumeLayout(False)
        Me.TabPage_4.ResumeLayout(False)
        Me.TabPage_2.ResumeLayout(False)
        Me.TabPage_1.ResumeLayout(False)
        Me.PageTabControl.ResumeLayout(False)
        Me.FormBackPanel.ResumeLayout(False)
        Me.tabPanel12.ResumeLayout(False)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpAboutItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpAboutItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
