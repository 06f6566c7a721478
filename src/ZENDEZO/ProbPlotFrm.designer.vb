Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanelOne As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelOne As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanelTwo As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelTwo As RenlevoControls.PanelNC
    Friend WithEvents NcButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents NcButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButtonOne As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonTwo As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonThree As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFour As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFive As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSix As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSeven As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonEight As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonNine As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonTen As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelOne As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelTwo As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelThree As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelFour As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelFive As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelSix As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelSeven As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelEight As RenlevoControls.PanelLabelTop
    Friend WithEvents NinthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelNine As RenlevoControls.PanelLabelTop
    Friend WithEvents NcPanelThree As RenlevoControls.PanelNC
    Friend WithEvents NcPanelFour As RenlevoControls.PanelNC
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents NcCheckBoxOne As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxTwo As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxThree As RenlevoControls.CheckBoxNC
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents NcLabelOne As RenlevoControls.LabelNC
    Friend WithEvents NcLabelTwo As RenlevoControls.LabelNC
    Friend WithEvents HeadingRule As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderlineOne As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderlineTwo As RenlevoControls.HeadingUnderline
    Friend WithEvents NcLabelThree As RenlevoControls.LabelNC
#End Region

    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents AxesLine1Button As RenlevoControls.SplitButton
    Friend WithEvents AxesLine2Button As RenlevoControls.SplitButton
    Friend WithEvents AxesLine3Button As RenlevoControls.SplitButton
    Friend WithEvents AxesLine4Button As RenlevoControls.SplitButton
    Friend WithEvents AxesLine5Button As RenlevoControls.SplitButton
    Friend WithEvents BottomHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents BtnAnalysis1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAnalysis2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAnalysis3 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAnalysis4 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisLabel1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisLabel2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisLabel3 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisLabel4 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisRef1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisRef2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisRef3 As RenlevoControls.ButtonNC
    Friend WithEvents BtnAxisRef4 As RenlevoControls.ButtonNC
    Friend WithEvents BtnBorderHortDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnBorderHortUp As RenlevoControls.ButtonNC
    Friend WithEvents BtnBorderVertDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnBorderVertUp As RenlevoControls.ButtonNC
    Friend WithEvents BtnBoxHort As RenlevoControls.ButtonNC
    Friend WithEvents BtnBoxVert As RenlevoControls.ButtonNC
    Friend WithEvents BtnCLInd As RenlevoControls.ButtonNC
    Friend WithEvents BtnComment As RenlevoControls.ButtonNC
    Friend WithEvents BtnDataLabel As RenlevoControls.ButtonNC
    Friend WithEvents BtnDotHort As RenlevoControls.ButtonNC
    Friend WithEvents BtnDotVert As RenlevoControls.ButtonNC
    Friend WithEvents BtnEntryDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnEntryUp As RenlevoControls.ButtonNC
    Friend WithEvents BtnFootnote As RenlevoControls.ButtonNC
    Friend WithEvents BtnFormat1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnFormat2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnFormat3 As RenlevoControls.ButtonNC
    Friend WithEvents BtnFormat4 As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupDown As RenlevoControls.SpinBoxNC
    Friend WithEvents BtnGroupEntry As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupEntryFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupLegendTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupLegendTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnGroupUp As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendLabel As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendLabel2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnMeta1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnMeta2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnOK As RenlevoControls.ButtonNC
    Friend WithEvents BtnOrderBottom As RenlevoControls.ButtonNC
    Friend WithEvents BtnOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnOrderTop As RenlevoControls.ButtonNC
    Friend WithEvents BtnOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents BtnRegLine As RenlevoControls.ButtonNC
    Friend WithEvents BtnResetHorz1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnResetHorz2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnResetVert1 As RenlevoControls.ButtonNC
    Friend WithEvents BtnResetVert2 As RenlevoControls.ButtonNC
    Friend WithEvents BtnResidLine As RenlevoControls.ButtonNC
    Friend WithEvents BtnSource As RenlevoControls.ButtonNC
    Friend WithEvents BtnSubTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnSymEntry As RenlevoControls.ButtonNC
    Friend WithEvents BtnSymEntryFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnSymLegendTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnSymLegendTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnSymTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnSymTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickH1Major As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickH1Minor As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickH2Major As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickH2Minor As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickV1Major As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickV1Minor As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickV2Major As RenlevoControls.ButtonNC
    Friend WithEvents BtnTickV2Minor As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnTrendEntry As RenlevoControls.ButtonNC
    Friend WithEvents BtnTrendEntryFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnTrendLegendTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnTrendLegendTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnTrendTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnTrendTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnVarEntry As RenlevoControls.ButtonNC
    Friend WithEvents BtnVarEntryFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnVarLegendTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnVarLegendTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents BtnVarTitle As RenlevoControls.ButtonNC
    Friend WithEvents BtnVarTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button013 As RenlevoControls.ButtonNC
    Friend WithEvents Button01B As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button02B As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button03B As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button043 As RenlevoControls.ButtonNC
    Friend WithEvents Button04B As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button053 As RenlevoControls.ButtonNC
    Friend WithEvents Button05B As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button06B As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button07B As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button08B As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button192 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button222 As RenlevoControls.ButtonNC
    Friend WithEvents Button223 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button37 As RenlevoControls.ButtonNC
    Friend WithEvents Button38 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button432 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl16 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl21 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl48 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl50 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrangeSlot80 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSlot17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot34 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot36 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot37 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot39 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot40 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot42 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot43 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot44 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot46 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot47 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot51 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot52 As RenlevoControls.ButtonNC
    Friend WithEvents CalculationWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox01B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox023 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox332 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox73 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl34 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl35 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl38 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl39 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl40 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl41 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox032 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox042 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox052 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox062 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox43 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl24 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl28 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl49 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot55 As RenlevoControls.ComboBoxNC
    Friend WithEvents ConfirmButton As RenlevoControls.ButtonNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelNC
    Friend WithEvents DistributionComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents DownCensorLineButton As RenlevoControls.SplitButton
    Friend WithEvents GridLine2Button As RenlevoControls.SplitButton
    Friend WithEvents GridLine3Button As RenlevoControls.SplitButton
    Friend WithEvents GridLine4Button As RenlevoControls.SplitButton
    Friend WithEvents GridLine5Button As RenlevoControls.SplitButton
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HoverButton As RenlevoControls.ButtonNC
    Friend WithEvents InteriorBackSplitButton As RenlevoControls.SplitButton
    Friend WithEvents InteriorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LegendBackSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LegendLine1Button As RenlevoControls.SplitButton
    Friend WithEvents LineDropSelButton As RenlevoControls.SplitButton
    Friend WithEvents ListBox39 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox44 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxSlot41 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxSlot48 As RenlevoControls.ListBoxNC
    Friend WithEvents LstBorderHort As RenlevoControls.ListBoxNC
    Friend WithEvents LstBorderVert As RenlevoControls.ListBoxNC
    Friend WithEvents LstComments As RenlevoControls.ListBoxNC
    Friend WithEvents LstEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents LstGroups As RenlevoControls.ListBoxNC
    Friend WithEvents LstLines As RenlevoControls.ListBoxNC
    Friend WithEvents LstOrder As RenlevoControls.ListBoxNC
    Friend WithEvents LstSymbols As RenlevoControls.ListBoxNC
    Friend WithEvents LstSymRefs As RenlevoControls.ListBoxNC
    Friend WithEvents LstTrends As RenlevoControls.ListBoxNC
    Friend WithEvents LstVars As RenlevoControls.ListBoxNC
    Friend WithEvents MeanVarPctLineButton As RenlevoControls.SplitButton
    Friend WithEvents MethodComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents Panel013 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel023 As RenlevoControls.PanelNC
    Friend WithEvents Panel02B As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel033 As RenlevoControls.PanelNC
    Friend WithEvents Panel034 As RenlevoControls.PanelNC
    Friend WithEvents Panel03B As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents Panel04B As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel052 As RenlevoControls.PanelNC
    Friend WithEvents Panel053 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents Panel063 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel10B As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel11B As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Panel232 As RenlevoControls.PanelNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents Panel26 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel28 As RenlevoControls.PanelNC
    Friend WithEvents Panel29 As RenlevoControls.PanelNC
    Friend WithEvents Panel31 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl44 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl45 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl46 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl47 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot26 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot28 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot28B As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot30 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot32 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot34 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot34B As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot36 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot38 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot40 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot42 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot44 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot46 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot48 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot50 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot52 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot54 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot56 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot58 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot60 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot62 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot64 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot66 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot68 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot72 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot74 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot76 As RenlevoControls.PanelNC
    Friend WithEvents PanelNCSlot78 As RenlevoControls.PanelNC
    Friend WithEvents PictureBox01 As System.Windows.Forms.PictureBox
    Friend WithEvents PlotButton01 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton02 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton03 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton04 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton05 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton06 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton07 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton08 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton09 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton10 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton11 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton12 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton13 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton14 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton15 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton16 As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton17 As RenlevoControls.ButtonNC
    Friend WithEvents PlotCheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotCheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotPanel01 As RenlevoControls.PanelNC
    Friend WithEvents PlotPanel02 As RenlevoControls.PanelNC
    Friend WithEvents PlotPanel03 As RenlevoControls.PanelNC
    Friend WithEvents PlotPanel04 As RenlevoControls.PanelNC
    Friend WithEvents PlotSplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents PlotSplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents PreviousButton As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton01 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton02 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton03 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton04 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton05 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton06 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton07 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton142 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton22 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton32 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton42 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RegrPercentLineButton As RenlevoControls.SplitButton
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ShowGridCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents SortComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox013 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox022 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox032 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox042 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04B As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox132 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox63 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton013 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton022 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonControl30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonControl31 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot29 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot32 As RenlevoControls.SplitButton
    Friend WithEvents SplitContainer01 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents SummaryPanel As RenlevoControls.PanelNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox01B As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox04 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox05 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox06 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox062 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox07 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox08 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox09 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox11 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents TopHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents Txt1 As RenlevoControls.TextBoxNC
    Friend WithEvents Txt2 As RenlevoControls.TextBoxNC
    Friend WithEvents Txt3 As RenlevoControls.TextBoxNC
    Friend WithEvents Txt4 As RenlevoControls.TextBoxNC
    Friend WithEvents Txt5 As RenlevoControls.TextBoxNC
    Friend WithEvents TxtAna As RenlevoControls.TextBoxNC
    Friend WithEvents TxtAxisLabel1 As RenlevoControls.TextBoxNC
    Friend WithEvents TxtAxisLabel2 As RenlevoControls.TextBoxNC
    Friend WithEvents TxtAxisLabel3 As RenlevoControls.TextBoxNC
    Friend WithEvents TxtAxisLabel4 As RenlevoControls.TextBoxNC
    Friend WithEvents TxtCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents TxtConf As RenlevoControls.TextBoxNC
    Friend WithEvents TxtDensityEst As RenlevoControls.TextBoxNC
    Friend WithEvents TxtFR As RenlevoControls.TextBoxNC
    Friend WithEvents TxtHistoB As RenlevoControls.TextBoxNC
    Friend WithEvents TxtHistoFill As RenlevoControls.TextBoxNC
    Friend WithEvents TxtLWd1 As RenlevoControls.TextBoxNC
    Friend WithEvents TxtMarginal As RenlevoControls.TextBoxNC
    Friend WithEvents UpCensorLineButton As RenlevoControls.SplitButton
    Friend WithEvents PlotOrangeButton01 As RenlevoControls.ButtonOrange

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PlotOrangeButton01 = New RenlevoControls.ButtonOrange()
        Me.PlotOrangeButton01.Name = "PlotOrangeButton01"
        Me._btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me._btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me._btnBoxPlotHort = New RenlevoControls.ButtonNC()
        Me._btnBoxPlotVert = New RenlevoControls.ButtonNC()
        Me._btnDetach = New RenlevoControls.ButtonNC()
        Me._btnDotPlotHort = New RenlevoControls.ButtonNC()
        Me._btnDotPlotVert = New RenlevoControls.ButtonNC()
        Me._btnDTraceHort = New RenlevoControls.ButtonNC()
        Me._btnDTraceVert = New RenlevoControls.ButtonNC()
        Me._btnExHide = New RenlevoControls.ButtonNC()
        Me._btnExNewData = New RenlevoControls.ButtonNC()
        Me._btnGLabelFont = New RenlevoControls.ButtonNC()
        Me._btnGLabelShift = New RenlevoControls.ButtonNC()
        Me._btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnHelp = New RenlevoControls.ButtonOrange()
        Me._btnHistoHort = New RenlevoControls.ButtonNC()
        Me._btnHistoVert = New RenlevoControls.ButtonNC()
        Me._btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me._btnLegend2Font = New RenlevoControls.ButtonNC()
        Me._btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me._btnOrderDownHort = New RenlevoControls.ButtonNC()
        Me._btnOrderDownVert = New RenlevoControls.ButtonNC()
        Me._btnOrderUpHort = New RenlevoControls.ButtonNC()
        Me._btnOrderUpVert = New RenlevoControls.ButtonNC()
        Me._btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me._btnSymbols = New RenlevoControls.ButtonNC()
        Me._btnTLabelFont = New RenlevoControls.ButtonNC()
        Me._btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnTLabelShift = New RenlevoControls.ButtonNC()
        Me._btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me._checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me._checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me._checkDTraceHort = New RenlevoControls.CheckBoxNC()
        Me._checkDTraceVert = New RenlevoControls.CheckBoxNC()
        Me._checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me._checkExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me._checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkHistoHort = New RenlevoControls.CheckBoxNC()
        Me._checkHistoVert = New RenlevoControls.CheckBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me._checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me._checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._comboExXMax = New RenlevoControls.ComboBoxNC()
        Me._comboExXMin = New RenlevoControls.ComboBoxNC()
        Me._comboExYMax = New RenlevoControls.ComboBoxNC()
        Me._comboExYMin = New RenlevoControls.ComboBoxNC()
        Me._comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me._comboPlotPositionShift = New RenlevoControls.ComboBoxNC()
        Me._comboShapeParm = New RenlevoControls.ComboBoxNC()
        Me._comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me._comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me._comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me._comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me._comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me._dropDownDistribution = New RenlevoControls.ComboBoxNC()
        Me._dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me._dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._listBoxBorderOrderHort = New RenlevoControls.ListBoxNC()
        Me._listBoxBorderOrderVert = New RenlevoControls.ListBoxNC()
        Me._listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me._listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me._listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me._listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me._listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me._menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuFile15Separator = New System.Windows.Forms.ToolStripSeparator()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me._panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me._panelHelp = New RenlevoControls.PanelNC()
        Me._panelNc9Alt = New RenlevoControls.PanelNC()
        Me._panelPicBox = New RenlevoControls.PanelNC()
        Me._radio22 = New RenlevoControls.RadioButtonNC()
        Me._radio23 = New RenlevoControls.RadioButtonNC()
        Me._radio24 = New RenlevoControls.RadioButtonNC()
        Me._radio25 = New RenlevoControls.RadioButtonNC()
        Me._richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me._spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me._spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._tabPage16Alt = New System.Windows.Forms.TabPage()
        Me._textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me._textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me._textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me._textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me._textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me._textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me._toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.AxesLine1Button = New RenlevoControls.SplitButton()
        Me.AxesLine2Button = New RenlevoControls.SplitButton()
        Me.AxesLine3Button = New RenlevoControls.SplitButton()
        Me.AxesLine4Button = New RenlevoControls.SplitButton()
        Me.AxesLine5Button = New RenlevoControls.SplitButton()
        Me.BlueBorderPanelOne = New RenlevoControls.PanelBlueBorder()
        Me.BlueBorderPanelTwo = New RenlevoControls.PanelBlueBorder()
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.BottomHeadingLine = New RenlevoControls.HeadingLine()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_BoxPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_BoxPlotVert = New RenlevoControls.ButtonNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_CLI = New RenlevoControls.ButtonNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotVert = New RenlevoControls.ButtonNC()
        Me.Btn_DTraceHort = New RenlevoControls.ButtonNC()
        Me.Btn_DTraceVert = New RenlevoControls.ButtonNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.Btn_ExNewData = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_HistoHort = New RenlevoControls.ButtonNC()
        Me.Btn_HistoVert = New RenlevoControls.ButtonNC()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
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
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_LinReg = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.Btn_OrderDownHort = New RenlevoControls.ButtonNC()
        Me.Btn_OrderDownVert = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpHort = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpVert = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.Btn_Residuals = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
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
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.btnAddSymbol = New RenlevoControls.ButtonNC()
        Me.BtnAnalysis1 = New RenlevoControls.ButtonNC()
        Me.BtnAnalysis2 = New RenlevoControls.ButtonNC()
        Me.BtnAnalysis3 = New RenlevoControls.ButtonNC()
        Me.BtnAnalysis4 = New RenlevoControls.ButtonNC()
        Me.BtnAxisLabel1 = New RenlevoControls.ButtonNC()
        Me.BtnAxisLabel2 = New RenlevoControls.ButtonNC()
        Me.BtnAxisLabel3 = New RenlevoControls.ButtonNC()
        Me.BtnAxisLabel4 = New RenlevoControls.ButtonNC()
        Me.BtnAxisRef1 = New RenlevoControls.ButtonNC()
        Me.BtnAxisRef2 = New RenlevoControls.ButtonNC()
        Me.BtnAxisRef3 = New RenlevoControls.ButtonNC()
        Me.BtnAxisRef4 = New RenlevoControls.ButtonNC()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.BtnBorderHortDown = New RenlevoControls.ButtonNC()
        Me.BtnBorderHortUp = New RenlevoControls.ButtonNC()
        Me.BtnBorderVertDown = New RenlevoControls.ButtonNC()
        Me.BtnBorderVertUp = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMinorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.BtnBoxHort = New RenlevoControls.ButtonNC()
        Me.BtnBoxVert = New RenlevoControls.ButtonNC()
        Me.btnCli = New RenlevoControls.ButtonNC()
        Me.BtnCLInd = New RenlevoControls.ButtonNC()
        Me.BtnComment = New RenlevoControls.ButtonNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.BtnDataLabel = New RenlevoControls.ButtonNC()
        Me.BtnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.BtnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.BtnDotHort = New RenlevoControls.ButtonNC()
        Me.BtnDotVert = New RenlevoControls.ButtonNC()
        Me.BtnEntryDown = New RenlevoControls.ButtonNC()
        Me.BtnEntryUp = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.BtnFootnote = New RenlevoControls.ButtonNC()
        Me.BtnFormat1 = New RenlevoControls.ButtonNC()
        Me.BtnFormat2 = New RenlevoControls.ButtonNC()
        Me.BtnFormat3 = New RenlevoControls.ButtonNC()
        Me.BtnFormat4 = New RenlevoControls.ButtonNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.BtnGroupDown = New RenlevoControls.SpinBoxNC()
        Me.BtnGroupEntry = New RenlevoControls.ButtonNC()
        Me.BtnGroupEntryFont = New RenlevoControls.ButtonNC()
        Me.BtnGroupLegendTitle = New RenlevoControls.ButtonNC()
        Me.BtnGroupLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnGroupTitle = New RenlevoControls.ButtonNC()
        Me.BtnGroupTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnGroupUp = New RenlevoControls.ButtonNC()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.BtnLegendLabel = New RenlevoControls.ButtonNC()
        Me.BtnLegendLabel2 = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnLinReg = New RenlevoControls.ButtonNC()
        Me.BtnMeta1 = New RenlevoControls.ButtonNC()
        Me.BtnMeta2 = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.BtnOK = New RenlevoControls.ButtonNC()
        Me.BtnOrderBottom = New RenlevoControls.ButtonNC()
        Me.BtnOrderDown = New RenlevoControls.ButtonNC()
        Me.BtnOrderTop = New RenlevoControls.ButtonNC()
        Me.BtnOrderUp = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnRefSym = New RenlevoControls.SplitButton()
        Me.BtnRegLine = New RenlevoControls.ButtonNC()
        Me.BtnResetHorz1 = New RenlevoControls.ButtonNC()
        Me.BtnResetHorz2 = New RenlevoControls.ButtonNC()
        Me.BtnResetVert1 = New RenlevoControls.ButtonNC()
        Me.BtnResetVert2 = New RenlevoControls.ButtonNC()
        Me.BtnResidLine = New RenlevoControls.ButtonNC()
        Me.btnResiduals = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.BtnSource = New RenlevoControls.ButtonNC()
        Me.BtnSubTitle = New RenlevoControls.ButtonNC()
        Me.BtnSymEntry = New RenlevoControls.ButtonNC()
        Me.BtnSymEntryFont = New RenlevoControls.ButtonNC()
        Me.BtnSymLegendTitle = New RenlevoControls.ButtonNC()
        Me.BtnSymLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnSymTitle = New RenlevoControls.ButtonNC()
        Me.BtnSymTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnTickH1Major = New RenlevoControls.ButtonNC()
        Me.BtnTickH1Minor = New RenlevoControls.ButtonNC()
        Me.BtnTickH2Major = New RenlevoControls.ButtonNC()
        Me.BtnTickH2Minor = New RenlevoControls.ButtonNC()
        Me.BtnTickV1Major = New RenlevoControls.ButtonNC()
        Me.BtnTickV1Minor = New RenlevoControls.ButtonNC()
        Me.BtnTickV2Major = New RenlevoControls.ButtonNC()
        Me.BtnTickV2Minor = New RenlevoControls.ButtonNC()
        Me.BtnTitle = New RenlevoControls.ButtonNC()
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
        Me.btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.BtnTrendEntry = New RenlevoControls.ButtonNC()
        Me.BtnTrendEntryFont = New RenlevoControls.ButtonNC()
        Me.BtnTrendLegendTitle = New RenlevoControls.ButtonNC()
        Me.BtnTrendLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnTrendTitle = New RenlevoControls.ButtonNC()
        Me.BtnTrendTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnVarEntry = New RenlevoControls.ButtonNC()
        Me.BtnVarEntryFont = New RenlevoControls.ButtonNC()
        Me.BtnVarLegendTitle = New RenlevoControls.ButtonNC()
        Me.BtnVarLegendTitleFont = New RenlevoControls.ButtonNC()
        Me.BtnVarTitle = New RenlevoControls.ButtonNC()
        Me.BtnVarTitleFont = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button013 = New RenlevoControls.ButtonNC()
        Me.Button01B = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button02B = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button03B = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button043 = New RenlevoControls.ButtonNC()
        Me.Button04B = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.Button053 = New RenlevoControls.ButtonNC()
        Me.Button05B = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button06B = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button07B = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button08B = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button192 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button222 = New RenlevoControls.ButtonNC()
        Me.Button223 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button37 = New RenlevoControls.ButtonNC()
        Me.Button38 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button432 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.ButtonControl16 = New RenlevoControls.ButtonNC()
        Me.ButtonControl17 = New RenlevoControls.ButtonNC()
        Me.ButtonControl20 = New RenlevoControls.ButtonNC()
        Me.ButtonControl21 = New RenlevoControls.ButtonNC()
        Me.ButtonControl29 = New RenlevoControls.ButtonNC()
        Me.ButtonControl48 = New RenlevoControls.ButtonNC()
        Me.ButtonControl50 = New RenlevoControls.ButtonNC()
        Me.ButtonOrangeSlot80 = New RenlevoControls.ButtonOrange()
        Me.ButtonSlot17 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot18 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot19 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot20 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot29 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot34 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot36 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot37 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot39 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot40 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot42 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot43 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot44 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot46 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot47 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot51 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot52 = New RenlevoControls.ButtonNC()
        Me.CalculationWorker = New System.ComponentModel.BackgroundWorker()
        Me.CalculationWorker.WorkerSupportsCancellation = True
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Check_CLInd = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_DTraceHort = New RenlevoControls.CheckBoxNC()
        Me.Check_DTraceVert = New RenlevoControls.CheckBoxNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoHort = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoVert = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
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
        Me.Check_LinReg = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_Resids = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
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
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox023 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.checkBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.checkBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox332 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox73 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl35 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl38 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl39 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl40 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl41 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot33 = New RenlevoControls.CheckBoxNC()
        Me.checkBoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkBoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.CheckCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.CheckDataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.CheckDataLabels = New RenlevoControls.CheckBoxNC()
        Me.CheckDataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox5 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox6 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox7 = New System.Windows.Forms.CheckedListBox()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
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
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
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
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_PlotPositionShift = New RenlevoControls.ComboBoxNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Combo_ShapeParm = New RenlevoControls.ComboBoxNC()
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
        Me.Combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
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
        Me.ComboBox01B = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02B = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox032 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03B = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox042 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox052 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox062 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox43 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl24 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl28 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl49 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl51 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc4 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc5 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc6 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot55 = New RenlevoControls.ComboBoxNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.ConfirmButton = New RenlevoControls.ButtonNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip()
        Me.CurvedPanel = New RenlevoControls.PanelNC()
        Me.DistributionComboBox = New RenlevoControls.ComboBoxNC()
        Me.DownCensorLineButton = New RenlevoControls.SplitButton()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.DropDown_Distribution = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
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
        Me.DropDown_RegLineType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.DropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.DropDownRegLineType = New RenlevoControls.ComboBoxNC()
        Me.DropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.EighthTabPage = New System.Windows.Forms.TabPage()
        Me.FifthTabPage = New System.Windows.Forms.TabPage()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.FourthTabPage = New System.Windows.Forms.TabPage()
        Me.GridLine2Button = New RenlevoControls.SplitButton()
        Me.GridLine3Button = New RenlevoControls.SplitButton()
        Me.GridLine4Button = New RenlevoControls.SplitButton()
        Me.GridLine5Button = New RenlevoControls.SplitButton()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.headingLine4 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.HeadingRule = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline56 = New RenlevoControls.HeadingUnderline()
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
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineOne = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineTwo = New RenlevoControls.HeadingUnderline()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip()
        Me.HoverButton = New RenlevoControls.ButtonNC()
        Me.InteriorBackSplitButton = New RenlevoControls.SplitButton()
        Me.InteriorSplitButton = New RenlevoControls.SplitButton()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.label107 = New RenlevoControls.LabelNC()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.label111 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label153 = New RenlevoControls.LabelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.label170 = New RenlevoControls.LabelNC()
        Me.label172 = New RenlevoControls.LabelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.label176 = New RenlevoControls.LabelNC()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.Label178 = New RenlevoControls.LabelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Label185 = New RenlevoControls.LabelNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Label187 = New RenlevoControls.LabelNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Label204 = New RenlevoControls.LabelNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Label223 = New RenlevoControls.LabelNC()
        Me.Label225 = New RenlevoControls.LabelNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.label23 = New RenlevoControls.LabelNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.label24 = New RenlevoControls.LabelNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.label4 = New RenlevoControls.LabelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.label43 = New RenlevoControls.LabelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.label5 = New RenlevoControls.LabelNC()
        Me.Label50 = New RenlevoControls.LabelNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.labelNc1 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.labelNc13 = New RenlevoControls.LabelNC()
        Me.labelNc14 = New RenlevoControls.LabelNC()
        Me.labelNc15 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.labelNc17 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.labelNc2 = New RenlevoControls.LabelNC()
        Me.labelNc20 = New RenlevoControls.LabelNC()
        Me.labelNc21 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.labelNc26 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.labelNc3 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.labelNc38 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.labelNc42 = New RenlevoControls.LabelNC()
        Me.labelNc43 = New RenlevoControls.LabelNC()
        Me.labelNc44 = New RenlevoControls.LabelNC()
        Me.labelNc45 = New RenlevoControls.LabelNC()
        Me.labelNc46 = New RenlevoControls.LabelNC()
        Me.labelNc47 = New RenlevoControls.LabelNC()
        Me.labelNc48 = New RenlevoControls.LabelNC()
        Me.labelNc49 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.labelNc50 = New RenlevoControls.LabelNC()
        Me.labelNc51 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.labelNc53 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.labelNc55 = New RenlevoControls.LabelNC()
        Me.labelNc56 = New RenlevoControls.LabelNC()
        Me.labelNc57 = New RenlevoControls.LabelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.labelNc59 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.labelNc9 = New RenlevoControls.LabelNC()
        Me.LegendBackSplitButton = New RenlevoControls.SplitButton()
        Me.LegendLine1Button = New RenlevoControls.SplitButton()
        Me.LineDropSelButton = New RenlevoControls.SplitButton()
        Me.ListBox39 = New RenlevoControls.ListBoxNC()
        Me.ListBox44 = New RenlevoControls.ListBoxNC()
        Me.ListBox_BorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.ListBox_BorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.ListBoxSlot41 = New RenlevoControls.ListBoxNC()
        Me.ListBoxSlot48 = New RenlevoControls.ListBoxNC()
        Me.LstBorderHort = New RenlevoControls.ListBoxNC()
        Me.LstBorderVert = New RenlevoControls.ListBoxNC()
        Me.LstComments = New RenlevoControls.ListBoxNC()
        Me.LstEntryOrder = New RenlevoControls.ListBoxNC()
        Me.LstGroups = New RenlevoControls.ListBoxNC()
        Me.LstLines = New RenlevoControls.ListBoxNC()
        Me.LstOrder = New RenlevoControls.ListBoxNC()
        Me.LstSymbols = New RenlevoControls.ListBoxNC()
        Me.LstSymRefs = New RenlevoControls.ListBoxNC()
        Me.LstTrends = New RenlevoControls.ListBoxNC()
        Me.LstVars = New RenlevoControls.ListBoxNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.MeanVarPctLineButton = New RenlevoControls.SplitButton()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MethodComboBox = New RenlevoControls.ComboBoxNC()
        Me.NcButtonOne = New RenlevoControls.ButtonNC()
        Me.NcButtonTwo = New RenlevoControls.ButtonNC()
        Me.NcCheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxThree = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.NcLabelOne = New RenlevoControls.LabelNC()
        Me.NcLabelThree = New RenlevoControls.LabelNC()
        Me.NcLabelTwo = New RenlevoControls.LabelNC()
        Me.NcPanelFour = New RenlevoControls.PanelNC()
        Me.NcPanelOne = New RenlevoControls.PanelNC()
        Me.NcPanelThree = New RenlevoControls.PanelNC()
        Me.NcPanelTwo = New RenlevoControls.PanelNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.NinthTabPage = New System.Windows.Forms.TabPage()
        Me.OrangeButton2 = New RenlevoControls.ButtonOrange()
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
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.Panel013 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel023 = New RenlevoControls.PanelNC()
        Me.Panel02B = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel033 = New RenlevoControls.PanelNC()
        Me.Panel034 = New RenlevoControls.PanelNC()
        Me.Panel03B = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.Panel04B = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.Panel053 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel063 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel10B = New RenlevoControls.PanelNC()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel11B = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Panel21 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Panel232 = New RenlevoControls.PanelNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.Panel26 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel28 = New RenlevoControls.PanelNC()
        Me.Panel29 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.panel33 = New RenlevoControls.PanelNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.panel38 = New RenlevoControls.PanelNC()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.panel40 = New RenlevoControls.PanelNC()
        Me.panel41 = New RenlevoControls.PanelNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Panel_DataLabels = New RenlevoControls.PanelNC()
        Me.Panel_Distribution = New RenlevoControls.PanelNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Panel_LinReg = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Panel_PositionShift = New RenlevoControls.PanelNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.PanelControl44 = New RenlevoControls.PanelNC()
        Me.PanelControl45 = New RenlevoControls.PanelNC()
        Me.PanelControl46 = New RenlevoControls.PanelNC()
        Me.PanelControl47 = New RenlevoControls.PanelNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.PanelDataLabels = New RenlevoControls.PanelNC()
        Me.PanelDistribution = New RenlevoControls.PanelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.PanelNC102 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.PanelNC107 = New RenlevoControls.PanelNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.PanelNC125 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.panelNc128 = New RenlevoControls.PanelNC()
        Me.panelNc129 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.panelNc131 = New RenlevoControls.PanelNC()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.PanelNC142 = New RenlevoControls.PanelNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC155 = New RenlevoControls.PanelNC()
        Me.PanelNC156 = New RenlevoControls.PanelNC()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.panelNc16 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.panelNc4 = New RenlevoControls.PanelNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.panelNc43 = New RenlevoControls.PanelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.panelNc45 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.panelNc66 = New RenlevoControls.PanelNC()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.panelNc7 = New RenlevoControls.PanelNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.panelNc73 = New RenlevoControls.PanelNC()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.PanelNC75 = New RenlevoControls.PanelNC()
        Me.PanelNC76 = New RenlevoControls.PanelNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.PanelNC85 = New RenlevoControls.PanelNC()
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.PanelNC87 = New RenlevoControls.PanelNC()
        Me.PanelNC88 = New RenlevoControls.PanelNC()
        Me.PanelNC89 = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.PanelNC90 = New RenlevoControls.PanelNC()
        Me.PanelNC91 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot26 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot28 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot28B = New RenlevoControls.PanelNC()
        Me.PanelNCSlot30 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot32 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot34 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot34B = New RenlevoControls.PanelNC()
        Me.PanelNCSlot36 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot38 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot40 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot42 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot44 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot46 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot48 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot50 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot52 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot54 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot56 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot58 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot60 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot62 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot64 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot66 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot68 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot72 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot74 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot76 = New RenlevoControls.PanelNC()
        Me.PanelNCSlot78 = New RenlevoControls.PanelNC()
        Me.PanelPositionShift = New RenlevoControls.PanelNC()
        Me.panelSLabelButtons = New RenlevoControls.PanelNC()
        Me.PanelSymbols = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.PictureBox01 = New RenlevoControls.PictureBoxNC()
        Me.PlotButton01 = New RenlevoControls.ButtonNC()
        Me.PlotButton02 = New RenlevoControls.ButtonNC()
        Me.PlotButton03 = New RenlevoControls.ButtonNC()
        Me.PlotButton04 = New RenlevoControls.ButtonNC()
        Me.PlotButton05 = New RenlevoControls.ButtonNC()
        Me.PlotButton06 = New RenlevoControls.ButtonNC()
        Me.PlotButton07 = New RenlevoControls.ButtonNC()
        Me.PlotButton08 = New RenlevoControls.ButtonNC()
        Me.PlotButton09 = New RenlevoControls.ButtonNC()
        Me.PlotButton10 = New RenlevoControls.ButtonNC()
        Me.PlotButton11 = New RenlevoControls.ButtonNC()
        Me.PlotButton12 = New RenlevoControls.ButtonNC()
        Me.PlotButton13 = New RenlevoControls.ButtonNC()
        Me.PlotButton14 = New RenlevoControls.ButtonNC()
        Me.PlotButton15 = New RenlevoControls.ButtonNC()
        Me.PlotButton16 = New RenlevoControls.ButtonNC()
        Me.PlotButton17 = New RenlevoControls.ButtonNC()
        Me.PlotCheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.PlotCheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.PlotPanel01 = New RenlevoControls.PanelNC()
        Me.PlotPanel02 = New RenlevoControls.PanelNC()
        Me.PlotPanel03 = New RenlevoControls.PanelNC()
        Me.PlotPanel04 = New RenlevoControls.PanelNC()
        Me.PlotSplitButton01 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton02 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton03 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton04 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton05 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton06 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton07 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton08 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton09 = New RenlevoControls.SplitButton()
        Me.PlotSplitButton10 = New RenlevoControls.SplitButton()
        Me.PreviousButton = New RenlevoControls.ButtonNC()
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
        Me.radio3 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
        Me.radio6 = New RenlevoControls.RadioButtonNC()
        Me.radio7 = New RenlevoControls.RadioButtonNC()
        Me.radio8 = New RenlevoControls.RadioButtonNC()
        Me.radio9 = New RenlevoControls.RadioButtonNC()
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
        Me.RadioButton01 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton02 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton03 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton04 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton05 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton06 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton07 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton142 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton22 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton32 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton42 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RegrPercentLineButton = New RenlevoControls.SplitButton()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.SeventhTabPage = New System.Windows.Forms.TabPage()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShowGridCheck = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.SixthTabPage = New System.Windows.Forms.TabPage()
        Me.SortComboBox = New RenlevoControls.ComboBoxNC()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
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
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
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
        Me.SpinAlphaPL = New RenlevoControls.SpinBoxNC()
        Me.spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox013 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox022 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox032 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox042 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04B = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox132 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox63 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot30 = New RenlevoControls.SpinBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.SpinNumCalc = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton013 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton022 = New RenlevoControls.SplitButton()
        Me.SplitButtonControl30 = New RenlevoControls.SplitButton()
        Me.SplitButtonControl31 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot29 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot32 = New RenlevoControls.SplitButton()
        Me.SplitContainer01 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SummaryPanel = New RenlevoControls.PanelNC()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton12 = New RenlevoControls.ButtonOrange()
        Me.tabButton13 = New RenlevoControls.ButtonOrange()
        Me.tabButton14 = New RenlevoControls.ButtonOrange()
        Me.tabButton15 = New RenlevoControls.ButtonOrange()
        Me.tabButton16 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.tabControlNc2 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.tabPage15 = New System.Windows.Forms.TabPage()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.tabPage1Alt = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPage2Alt = New System.Windows.Forms.TabPage()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPage4Alt = New System.Windows.Forms.TabPage()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPage7Alt = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.tabPage8Alt = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.tabPage9Alt = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox01B = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.TextBox04 = New RenlevoControls.TextBoxNC()
        Me.TextBox05 = New RenlevoControls.TextBoxNC()
        Me.TextBox06 = New RenlevoControls.TextBoxNC()
        Me.TextBox062 = New RenlevoControls.TextBoxNC()
        Me.TextBox07 = New RenlevoControls.TextBoxNC()
        Me.TextBox08 = New RenlevoControls.TextBoxNC()
        Me.TextBox09 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox11 = New RenlevoControls.TextBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer()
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
        Me.tms6Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.TopHeadingLine = New RenlevoControls.HeadingLine()
        Me.TopLabelPanelEight = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelFive = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelFour = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelNine = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelOne = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelSeven = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelSix = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelThree = New RenlevoControls.PanelLabelTop()
        Me.TopLabelPanelTwo = New RenlevoControls.PanelLabelTop()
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
        Me.tsm2Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Txt1 = New RenlevoControls.TextBoxNC()
        Me.Txt2 = New RenlevoControls.TextBoxNC()
        Me.Txt3 = New RenlevoControls.TextBoxNC()
        Me.Txt4 = New RenlevoControls.TextBoxNC()
        Me.Txt5 = New RenlevoControls.TextBoxNC()
        Me.TxtAna = New RenlevoControls.TextBoxNC()
        Me.TxtAxisLabel1 = New RenlevoControls.TextBoxNC()
        Me.TxtAxisLabel2 = New RenlevoControls.TextBoxNC()
        Me.TxtAxisLabel3 = New RenlevoControls.TextBoxNC()
        Me.TxtAxisLabel4 = New RenlevoControls.TextBoxNC()
        Me.TxtCheck = New RenlevoControls.CheckBoxNC()
        Me.TxtConf = New RenlevoControls.TextBoxNC()
        Me.TxtDensityEst = New RenlevoControls.TextBoxNC()
        Me.TxtFR = New RenlevoControls.TextBoxNC()
        Me.TxtHistoB = New RenlevoControls.TextBoxNC()
        Me.TxtHistoFill = New RenlevoControls.TextBoxNC()
        Me.TxtLWd1 = New RenlevoControls.TextBoxNC()
        Me.TxtMarginal = New RenlevoControls.TextBoxNC()
        Me.UpCensorLineButton = New RenlevoControls.SplitButton()
        Me.SuspendLayout()
        Me._btnBackgroundFrame.Name = "_btnBackgroundFrame"
        Me._btnBottomRefLabFormat.Name = "_btnBottomRefLabFormat"
        Me._btnBoxPlotHort.Name = "_btnBoxPlotHort"
        Me._btnBoxPlotVert.Name = "_btnBoxPlotVert"
        Me._btnDetach.Name = "_btnDetach"
        Me._btnDotPlotHort.Name = "_btnDotPlotHort"
        Me._btnDotPlotVert.Name = "_btnDotPlotVert"
        Me._btnDTraceHort.Name = "_btnDTraceHort"
        Me._btnDTraceVert.Name = "_btnDTraceVert"
        Me._btnExHide.Name = "_btnExHide"
        Me._btnExNewData.Name = "_btnExNewData"
        Me._btnGLabelFont.Name = "_btnGLabelFont"
        Me._btnGLabelShift.Name = "_btnGLabelShift"
        Me._btnGLabelShiftI.Name = "_btnGLabelShiftI"
        Me._btnHelp.Name = "_btnHelp"
        Me._btnHistoHort.Name = "_btnHistoHort"
        Me._btnHistoVert.Name = "_btnHistoVert"
        Me._btnLeftRefLabFormat.Name = "_btnLeftRefLabFormat"
        Me._btnLegend2Font.Name = "_btnLegend2Font"
        Me._btnLegend2Shift.Name = "_btnLegend2Shift"
        Me._btnLegendTitleFontGroup.Name = "_btnLegendTitleFontGroup"
        Me._btnLegendTitleFontRefSym.Name = "_btnLegendTitleFontRefSym"
        Me._btnLegendTitleFontTrend.Name = "_btnLegendTitleFontTrend"
        Me._btnLegendTitleFontValue.Name = "_btnLegendTitleFontValue"
        Me._btnLegendTitleLayoutGroup.Name = "_btnLegendTitleLayoutGroup"
        Me._btnLegendTitleLayoutRefSym.Name = "_btnLegendTitleLayoutRefSym"
        Me._btnLegendTitleLayoutTrend.Name = "_btnLegendTitleLayoutTrend"
        Me._btnLegendTitleLayoutValue.Name = "_btnLegendTitleLayoutValue"
        Me._btnOrderDownHort.Name = "_btnOrderDownHort"
        Me._btnOrderDownVert.Name = "_btnOrderDownVert"
        Me._btnOrderUpHort.Name = "_btnOrderUpHort"
        Me._btnOrderUpVert.Name = "_btnOrderUpVert"
        Me._btnRightRefLabFormat.Name = "_btnRightRefLabFormat"
        Me._btnSymbols.Name = "_btnSymbols"
        Me._btnTLabelFont.Name = "_btnTLabelFont"
        Me._btnTLabelFontI.Name = "_btnTLabelFontI"
        Me._btnTLabelShift.Name = "_btnTLabelShift"
        Me._btnTLabelShiftI.Name = "_btnTLabelShiftI"
        Me._btnTopRefLabFormat.Name = "_btnTopRefLabFormat"
        Me._checkBackgroundFill.Name = "_checkBackgroundFill"
        Me._checkBackgroundFrame.Name = "_checkBackgroundFrame"
        Me._checkDTraceHort.Name = "_checkDTraceHort"
        Me._checkDTraceVert.Name = "_checkDTraceVert"
        Me._checkExActualSize.Name = "_checkExActualSize"
        Me._checkExXIntsOnly.Name = "_checkExXIntsOnly"
        Me._checkExYIntsOnly.Name = "_checkExYIntsOnly"
        Me._checkGLabelCustomFont.Name = "_checkGLabelCustomFont"
        Me._checkGLabelCustomLabel.Name = "_checkGLabelCustomLabel"
        Me._checkGLabelCustomLayout.Name = "_checkGLabelCustomLayout"
        Me._checkGLabelCustomSize.Name = "_checkGLabelCustomSize"
        Me._checkHistoHort.Name = "_checkHistoHort"
        Me._checkHistoVert.Name = "_checkHistoVert"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._checkLegendNewColGroup.Name = "_checkLegendNewColGroup"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendNewColTrend.Name = "_checkLegendNewColTrend"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendShowGroups.Name = "_checkLegendShowGroups"
        Me._checkLegendShowTitle.Name = "_checkLegendShowTitle"
        Me._checkLegendShowTitle2.Name = "_checkLegendShowTitle2"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._checkLegendTitleGroup.Name = "_checkLegendTitleGroup"
        Me._checkLegendTitleRefSym.Name = "_checkLegendTitleRefSym"
        Me._checkLegendTitleTrend.Name = "_checkLegendTitleTrend"
        Me._checkLegendTitleValue.Name = "_checkLegendTitleValue"
        Me._checkLegendVSpaceGroup.Name = "_checkLegendVSpaceGroup"
        Me._checkLegendVSpaceRefSym.Name = "_checkLegendVSpaceRefSym"
        Me._checkLegendVSpaceTrend.Name = "_checkLegendVSpaceTrend"
        Me._checkLegendVSpaceValue.Name = "_checkLegendVSpaceValue"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._checkShowSymbols.Name = "_checkShowSymbols"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._checkTLabelCustomFont.Name = "_checkTLabelCustomFont"
        Me._checkTLabelCustomLayout.Name = "_checkTLabelCustomLayout"
        Me._checkTLabelCustomLength.Name = "_checkTLabelCustomLength"
        Me._checkTLabelCustomWidth.Name = "_checkTLabelCustomWidth"
        Me._comboExXMax.Name = "_comboExXMax"
        Me._comboExXMin.Name = "_comboExXMin"
        Me._comboExYMax.Name = "_comboExYMax"
        Me._comboExYMin.Name = "_comboExYMin"
        Me._comboLegend2.Name = "_comboLegend2"
        Me._comboPlotPositionShift.Name = "_comboPlotPositionShift"
        Me._comboShapeParm.Name = "_comboShapeParm"
        Me._comboTrendLineLabel.Name = "_comboTrendLineLabel"
        Me._comboXCrossesYBottom.Name = "_comboXCrossesYBottom"
        Me._comboXCrossesYTop.Name = "_comboXCrossesYTop"
        Me._comboXGrid1.Name = "_comboXGrid1"
        Me._comboXGrid2.Name = "_comboXGrid2"
        Me._comboXLineMax.Name = "_comboXLineMax"
        Me._comboXLineMin.Name = "_comboXLineMin"
        Me._comboYAxisMax.Name = "_comboYAxisMax"
        Me._comboYAxisMin.Name = "_comboYAxisMin"
        Me._comboYCrossesXLeft.Name = "_comboYCrossesXLeft"
        Me._comboYCrossesXRight.Name = "_comboYCrossesXRight"
        Me._comboYGrid1.Name = "_comboYGrid1"
        Me._comboYGrid2.Name = "_comboYGrid2"
        Me._comboYLineMax.Name = "_comboYLineMax"
        Me._comboYLineMin.Name = "_comboYLineMin"
        Me._dropDownDistribution.Name = "_dropDownDistribution"
        Me._dropDownGLabelColorSource.Name = "_dropDownGLabelColorSource"
        Me._dropDownLegendDispSymGrp.Name = "_dropDownLegendDispSymGrp"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendEntryOrder.Name = "_dropDownLegendEntryOrder"
        Me._dropDownLegendLabelOrder.Name = "_dropDownLegendLabelOrder"
        Me._dropDownLegendUseSizeGrp.Name = "_dropDownLegendUseSizeGrp"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownNumLegendColumns.Name = "_dropDownNumLegendColumns"
        Me._dropDownShowLegend.Name = "_dropDownShowLegend"
        Me._dropDownTLabelColorSource.Name = "_dropDownTLabelColorSource"
        Me._dropDownTLabelShowSymbols.Name = "_dropDownTLabelShowSymbols"
        Me._dropDownTLabelWidthSource.Name = "_dropDownTLabelWidthSource"
        Me._listBoxBorderOrderHort.Name = "_listBoxBorderOrderHort"
        Me._listBoxBorderOrderVert.Name = "_listBoxBorderOrderVert"
        Me._listBoxComment.Name = "_listBoxComment"
        Me._listBoxExtraLines.Name = "_listBoxExtraLines"
        Me._listBoxExtraSymbols.Name = "_listBoxExtraSymbols"
        Me._listBoxGroupLegend.Name = "_listBoxGroupLegend"
        Me._listBoxLegendExtraLines.Name = "_listBoxLegendExtraLines"
        Me._listBoxLegendExtraSymbols.Name = "_listBoxLegendExtraSymbols"
        Me._listBoxTrendLines.Name = "_listBoxTrendLines"
        Me._menuFile.Name = "_menuFile"
        Me._menuFileCancel.Name = "_menuFileCancel"
        Me._menuFileLoad.Name = "_menuFileLoad"
        Me._menuFileNew.Name = "_menuFileNew"
        Me._menuFileOk.Name = "_menuFileOk"
        Me._menuFileSave.Name = "_menuFileSave"
        Me._menuHelp.Name = "_menuHelp"
        Me._menuHelpPlot.Name = "_menuHelpPlot"
        Me._mnuFile15Separator.Name = "_mnuFile15Separator"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me._panelCurvedExHide.Name = "_panelCurvedExHide"
        Me._panelHelp.Name = "_panelHelp"
        Me._panelNc9Alt.Name = "_panelNc9Alt"
        Me._panelPicBox.Name = "_panelPicBox"
        Me._radio22.Name = "_radio22"
        Me._radio23.Name = "_radio23"
        Me._radio24.Name = "_radio24"
        Me._radio25.Name = "_radio25"
        Me._richTextBoxNotes.Name = "_richTextBoxNotes"
        Me._spinExNumPoints.Name = "_spinExNumPoints"
        Me._spinGLabelSymbolSize.Name = "_spinGLabelSymbolSize"
        Me._spinGLabVSpace.Name = "_spinGLabVSpace"
        Me._spinLegendMargBetweenRows.Name = "_spinLegendMargBetweenRows"
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._spinLegendSpacingAfter.Name = "_spinLegendSpacingAfter"
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinRLabVSpace.Name = "_spinRLabVSpace"
        Me._spinSLabelSymbolSize.Name = "_spinSLabelSymbolSize"
        Me._spinTLabelLength.Name = "_spinTLabelLength"
        Me._spinTLabelLengthI.Name = "_spinTLabelLengthI"
        Me._spinTLabelWidth.Name = "_spinTLabelWidth"
        Me._spinTLabelWidthI.Name = "_spinTLabelWidthI"
        Me._spinTLabVSpace.Name = "_spinTLabVSpace"
        Me._spinVLabVSpace.Name = "_spinVLabVSpace"
        Me._tabPage16Alt.Name = "_tabPage16Alt"
        Me._textBoxGLabelText.Name = "_textBoxGLabelText"
        Me._textBoxLegendSeparator.Name = "_textBoxLegendSeparator"
        Me._textBoxLegendTitleGroup.Name = "_textBoxLegendTitleGroup"
        Me._textBoxLegendTitleRefSym.Name = "_textBoxLegendTitleRefSym"
        Me._textBoxLegendTitleTrend.Name = "_textBoxLegendTitleTrend"
        Me._textBoxLegendTitleValue.Name = "_textBoxLegendTitleValue"
        Me._textBoxRefSymbolLabel.Name = "_textBoxRefSymbolLabel"
        Me._toolStripSeparator1.Name = "_toolStripSeparator1"
        Me.ApplyButton.Name = "ApplyButton"
        Me.AxesLine1Button.Name = "AxesLine1Button"
        Me.AxesLine2Button.Name = "AxesLine2Button"
        Me.AxesLine3Button.Name = "AxesLine3Button"
        Me.AxesLine4Button.Name = "AxesLine4Button"
        Me.AxesLine5Button.Name = "AxesLine5Button"
        Me.BlueBorderPanelOne.Name = "BlueBorderPanelOne"
        Me.BlueBorderPanelTwo.Name = "BlueBorderPanelTwo"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.BottomHeadingLine.Name = "BottomHeadingLine"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_BottomMinorTick.Name = "Btn_BottomMinorTick"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_BoxPlotHort.Name = "Btn_BoxPlotHort"
        Me.Btn_BoxPlotVert.Name = "Btn_BoxPlotVert"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_CLI.Name = "Btn_CLI"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.Btn_DotPlotHort.Name = "Btn_DotPlotHort"
        Me.Btn_DotPlotVert.Name = "Btn_DotPlotVert"
        Me.Btn_DTraceHort.Name = "Btn_DTraceHort"
        Me.Btn_DTraceVert.Name = "Btn_DTraceVert"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.Btn_ExNewData.Name = "Btn_ExNewData"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_GridMinorH.Name = "Btn_GridMinorH"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_HistoHort.Name = "Btn_HistoHort"
        Me.Btn_HistoVert.Name = "Btn_HistoVert"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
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
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_LinReg.Name = "Btn_LinReg"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OrderDownHort.Name = "Btn_OrderDownHort"
        Me.Btn_OrderDownVert.Name = "Btn_OrderDownVert"
        Me.Btn_OrderUpHort.Name = "Btn_OrderUpHort"
        Me.Btn_OrderUpVert.Name = "Btn_OrderUpVert"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.Btn_Residuals.Name = "Btn_Residuals"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_RightRefLabShift.Name = "Btn_RightRefLabShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_Symbols.Name = "Btn_Symbols"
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
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_TopMinorTick.Name = "Btn_TopMinorTick"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_TopRefLabShift.Name = "Btn_TopRefLabShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnAddLine.Name = "btnAddLine"
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.BtnAnalysis1.Name = "BtnAnalysis1"
        Me.BtnAnalysis2.Name = "BtnAnalysis2"
        Me.BtnAnalysis3.Name = "BtnAnalysis3"
        Me.BtnAnalysis4.Name = "BtnAnalysis4"
        Me.BtnAxisLabel1.Name = "BtnAxisLabel1"
        Me.BtnAxisLabel2.Name = "BtnAxisLabel2"
        Me.BtnAxisLabel3.Name = "BtnAxisLabel3"
        Me.BtnAxisLabel4.Name = "BtnAxisLabel4"
        Me.BtnAxisRef1.Name = "BtnAxisRef1"
        Me.BtnAxisRef2.Name = "BtnAxisRef2"
        Me.BtnAxisRef3.Name = "BtnAxisRef3"
        Me.BtnAxisRef4.Name = "BtnAxisRef4"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.BtnBorderHortDown.Name = "BtnBorderHortDown"
        Me.BtnBorderHortUp.Name = "BtnBorderHortUp"
        Me.BtnBorderVertDown.Name = "BtnBorderVertDown"
        Me.BtnBorderVertUp.Name = "BtnBorderVertUp"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnBottomLabelShift.Name = "btnBottomLabelShift"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnBottomMinorTick.Name = "btnBottomMinorTick"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnBottomRefLabShift.Name = "btnBottomRefLabShift"
        Me.BtnBoxHort.Name = "BtnBoxHort"
        Me.BtnBoxVert.Name = "BtnBoxVert"
        Me.btnCli.Name = "btnCli"
        Me.BtnCLInd.Name = "BtnCLInd"
        Me.BtnComment.Name = "BtnComment"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.BtnDataLabel.Name = "BtnDataLabel"
        Me.BtnDataLabelFont.Name = "BtnDataLabelFont"
        Me.BtnDataLabelLayout.Name = "BtnDataLabelLayout"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.BtnDotHort.Name = "BtnDotHort"
        Me.BtnDotVert.Name = "BtnDotVert"
        Me.BtnEntryDown.Name = "BtnEntryDown"
        Me.BtnEntryUp.Name = "BtnEntryUp"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.BtnFootnote.Name = "BtnFootnote"
        Me.BtnFormat1.Name = "BtnFormat1"
        Me.BtnFormat2.Name = "BtnFormat2"
        Me.BtnFormat3.Name = "BtnFormat3"
        Me.BtnFormat4.Name = "BtnFormat4"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.BtnGroupDown.Name = "BtnGroupDown"
        Me.BtnGroupEntry.Name = "BtnGroupEntry"
        Me.BtnGroupEntryFont.Name = "BtnGroupEntryFont"
        Me.BtnGroupLegendTitle.Name = "BtnGroupLegendTitle"
        Me.BtnGroupLegendTitleFont.Name = "BtnGroupLegendTitleFont"
        Me.BtnGroupTitle.Name = "BtnGroupTitle"
        Me.BtnGroupTitleFont.Name = "BtnGroupTitleFont"
        Me.BtnGroupUp.Name = "BtnGroupUp"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnLeftLabelShift.Name = "btnLeftLabelShift"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnLeftRefLabShift.Name = "btnLeftRefLabShift"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.BtnLegendLabel.Name = "BtnLegendLabel"
        Me.BtnLegendLabel2.Name = "BtnLegendLabel2"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnLinReg.Name = "btnLinReg"
        Me.BtnMeta1.Name = "BtnMeta1"
        Me.BtnMeta2.Name = "BtnMeta2"
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnNumberMinorTicksX.Name = "btnNumberMinorTicksX"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOrderBottom.Name = "BtnOrderBottom"
        Me.BtnOrderDown.Name = "BtnOrderDown"
        Me.BtnOrderTop.Name = "BtnOrderTop"
        Me.BtnOrderUp.Name = "BtnOrderUp"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnRefSym.Name = "btnRefSym"
        Me.BtnRegLine.Name = "BtnRegLine"
        Me.BtnResetHorz1.Name = "BtnResetHorz1"
        Me.BtnResetHorz2.Name = "BtnResetHorz2"
        Me.BtnResetVert1.Name = "BtnResetVert1"
        Me.BtnResetVert2.Name = "BtnResetVert2"
        Me.BtnResidLine.Name = "BtnResidLine"
        Me.btnResiduals.Name = "btnResiduals"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnRightLabelShift.Name = "btnRightLabelShift"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.btnRightRefLabShift.Name = "btnRightRefLabShift"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.BtnSource.Name = "BtnSource"
        Me.BtnSubTitle.Name = "BtnSubTitle"
        Me.BtnSymEntry.Name = "BtnSymEntry"
        Me.BtnSymEntryFont.Name = "BtnSymEntryFont"
        Me.BtnSymLegendTitle.Name = "BtnSymLegendTitle"
        Me.BtnSymLegendTitleFont.Name = "BtnSymLegendTitleFont"
        Me.BtnSymTitle.Name = "BtnSymTitle"
        Me.BtnSymTitleFont.Name = "BtnSymTitleFont"
        Me.BtnTickH1Major.Name = "BtnTickH1Major"
        Me.BtnTickH1Minor.Name = "BtnTickH1Minor"
        Me.BtnTickH2Major.Name = "BtnTickH2Major"
        Me.BtnTickH2Minor.Name = "BtnTickH2Minor"
        Me.BtnTickV1Major.Name = "BtnTickV1Major"
        Me.BtnTickV1Minor.Name = "BtnTickV1Minor"
        Me.BtnTickV2Major.Name = "BtnTickV2Major"
        Me.BtnTickV2Minor.Name = "BtnTickV2Minor"
        Me.BtnTitle.Name = "BtnTitle"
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
        Me.btnTopLabelShift.Name = "btnTopLabelShift"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.BtnTrendEntry.Name = "BtnTrendEntry"
        Me.BtnTrendEntryFont.Name = "BtnTrendEntryFont"
        Me.BtnTrendLegendTitle.Name = "BtnTrendLegendTitle"
        Me.BtnTrendLegendTitleFont.Name = "BtnTrendLegendTitleFont"
        Me.BtnTrendTitle.Name = "BtnTrendTitle"
        Me.BtnTrendTitleFont.Name = "BtnTrendTitleFont"
        Me.BtnVarEntry.Name = "BtnVarEntry"
        Me.BtnVarEntryFont.Name = "BtnVarEntryFont"
        Me.BtnVarLegendTitle.Name = "BtnVarLegendTitle"
        Me.BtnVarLegendTitleFont.Name = "BtnVarLegendTitleFont"
        Me.BtnVarTitle.Name = "BtnVarTitle"
        Me.BtnVarTitleFont.Name = "BtnVarTitleFont"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
        Me.Button013.Name = "Button013"
        Me.Button01B.Name = "Button01B"
        Me.Button02.Name = "Button02"
        Me.Button02B.Name = "Button02B"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button03B.Name = "Button03B"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.Button043.Name = "Button043"
        Me.Button04B.Name = "Button04B"
        Me.Button05.Name = "Button05"
        Me.Button052.Name = "Button052"
        Me.Button053.Name = "Button053"
        Me.Button05B.Name = "Button05B"
        Me.Button06.Name = "Button06"
        Me.Button06B.Name = "Button06B"
        Me.Button07.Name = "Button07"
        Me.Button07B.Name = "Button07B"
        Me.Button08.Name = "Button08"
        Me.Button08B.Name = "Button08B"
        Me.Button09.Name = "Button09"
        Me.Button092.Name = "Button092"
        Me.button1.Name = "button1"
        Me.button10.Name = "button10"
        Me.Button102.Name = "Button102"
        Me.Button11.Name = "Button11"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.Button132.Name = "Button132"
        Me.Button14.Name = "Button14"
        Me.Button142.Name = "Button142"
        Me.Button15.Name = "Button15"
        Me.Button152.Name = "Button152"
        Me.Button16.Name = "Button16"
        Me.Button162.Name = "Button162"
        Me.Button17.Name = "Button17"
        Me.Button172.Name = "Button172"
        Me.Button18.Name = "Button18"
        Me.Button19.Name = "Button19"
        Me.Button192.Name = "Button192"
        Me.Button2.Name = "Button2"
        Me.Button20.Name = "Button20"
        Me.Button21.Name = "Button21"
        Me.Button22.Name = "Button22"
        Me.Button222.Name = "Button222"
        Me.Button223.Name = "Button223"
        Me.Button3.Name = "Button3"
        Me.Button30.Name = "Button30"
        Me.Button32.Name = "Button32"
        Me.Button33.Name = "Button33"
        Me.Button37.Name = "Button37"
        Me.Button38.Name = "Button38"
        Me.Button4.Name = "Button4"
        Me.Button42.Name = "Button42"
        Me.Button43.Name = "Button43"
        Me.Button432.Name = "Button432"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Button7.Name = "Button7"
        Me.ButtonControl16.Name = "ButtonControl16"
        Me.ButtonControl17.Name = "ButtonControl17"
        Me.ButtonControl20.Name = "ButtonControl20"
        Me.ButtonControl21.Name = "ButtonControl21"
        Me.ButtonControl29.Name = "ButtonControl29"
        Me.ButtonControl48.Name = "ButtonControl48"
        Me.ButtonControl50.Name = "ButtonControl50"
        Me.ButtonOrangeSlot80.Name = "ButtonOrangeSlot80"
        Me.ButtonSlot17.Name = "ButtonSlot17"
        Me.ButtonSlot18.Name = "ButtonSlot18"
        Me.ButtonSlot19.Name = "ButtonSlot19"
        Me.ButtonSlot20.Name = "ButtonSlot20"
        Me.ButtonSlot29.Name = "ButtonSlot29"
        Me.ButtonSlot34.Name = "ButtonSlot34"
        Me.ButtonSlot36.Name = "ButtonSlot36"
        Me.ButtonSlot37.Name = "ButtonSlot37"
        Me.ButtonSlot39.Name = "ButtonSlot39"
        Me.ButtonSlot40.Name = "ButtonSlot40"
        Me.ButtonSlot42.Name = "ButtonSlot42"
        Me.ButtonSlot43.Name = "ButtonSlot43"
        Me.ButtonSlot44.Name = "ButtonSlot44"
        Me.ButtonSlot46.Name = "ButtonSlot46"
        Me.ButtonSlot47.Name = "ButtonSlot47"
        Me.ButtonSlot51.Name = "ButtonSlot51"
        Me.ButtonSlot52.Name = "ButtonSlot52"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_BoxPlotHort.Name = "Check_BoxPlotHort"
        Me.Check_BoxPlotVert.Name = "Check_BoxPlotVert"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_CLInd.Name = "Check_CLInd"
        Me.Check_DataLabelColorOverride.Name = "Check_DataLabelColorOverride"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Check_DataLabelSizeOverride.Name = "Check_DataLabelSizeOverride"
        Me.Check_DotPlotHort.Name = "Check_DotPlotHort"
        Me.Check_DotPlotVert.Name = "Check_DotPlotVert"
        Me.Check_DTraceHort.Name = "Check_DTraceHort"
        Me.Check_DTraceVert.Name = "Check_DTraceVert"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Check_HistoHort.Name = "Check_HistoHort"
        Me.Check_HistoVert.Name = "Check_HistoVert"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Check_Legend.Name = "Check_Legend"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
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
        Me.Check_LinReg.Name = "Check_LinReg"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MinorTicksBottom.Name = "Check_MinorTicksBottom"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksTop.Name = "Check_MinorTicksTop"
        Me.Check_Resids.Name = "Check_Resids"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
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
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox01B.Name = "CheckBox01B"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox023.Name = "CheckBox023"
        Me.CheckBox02B.Name = "CheckBox02B"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox03B.Name = "CheckBox03B"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox04B.Name = "CheckBox04B"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox05B.Name = "CheckBox05B"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox13.Name = "CheckBox13"
        Me.checkBox2.Name = "checkBox2"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox22.Name = "CheckBox22"
        Me.checkBox3.Name = "checkBox3"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox332.Name = "CheckBox332"
        Me.CheckBox34.Name = "CheckBox34"
        Me.checkBox4.Name = "checkBox4"
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox45.Name = "CheckBox45"
        Me.checkBox5.Name = "checkBox5"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBoxControl18.Name = "CheckBoxControl18"
        Me.CheckBoxControl19.Name = "CheckBoxControl19"
        Me.CheckBoxControl23.Name = "CheckBoxControl23"
        Me.CheckBoxControl26.Name = "CheckBoxControl26"
        Me.CheckBoxControl27.Name = "CheckBoxControl27"
        Me.CheckBoxControl32.Name = "CheckBoxControl32"
        Me.CheckBoxControl33.Name = "CheckBoxControl33"
        Me.CheckBoxControl34.Name = "CheckBoxControl34"
        Me.CheckBoxControl35.Name = "CheckBoxControl35"
        Me.CheckBoxControl36.Name = "CheckBoxControl36"
        Me.CheckBoxControl37.Name = "CheckBoxControl37"
        Me.CheckBoxControl38.Name = "CheckBoxControl38"
        Me.CheckBoxControl39.Name = "CheckBoxControl39"
        Me.CheckBoxControl40.Name = "CheckBoxControl40"
        Me.CheckBoxControl41.Name = "CheckBoxControl41"
        Me.CheckBoxControl42.Name = "CheckBoxControl42"
        Me.CheckBoxControl43.Name = "CheckBoxControl43"
        Me.CheckBoxControl52.Name = "CheckBoxControl52"
        Me.CheckBoxControl53.Name = "CheckBoxControl53"
        Me.CheckBoxControl54.Name = "CheckBoxControl54"
        Me.CheckBoxNcSlot27.Name = "CheckBoxNcSlot27"
        Me.CheckBoxNcSlot33.Name = "CheckBoxNcSlot33"
        Me.checkBoxPlotHort.Name = "checkBoxPlotHort"
        Me.checkBoxPlotVert.Name = "checkBoxPlotVert"
        Me.CheckCancelInteractive.Name = "CheckCancelInteractive"
        Me.CheckDataLabelColorOverride.Name = "CheckDataLabelColorOverride"
        Me.CheckDataLabels.Name = "CheckDataLabels"
        Me.CheckDataLabelSizeOverride.Name = "CheckDataLabelSizeOverride"
        Me.checkDotPlotHort.Name = "checkDotPlotHort"
        Me.checkDotPlotVert.Name = "checkDotPlotVert"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox3.Name = "CheckedListBox3"
        Me.CheckedListBox4.Name = "CheckedListBox4"
        Me.CheckedListBox5.Name = "CheckedListBox5"
        Me.CheckedListBox6.Name = "CheckedListBox6"
        Me.CheckedListBox7.Name = "CheckedListBox7"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.checkLegend.Name = "checkLegend"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.checkLegendFrame.Name = "checkLegendFrame"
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
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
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
        Me.CloseButton.Name = "CloseButton"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Combo_PlotPositionShift.Name = "Combo_PlotPositionShift"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Combo_ShapeParm.Name = "Combo_ShapeParm"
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
        Me.Combo_XAxisMax.Name = "Combo_XAxisMax"
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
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
        Me.ComboBox01B.Name = "ComboBox01B"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox022.Name = "ComboBox022"
        Me.ComboBox02B.Name = "ComboBox02B"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox032.Name = "ComboBox032"
        Me.ComboBox03B.Name = "ComboBox03B"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox042.Name = "ComboBox042"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox052.Name = "ComboBox052"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox062.Name = "ComboBox062"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBoxControl15.Name = "ComboBoxControl15"
        Me.ComboBoxControl22.Name = "ComboBoxControl22"
        Me.ComboBoxControl24.Name = "ComboBoxControl24"
        Me.ComboBoxControl25.Name = "ComboBoxControl25"
        Me.ComboBoxControl28.Name = "ComboBoxControl28"
        Me.ComboBoxControl49.Name = "ComboBoxControl49"
        Me.ComboBoxControl51.Name = "ComboBoxControl51"
        Me.comboBoxNc4.Name = "comboBoxNc4"
        Me.comboBoxNc5.Name = "comboBoxNc5"
        Me.comboBoxNc6.Name = "comboBoxNc6"
        Me.comboBoxNc7.Name = "comboBoxNc7"
        Me.ComboBoxSlot54.Name = "ComboBoxSlot54"
        Me.ComboBoxSlot55.Name = "ComboBoxSlot55"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.DistributionComboBox.Name = "DistributionComboBox"
        Me.DownCensorLineButton.Name = "DownCensorLineButton"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.DropDown_Distribution.Name = "DropDown_Distribution"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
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
        Me.DropDown_RegLineType.Name = "DropDown_RegLineType"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.DropDownDataLabelPosition.Name = "DropDownDataLabelPosition"
        Me.DropDownLogBaseY.Name = "DropDownLogBaseY"
        Me.DropDownLogFormatY.Name = "DropDownLogFormatY"
        Me.DropDownRegLineType.Name = "DropDownRegLineType"
        Me.DropDownScaleY.Name = "DropDownScaleY"
        Me.dropDownSLabelColorSource.Name = "dropDownSLabelColorSource"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.EighthTabPage.Name = "EighthTabPage"
        Me.FifthTabPage.Name = "FifthTabPage"
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.FourthTabPage.Name = "FourthTabPage"
        Me.GridLine2Button.Name = "GridLine2Button"
        Me.GridLine3Button.Name = "GridLine3Button"
        Me.GridLine4Button.Name = "GridLine4Button"
        Me.GridLine5Button.Name = "GridLine5Button"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.headingLine4.Name = "headingLine4"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.HeadingRule.Name = "HeadingRule"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.headingUnderline21.Name = "headingUnderline21"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.HeadingUnderline31.Name = "HeadingUnderline31"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.headingUnderline54.Name = "headingUnderline54"
        Me.HeadingUnderline56.Name = "HeadingUnderline56"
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
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.HeadingUnderlineOne.Name = "HeadingUnderlineOne"
        Me.HeadingUnderlineTwo.Name = "HeadingUnderlineTwo"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HoverButton.Name = "HoverButton"
        Me.InteriorBackSplitButton.Name = "InteriorBackSplitButton"
        Me.InteriorSplitButton.Name = "InteriorSplitButton"
        Me.Label1.Name = "Label1"
        Me.label104.Name = "label104"
        Me.label107.Name = "label107"
        Me.label108.Name = "label108"
        Me.label111.Name = "label111"
        Me.Label14.Name = "Label14"
        Me.Label146.Name = "Label146"
        Me.Label149.Name = "Label149"
        Me.Label150.Name = "Label150"
        Me.Label151.Name = "Label151"
        Me.Label153.Name = "Label153"
        Me.Label157.Name = "Label157"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.Label167.Name = "Label167"
        Me.Label169.Name = "Label169"
        Me.label170.Name = "label170"
        Me.label172.Name = "label172"
        Me.Label173.Name = "Label173"
        Me.Label174.Name = "Label174"
        Me.label176.Name = "label176"
        Me.Label177.Name = "Label177"
        Me.Label178.Name = "Label178"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Label185.Name = "Label185"
        Me.Label186.Name = "Label186"
        Me.Label187.Name = "Label187"
        Me.Label191.Name = "Label191"
        Me.Label192.Name = "Label192"
        Me.Label193.Name = "Label193"
        Me.Label2.Name = "Label2"
        Me.Label20.Name = "Label20"
        Me.Label202.Name = "Label202"
        Me.Label203.Name = "Label203"
        Me.Label204.Name = "Label204"
        Me.Label205.Name = "Label205"
        Me.Label208.Name = "Label208"
        Me.Label215.Name = "Label215"
        Me.Label216.Name = "Label216"
        Me.Label217.Name = "Label217"
        Me.Label218.Name = "Label218"
        Me.Label219.Name = "Label219"
        Me.label22.Name = "label22"
        Me.Label220.Name = "Label220"
        Me.Label221.Name = "Label221"
        Me.Label222.Name = "Label222"
        Me.Label223.Name = "Label223"
        Me.Label225.Name = "Label225"
        Me.Label229.Name = "Label229"
        Me.label23.Name = "label23"
        Me.Label230.Name = "Label230"
        Me.Label231.Name = "Label231"
        Me.label24.Name = "label24"
        Me.Label3.Name = "Label3"
        Me.label4.Name = "label4"
        Me.label42.Name = "label42"
        Me.label43.Name = "label43"
        Me.Label47.Name = "Label47"
        Me.label5.Name = "label5"
        Me.Label50.Name = "Label50"
        Me.Label51.Name = "Label51"
        Me.Label8.Name = "Label8"
        Me.labelNc1.Name = "labelNc1"
        Me.LabelNC10.Name = "LabelNC10"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC12.Name = "LabelNC12"
        Me.labelNc13.Name = "labelNc13"
        Me.labelNc14.Name = "labelNc14"
        Me.labelNc15.Name = "labelNc15"
        Me.LabelNC16.Name = "LabelNC16"
        Me.labelNc17.Name = "labelNc17"
        Me.LabelNC19.Name = "LabelNC19"
        Me.labelNc2.Name = "labelNc2"
        Me.labelNc20.Name = "labelNc20"
        Me.labelNc21.Name = "labelNc21"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC25.Name = "LabelNC25"
        Me.labelNc26.Name = "labelNc26"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC29.Name = "LabelNC29"
        Me.labelNc3.Name = "labelNc3"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC32.Name = "LabelNC32"
        Me.LabelNC33.Name = "LabelNC33"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC36.Name = "LabelNC36"
        Me.LabelNC37.Name = "LabelNC37"
        Me.labelNc38.Name = "labelNc38"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC40.Name = "LabelNC40"
        Me.LabelNC41.Name = "LabelNC41"
        Me.labelNc42.Name = "labelNc42"
        Me.labelNc43.Name = "labelNc43"
        Me.labelNc44.Name = "labelNc44"
        Me.labelNc45.Name = "labelNc45"
        Me.labelNc46.Name = "labelNc46"
        Me.labelNc47.Name = "labelNc47"
        Me.labelNc48.Name = "labelNc48"
        Me.labelNc49.Name = "labelNc49"
        Me.LabelNC5.Name = "LabelNC5"
        Me.labelNc50.Name = "labelNc50"
        Me.labelNc51.Name = "labelNc51"
        Me.LabelNC52.Name = "LabelNC52"
        Me.labelNc53.Name = "labelNc53"
        Me.LabelNC54.Name = "LabelNC54"
        Me.labelNc55.Name = "labelNc55"
        Me.labelNc56.Name = "labelNc56"
        Me.labelNc57.Name = "labelNc57"
        Me.LabelNC58.Name = "LabelNC58"
        Me.labelNc59.Name = "labelNc59"
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC60.Name = "LabelNC60"
        Me.LabelNC61.Name = "LabelNC61"
        Me.LabelNC62.Name = "LabelNC62"
        Me.LabelNC64.Name = "LabelNC64"
        Me.LabelNC65.Name = "LabelNC65"
        Me.LabelNC66.Name = "LabelNC66"
        Me.LabelNC67.Name = "LabelNC67"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC70.Name = "LabelNC70"
        Me.LabelNC74.Name = "LabelNC74"
        Me.LabelNC8.Name = "LabelNC8"
        Me.labelNc9.Name = "labelNc9"
        Me.LegendBackSplitButton.Name = "LegendBackSplitButton"
        Me.LegendLine1Button.Name = "LegendLine1Button"
        Me.LineDropSelButton.Name = "LineDropSelButton"
        Me.ListBox39.Name = "ListBox39"
        Me.ListBox44.Name = "ListBox44"
        Me.ListBox_BorderOrderHort.Name = "ListBox_BorderOrderHort"
        Me.ListBox_BorderOrderVert.Name = "ListBox_BorderOrderVert"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.ListBoxSlot41.Name = "ListBoxSlot41"
        Me.ListBoxSlot48.Name = "ListBoxSlot48"
        Me.LstBorderHort.Name = "LstBorderHort"
        Me.LstBorderVert.Name = "LstBorderVert"
        Me.LstComments.Name = "LstComments"
        Me.LstEntryOrder.Name = "LstEntryOrder"
        Me.LstGroups.Name = "LstGroups"
        Me.LstLines.Name = "LstLines"
        Me.LstOrder.Name = "LstOrder"
        Me.LstSymbols.Name = "LstSymbols"
        Me.LstSymRefs.Name = "LstSymRefs"
        Me.LstTrends.Name = "LstTrends"
        Me.LstVars.Name = "LstVars"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainTabControl.Name = "MainTabControl"
        Me.MeanVarPctLineButton.Name = "MeanVarPctLineButton"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.MenuHelpCommonComponents.Name = "MenuHelpCommonComponents"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MethodComboBox.Name = "MethodComboBox"
        Me.NcButtonOne.Name = "NcButtonOne"
        Me.NcButtonTwo.Name = "NcButtonTwo"
        Me.NcCheckBoxOne.Name = "NcCheckBoxOne"
        Me.NcCheckBoxThree.Name = "NcCheckBoxThree"
        Me.NcCheckBoxTwo.Name = "NcCheckBoxTwo"
        Me.NcLabelOne.Name = "NcLabelOne"
        Me.NcLabelThree.Name = "NcLabelThree"
        Me.NcLabelTwo.Name = "NcLabelTwo"
        Me.NcPanelFour.Name = "NcPanelFour"
        Me.NcPanelOne.Name = "NcPanelOne"
        Me.NcPanelThree.Name = "NcPanelThree"
        Me.NcPanelTwo.Name = "NcPanelTwo"
        Me.NextButton.Name = "NextButton"
        Me.NinthTabPage.Name = "NinthTabPage"
        Me.OrangeButton2.Name = "OrangeButton2"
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
        Me.Panel01.Name = "Panel01"
        Me.Panel013.Name = "Panel013"
        Me.Panel02.Name = "Panel02"
        Me.Panel022.Name = "Panel022"
        Me.Panel023.Name = "Panel023"
        Me.Panel02B.Name = "Panel02B"
        Me.Panel03.Name = "Panel03"
        Me.Panel033.Name = "Panel033"
        Me.Panel034.Name = "Panel034"
        Me.Panel03B.Name = "Panel03B"
        Me.Panel04.Name = "Panel04"
        Me.Panel042.Name = "Panel042"
        Me.Panel04B.Name = "Panel04B"
        Me.Panel05.Name = "Panel05"
        Me.Panel052.Name = "Panel052"
        Me.Panel053.Name = "Panel053"
        Me.Panel06.Name = "Panel06"
        Me.Panel062.Name = "Panel062"
        Me.Panel063.Name = "Panel063"
        Me.Panel07.Name = "Panel07"
        Me.Panel082.Name = "Panel082"
        Me.Panel09.Name = "Panel09"
        Me.Panel1.Name = "Panel1"
        Me.Panel10.Name = "Panel10"
        Me.Panel102.Name = "Panel102"
        Me.Panel10B.Name = "Panel10B"
        Me.Panel11.Name = "Panel11"
        Me.Panel112.Name = "Panel112"
        Me.Panel11B.Name = "Panel11B"
        Me.Panel12.Name = "Panel12"
        Me.Panel122.Name = "Panel122"
        Me.Panel13.Name = "Panel13"
        Me.Panel132.Name = "Panel132"
        Me.Panel14.Name = "Panel14"
        Me.Panel15.Name = "Panel15"
        Me.Panel16.Name = "Panel16"
        Me.Panel17.Name = "Panel17"
        Me.Panel18.Name = "Panel18"
        Me.Panel19.Name = "Panel19"
        Me.Panel2.Name = "Panel2"
        Me.Panel21.Name = "Panel21"
        Me.Panel22.Name = "Panel22"
        Me.Panel232.Name = "Panel232"
        Me.Panel24.Name = "Panel24"
        Me.Panel25.Name = "Panel25"
        Me.Panel26.Name = "Panel26"
        Me.Panel27.Name = "Panel27"
        Me.Panel28.Name = "Panel28"
        Me.Panel29.Name = "Panel29"
        Me.Panel3.Name = "Panel3"
        Me.Panel31.Name = "Panel31"
        Me.Panel32.Name = "Panel32"
        Me.panel33.Name = "panel33"
        Me.panel35.Name = "panel35"
        Me.panel38.Name = "panel38"
        Me.Panel4.Name = "Panel4"
        Me.panel40.Name = "panel40"
        Me.panel41.Name = "panel41"
        Me.Panel42.Name = "Panel42"
        Me.Panel5.Name = "Panel5"
        Me.Panel50.Name = "Panel50"
        Me.Panel53.Name = "Panel53"
        Me.Panel62.Name = "Panel62"
        Me.Panel63.Name = "Panel63"
        Me.Panel7.Name = "Panel7"
        Me.Panel72.Name = "Panel72"
        Me.Panel8.Name = "Panel8"
        Me.Panel9.Name = "Panel9"
        Me.Panel92.Name = "Panel92"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Panel_DataLabels.Name = "Panel_DataLabels"
        Me.Panel_Distribution.Name = "Panel_Distribution"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Panel_LinReg.Name = "Panel_LinReg"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Panel_PositionShift.Name = "Panel_PositionShift"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.PanelControl44.Name = "PanelControl44"
        Me.PanelControl45.Name = "PanelControl45"
        Me.PanelControl46.Name = "PanelControl46"
        Me.PanelControl47.Name = "PanelControl47"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.PanelDataLabels.Name = "PanelDataLabels"
        Me.PanelDistribution.Name = "PanelDistribution"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC10.Name = "PanelNC10"
        Me.PanelNC100.Name = "PanelNC100"
        Me.PanelNC101.Name = "PanelNC101"
        Me.PanelNC102.Name = "PanelNC102"
        Me.PanelNC103.Name = "PanelNC103"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PanelNC105.Name = "PanelNC105"
        Me.PanelNC106.Name = "PanelNC106"
        Me.PanelNC107.Name = "PanelNC107"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelNC109.Name = "PanelNC109"
        Me.PanelNC11.Name = "PanelNC11"
        Me.PanelNC110.Name = "PanelNC110"
        Me.PanelNC111.Name = "PanelNC111"
        Me.PanelNC112.Name = "PanelNC112"
        Me.PanelNC114.Name = "PanelNC114"
        Me.panelNc115.Name = "panelNc115"
        Me.PanelNC118.Name = "PanelNC118"
        Me.PanelNC119.Name = "PanelNC119"
        Me.PanelNC12.Name = "PanelNC12"
        Me.panelNc120.Name = "panelNc120"
        Me.PanelNC125.Name = "PanelNC125"
        Me.panelNc127.Name = "panelNc127"
        Me.panelNc128.Name = "panelNc128"
        Me.panelNc129.Name = "panelNc129"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC130.Name = "PanelNC130"
        Me.panelNc131.Name = "panelNc131"
        Me.PanelNC133.Name = "PanelNC133"
        Me.PanelNC134.Name = "PanelNC134"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC136.Name = "PanelNC136"
        Me.PanelNC137.Name = "PanelNC137"
        Me.PanelNC139.Name = "PanelNC139"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC140.Name = "PanelNC140"
        Me.PanelNC141.Name = "PanelNC141"
        Me.PanelNC142.Name = "PanelNC142"
        Me.PanelNC143.Name = "PanelNC143"
        Me.PanelNC144.Name = "PanelNC144"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC155.Name = "PanelNC155"
        Me.PanelNC156.Name = "PanelNC156"
        Me.PanelNC159.Name = "PanelNC159"
        Me.panelNc16.Name = "panelNc16"
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC18.Name = "PanelNC18"
        Me.PanelNC19.Name = "PanelNC19"
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC21.Name = "PanelNC21"
        Me.PanelNC22.Name = "PanelNC22"
        Me.PanelNC23.Name = "PanelNC23"
        Me.PanelNC24.Name = "PanelNC24"
        Me.PanelNC25.Name = "PanelNC25"
        Me.PanelNC26.Name = "PanelNC26"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC29.Name = "PanelNC29"
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC34.Name = "PanelNC34"
        Me.PanelNC35.Name = "PanelNC35"
        Me.PanelNC36.Name = "PanelNC36"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC39.Name = "PanelNC39"
        Me.panelNc4.Name = "panelNc4"
        Me.PanelNC40.Name = "PanelNC40"
        Me.PanelNC41.Name = "PanelNC41"
        Me.PanelNC42.Name = "PanelNC42"
        Me.panelNc43.Name = "panelNc43"
        Me.PanelNC44.Name = "PanelNC44"
        Me.panelNc45.Name = "panelNc45"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC48.Name = "PanelNC48"
        Me.PanelNC49.Name = "PanelNC49"
        Me.PanelNC5.Name = "PanelNC5"
        Me.PanelNC50.Name = "PanelNC50"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC57.Name = "PanelNC57"
        Me.PanelNC58.Name = "PanelNC58"
        Me.PanelNC59.Name = "PanelNC59"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC60.Name = "PanelNC60"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC63.Name = "PanelNC63"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC65.Name = "PanelNC65"
        Me.panelNc66.Name = "panelNc66"
        Me.PanelNC67.Name = "PanelNC67"
        Me.PanelNC68.Name = "PanelNC68"
        Me.PanelNC69.Name = "PanelNC69"
        Me.panelNc7.Name = "panelNc7"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC71.Name = "PanelNC71"
        Me.PanelNC72.Name = "PanelNC72"
        Me.panelNc73.Name = "panelNc73"
        Me.PanelNC74.Name = "PanelNC74"
        Me.PanelNC75.Name = "PanelNC75"
        Me.PanelNC76.Name = "PanelNC76"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC80.Name = "PanelNC80"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC83.Name = "PanelNC83"
        Me.PanelNC84.Name = "PanelNC84"
        Me.PanelNC85.Name = "PanelNC85"
        Me.PanelNC86.Name = "PanelNC86"
        Me.PanelNC87.Name = "PanelNC87"
        Me.PanelNC88.Name = "PanelNC88"
        Me.PanelNC89.Name = "PanelNC89"
        Me.PanelNC9.Name = "PanelNC9"
        Me.PanelNC90.Name = "PanelNC90"
        Me.PanelNC91.Name = "PanelNC91"
        Me.PanelNC92.Name = "PanelNC92"
        Me.PanelNC93.Name = "PanelNC93"
        Me.PanelNC94.Name = "PanelNC94"
        Me.PanelNC95.Name = "PanelNC95"
        Me.PanelNC96.Name = "PanelNC96"
        Me.PanelNC97.Name = "PanelNC97"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.PanelNCSlot26.Name = "PanelNCSlot26"
        Me.PanelNCSlot28.Name = "PanelNCSlot28"
        Me.PanelNcSlot28B.Name = "PanelNcSlot28B"
        Me.PanelNCSlot30.Name = "PanelNCSlot30"
        Me.PanelNCSlot32.Name = "PanelNCSlot32"
        Me.PanelNCSlot34.Name = "PanelNCSlot34"
        Me.PanelNcSlot34B.Name = "PanelNcSlot34B"
        Me.PanelNCSlot36.Name = "PanelNCSlot36"
        Me.PanelNCSlot38.Name = "PanelNCSlot38"
        Me.PanelNCSlot40.Name = "PanelNCSlot40"
        Me.PanelNCSlot42.Name = "PanelNCSlot42"
        Me.PanelNCSlot44.Name = "PanelNCSlot44"
        Me.PanelNCSlot46.Name = "PanelNCSlot46"
        Me.PanelNCSlot48.Name = "PanelNCSlot48"
        Me.PanelNCSlot50.Name = "PanelNCSlot50"
        Me.PanelNCSlot52.Name = "PanelNCSlot52"
        Me.PanelNCSlot54.Name = "PanelNCSlot54"
        Me.PanelNCSlot56.Name = "PanelNCSlot56"
        Me.PanelNCSlot58.Name = "PanelNCSlot58"
        Me.PanelNCSlot60.Name = "PanelNCSlot60"
        Me.PanelNCSlot62.Name = "PanelNCSlot62"
        Me.PanelNCSlot64.Name = "PanelNCSlot64"
        Me.PanelNCSlot66.Name = "PanelNCSlot66"
        Me.PanelNCSlot68.Name = "PanelNCSlot68"
        Me.PanelNCSlot72.Name = "PanelNCSlot72"
        Me.PanelNCSlot74.Name = "PanelNCSlot74"
        Me.PanelNCSlot76.Name = "PanelNCSlot76"
        Me.PanelNCSlot78.Name = "PanelNCSlot78"
        Me.PanelPositionShift.Name = "PanelPositionShift"
        Me.panelSLabelButtons.Name = "panelSLabelButtons"
        Me.PanelSymbols.Name = "PanelSymbols"
        Me.PicBox.Name = "PicBox"
        Me.PictureBox01.Name = "PictureBox01"
        Me.PlotButton01.Name = "PlotButton01"
        Me.PlotButton02.Name = "PlotButton02"
        Me.PlotButton03.Name = "PlotButton03"
        Me.PlotButton04.Name = "PlotButton04"
        Me.PlotButton05.Name = "PlotButton05"
        Me.PlotButton06.Name = "PlotButton06"
        Me.PlotButton07.Name = "PlotButton07"
        Me.PlotButton08.Name = "PlotButton08"
        Me.PlotButton09.Name = "PlotButton09"
        Me.PlotButton10.Name = "PlotButton10"
        Me.PlotButton11.Name = "PlotButton11"
        Me.PlotButton12.Name = "PlotButton12"
        Me.PlotButton13.Name = "PlotButton13"
        Me.PlotButton14.Name = "PlotButton14"
        Me.PlotButton15.Name = "PlotButton15"
        Me.PlotButton16.Name = "PlotButton16"
        Me.PlotButton17.Name = "PlotButton17"
        Me.PlotCheckBox01.Name = "PlotCheckBox01"
        Me.PlotCheckBox02.Name = "PlotCheckBox02"
        Me.PlotCheckBox03.Name = "PlotCheckBox03"
        Me.PlotCheckBox04.Name = "PlotCheckBox04"
        Me.PlotCheckBox05.Name = "PlotCheckBox05"
        Me.PlotCheckBox06.Name = "PlotCheckBox06"
        Me.PlotCheckBox07.Name = "PlotCheckBox07"
        Me.PlotCheckBox08.Name = "PlotCheckBox08"
        Me.PlotCheckBox09.Name = "PlotCheckBox09"
        Me.PlotCheckBox10.Name = "PlotCheckBox10"
        Me.PlotCheckBox11.Name = "PlotCheckBox11"
        Me.PlotCheckBox12.Name = "PlotCheckBox12"
        Me.PlotCheckBox13.Name = "PlotCheckBox13"
        Me.PlotCheckBox14.Name = "PlotCheckBox14"
        Me.PlotCheckBox15.Name = "PlotCheckBox15"
        Me.PlotCheckBox16.Name = "PlotCheckBox16"
        Me.PlotCheckBox17.Name = "PlotCheckBox17"
        Me.PlotPanel01.Name = "PlotPanel01"
        Me.PlotPanel02.Name = "PlotPanel02"
        Me.PlotPanel03.Name = "PlotPanel03"
        Me.PlotPanel04.Name = "PlotPanel04"
        Me.PlotSplitButton01.Name = "PlotSplitButton01"
        Me.PlotSplitButton02.Name = "PlotSplitButton02"
        Me.PlotSplitButton03.Name = "PlotSplitButton03"
        Me.PlotSplitButton04.Name = "PlotSplitButton04"
        Me.PlotSplitButton05.Name = "PlotSplitButton05"
        Me.PlotSplitButton06.Name = "PlotSplitButton06"
        Me.PlotSplitButton07.Name = "PlotSplitButton07"
        Me.PlotSplitButton08.Name = "PlotSplitButton08"
        Me.PlotSplitButton09.Name = "PlotSplitButton09"
        Me.PlotSplitButton10.Name = "PlotSplitButton10"
        Me.PreviousButton.Name = "PreviousButton"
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
        Me.radio3.Name = "radio3"
        Me.radio4.Name = "radio4"
        Me.radio5.Name = "radio5"
        Me.radio6.Name = "radio6"
        Me.radio7.Name = "radio7"
        Me.radio8.Name = "radio8"
        Me.radio9.Name = "radio9"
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
        Me.RadioButton01.Name = "RadioButton01"
        Me.RadioButton02.Name = "RadioButton02"
        Me.RadioButton03.Name = "RadioButton03"
        Me.RadioButton04.Name = "RadioButton04"
        Me.RadioButton05.Name = "RadioButton05"
        Me.RadioButton06.Name = "RadioButton06"
        Me.RadioButton07.Name = "RadioButton07"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton142.Name = "RadioButton142"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RegrPercentLineButton.Name = "RegrPercentLineButton"
        Me.ResetButton.Name = "ResetButton"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.SeventhTabPage.Name = "SeventhTabPage"
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShowGridCheck.Name = "ShowGridCheck"
        Me.SidePanel.Name = "SidePanel"
        Me.SideSplitter.Name = "SideSplitter"
        Me.SixthTabPage.Name = "SixthTabPage"
        Me.SortComboBox.Name = "SortComboBox"
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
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
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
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
        Me.SpinAlphaPL.Name = "SpinAlphaPL"
        Me.spinBgTransparency.Name = "spinBgTransparency"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox013.Name = "SpinBox013"
        Me.SpinBox01B.Name = "SpinBox01B"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox022.Name = "SpinBox022"
        Me.SpinBox02B.Name = "SpinBox02B"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox032.Name = "SpinBox032"
        Me.SpinBox03B.Name = "SpinBox03B"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox042.Name = "SpinBox042"
        Me.SpinBox04B.Name = "SpinBox04B"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox132.Name = "SpinBox132"
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox54.Name = "SpinBox54"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox62.Name = "SpinBox62"
        Me.SpinBox63.Name = "SpinBox63"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBoxNcSlot20.Name = "SpinBoxNcSlot20"
        Me.SpinBoxNcSlot21.Name = "SpinBoxNcSlot21"
        Me.SpinBoxNcSlot30.Name = "SpinBoxNcSlot30"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinExNumGroups.Name = "spinExNumGroups"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.SpinNumCalc.Name = "SpinNumCalc"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton013.Name = "SplitButton013"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton022.Name = "SplitButton022"
        Me.SplitButtonControl30.Name = "SplitButtonControl30"
        Me.SplitButtonControl31.Name = "SplitButtonControl31"
        Me.SplitButtonSlot29.Name = "SplitButtonSlot29"
        Me.SplitButtonSlot32.Name = "SplitButtonSlot32"
        Me.SplitContainer01.Name = "SplitContainer01"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.StatusLabel.Name = "StatusLabel"
        Me.SummaryPanel.Name = "SummaryPanel"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton12.Name = "tabButton12"
        Me.tabButton13.Name = "tabButton13"
        Me.tabButton14.Name = "tabButton14"
        Me.tabButton15.Name = "tabButton15"
        Me.tabButton16.Name = "tabButton16"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabButton_13.Name = "TabButton_13"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_16.Name = "TabButton_16"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.TabControl1.Name = "TabControl1"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.tabControlNc2.Name = "tabControlNc2"
        Me.TabPage1.Name = "TabPage1"
        Me.tabPage12.Name = "tabPage12"
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage15.Name = "tabPage15"
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage18.Name = "TabPage18"
        Me.tabPage1Alt.Name = "tabPage1Alt"
        Me.TabPage2.Name = "TabPage2"
        Me.tabPage2Alt.Name = "tabPage2Alt"
        Me.tabPage3.Name = "tabPage3"
        Me.TabPage4.Name = "TabPage4"
        Me.tabPage4Alt.Name = "tabPage4Alt"
        Me.tabPage5.Name = "tabPage5"
        Me.TabPage7.Name = "TabPage7"
        Me.tabPage7Alt.Name = "tabPage7Alt"
        Me.TabPage8.Name = "TabPage8"
        Me.tabPage8Alt.Name = "tabPage8Alt"
        Me.TabPage9.Name = "TabPage9"
        Me.tabPage9Alt.Name = "tabPage9Alt"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.tabPanel12.Name = "tabPanel12"
        Me.tabPanel13.Name = "tabPanel13"
        Me.tabPanel14.Name = "tabPanel14"
        Me.tabPanel15.Name = "tabPanel15"
        Me.tabPanel16.Name = "tabPanel16"
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel5.Name = "tabPanel5"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox01B.Name = "TextBox01B"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox03.Name = "TextBox03"
        Me.TextBox04.Name = "TextBox04"
        Me.TextBox05.Name = "TextBox05"
        Me.TextBox06.Name = "TextBox06"
        Me.TextBox062.Name = "TextBox062"
        Me.TextBox07.Name = "TextBox07"
        Me.TextBox08.Name = "TextBox08"
        Me.TextBox09.Name = "TextBox09"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.ThirdTabPage.Name = "ThirdTabPage"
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
        Me.tms6Item1.Name = "tms6Item1"
        Me.tms6Item10.Name = "tms6Item10"
        Me.tms6Item11.Name = "tms6Item11"
        Me.tms6Item2.Name = "tms6Item2"
        Me.tms6Item3.Name = "tms6Item3"
        Me.tms6Item4.Name = "tms6Item4"
        Me.tms6Item5.Name = "tms6Item5"
        Me.tms6Item6.Name = "tms6Item6"
        Me.tms6Item7.Name = "tms6Item7"
        Me.tms6Item8.Name = "tms6Item8"
        Me.tms6Item9.Name = "tms6Item9"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.TopHeadingLine.Name = "TopHeadingLine"
        Me.TopLabelPanelEight.Name = "TopLabelPanelEight"
        Me.TopLabelPanelFive.Name = "TopLabelPanelFive"
        Me.TopLabelPanelFour.Name = "TopLabelPanelFour"
        Me.TopLabelPanelNine.Name = "TopLabelPanelNine"
        Me.TopLabelPanelOne.Name = "TopLabelPanelOne"
        Me.TopLabelPanelSeven.Name = "TopLabelPanelSeven"
        Me.TopLabelPanelSix.Name = "TopLabelPanelSix"
        Me.TopLabelPanelThree.Name = "TopLabelPanelThree"
        Me.TopLabelPanelTwo.Name = "TopLabelPanelTwo"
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
        Me.tsm2Item1.Name = "tsm2Item1"
        Me.tsm2Item10.Name = "tsm2Item10"
        Me.tsm2Item11.Name = "tsm2Item11"
        Me.tsm2Item2.Name = "tsm2Item2"
        Me.tsm2Item3.Name = "tsm2Item3"
        Me.tsm2Item4.Name = "tsm2Item4"
        Me.tsm2Item5.Name = "tsm2Item5"
        Me.tsm2Item6.Name = "tsm2Item6"
        Me.tsm2Item7.Name = "tsm2Item7"
        Me.tsm2Item8.Name = "tsm2Item8"
        Me.tsm2Item9.Name = "tsm2Item9"
        Me.Txt1.Name = "Txt1"
        Me.Txt2.Name = "Txt2"
        Me.Txt3.Name = "Txt3"
        Me.Txt4.Name = "Txt4"
        Me.Txt5.Name = "Txt5"
        Me.TxtAna.Name = "TxtAna"
        Me.TxtAxisLabel1.Name = "TxtAxisLabel1"
        Me.TxtAxisLabel2.Name = "TxtAxisLabel2"
        Me.TxtAxisLabel3.Name = "TxtAxisLabel3"
        Me.TxtAxisLabel4.Name = "TxtAxisLabel4"
        Me.TxtCheck.Name = "TxtCheck"
        Me.TxtConf.Name = "TxtConf"
        Me.TxtDensityEst.Name = "TxtDensityEst"
        Me.TxtFR.Name = "TxtFR"
        Me.TxtHistoB.Name = "TxtHistoB"
        Me.TxtHistoFill.Name = "TxtHistoFill"
        Me.TxtLWd1.Name = "TxtLWd1"
        Me.TxtMarginal.Name = "TxtMarginal"
        Me.UpCensorLineButton.Name = "UpCensorLineButton"
        Me.FormBackPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.FormBackPanel)
        Me.MainTabControl.TabPages.Add(Me._tabPage16Alt)
        Me.MainTabControl.TabPages.Add(Me.EighthTabPage)
        Me.MainTabControl.TabPages.Add(Me.FifthTabPage)
        Me.MainTabControl.TabPages.Add(Me.FirstTabPage)
        Me.MainTabControl.TabPages.Add(Me.FourthTabPage)
        Me.MainTabControl.TabPages.Add(Me.NinthTabPage)
        Me.MainTabControl.TabPages.Add(Me.SecondTabPage)
        Me.MainTabControl.TabPages.Add(Me.SeventhTabPage)
        Me.MainTabControl.TabPages.Add(Me.SixthTabPage)
        Me.MainTabControl.TabPages.Add(Me.TabPage1)
        Me.MainTabControl.TabPages.Add(Me.tabPage12)
        Me.MainTabControl.TabPages.Add(Me.tabPage13)
        Me.MainTabControl.TabPages.Add(Me.tabPage14)
        Me.MainTabControl.TabPages.Add(Me.tabPage15)
        Me.MainTabControl.TabPages.Add(Me.TabPage16)
        Me.MainTabControl.TabPages.Add(Me.TabPage17)
        Me.MainTabControl.TabPages.Add(Me.TabPage18)
        Me.MainTabControl.TabPages.Add(Me.tabPage1Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage2)
        Me.MainTabControl.TabPages.Add(Me.tabPage2Alt)
        Me.MainTabControl.TabPages.Add(Me.tabPage3)
        Me.MainTabControl.TabPages.Add(Me.TabPage4)
        Me.MainTabControl.TabPages.Add(Me.tabPage4Alt)
        Me.MainTabControl.TabPages.Add(Me.tabPage5)
        Me.MainTabControl.TabPages.Add(Me.TabPage7)
        Me.MainTabControl.TabPages.Add(Me.tabPage7Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage8)
        Me.MainTabControl.TabPages.Add(Me.tabPage8Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage9)
        Me.MainTabControl.TabPages.Add(Me.tabPage9Alt)
        Me.MainTabControl.TabPages.Add(Me.TabPage_1)
        Me.MainTabControl.TabPages.Add(Me.TabPage_10)
        Me.MainTabControl.TabPages.Add(Me.TabPage_11)
        Me.MainTabControl.TabPages.Add(Me.TabPage_12)
        Me.MainTabControl.TabPages.Add(Me.TabPage_13)
        Me.MainTabControl.TabPages.Add(Me.TabPage_14)
        Me.MainTabControl.TabPages.Add(Me.TabPage_15)
        Me.MainTabControl.TabPages.Add(Me.TabPage_16)
        Me.MainTabControl.TabPages.Add(Me.TabPage_2)
        Me.MainTabControl.TabPages.Add(Me.TabPage_3)
        Me.MainTabControl.TabPages.Add(Me.TabPage_4)
        Me.MainTabControl.TabPages.Add(Me.TabPage_5)
        Me.MainTabControl.TabPages.Add(Me.TabPage_6)
        Me.MainTabControl.TabPages.Add(Me.TabPage_7)
        Me.MainTabControl.TabPages.Add(Me.TabPage_8)
        Me.MainTabControl.TabPages.Add(Me.TabPage_9)
        Me.MainTabControl.TabPages.Add(Me.ThirdTabPage)
        Me.FormBackPanel.Controls.Add(Me.MainTabControl)
        Me.tabPage12.Controls.Add(Me.tabPanel12)
        Me.tabPage13.Controls.Add(Me.tabPanel13)
        Me.tabPage14.Controls.Add(Me.tabPanel14)
        Me.tabPage15.Controls.Add(Me.tabPanel15)
        Me.TabPage16.Controls.Add(Me.tabPanel16)
        Me.tabPage3.Controls.Add(Me.tabPanel3)
        Me.tabPage5.Controls.Add(Me.tabPanel5)
        Me.ShapeContainer2.Shapes.Add(Me.RectangleShape1)
        Me.Name = "ProbPlotFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetCheckBox023() As RenlevoControls.CheckBoxNC
        Return CheckBox023
    End Function

    Friend Function GetCheckBox07() As RenlevoControls.CheckBoxNC
        Return CheckBox07
    End Function

    Friend Function GetCheckBox1() As RenlevoControls.CheckBoxNC
        Return CheckBox1
    End Function

    Friend Function GetCheckBox12() As RenlevoControls.CheckBoxNC
        Return CheckBox12
    End Function

    Friend Function GetCheckBox122() As RenlevoControls.CheckBoxNC
        Return CheckBox122
    End Function

    Friend Function GetCheckBox13() As RenlevoControls.CheckBoxNC
        Return CheckBox13
    End Function

    Friend Function GetCheckBox2() As RenlevoControls.CheckBoxNC
        Return checkBox2
    End Function

    Friend Function GetCheckBox32() As RenlevoControls.CheckBoxNC
        Return CheckBox32
    End Function

    Friend Function GetCheckBox33() As RenlevoControls.CheckBoxNC
        Return CheckBox33
    End Function

    Friend Function GetCheckBox4() As RenlevoControls.CheckBoxNC
        Return checkBox4
    End Function

    Friend Function GetCheckBox42() As RenlevoControls.CheckBoxNC
        Return CheckBox42
    End Function

    Friend Function GetCheckBox43() As RenlevoControls.CheckBoxNC
        Return CheckBox43
    End Function

    Friend Function GetCheckBox5() As RenlevoControls.CheckBoxNC
        Return checkBox5
    End Function

    Friend Function GetCheckBox52() As RenlevoControls.CheckBoxNC
        Return CheckBox52
    End Function

    Friend Function GetCheckBox53() As RenlevoControls.CheckBoxNC
        Return CheckBox53
    End Function

    Friend Function GetCheckBox6() As RenlevoControls.CheckBoxNC
        Return CheckBox6
    End Function

    Friend Function GetCheckBox62() As RenlevoControls.CheckBoxNC
        Return CheckBox62
    End Function

    Friend Function GetCheckBox7() As RenlevoControls.CheckBoxNC
        Return CheckBox7
    End Function

    Friend Function GetCheckBox72() As RenlevoControls.CheckBoxNC
        Return CheckBox72
    End Function

    Friend Function GetCheckBox73() As RenlevoControls.CheckBoxNC
        Return CheckBox73
    End Function

    Friend Function GetCheckBox8() As RenlevoControls.CheckBoxNC
        Return CheckBox8
    End Function

    Friend Function GetCheckBox9() As RenlevoControls.CheckBoxNC
        Return CheckBox9
    End Function

    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function

    Friend Function GetCheckedListBox2() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox2
    End Function

    Friend Function GetCheckedListBox3() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox3
    End Function

    Friend Function GetCheckedListBox4() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox4
    End Function

    Friend Function GetCheckedListBox5() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox5
    End Function

    Friend Function GetCheckedListBox6() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox6
    End Function

    Friend Function GetCheckedListBox7() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox7
    End Function

    Friend Function GetComboBox4() As RenlevoControls.ComboBoxNC
        Return ComboBox4
    End Function

    Friend Function GetPanel042() As RenlevoControls.PanelNC
        Return Panel042
    End Function

    Friend Function GetPanel06() As RenlevoControls.PanelNC
        Return Panel06
    End Function

    Friend Function GetPanel07() As RenlevoControls.PanelNC
        Return Panel07
    End Function

    Friend Function GetPanel8() As RenlevoControls.PanelNC
        Return Panel8
    End Function

    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function

    Friend Function GetSplitButton022() As RenlevoControls.SplitButton
        Return SplitButton022
    End Function

    Friend Function GetSummaryPanel() As RenlevoControls.PanelNC
        Return SummaryPanel
    End Function

    Friend Function GetTextBox05() As RenlevoControls.TextBoxNC
        Return TextBox05
    End Function
End Class
End Namespace
