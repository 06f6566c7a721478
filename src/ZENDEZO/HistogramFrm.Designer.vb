Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC31 As RenlevoControls.PanelNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents panelNC15 As RenlevoControls.PanelNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents panelNC28 As RenlevoControls.PanelNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNC16 As RenlevoControls.PanelNC
    Friend WithEvents btnNumberMinorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC52 As RenlevoControls.PanelNC
    Friend WithEvents btnBottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC50 As RenlevoControls.PanelNC
    Friend WithEvents btnTopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents panelNC10 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC35 As RenlevoControls.PanelNC
    Friend WithEvents btnTopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNC49 As RenlevoControls.PanelNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC27 As RenlevoControls.PanelNC
    Friend WithEvents btnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNC51 As RenlevoControls.PanelNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC3 As RenlevoControls.PanelNC
    Friend WithEvents comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC9 As RenlevoControls.LabelNC
    Friend WithEvents labelNC11 As RenlevoControls.LabelNC
    Friend WithEvents labelNC16 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC46 As RenlevoControls.PanelNC
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents labelNC6 As RenlevoControls.LabelNC
    Friend WithEvents SkinButBorderHist As RenlevoControls.SplitButton
    Friend WithEvents SkinButDTraceLine As RenlevoControls.SplitButton
    Friend WithEvents SkinButFreqPoly As RenlevoControls.SplitButton
    Friend WithEvents SkinButNormal As RenlevoControls.SplitButton
    Friend WithEvents SkinButMeanLineHort As RenlevoControls.SplitButton
    Friend WithEvents SkinButAxisX As RenlevoControls.SplitButton
    Friend WithEvents SkinButAxisX2 As RenlevoControls.SplitButton
    Friend WithEvents SkinButAxisY2 As RenlevoControls.SplitButton
    Friend WithEvents SkinButAxisY As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineMajX As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineMinX As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineX As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineY As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineMajY2 As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineMinY2 As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineX2 As RenlevoControls.SplitButton
    Friend WithEvents SkinButGridLineY2 As RenlevoControls.SplitButton
    Friend WithEvents SkinButTitleBackFrame As RenlevoControls.SplitButton
    Friend WithEvents SkinButLegend As RenlevoControls.SplitButton
    Friend WithEvents SkinButLineType As RenlevoControls.SplitButton
    Friend WithEvents cmbLineType As RenlevoControls.ComboBoxNC
    Friend WithEvents SkinButDTraceLineFill As RenlevoControls.SplitButton
    Friend WithEvents SkinButFreqPolyFill As RenlevoControls.SplitButton
    Friend WithEvents SkinButNormalFill As RenlevoControls.SplitButton
    Friend WithEvents SkinButBackFrameFill As RenlevoControls.SplitButton
    Friend WithEvents SkinButInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents SkinButLegendFill As RenlevoControls.SplitButton
    Friend WithEvents SkinButHistFill As RenlevoControls.SplitButton
    Friend WithEvents SplitButton43 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton35 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents CheckedListBox12 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBoxControl40 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxNC4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC1 As RenlevoControls.TextBoxNC
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents TextBox07 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel83 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox93 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox83 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox73 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox53 As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox55 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelControl42 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl88 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl86 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl84 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl60 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl58 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxControl62 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxControl50 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBoxControl70 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl66 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl56 As RenlevoControls.SpinBoxNC
    Friend WithEvents HistogramWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ChartPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents BinWidthLabel As RenlevoControls.LabelNC
    Friend WithEvents SplitContainer53 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControlNc26 As System.Windows.Forms.TabControl
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel41 As RenlevoControls.PanelNC
    Friend WithEvents Panel35 As RenlevoControls.PanelNC
    Friend WithEvents Button302 As RenlevoControls.ButtonNC
    Friend WithEvents Button29 As RenlevoControls.ButtonNC
    Friend WithEvents Label54 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents TabPage25 As System.Windows.Forms.TabPage
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFive As RenlevoControls.PanelNC
    Friend WithEvents MenuItemSeven As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpinBoxThree As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonFormatGraphic As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxHist_Cumulative As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxHist_ActiveFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHist_ActiveFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHist_ActiveLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHist_ActiveLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_InteriorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxVert_ActiveLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_ActiveLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_ActiveFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_ActiveFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxFreq_ActiveLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFreq_ActiveLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxFreq_ActiveFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFreq_ActiveFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNorm_ActiveLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNorm_ActiveLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNorm_ActiveFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNorm_ActiveFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_MeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_MeanLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxPnt_ShowBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelPnt_ShowBackgroundFrame As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxPnt_ShowBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelPnt_ShowBackgroundFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxPnt_ShowInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelPnt_ShowInteriorFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_LabelsActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_LabelsActive As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxVert_LabelsActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_LabelsActive As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxHor_AxisActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_AxisActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_AxisActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_AxisActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_AxisLineActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_AxisLineActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_AxisLineActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_AxisLineActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_RefLinesActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_RefLinesActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_RefLinesActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_RefLinesActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_AxisRefArea As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_AxisRefArea As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_AxisRefArea As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_AxisRefArea As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_LabelNames As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_LabelNames As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxVert_LabelNames As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_LabelNames As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxHor_AxisTicksMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_AxisTicksMajor As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_AxisTicksMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_AxisTicksMajor As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_TickLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_TickLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_TickLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_TickLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_AxisTicksMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_AxisTicksMinor As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_AxisTicksMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_AxisTicksMinor As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_TickLineMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_TickLineMinor As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_TickLineMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_TickLineMinor As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_Grid_Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_Grid_Hort As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_Grid_Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_Grid_Hort As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_GridMajorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_GridMajorLines As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_GridMajorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_GridMajorLines As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_GridMinorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_GridMinorLines As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_GridMinorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_GridMinorLines As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_AddRefLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_AddRefLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_AddRefLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_AddRefLine As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_GridDotLineActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_GridDotLineActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_GridDotLineActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_GridDotLineActive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxShowLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxLegendLabelsActive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelLegendLabelsActive As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxShowLegendLabel2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelShowLegendLabel2 As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxShowLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelShowLegendFrame As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxShowLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelShowLegendFill As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_NewRows As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxHor_VarsIndex As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxVert_NewRows As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxVert_VarsIndex As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxHor_ShowVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_ShowVertSpace As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_ShowVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_ShowVertSpace As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_CustomTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_CustomTitle As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_CustomTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_CustomTitle As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_ShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_ShowGroups As RenlevoControls.PanelNC
    Friend WithEvents PanelHor_ShowGroupsLabelDist As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxHor_CustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_CustomFont As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_ShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_ShowByGroups As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_CustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_CustomLayout As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_CustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_CustomWidth As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_CustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_CustomLength As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_CustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_CustomFont As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_CustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_CustomLayout As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_CustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_CustomWidth As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_CustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_CustomLength As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_Title As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_Title As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_Title As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_Title As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_Title_Font As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_Title_Font As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_Title_Font As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_Title_Font As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_GroupTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_GroupTitle As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_GroupTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_GroupTitle As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxHor_Group_Font As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelHor_Group_Font As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxVert_Group_Font As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVert_Group_Font As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxExtBound1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Button10 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox50 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox132 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl96 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl100 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox052 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxOne As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxTwo As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFour As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton47 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton122 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton16 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton36 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton21 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton132 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton51 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton46 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton15 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents CheckedListBox55 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxSelector As RenlevoControls.ComboBoxNC
    Friend WithEvents Label15 As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxTwo As RenlevoControls.CheckBoxNC
    Friend WithEvents RadioButtonOne As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonThree As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwo As RenlevoControls.RadioButtonNC
    Friend WithEvents TextBoxThree As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel16 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxOne As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel33 As RenlevoControls.PanelNC
    Friend WithEvents Panel36 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel25 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox30 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button28 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button262 As RenlevoControls.ButtonNC
    Friend WithEvents Button232 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxOne As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox322 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxTwo As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox36 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox47 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel103 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel14 As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Button38 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelExtra As RenlevoControls.PanelNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox92 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel52 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox56 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button30 As RenlevoControls.ButtonNC
    Friend WithEvents Button242 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button222 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox35 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel133 As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Panel104 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel142 As RenlevoControls.PanelNC
    Friend WithEvents Panel143 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel46 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox442 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel40 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel332 As RenlevoControls.PanelNC
    Friend WithEvents Panel31 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNc40 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc45 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNc48 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc53 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc34 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl61 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl54 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl55 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl59 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel93 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl44 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl45 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl53 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNc41 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc46 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc42 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc47 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button48 As RenlevoControls.ButtonNC
    Friend WithEvents Button46 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl31 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl78 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl79 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl74 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl75 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox41 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox40 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox322 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl48 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl49 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl46 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl47 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox21 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox222 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl26 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl106 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl107 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxThree As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelControl06 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl94 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxControl57 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl97 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl101 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl71 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl67 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBoxControl51 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxControl63 As RenlevoControls.TextBoxNC
    Friend WithEvents Panel144 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl01 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel123 As RenlevoControls.PanelNC
    Friend WithEvents Panel113 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl76 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl77 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl89 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl72 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl73 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl87 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl68 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl69 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl85 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl64 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl65 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl83 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc04 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox532 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox49 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc01 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc03 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents Panel452 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc19 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc09 As RenlevoControls.PanelNC
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents TitlePanel As RenlevoControls.PanelNC
    Friend WithEvents RadioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton25 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton24 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton23 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton22 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelOne As RenlevoControls.PanelNC
    Friend WithEvents PanelThree As RenlevoControls.PanelNC
    Friend WithEvents ListBox24 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox27 As RenlevoControls.ListBoxNC
    Friend WithEvents HeadingLineOne As RenlevoControls.HeadingLine
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents CancelInteractiveCheckBox As RenlevoControls.CheckBoxNC

    Friend Function GetSpinBox05() As RenlevoControls.SpinBoxNC
        Return SpinBox05
    End Function
    Friend Function GetCheckedListBox2() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox2
    End Function
    Friend Function GetSpinBoxNC1() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC1
    End Function
    Friend Function GetSpinBoxNC2() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC2
    End Function
    Friend Function GetSpinBox51() As RenlevoControls.SpinBoxNC
        Return SpinBox51
    End Function
    Friend Function GetSpinBox50() As RenlevoControls.SpinBoxNC
        Return SpinBox50
    End Function
    Friend Function GetSpinBox132() As RenlevoControls.SpinBoxNC
        Return SpinBox132
    End Function
    Friend Function GetSpinBox09() As RenlevoControls.SpinBoxNC
        Return SpinBox09
    End Function
    Friend Function GetSpinBox10() As RenlevoControls.SpinBoxNC
        Return SpinBox10
    End Function
    Friend Function GetSpinBox08() As RenlevoControls.SpinBoxNC
        Return SpinBox08
    End Function
    Friend Function GetSpinBox16() As RenlevoControls.SpinBoxNC
        Return SpinBox16
    End Function
    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function
    Friend Function GetSpinBox122() As RenlevoControls.SpinBoxNC
        Return SpinBox122
    End Function
    Friend Function GetSpinBox4() As RenlevoControls.SpinBoxNC
        Return SpinBox4
    End Function
    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function
    Friend Function GetSpinBox23() As RenlevoControls.SpinBoxNC
        Return SpinBox23
    End Function
    Friend Function GetSpinBox52() As RenlevoControls.SpinBoxNC
        Return SpinBox52
    End Function
    Friend Function GetSpinBox6() As RenlevoControls.SpinBoxNC
        Return SpinBox6
    End Function
    Friend Function GetSpinBox01() As RenlevoControls.SpinBoxNC
        Return SpinBox01
    End Function
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetSpinBoxNc52() As RenlevoControls.SpinBoxNC
        Return SpinBoxNc52
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function
    Friend Function GetSpinBoxControl56() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl56
    End Function
    Friend Function GetCheckedListBoxControl40() As System.Windows.Forms.CheckedListBox
        Return CheckedListBoxControl40
    End Function
    Friend Function GetSpinBoxControl08() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl08
    End Function
    Friend Function GetSpinBox43() As RenlevoControls.SpinBoxNC
        Return SpinBox43
    End Function
    Friend Function GetSpinBoxControl12() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl12
    End Function
    Friend Function GetSpinBox32() As RenlevoControls.SpinBoxNC
        Return SpinBox32
    End Function
    Friend Function GetSpinBoxControl96() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl96
    End Function
    Friend Function GetSpinBoxControl70() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl70
    End Function
    Friend Function GetSpinBoxControl100() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl100
    End Function
    Friend Function GetSpinBoxControl66() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl66
    End Function
    Friend Function GetSpinBox06() As RenlevoControls.SpinBoxNC
        Return SpinBox06
    End Function
    Friend Function GetSpinBox052() As RenlevoControls.SpinBoxNC
        Return SpinBox052
    End Function
    Friend Function GetSpinBox04() As RenlevoControls.SpinBoxNC
        Return SpinBox04
    End Function
    Friend Function GetSpinBox03() As RenlevoControls.SpinBoxNC
        Return SpinBox03
    End Function
    Friend Function GetSpinBox22() As RenlevoControls.SpinBoxNC
        Return SpinBox22
    End Function
    Friend Function GetSpinBoxOne() As RenlevoControls.SpinBoxNC
        Return SpinBoxOne
    End Function
    Friend Function GetSpinBoxTwo() As RenlevoControls.SpinBoxNC
        Return SpinBoxTwo
    End Function
    Friend Function GetSpinBoxThree() As RenlevoControls.SpinBoxNC
        Return SpinBoxThree
    End Function
    Friend Function GetSpinBoxFour() As RenlevoControls.SpinBoxNC
        Return SpinBoxFour
    End Function
    Friend Function GetSpinBox42() As RenlevoControls.SpinBoxNC
        Return SpinBox42
    End Function
    Friend Function GetSpinBox33() As RenlevoControls.SpinBoxNC
        Return SpinBox33
    End Function
    Friend Function GetSpinBox5() As RenlevoControls.SpinBoxNC
        Return SpinBox5
    End Function
    Friend Function GetSpinBox36() As RenlevoControls.SpinBoxNC
        Return SpinBox36
    End Function
    Friend Function GetSpinBox41() As RenlevoControls.SpinBoxNC
        Return SpinBox41
    End Function
    Friend Function GetSpinBoxNc32() As RenlevoControls.SpinBoxNC
        Return SpinBoxNc32
    End Function
    Friend Function GetSpinBox46() As RenlevoControls.SpinBoxNC
        Return SpinBox46
    End Function
    Friend Function GetSpinBox45() As RenlevoControls.SpinBoxNC
        Return SpinBox45
    End Function
    Friend Function GetSplitButton14() As RenlevoControls.SplitButton
        Return SplitButton14
    End Function
    Friend Function GetSplitButton4() As RenlevoControls.SplitButton
        Return SplitButton4
    End Function
    Friend Function GetSplitButton8() As RenlevoControls.SplitButton
        Return SplitButton8
    End Function
    Friend Function GetSplitButton6() As RenlevoControls.SplitButton
        Return SplitButton6
    End Function
    Friend Function GetSplitButton9() As RenlevoControls.SplitButton
        Return SplitButton9
    End Function
    Friend Function GetSplitButton47() As RenlevoControls.SplitButton
        Return SplitButton47
    End Function
    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function
    Friend Function GetSplitButton16() As RenlevoControls.SplitButton
        Return SplitButton16
    End Function
    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function
    Friend Function GetSplitButton36() As RenlevoControls.SplitButton
        Return SplitButton36
    End Function
    Friend Function GetSplitButton05() As RenlevoControls.SplitButton
        Return SplitButton05
    End Function
    Friend Function GetSplitButton02() As RenlevoControls.SplitButton
        Return SplitButton02
    End Function
    Friend Function GetSplitButton21() As RenlevoControls.SplitButton
        Return SplitButton21
    End Function
    Friend Function GetSplitButton132() As RenlevoControls.SplitButton
        Return SplitButton132
    End Function
    Friend Function GetSplitButton51() As RenlevoControls.SplitButton
        Return SplitButton51
    End Function
    Friend Function GetSplitButton46() As RenlevoControls.SplitButton
        Return SplitButton46
    End Function
    Friend Function GetSplitButton15() As RenlevoControls.SplitButton
        Return SplitButton15
    End Function
    Friend Function GetSplitButton10() As RenlevoControls.SplitButton
        Return SplitButton10
    End Function
    Friend Function GetSplitButton13() As RenlevoControls.SplitButton
        Return SplitButton13
    End Function
    Friend Function GetCheckedListBox12() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox12
    End Function
    Friend Function GetCheckedListBox55() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox55
    End Function
    Friend Function GetComboBoxSelector() As RenlevoControls.ComboBoxNC
        Return ComboBoxSelector
    End Function
    Friend Function GetRadioButtonOne() As RenlevoControls.RadioButtonNC
        Return RadioButtonOne
    End Function
    Friend Function GetRadioButtonThree() As RenlevoControls.RadioButtonNC
        Return RadioButtonThree
    End Function
    Friend Function GetRadioButtonTwo() As RenlevoControls.RadioButtonNC
        Return RadioButtonTwo
    End Function
    Friend Function GetTextBoxThree() As RenlevoControls.TextBoxNC
        Return TextBoxThree
    End Function
    Friend Function GetTextBoxOne() As RenlevoControls.TextBoxNC
        Return TextBoxOne
    End Function
    Friend Function GetTextBoxTwo() As RenlevoControls.TextBoxNC
        Return TextBoxTwo
    End Function
    Friend Function GetSpinBox13() As RenlevoControls.SpinBoxNC
        Return SpinBox13
    End Function
    Friend Function GetComboBox23() As RenlevoControls.ComboBoxNC
        Return ComboBox23
    End Function
    Friend Function GetComboBox3() As RenlevoControls.ComboBoxNC
        Return ComboBox3
    End Function
    Friend Function GetComboBox12() As RenlevoControls.ComboBoxNC
        Return ComboBox12
    End Function
    Friend Function GetButton4() As RenlevoControls.ButtonNC
        Return Button4
    End Function
    Friend Function GetButton62() As RenlevoControls.ButtonNC
        Return Button62
    End Function
    Friend Function GetButton2() As RenlevoControls.ButtonNC
        Return Button2
    End Function
    Friend Function GetComboBox27() As RenlevoControls.ComboBoxNC
        Return ComboBox27
    End Function
    Friend Function GetComboBox22() As RenlevoControls.ComboBoxNC
        Return ComboBox22
    End Function
    Friend Function GetButton28() As RenlevoControls.ButtonNC
        Return Button28
    End Function
    Friend Function GetButton232() As RenlevoControls.ButtonNC
        Return Button232
    End Function
    Friend Function GetButton06() As RenlevoControls.ButtonNC
        Return Button06
    End Function
    Friend Function GetTextBox07() As RenlevoControls.TextBoxNC
        Return TextBox07
    End Function
    Friend Function GetTextBoxNC5() As RenlevoControls.TextBoxNC
        Return TextBoxNC5
    End Function
    Friend Function GetTextBox03() As RenlevoControls.TextBoxNC
        Return TextBox03
    End Function
    Friend Function GetComboBoxOne() As RenlevoControls.ComboBoxNC
        Return ComboBoxOne
    End Function
    Friend Function GetComboBox32() As RenlevoControls.ComboBoxNC
        Return ComboBox32
    End Function
    Friend Function GetComboBoxTwo() As RenlevoControls.ComboBoxNC
        Return ComboBoxTwo
    End Function
    Friend Function GetComboBox36() As RenlevoControls.ComboBoxNC
        Return ComboBox36
    End Function
    Friend Function GetComboBox5() As RenlevoControls.ComboBoxNC
        Return ComboBox5
    End Function
    Friend Function GetComboBox05() As RenlevoControls.ComboBoxNC
        Return ComboBox05
    End Function
    Friend Function GetComboBox4() As RenlevoControls.ComboBoxNC
        Return ComboBox4
    End Function
    Friend Function GetComboBox03() As RenlevoControls.ComboBoxNC
        Return ComboBox03
    End Function
    Friend Function GetComboBox13() As RenlevoControls.ComboBoxNC
        Return ComboBox13
    End Function
    Friend Function GetComboBox15() As RenlevoControls.ComboBoxNC
        Return ComboBox15
    End Function
    Friend Function GetComboBoxNc16() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc16
    End Function
    Friend Function GetComboBoxNc11() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc11
    End Function
    Friend Function GetComboBox52() As RenlevoControls.ComboBoxNC
        Return ComboBox52
    End Function
    Friend Function GetComboBox47() As RenlevoControls.ComboBoxNC
        Return ComboBox47
    End Function
    Friend Function GetButton12() As RenlevoControls.ButtonNC
        Return Button12
    End Function
    Friend Function GetButton15() As RenlevoControls.ButtonNC
        Return Button15
    End Function
    Friend Function GetButton01() As RenlevoControls.ButtonNC
        Return Button01
    End Function
    Friend Function GetButton13() As RenlevoControls.ButtonNC
        Return Button13
    End Function
    Friend Function GetButton9() As RenlevoControls.ButtonNC
        Return Button9
    End Function
    Friend Function GetButton16() As RenlevoControls.ButtonNC
        Return Button16
    End Function
    Friend Function GetButton8() As RenlevoControls.ButtonNC
        Return Button8
    End Function
    Friend Function GetButton10() As RenlevoControls.ButtonNC
        Return Button10
    End Function
    Friend Function GetButton7() As RenlevoControls.ButtonNC
        Return Button7
    End Function
    Friend Function GetPanelControl42() As RenlevoControls.PanelNC
        Return PanelControl42
    End Function
    Friend Function GetPanel83() As RenlevoControls.PanelNC
        Return Panel83
    End Function
    Friend Function GetPanel6() As RenlevoControls.PanelNC
        Return Panel6
    End Function
    Friend Function GetComboBoxNc41() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc41
    End Function
    Friend Function GetComboBoxNc46() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc46
    End Function
    Friend Function GetButtonNc42() As RenlevoControls.ButtonNC
        Return ButtonNc42
    End Function
    Friend Function GetButtonNc47() As RenlevoControls.ButtonNC
        Return ButtonNc47
    End Function
    Friend Function GetButtonControl30() As RenlevoControls.ButtonNC
        Return ButtonControl30
    End Function
    Friend Function GetButton6() As RenlevoControls.ButtonNC
        Return Button6
    End Function
    Friend Function GetButtonNC2() As RenlevoControls.ButtonNC
        Return ButtonNC2
    End Function
    Friend Function GetButtonControl78() As RenlevoControls.ButtonNC
        Return ButtonControl78
    End Function
    Friend Function GetComboBox41() As RenlevoControls.ComboBoxNC
        Return ComboBox41
    End Function
    Friend Function GetComboBox40() As RenlevoControls.ComboBoxNC
        Return ComboBox40
    End Function
    Friend Function GetButton42() As RenlevoControls.ButtonNC
        Return Button42
    End Function
    Friend Function GetButtonControl48() As RenlevoControls.ButtonNC
        Return ButtonControl48
    End Function
    Friend Function GetComboBox1() As RenlevoControls.ComboBoxNC
        Return ComboBox1
    End Function
    Friend Function GetComboBox2() As RenlevoControls.ComboBoxNC
        Return ComboBox2
    End Function
    Friend Function GetComboBox53() As RenlevoControls.ComboBoxNC
        Return ComboBox53
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetComboBox21() As RenlevoControls.ComboBoxNC
        Return ComboBox21
    End Function
    Friend Function GetComboBox222() As RenlevoControls.ComboBoxNC
        Return ComboBox222
    End Function
    Friend Function GetComboBox() As RenlevoControls.ComboBoxNC
        Return ComboBox
    End Function
    Friend Function GetComboBoxControl26() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl26
    End Function
    Friend Function GetComboBoxControl18() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl18
    End Function
    Friend Function GetComboBox33() As RenlevoControls.ComboBoxNC
        Return ComboBox33
    End Function
    Friend Function GetComboBox42() As RenlevoControls.ComboBoxNC
        Return ComboBox42
    End Function
    Friend Function GetComboBoxNC1() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC1
    End Function
    Friend Function GetComboBoxControl106() As RenlevoControls.ComboBoxNC
        Return ComboBoxControl106
    End Function
    Friend Function GetComboBoxThree() As RenlevoControls.ComboBoxNC
        Return ComboBoxThree
    End Function
    Friend Function GetPanelControl06() As RenlevoControls.PanelNC
        Return PanelControl06
    End Function
    Friend Function GetPanelControl94() As RenlevoControls.PanelNC
        Return PanelControl94
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetTextBoxControl50() As RenlevoControls.TextBoxNC
        Return TextBoxControl50
    End Function
    Friend Function GetComboBox6() As RenlevoControls.ComboBoxNC
        Return ComboBox6
    End Function
    Friend Function GetTextBoxControl62() As RenlevoControls.TextBoxNC
        Return TextBoxControl62
    End Function
    Friend Function GetButton22() As RenlevoControls.ButtonNC
        Return Button22
    End Function
    Friend Function GetButton20() As RenlevoControls.ButtonNC
        Return Button20
    End Function
    Friend Function GetTextBoxNC4() As RenlevoControls.TextBoxNC
        Return TextBoxNC4
    End Function
    Friend Function GetTextBoxNC3() As RenlevoControls.TextBoxNC
        Return TextBoxNC3
    End Function
    Friend Function GetTextBoxNC2() As RenlevoControls.TextBoxNC
        Return TextBoxNC2
    End Function
    Friend Function GetTextBoxNC1() As RenlevoControls.TextBoxNC
        Return TextBoxNC1
    End Function
    Friend Function GetPrimaryButton() As RenlevoControls.ButtonNC
        Return PrimaryButton
    End Function
    Friend Sub SetPrimaryButton(value As RenlevoControls.ButtonNC)
        PrimaryButton = value
    End Sub
    Friend Function GetRadioButton16() As RenlevoControls.RadioButtonNC
        Return RadioButton16
    End Function
    Friend Function GetRadioButton15() As RenlevoControls.RadioButtonNC
        Return RadioButton15
    End Function
    Friend Function GetRadioButton14() As RenlevoControls.RadioButtonNC
        Return RadioButton14
    End Function
    Friend Function GetRadioButton7() As RenlevoControls.RadioButtonNC
        Return RadioButton7
    End Function
    Friend Function GetRadioButton25() As RenlevoControls.RadioButtonNC
        Return RadioButton25
    End Function
    Friend Function GetRadioButton24() As RenlevoControls.RadioButtonNC
        Return RadioButton24
    End Function
    Friend Function GetRadioButton23() As RenlevoControls.RadioButtonNC
        Return RadioButton23
    End Function
    Friend Function GetRadioButton10() As RenlevoControls.RadioButtonNC
        Return RadioButton10
    End Function
    Friend Function GetRadioButton6() As RenlevoControls.RadioButtonNC
        Return RadioButton6
    End Function
    Friend Function GetRadioButton22() As RenlevoControls.RadioButtonNC
        Return RadioButton22
    End Function
    Friend Function GetRadioButton21() As RenlevoControls.RadioButtonNC
        Return RadioButton21
    End Function
    Friend Function GetRadioButton20() As RenlevoControls.RadioButtonNC
        Return RadioButton20
    End Function
    Friend Function GetRadioButton9() As RenlevoControls.RadioButtonNC
        Return RadioButton9
    End Function
    Friend Function GetRadioButton5() As RenlevoControls.RadioButtonNC
        Return RadioButton5
    End Function
    Friend Function GetRadioButton19() As RenlevoControls.RadioButtonNC
        Return RadioButton19
    End Function
    Friend Function GetRadioButton18() As RenlevoControls.RadioButtonNC
        Return RadioButton18
    End Function
    Friend Function GetRadioButton17() As RenlevoControls.RadioButtonNC
        Return RadioButton17
    End Function
    Friend Function GetRadioButton8() As RenlevoControls.RadioButtonNC
        Return RadioButton8
    End Function
    Friend Function GetRadioButton13() As RenlevoControls.RadioButtonNC
        Return RadioButton13
    End Function
    Friend Function GetRadioButton12() As RenlevoControls.RadioButtonNC
        Return RadioButton12
    End Function
    Friend Function GetRadioButton11() As RenlevoControls.RadioButtonNC
        Return RadioButton11
    End Function
    Friend Function GetRadioButton4() As RenlevoControls.RadioButtonNC
        Return RadioButton4
    End Function
    Friend Function GetRadioButton3() As RenlevoControls.RadioButtonNC
        Return RadioButton3
    End Function
    Friend Function GetRadioButton2() As RenlevoControls.RadioButtonNC
        Return RadioButton2
    End Function
    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function
    Friend Function GetPanelOne() As RenlevoControls.PanelNC
        Return PanelOne
    End Function
    Friend Function GetPanelThree() As RenlevoControls.PanelNC
        Return PanelThree
    End Function
    Friend Function GetListBox24() As RenlevoControls.ListBoxNC
        Return ListBox24
    End Function
    Friend Function GetListBox() As RenlevoControls.ListBoxNC
        Return ListBox
    End Function
    Friend Function GetListBox27() As RenlevoControls.ListBoxNC
        Return ListBox27
    End Function

    Friend WithEvents RectangleShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ButtonOrange As RenlevoControls.ButtonOrange

    Friend WithEvents LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents TopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents BottomRefLabFormat As RenlevoControls.ButtonNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeDesignerComponent()
        Me._components = New System.ComponentModel.Container()
        Me.LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.RectangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ButtonOrange = New RenlevoControls.ButtonOrange()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.panelNC47 = New RenlevoControls.PanelNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.labelNC1 = New RenlevoControls.LabelNC()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.panelNC5 = New RenlevoControls.PanelNC()
        Me.panelNC9 = New RenlevoControls.PanelNC()
        Me.btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.panelNC17 = New RenlevoControls.PanelNC()
        Me.btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.panelNC2 = New RenlevoControls.PanelNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.labelNC31 = New RenlevoControls.LabelNC()
        Me.labelNC30 = New RenlevoControls.LabelNC()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.panelNC43 = New RenlevoControls.PanelNC()
        Me.panelNC36 = New RenlevoControls.PanelNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.panelNC25 = New RenlevoControls.PanelNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.panelNC40 = New RenlevoControls.PanelNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.panelNC19 = New RenlevoControls.PanelNC()
        Me.btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.panelNC26 = New RenlevoControls.PanelNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.panelNC34 = New RenlevoControls.PanelNC()
        Me.btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.panelNC14 = New RenlevoControls.PanelNC()
        Me.panelNC44 = New RenlevoControls.PanelNC()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.panelNC42 = New RenlevoControls.PanelNC()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.panelNC106 = New RenlevoControls.PanelNC()
        Me.headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.panelNC63 = New RenlevoControls.PanelNC()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.panelNC54 = New RenlevoControls.PanelNC()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.panelNC62 = New RenlevoControls.PanelNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.panelNC53 = New RenlevoControls.PanelNC()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabControlNC1 = New RenlevoControls.TabControlNC()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.panelNC1 = New RenlevoControls.PanelNC()
        Me.panelNC109 = New RenlevoControls.PanelNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.label157 = New RenlevoControls.LabelNC()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.panelNC107 = New RenlevoControls.PanelNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.panelNC139 = New RenlevoControls.PanelNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.panelNC101 = New RenlevoControls.PanelNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.panelNC159 = New RenlevoControls.PanelNC()
        Me.label162 = New RenlevoControls.LabelNC()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.label163 = New RenlevoControls.LabelNC()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.panel5 = New RenlevoControls.PanelNC()
        Me.label179 = New RenlevoControls.LabelNC()
        Me.dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNC65 = New RenlevoControls.LabelNC()
        Me.label180 = New RenlevoControls.LabelNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNC41 = New RenlevoControls.LabelNC()
        Me.headingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.panel2 = New RenlevoControls.PanelNC()
        Me.panelNC72 = New RenlevoControls.PanelNC()
        Me.label173 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.btnGLabelFont = New RenlevoControls.ButtonNC()
        Me.checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.tabPage9 = New System.Windows.Forms.TabPage()
        Me.panelNC75 = New RenlevoControls.PanelNC()
        Me.panelNC13 = New RenlevoControls.PanelNC()
        Me.panelNC97 = New RenlevoControls.PanelNC()
        Me.panelNC100 = New RenlevoControls.PanelNC()
        Me.dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.label225 = New RenlevoControls.LabelNC()
        Me.textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me.label223 = New RenlevoControls.LabelNC()
        Me.dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.label204 = New RenlevoControls.LabelNC()
        Me.checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.panelNC91 = New RenlevoControls.PanelNC()
        Me.panelNC114 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.panelNC142 = New RenlevoControls.PanelNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.panelNC90 = New RenlevoControls.PanelNC()
        Me.spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.panelNC89 = New RenlevoControls.PanelNC()
        Me.spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.panelNC88 = New RenlevoControls.PanelNC()
        Me.btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.panelNC87 = New RenlevoControls.PanelNC()
        Me.btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.label185 = New RenlevoControls.LabelNC()
        Me.checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.panelNC31 = New RenlevoControls.PanelNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.panelNC15 = New RenlevoControls.PanelNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.panelNC28 = New RenlevoControls.PanelNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.panelNC16 = New RenlevoControls.PanelNC()
        Me.btnNumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.panelNC52 = New RenlevoControls.PanelNC()
        Me.btnBottomMinorTick = New RenlevoControls.ButtonNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.panelNC50 = New RenlevoControls.PanelNC()
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.panelNC10 = New RenlevoControls.PanelNC()
        Me.headingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.panelNC35 = New RenlevoControls.PanelNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.panelNC49 = New RenlevoControls.PanelNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.panelNC27 = New RenlevoControls.PanelNC()
        Me.btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.panelNC51 = New RenlevoControls.PanelNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.panelNC3 = New RenlevoControls.PanelNC()
        Me.comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.labelNC9 = New RenlevoControls.LabelNC()
        Me.labelNC11 = New RenlevoControls.LabelNC()
        Me.labelNC16 = New RenlevoControls.LabelNC()
        Me.headingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.panelNC46 = New RenlevoControls.PanelNC()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.labelNC6 = New RenlevoControls.LabelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.TabButton16 = New RenlevoControls.ButtonOrange()
        Me.TabButton14 = New RenlevoControls.ButtonOrange()
        Me.TabButton15 = New RenlevoControls.ButtonOrange()
        Me.TabButton12 = New RenlevoControls.ButtonOrange()
        Me.TabButton11 = New RenlevoControls.ButtonOrange()
        Me.TabButton10 = New RenlevoControls.ButtonOrange()
        Me.TabButton9 = New RenlevoControls.ButtonOrange()
        Me.TabButton8 = New RenlevoControls.ButtonOrange()
        Me.TabButton7 = New RenlevoControls.ButtonOrange()
        Me.TabButton6 = New RenlevoControls.ButtonOrange()
        Me.TabButton5 = New RenlevoControls.ButtonOrange()
        Me.TabButton1 = New RenlevoControls.ButtonOrange()
        Me.TabButton4 = New RenlevoControls.ButtonOrange()
        Me.TabButton3 = New RenlevoControls.ButtonOrange()
        Me.TabButton13 = New RenlevoControls.ButtonOrange()
        Me.TabButton2 = New RenlevoControls.ButtonOrange()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.BtnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.BtnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.ComboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.CheckTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.CheckTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.BtnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.ComboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.BtnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.CheckTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.BtnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.ComboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.BtnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.CheckTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.BtnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.ComboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.BtnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.BtnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.ComboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.BtnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.BtnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.ComboYLineMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.ComboYLineMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.CheckLeftLine = New RenlevoControls.CheckBoxNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.BtnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.ComboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.ComboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.BtnRightAxisLine = New RenlevoControls.SplitButton()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.CheckRightLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.BtnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.ComboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.BtnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.BtnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.ComboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.BtnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.CheckLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.CheckRightLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.DropDownHistoScale = New RenlevoControls.ComboBoxNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.ComboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.BtnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.BtnLine2Vert = New RenlevoControls.SplitButton()
        Me.ComboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.CheckMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.BtnLine1Vert = New RenlevoControls.SplitButton()
        Me.ComboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.CheckMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.CheckLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.Radio25 = New RenlevoControls.RadioButtonNC()
        Me.Radio24 = New RenlevoControls.RadioButtonNC()
        Me.Radio23 = New RenlevoControls.RadioButtonNC()
        Me.Radio22 = New RenlevoControls.RadioButtonNC()
        Me.Radio14 = New RenlevoControls.RadioButtonNC()
        Me.Radio9 = New RenlevoControls.RadioButtonNC()
        Me.Radio4 = New RenlevoControls.RadioButtonNC()
        Me.Radio18 = New RenlevoControls.RadioButtonNC()
        Me.Radio13 = New RenlevoControls.RadioButtonNC()
        Me.Radio8 = New RenlevoControls.RadioButtonNC()
        Me.Radio21 = New RenlevoControls.RadioButtonNC()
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
        Me.Radio5 = New RenlevoControls.RadioButtonNC()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.SpinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.SpinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.SpinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.SpinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.SpinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.BtnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.BtnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.ListBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.SpinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.DropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.SpinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.SpinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.SpinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.SpinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.SpinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.SpinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.SpinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.SpinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.DropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.BtnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.BtnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.BtnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.BtnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.TextBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.CheckLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.SpinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.CheckLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.CheckLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.SpinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Label176 = New RenlevoControls.LabelNC()
        Me.CheckGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.BtnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC85 = New RenlevoControls.PanelNC()
        Me.BtnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.TextBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.CheckGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.CheckGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.CheckGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.PanelNC76 = New RenlevoControls.PanelNC()
        Me.SpinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Label187 = New RenlevoControls.LabelNC()
        Me.SpinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Label178 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.DropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.DropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.BtnTLabelShift = New RenlevoControls.ButtonNC()
        Me.BtnTLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.ListBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.BtnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.BtnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.CheckLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.SpinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.CheckLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.CheckLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.TextBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.SpinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.SpinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.BtnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.BtnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.CheckVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.CheckVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.CheckVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.CheckVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.SpinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.SpinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.DropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.DropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.BtnVLabelShift = New RenlevoControls.ButtonNC()
        Me.BtnVLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.TabPage6b = New System.Windows.Forms.TabPage()
        Me.TabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabPage1b = New System.Windows.Forms.TabPage()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.BtnDeleteLine = New RenlevoControls.ButtonNC()
        Me.ListBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.BtnAddLine = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.TextBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.TextBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.BtnRefLine = New RenlevoControls.SplitButton()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.TextBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.TextBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.LabelNC49 = New RenlevoControls.LabelNC()
        Me.LabelNC46 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.TabPage2b = New System.Windows.Forms.TabPage()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.BtnDeleteComment = New RenlevoControls.ButtonNC()
        Me.ListBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.BtnAddComment = New RenlevoControls.ButtonNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.SpinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.TextBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.SpinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.TextBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.SpinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.BtnCommentFont = New RenlevoControls.ButtonNC()
        Me.TextBoxComment = New RenlevoControls.TextBoxNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.TabPage8b = New System.Windows.Forms.TabPage()
        Me.TabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.TabPage9b = New System.Windows.Forms.TabPage()
        Me.TabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.Panel21 = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.BtnDotPlotHort = New RenlevoControls.ButtonNC()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.BtnBoxPlotHort = New RenlevoControls.ButtonNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.BtnOrderDownHort = New RenlevoControls.ButtonNC()
        Me.CheckDotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.BtnOrderUpHort = New RenlevoControls.ButtonNC()
        Me.ListBoxBorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.CheckBoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.BtnInteriorFill = New RenlevoControls.SplitButton()
        Me.SpinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.CheckInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.SpinBGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.BtnBackgroundFill = New RenlevoControls.SplitButton()
        Me.CheckBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.CheckBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
        Me.BtnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.SpinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.SpinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.SpinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.SpinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.SpinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.SpinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.TabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.BtnPaintLast = New RenlevoControls.ButtonNC()
        Me.BtnPaintFirst = New RenlevoControls.ButtonNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.BtnPaintDown = New RenlevoControls.ButtonNC()
        Me.BtnPaintUp = New RenlevoControls.ButtonNC()
        Me.ListBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.TabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.BtnExNewData = New RenlevoControls.ButtonNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.CheckExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.CheckExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.ComboExYMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.ComboExYMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.ComboExXMax = New RenlevoControls.ComboBoxNC()
        Me.ComboExXMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.SpinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.SpinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.TabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.TabPage16b = New System.Windows.Forms.TabPage()
        Me.TabPanel16 = New RenlevoControls.PanelLabelTop()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelPicBox = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.CheckExActualSize = New RenlevoControls.CheckBoxNC()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.BtnExHide = New RenlevoControls.ButtonNC()
        Me.PanelButtons = New RenlevoControls.PanelNC()
        Me.BtnCancel = New RenlevoControls.ButtonNC()
        Me.BtnOK = New RenlevoControls.ButtonNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TmsItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmsItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TsmItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DropDownHistoType = New RenlevoControls.ComboBoxNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.CheckHistoFill = New RenlevoControls.CheckBoxNC()
        Me.CheckHistoFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.BtnHistoFrame = New RenlevoControls.SplitButton()
        Me.PanelNC113 = New RenlevoControls.PanelNC()
        Me.BtnHistoFill = New RenlevoControls.SplitButton()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.SpinHistoFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.BtnDtraceFill = New RenlevoControls.SplitButton()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.SpinDTraceTransparency = New RenlevoControls.SpinBoxNC()
        Me.CheckDTraceFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.BtnDTraceLine = New RenlevoControls.SplitButton()
        Me.CheckDTraceLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.BtnNormalFill = New RenlevoControls.SplitButton()
        Me.LabelNC50 = New RenlevoControls.LabelNC()
        Me.SpinNormalTransparency = New RenlevoControls.SpinBoxNC()
        Me.CheckNormalFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.BtnNormalLine = New RenlevoControls.SplitButton()
        Me.CheckNormalLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.BtnFreqPolyFill = New RenlevoControls.SplitButton()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.SpinFreqPolyTransparency = New RenlevoControls.SpinBoxNC()
        Me.CheckFreqPolyFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.BtnFreqPolyLine = New RenlevoControls.SplitButton()
        Me.CheckFreqPolyLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.BtnMeanLine = New RenlevoControls.SplitButton()
        Me.CheckMeanLine = New RenlevoControls.CheckBoxNC()
        Me.SpinNormalNumPoints = New RenlevoControls.SpinBoxNC()
        Me.LabelNC51 = New RenlevoControls.LabelNC()
        Me.SpinDTraceNumPoints = New RenlevoControls.SpinBoxNC()
        Me.LabelNC53 = New RenlevoControls.LabelNC()
        Me.LabelNC57 = New RenlevoControls.LabelNC()
        Me.SpinDTracePcntData = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.CheckInteriorLines = New RenlevoControls.CheckBoxNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.SpinMaxUniques = New RenlevoControls.SpinBoxNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.LabelNC55 = New RenlevoControls.LabelNC()
        Me.LabelNC59 = New RenlevoControls.LabelNC()
        Me.TextBoxBinNumMin = New RenlevoControls.TextBoxNC()
        Me.TextBoxBinNumMax = New RenlevoControls.TextBoxNC()
        Me.DropDownBinIntervalType = New RenlevoControls.ComboBoxNC()
        Me.SpinBinCount = New RenlevoControls.SpinBoxNC()
        Me.ComboBinInterval = New RenlevoControls.ComboBoxNC()
        Me.RadioBinAuto = New RenlevoControls.RadioButtonNC()
        Me.RadioBinInterval = New RenlevoControls.RadioButtonNC()
        Me.RadioBinCount = New RenlevoControls.RadioButtonNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.TextBoxBinIntMin = New RenlevoControls.TextBoxNC()
        Me.CheckCumulativeScale = New RenlevoControls.CheckBoxNC()
        Me.BtnDetach = New RenlevoControls.ButtonNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.DropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFileOK = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelHelp = New RenlevoControls.PanelNC()
        Me.BtnHelp = New RenlevoControls.ButtonOrange()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.RichTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.BtnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.BtnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.BtnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.BtnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.MenuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.panelComments = New RenlevoControls.PanelNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.DetailSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel1 = New RenlevoControls.PanelBlueBorder()
        Me.NcPanel1 = New RenlevoControls.PanelNC()
        Me.OrangeButton1 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton2 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton3 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton4 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton5 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton6 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton7 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton8 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton9 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton10 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton11 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton12 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton13 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton14 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton15 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton16 = New RenlevoControls.ButtonOrange()
        Me.BlueBorderPanel2 = New RenlevoControls.PanelBlueBorder()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.ActiveTabPage = New System.Windows.Forms.TabPage()
        Me.LabelTopPanel = New RenlevoControls.PanelLabelTop()
        Me.NcPanel2 = New RenlevoControls.PanelNC()
        Me.NcPanel3 = New RenlevoControls.PanelNC()
        Me.NcButton1 = New RenlevoControls.ButtonNC()
        Me.NcButton2 = New RenlevoControls.ButtonNC()
        Me.NcComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.NcCheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel4 = New RenlevoControls.PanelNC()
        Me.NcButton3 = New RenlevoControls.ButtonNC()
        Me.NcComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.NcButton4 = New RenlevoControls.ButtonNC()
        Me.NcCheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel5 = New RenlevoControls.PanelNC()
        Me.NcButton5 = New RenlevoControls.ButtonNC()
        Me.NcComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.NcButton6 = New RenlevoControls.ButtonNC()
        Me.NcCheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel6 = New RenlevoControls.PanelNC()
        Me.NcButton7 = New RenlevoControls.ButtonNC()
        Me.NcComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.NcButton8 = New RenlevoControls.ButtonNC()
        Me.NcPanel7 = New RenlevoControls.PanelNC()
        Me.NcPanel8 = New RenlevoControls.PanelNC()
        Me.NcButton9 = New RenlevoControls.ButtonNC()
        Me.NcComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.NcButton10 = New RenlevoControls.ButtonNC()
        Me.SkinButBorderHist = New RenlevoControls.SplitButton()
        Me.SkinButDTraceLine = New RenlevoControls.SplitButton()
        Me.SkinButFreqPoly = New RenlevoControls.SplitButton()
        Me.SkinButNormal = New RenlevoControls.SplitButton()
        Me.SkinButMeanLineHort = New RenlevoControls.SplitButton()
        Me.SkinButAxisX = New RenlevoControls.SplitButton()
        Me.SkinButAxisX2 = New RenlevoControls.SplitButton()
        Me.SkinButAxisY2 = New RenlevoControls.SplitButton()
        Me.SkinButAxisY = New RenlevoControls.SplitButton()
        Me.SkinButGridLineMajX = New RenlevoControls.SplitButton()
        Me.SkinButGridLineMinX = New RenlevoControls.SplitButton()
        Me.SkinButGridLineX = New RenlevoControls.SplitButton()
        Me.SkinButGridLineY = New RenlevoControls.SplitButton()
        Me.SkinButGridLineMajY2 = New RenlevoControls.SplitButton()
        Me.SkinButGridLineMinY2 = New RenlevoControls.SplitButton()
        Me.SkinButGridLineX2 = New RenlevoControls.SplitButton()
        Me.SkinButGridLineY2 = New RenlevoControls.SplitButton()
        Me.SkinButTitleBackFrame = New RenlevoControls.SplitButton()
        Me.SkinButLegend = New RenlevoControls.SplitButton()
        Me.SkinButLineType = New RenlevoControls.SplitButton()
        Me.cmbLineType = New RenlevoControls.ComboBoxNC()
        Me.SkinButDTraceLineFill = New RenlevoControls.SplitButton()
        Me.SkinButFreqPolyFill = New RenlevoControls.SplitButton()
        Me.SkinButNormalFill = New RenlevoControls.SplitButton()
        Me.SkinButBackFrameFill = New RenlevoControls.SplitButton()
        Me.SkinButInteriorFill = New RenlevoControls.SplitButton()
        Me.SkinButLegendFill = New RenlevoControls.SplitButton()
        Me.SkinButHistFill = New RenlevoControls.SplitButton()
        Me.SplitButton43 = New RenlevoControls.SplitButton()
        Me.SplitButton35 = New RenlevoControls.SplitButton()
        Me.SplitButton30 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.CheckedListBox12 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBoxControl40 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.TextBoxNC4 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC3 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC1 = New RenlevoControls.TextBoxNC()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.TextBox07 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC5 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.Panel83 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox93 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox83 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox73 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox53 = New RenlevoControls.ComboBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.CheckBox55 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.PanelControl42 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl88 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl86 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl84 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl60 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl58 = New RenlevoControls.CheckBoxNC()
        Me.TextBoxControl62 = New RenlevoControls.TextBoxNC()
        Me.TextBoxControl50 = New RenlevoControls.TextBoxNC()
        Me.SpinBoxControl70 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl66 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl56 = New RenlevoControls.SpinBoxNC()
        Me.HistogramWorker = New System.ComponentModel.BackgroundWorker()
        Me.HistogramWorker.WorkerSupportsCancellation = True
        Me.ChartPictureBox = New RenlevoControls.PictureBoxNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.BinWidthLabel = New RenlevoControls.LabelNC()
        Me.SplitContainer53 = New System.Windows.Forms.SplitContainer()
        Me.TabControlNc26 = New System.Windows.Forms.TabControl()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.Panel41 = New RenlevoControls.PanelNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.Button302 = New RenlevoControls.ButtonNC()
        Me.Button29 = New RenlevoControls.ButtonNC()
        Me.Label54 = New RenlevoControls.LabelNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PanelFive = New RenlevoControls.PanelNC()
        Me.MenuItemSeven = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpinBoxThree = New RenlevoControls.SpinBoxNC()
        Me.ButtonFormatGraphic = New RenlevoControls.ButtonNC()
        Me.CheckBoxHist_Cumulative = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxHist_ActiveFill = New RenlevoControls.CheckBoxNC()
        Me.PanelHist_ActiveFill = New RenlevoControls.PanelNC()
        Me.CheckBoxHist_ActiveLine = New RenlevoControls.CheckBoxNC()
        Me.PanelHist_ActiveLine = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_InteriorLines = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxVert_ActiveLine = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_ActiveLine = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_ActiveFill = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_ActiveFill = New RenlevoControls.PanelNC()
        Me.CheckBoxFreq_ActiveLine = New RenlevoControls.CheckBoxNC()
        Me.PanelFreq_ActiveLine = New RenlevoControls.PanelNC()
        Me.CheckBoxFreq_ActiveFill = New RenlevoControls.CheckBoxNC()
        Me.PanelFreq_ActiveFill = New RenlevoControls.PanelNC()
        Me.CheckBoxNorm_ActiveLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNorm_ActiveLine = New RenlevoControls.PanelNC()
        Me.CheckBoxNorm_ActiveFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNorm_ActiveFill = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_MeanLine = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_MeanLine = New RenlevoControls.PanelNC()
        Me.CheckBoxPnt_ShowBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelPnt_ShowBackgroundFrame = New RenlevoControls.PanelNC()
        Me.CheckBoxPnt_ShowBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.PanelPnt_ShowBackgroundFill = New RenlevoControls.PanelNC()
        Me.CheckBoxPnt_ShowInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.PanelPnt_ShowInteriorFill = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_LabelsActive = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_LabelsActive = New RenlevoControls.LabelNC()
        Me.CheckBoxVert_LabelsActive = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_LabelsActive = New RenlevoControls.LabelNC()
        Me.CheckBoxHor_AxisActive = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_AxisActive = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_AxisActive = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_AxisActive = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_AxisLineActive = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_AxisLineActive = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_AxisLineActive = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_AxisLineActive = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_RefLinesActive = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_RefLinesActive = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_RefLinesActive = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_RefLinesActive = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_AxisRefArea = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_AxisRefArea = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_AxisRefArea = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_AxisRefArea = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_LabelNames = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_LabelNames = New RenlevoControls.LabelNC()
        Me.CheckBoxVert_LabelNames = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_LabelNames = New RenlevoControls.LabelNC()
        Me.CheckBoxHor_AxisTicksMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_AxisTicksMajor = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_AxisTicksMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_AxisTicksMajor = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_TickLine = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_TickLine = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_TickLine = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_TickLine = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_AxisTicksMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_AxisTicksMinor = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_AxisTicksMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_AxisTicksMinor = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_TickLineMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_TickLineMinor = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_TickLineMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_TickLineMinor = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_Grid_Hort = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_Grid_Hort = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_Grid_Hort = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_Grid_Hort = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_GridMajorLines = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_GridMajorLines = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_GridMajorLines = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_GridMajorLines = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_GridMinorLines = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_GridMinorLines = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_GridMinorLines = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_GridMinorLines = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_AddRefLine = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_AddRefLine = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_AddRefLine = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_AddRefLine = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_GridDotLineActive = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_GridDotLineActive = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_GridDotLineActive = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_GridDotLineActive = New RenlevoControls.PanelNC()
        Me.CheckBoxShowLegend = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxLegendLabelsActive = New RenlevoControls.CheckBoxNC()
        Me.PanelLegendLabelsActive = New RenlevoControls.LabelNC()
        Me.CheckBoxShowLegendLabel2 = New RenlevoControls.CheckBoxNC()
        Me.PanelShowLegendLabel2 = New RenlevoControls.LabelNC()
        Me.CheckBoxShowLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelShowLegendFrame = New RenlevoControls.PanelNC()
        Me.CheckBoxShowLegendFill = New RenlevoControls.CheckBoxNC()
        Me.PanelShowLegendFill = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_NewRows = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxHor_VarsIndex = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxVert_NewRows = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxVert_VarsIndex = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxHor_ShowVertSpace = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_ShowVertSpace = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_ShowVertSpace = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_ShowVertSpace = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_CustomTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_CustomTitle = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_CustomTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_CustomTitle = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_ShowGroups = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_ShowGroups = New RenlevoControls.PanelNC()
        Me.PanelHor_ShowGroupsLabelDist = New RenlevoControls.LabelNC()
        Me.CheckBoxHor_CustomFont = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_CustomFont = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_ShowByGroups = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_CustomLayout = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_CustomLayout = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_CustomWidth = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_CustomWidth = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_CustomLength = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_CustomLength = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_CustomFont = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_CustomFont = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_CustomLayout = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_CustomLayout = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_CustomWidth = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_CustomWidth = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_CustomLength = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_CustomLength = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_Title = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_Title = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_Title = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_Title = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_Title_Font = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_Title_Font = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_Title_Font = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_Title_Font = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_GroupTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_GroupTitle = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_GroupTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_GroupTitle = New RenlevoControls.PanelNC()
        Me.CheckBoxHor_Group_Font = New RenlevoControls.CheckBoxNC()
        Me.PanelHor_Group_Font = New RenlevoControls.PanelNC()
        Me.CheckBoxVert_Group_Font = New RenlevoControls.CheckBoxNC()
        Me.PanelVert_Group_Font = New RenlevoControls.PanelNC()
        Me.CheckBoxExtBound1 = New RenlevoControls.CheckBoxNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.SpinBox51 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox50 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox132 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl96 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl100 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox052 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFour = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox45 = New RenlevoControls.SpinBoxNC()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButton47 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton122 = New RenlevoControls.SplitButton()
        Me.SplitButton16 = New RenlevoControls.SplitButton()
        Me.SplitButton36 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton21 = New RenlevoControls.SplitButton()
        Me.SplitButton132 = New RenlevoControls.SplitButton()
        Me.SplitButton51 = New RenlevoControls.SplitButton()
        Me.SplitButton46 = New RenlevoControls.SplitButton()
        Me.SplitButton15 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.CheckedListBox55 = New System.Windows.Forms.CheckedListBox()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ComboBoxSelector = New RenlevoControls.ComboBoxNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.CheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.RadioButtonOne = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThree = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwo = New RenlevoControls.RadioButtonNC()
        Me.TextBoxThree = New RenlevoControls.TextBoxNC()
        Me.TextBoxOne = New RenlevoControls.TextBoxNC()
        Me.TextBoxTwo = New RenlevoControls.TextBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.Panel36 = New RenlevoControls.PanelNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.Panel25 = New RenlevoControls.PanelNC()
        Me.CheckBox30 = New RenlevoControls.CheckBoxNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.ComboBox27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.Button28 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button262 = New RenlevoControls.ButtonNC()
        Me.Button232 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxOne = New RenlevoControls.ComboBoxNC()
        Me.ComboBox322 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxTwo = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox36 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox47 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.Panel103 = New RenlevoControls.PanelNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Button38 = New RenlevoControls.ButtonNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.PanelExtra = New RenlevoControls.PanelNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox92 = New RenlevoControls.CheckBoxNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.Panel52 = New RenlevoControls.PanelNC()
        Me.CheckBox56 = New RenlevoControls.CheckBoxNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button30 = New RenlevoControls.ButtonNC()
        Me.Button242 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button222 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.CheckBox35 = New RenlevoControls.CheckBoxNC()
        Me.Panel133 = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Panel104 = New RenlevoControls.PanelNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.Panel142 = New RenlevoControls.PanelNC()
        Me.Panel143 = New RenlevoControls.PanelNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.Panel46 = New RenlevoControls.PanelNC()
        Me.CheckBox442 = New RenlevoControls.CheckBoxNC()
        Me.Panel40 = New RenlevoControls.PanelNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.Panel332 = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.ButtonNc40 = New RenlevoControls.ButtonNC()
        Me.ButtonNc45 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNc48 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc53 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc34 = New RenlevoControls.CheckBoxNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl61 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl54 = New RenlevoControls.PanelNC()
        Me.PanelControl55 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl59 = New RenlevoControls.CheckBoxNC()
        Me.Panel93 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.PanelControl44 = New RenlevoControls.PanelNC()
        Me.PanelControl45 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl53 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNc41 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc46 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc42 = New RenlevoControls.ButtonNC()
        Me.ButtonNc47 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button48 = New RenlevoControls.ButtonNC()
        Me.Button46 = New RenlevoControls.ButtonNC()
        Me.ButtonControl30 = New RenlevoControls.ButtonNC()
        Me.ButtonControl31 = New RenlevoControls.ButtonNC()
        Me.ButtonControl28 = New RenlevoControls.ButtonNC()
        Me.ButtonControl29 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonControl78 = New RenlevoControls.ButtonNC()
        Me.ButtonControl79 = New RenlevoControls.ButtonNC()
        Me.ButtonControl74 = New RenlevoControls.ButtonNC()
        Me.ButtonControl75 = New RenlevoControls.ButtonNC()
        Me.ComboBox41 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox40 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox322 = New RenlevoControls.CheckBoxNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.ButtonControl48 = New RenlevoControls.ButtonNC()
        Me.ButtonControl49 = New RenlevoControls.ButtonNC()
        Me.ButtonControl46 = New RenlevoControls.ButtonNC()
        Me.ButtonControl47 = New RenlevoControls.ButtonNC()
        Me.ComboBox21 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox222 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl26 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl106 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl107 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxThree = New RenlevoControls.ComboBoxNC()
        Me.PanelControl06 = New RenlevoControls.PanelNC()
        Me.PanelControl94 = New RenlevoControls.PanelNC()
        Me.SpinBoxControl57 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl97 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl101 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl71 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl67 = New RenlevoControls.SpinBoxNC()
        Me.TextBoxControl51 = New RenlevoControls.TextBoxNC()
        Me.TextBoxControl63 = New RenlevoControls.TextBoxNC()
        Me.Panel144 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl01 = New RenlevoControls.CheckBoxNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel123 = New RenlevoControls.PanelNC()
        Me.Panel113 = New RenlevoControls.PanelNC()
        Me.PanelControl76 = New RenlevoControls.PanelNC()
        Me.PanelControl77 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl89 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl72 = New RenlevoControls.PanelNC()
        Me.PanelControl73 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl87 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl68 = New RenlevoControls.PanelNC()
        Me.PanelControl69 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl85 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl64 = New RenlevoControls.PanelNC()
        Me.PanelControl65 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl83 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.PanelNc04 = New RenlevoControls.PanelNC()
        Me.CheckBox532 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox49 = New RenlevoControls.CheckBoxNC()
        Me.PanelNc01 = New RenlevoControls.PanelNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc03 = New RenlevoControls.CheckBoxNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.Panel452 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc19 = New RenlevoControls.CheckBoxNC()
        Me.PanelNc09 = New RenlevoControls.PanelNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.TitlePanel = New RenlevoControls.PanelNC()
        Me.RadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton25 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton24 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton23 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton22 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.PanelOne = New RenlevoControls.PanelNC()
        Me.PanelThree = New RenlevoControls.PanelNC()
        Me.ListBox24 = New RenlevoControls.ListBoxNC()
        Me.ListBox = New RenlevoControls.ListBoxNC()
        Me.ListBox27 = New RenlevoControls.ListBoxNC()
        Me.HeadingLineOne = New RenlevoControls.HeadingLine()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.ButtonOne = New RenlevoControls.ButtonNC()
        Me.CancelInteractiveCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SuspendLayout()
        Me.LeftRefLabFormat.Name = "LeftRefLabFormat"
        Me.RightRefLabFormat.Name = "RightRefLabFormat"
        Me.TopRefLabFormat.Name = "TopRefLabFormat"
        Me.BottomRefLabFormat.Name = "BottomRefLabFormat"
        Me.ButtonOrange.Name = "ButtonOrange"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.panelNC47.Name = "panelNC47"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.labelNC1.Name = "labelNC1"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.checkTopLine.Name = "checkTopLine"
        Me.panelNC5.Name = "panelNC5"
        Me.panelNC9.Name = "panelNC9"
        Me.btnBottomLabelShift.Name = "btnBottomLabelShift"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.headingUnderline36.Name = "headingUnderline36"
        Me.panelNC17.Name = "panelNC17"
        Me.btnTopLabelShift.Name = "btnTopLabelShift"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.panelNC2.Name = "panelNC2"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.comboXAxisMin.Name = "comboXAxisMin"
        Me.headingUnderline5.Name = "headingUnderline5"
        Me.label104.Name = "label104"
        Me.labelNC31.Name = "labelNC31"
        Me.labelNC30.Name = "labelNC30"
        Me.tabPage13.Name = "tabPage13"
        Me.tabPanel13.Name = "tabPanel13"
        Me.panelNC43.Name = "panelNC43"
        Me.panelNC36.Name = "panelNC36"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.panelNC25.Name = "panelNC25"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.panelNC40.Name = "panelNC40"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.panelNC19.Name = "panelNC19"
        Me.btnLeftRefLabShift.Name = "btnLeftRefLabShift"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.panelNC26.Name = "panelNC26"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.panelNC34.Name = "panelNC34"
        Me.btnRightRefLabShift.Name = "btnRightRefLabShift"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.panelNC14.Name = "panelNC14"
        Me.panelNC44.Name = "panelNC44"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.panelNC42.Name = "panelNC42"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.panelNC106.Name = "panelNC106"
        Me.headingUnderline46.Name = "headingUnderline46"
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.panelNC63.Name = "panelNC63"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.panelNC54.Name = "panelNC54"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.panelNC62.Name = "panelNC62"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.panelNC53.Name = "panelNC53"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.tabPage4.Name = "tabPage4"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPage5.Name = "tabPage5"
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabControlNC1.Name = "tabControlNC1"
        Me.tabPage6.Name = "tabPage6"
        Me.panelNC1.Name = "panelNC1"
        Me.panelNC109.Name = "panelNC109"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.label157.Name = "label157"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.headingUnderline43.Name = "headingUnderline43"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.panelNC107.Name = "panelNC107"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.panel8.Name = "panel8"
        Me.panelNC139.Name = "panelNC139"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.comboLegend.Name = "comboLegend"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.panelNC101.Name = "panelNC101"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.panelNC159.Name = "panelNC159"
        Me.label162.Name = "label162"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.checkLegend.Name = "checkLegend"
        Me.label163.Name = "label163"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.panel5.Name = "panel5"
        Me.label179.Name = "label179"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.labelNC65.Name = "labelNC65"
        Me.label180.Name = "label180"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.labelNC41.Name = "labelNC41"
        Me.headingUnderline39.Name = "headingUnderline39"
        Me.panel2.Name = "panel2"
        Me.panelNC72.Name = "panelNC72"
        Me.label173.Name = "label173"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.checkLegendShowGroups.Name = "checkLegendShowGroups"
        Me.headingUnderline38.Name = "headingUnderline38"
        Me.tabPage9.Name = "tabPage9"
        Me.panelNC75.Name = "panelNC75"
        Me.panelNC13.Name = "panelNC13"
        Me.panelNC97.Name = "panelNC97"
        Me.panelNC100.Name = "panelNC100"
        Me.dropDownTLabelShowSymbols.Name = "dropDownTLabelShowSymbols"
        Me.label225.Name = "label225"
        Me.textBoxLegendSeparator.Name = "textBoxLegendSeparator"
        Me.label223.Name = "label223"
        Me.dropDownLegendLabelOrder.Name = "dropDownLegendLabelOrder"
        Me.label204.Name = "label204"
        Me.checkShowByGroups.Name = "checkShowByGroups"
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.panelNC91.Name = "panelNC91"
        Me.panelNC114.Name = "panelNC114"
        Me.btnLegendTitleLayoutTrend.Name = "btnLegendTitleLayoutTrend"
        Me.btnLegendTitleFontTrend.Name = "btnLegendTitleFontTrend"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.panelNC142.Name = "panelNC142"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.panelNC90.Name = "panelNC90"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.panelNC89.Name = "panelNC89"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.panelNC88.Name = "panelNC88"
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.panelNC87.Name = "panelNC87"
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.label185.Name = "label185"
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.panelNC31.Name = "panelNC31"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.panelNC15.Name = "panelNC15"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.panelNC28.Name = "panelNC28"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.tabPage2.Name = "tabPage2"
        Me.tabPanel2.Name = "tabPanel2"
        Me.panelNC16.Name = "panelNC16"
        Me.btnNumberMinorTicksX.Name = "btnNumberMinorTicksX"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.panelNC52.Name = "panelNC52"
        Me.btnBottomMinorTick.Name = "btnBottomMinorTick"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me.panelNC50.Name = "panelNC50"
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.panelNC10.Name = "panelNC10"
        Me.headingUnderline12.Name = "headingUnderline12"
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.panelNC35.Name = "panelNC35"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.panelNC49.Name = "panelNC49"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.panelNC27.Name = "panelNC27"
        Me.btnBottomRefLabShift.Name = "btnBottomRefLabShift"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.panelNC51.Name = "panelNC51"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.panelNC3.Name = "panelNC3"
        Me.comboXLineMax.Name = "comboXLineMax"
        Me.comboXLineMin.Name = "comboXLineMin"
        Me.labelNC9.Name = "labelNC9"
        Me.labelNC11.Name = "labelNC11"
        Me.labelNC16.Name = "labelNC16"
        Me.headingUnderline15.Name = "headingUnderline15"
        Me.panelNC46.Name = "panelNC46"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.labelNC6.Name = "labelNC6"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1200, 900)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.TabButton16.Name = "TabButton16"
        Me.TabButton14.Name = "TabButton14"
        Me.TabButton15.Name = "TabButton15"
        Me.TabButton12.Name = "TabButton12"
        Me.TabButton11.Name = "TabButton11"
        Me.TabButton10.Name = "TabButton10"
        Me.TabButton9.Name = "TabButton9"
        Me.TabButton8.Name = "TabButton8"
        Me.TabButton7.Name = "TabButton7"
        Me.TabButton6.Name = "TabButton6"
        Me.TabButton5.Name = "TabButton5"
        Me.TabButton1.Name = "TabButton1"
        Me.TabButton4.Name = "TabButton4"
        Me.TabButton3.Name = "TabButton3"
        Me.TabButton13.Name = "TabButton13"
        Me.TabButton2.Name = "TabButton2"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPanel1.Name = "TabPanel1"
        Me.PanelNC74.Name = "PanelNC74"
        Me.PanelNC39.Name = "PanelNC39"
        Me.BtnTitleRight2Shift.Name = "BtnTitleRight2Shift"
        Me.BtnTitleRight2Font.Name = "BtnTitleRight2Font"
        Me.ComboTitleRight2.Name = "ComboTitleRight2"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.CheckTitleRight1.Name = "CheckTitleRight1"
        Me.CheckTitleLeft1.Name = "CheckTitleLeft1"
        Me.PanelNC38.Name = "PanelNC38"
        Me.BtnTitleRight1Shift.Name = "BtnTitleRight1Shift"
        Me.ComboTitleRight1.Name = "ComboTitleRight1"
        Me.BtnTitleRight1Font.Name = "BtnTitleRight1Font"
        Me.CheckTitleLeft2.Name = "CheckTitleLeft2"
        Me.PanelNC32.Name = "PanelNC32"
        Me.BtnTitleLeft1Shift.Name = "BtnTitleLeft1Shift"
        Me.ComboTitleLeft1.Name = "ComboTitleLeft1"
        Me.BtnTitleLeft1Font.Name = "BtnTitleLeft1Font"
        Me.CheckTitleRight2.Name = "CheckTitleRight2"
        Me.PanelNC37.Name = "PanelNC37"
        Me.BtnTitleLeft2Shift.Name = "BtnTitleLeft2Shift"
        Me.ComboTitleLeft2.Name = "ComboTitleLeft2"
        Me.BtnTitleLeft2Font.Name = "BtnTitleLeft2Font"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC8.Name = "PanelNC8"
        Me.BtnTitleTop1Shift.Name = "BtnTitleTop1Shift"
        Me.ComboTitleTop1.Name = "ComboTitleTop1"
        Me.BtnTitleTop1Font.Name = "BtnTitleTop1Font"
        Me.BtnLeftMajorTick.Name = "BtnLeftMajorTick"
        Me.PanelNC48.Name = "PanelNC48"
        Me.ComboYLineMax.Name = "ComboYLineMax"
        Me.LabelNC20.Name = "LabelNC20"
        Me.ComboYLineMin.Name = "ComboYLineMin"
        Me.LabelNC10.Name = "LabelNC10"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.LabelNC34.Name = "LabelNC34"
        Me.CheckLeftLine.Name = "CheckLeftLine"
        Me.Panel50.Name = "Panel50"
        Me.LabelNC21.Name = "LabelNC21"
        Me.BtnLeftAxisLine.Name = "BtnLeftAxisLine"
        Me.ComboYCrossesXLeft.Name = "ComboYCrossesXLeft"
        Me.Panel3.Name = "Panel3"
        Me.ComboYCrossesXRight.Name = "ComboYCrossesXRight"
        Me.BtnRightAxisLine.Name = "BtnRightAxisLine"
        Me.LabelNC29.Name = "LabelNC29"
        Me.CheckRightLine.Name = "CheckRightLine"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC11.Name = "PanelNC11"
        Me.BtnRightLabelShift.Name = "BtnRightLabelShift"
        Me.ComboRightLabel.Name = "ComboRightLabel"
        Me.BtnRightAxisLabelFont.Name = "BtnRightAxisLabelFont"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.PanelNC7.Name = "PanelNC7"
        Me.BtnLeftLabelShift.Name = "BtnLeftLabelShift"
        Me.ComboLeftLabel.Name = "ComboLeftLabel"
        Me.BtnLeftAxisLabelFont.Name = "BtnLeftAxisLabelFont"
        Me.CheckLeftLabel.Name = "CheckLeftLabel"
        Me.CheckRightLabel.Name = "CheckRightLabel"
        Me.PanelNC20.Name = "PanelNC20"
        Me.DropDownHistoScale.Name = "DropDownHistoScale"
        Me.LabelNC19.Name = "LabelNC19"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.PanelNC4.Name = "PanelNC4"
        Me.ComboYAxisMax.Name = "ComboYAxisMax"
        Me.LabelNC17.Name = "LabelNC17"
        Me.BtnExtendYAxis.Name = "BtnExtendYAxis"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPanel3.Name = "TabPanel3"
        Me.PanelNC23.Name = "PanelNC23"
        Me.PanelNC65.Name = "PanelNC65"
        Me.BtnLine2Vert.Name = "BtnLine2Vert"
        Me.ComboYGrid2.Name = "ComboYGrid2"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.CheckMinorGridY.Name = "CheckMinorGridY"
        Me.PanelNC64.Name = "PanelNC64"
        Me.BtnLine1Vert.Name = "BtnLine1Vert"
        Me.ComboYGrid1.Name = "ComboYGrid1"
        Me.CheckMajorGridY.Name = "CheckMajorGridY"
        Me.CheckLine1Vert.Name = "CheckLine1Vert"
        Me.PanelNC115.Name = "PanelNC115"
        Me.Radio25.Name = "Radio25"
        Me.Radio24.Name = "Radio24"
        Me.Radio23.Name = "Radio23"
        Me.Radio22.Name = "Radio22"
        Me.Radio14.Name = "Radio14"
        Me.Radio9.Name = "Radio9"
        Me.Radio4.Name = "Radio4"
        Me.Radio18.Name = "Radio18"
        Me.Radio13.Name = "Radio13"
        Me.Radio8.Name = "Radio8"
        Me.Radio21.Name = "Radio21"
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
        Me.Radio5.Name = "Radio5"
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.SpinLegendShiftV.Name = "SpinLegendShiftV"
        Me.Label167.Name = "Label167"
        Me.Label218.Name = "Label218"
        Me.SpinLegendMarginTop.Name = "SpinLegendMarginTop"
        Me.Label231.Name = "Label231"
        Me.Label220.Name = "Label220"
        Me.SpinLegendMarginRight.Name = "SpinLegendMarginRight"
        Me.SpinLegendMarginLeft.Name = "SpinLegendMarginLeft"
        Me.SpinLegendMarginBottom.Name = "SpinLegendMarginBottom"
        Me.Label219.Name = "Label219"
        Me.TabPage16.Name = "TabPage16"
        Me.PanelNC133.Name = "PanelNC133"
        Me.BtnLegendEntryOrderDown.Name = "BtnLegendEntryOrderDown"
        Me.BtnLegendEntryOrderUp.Name = "BtnLegendEntryOrderUp"
        Me.ListBoxLegendEntryOrder.Name = "ListBoxLegendEntryOrder"
        Me.Label177.Name = "Label177"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.PanelNC136.Name = "PanelNC136"
        Me.Label107.Name = "Label107"
        Me.SpinLegendSpacingAfter.Name = "SpinLegendSpacingAfter"
        Me.DropDownLegendVertSpacingGrp.Name = "DropDownLegendVertSpacingGrp"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.LabelNC64.Name = "LabelNC64"
        Me.Label216.Name = "Label216"
        Me.Label217.Name = "Label217"
        Me.SpinLegendSpacingBefore.Name = "SpinLegendSpacingBefore"
        Me.PanelNC134.Name = "PanelNC134"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        Me.Label22.Name = "Label22"
        Me.SpinLegMargInBottom.Name = "SpinLegMargInBottom"
        Me.SpinLegMargInRight.Name = "SpinLegMargInRight"
        Me.SpinLegMargInTop.Name = "SpinLegMargInTop"
        Me.SpinLegendMargBetweenRows.Name = "SpinLegendMargBetweenRows"
        Me.SpinLegendMargSymText.Name = "SpinLegendMargSymText"
        Me.SpinLegMargInLeft.Name = "SpinLegMargInLeft"
        Me.Label203.Name = "Label203"
        Me.Label174.Name = "Label174"
        Me.SpinLegMargInBetweenColumns.Name = "SpinLegMargInBetweenColumns"
        Me.Label229.Name = "Label229"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.PanelNC61.Name = "PanelNC61"
        Me.LabelNC58.Name = "LabelNC58"
        Me.DropDownNumLegendColumns.Name = "DropDownNumLegendColumns"
        Me.DropDownLegendEntryOrder.Name = "DropDownLegendEntryOrder"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.Label230.Name = "Label230"
        Me.TabPage8.Name = "TabPage8"
        Me.PanelNC111.Name = "PanelNC111"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC120.Name = "PanelNC120"
        Me.BtnLegendOrderDown.Name = "BtnLegendOrderDown"
        Me.BtnLegendOrderUp.Name = "BtnLegendOrderUp"
        Me.PanelNC92.Name = "PanelNC92"
        Me.PanelNC103.Name = "PanelNC103"
        Me.BtnLegendTitleLayoutGroup.Name = "BtnLegendTitleLayoutGroup"
        Me.BtnLegendTitleFontGroup.Name = "BtnLegendTitleFontGroup"
        Me.TextBoxLegendTitleGroup.Name = "TextBoxLegendTitleGroup"
        Me.CheckLegendTitleGroup.Name = "CheckLegendTitleGroup"
        Me.PanelNC141.Name = "PanelNC141"
        Me.SpinGLabVSpace.Name = "SpinGLabVSpace"
        Me.CheckLegendVSpaceGroup.Name = "CheckLegendVSpaceGroup"
        Me.CheckLegendNewColGroup.Name = "CheckLegendNewColGroup"
        Me.PanelNC137.Name = "PanelNC137"
        Me.SpinGLabelSymbolSizeI.Name = "SpinGLabelSymbolSizeI"
        Me.Label176.Name = "Label176"
        Me.CheckGLabelCustomSize.Name = "CheckGLabelCustomSize"
        Me.PanelNC86.Name = "PanelNC86"
        Me.BtnGLabelShiftI.Name = "BtnGLabelShiftI"
        Me.PanelNC85.Name = "PanelNC85"
        Me.BtnGLabelFontI.Name = "BtnGLabelFontI"
        Me.PanelNC84.Name = "PanelNC84"
        Me.TextBoxGLabelText.Name = "TextBoxGLabelText"
        Me.CheckGLabelCustomLabel.Name = "CheckGLabelCustomLabel"
        Me.CheckGLabelCustomLayout.Name = "CheckGLabelCustomLayout"
        Me.CheckGLabelCustomFont.Name = "CheckGLabelCustomFont"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.HeadingUnderline52.Name = "HeadingUnderline52"
        Me.Panel9.Name = "Panel9"
        Me.PanelNC76.Name = "PanelNC76"
        Me.SpinTLabelWidth.Name = "SpinTLabelWidth"
        Me.Label187.Name = "Label187"
        Me.SpinTLabelLength.Name = "SpinTLabelLength"
        Me.Label178.Name = "Label178"
        Me.LabelNC40.Name = "LabelNC40"
        Me.DropDownTLabelWidthSource.Name = "DropDownTLabelWidthSource"
        Me.HeadingUnderline56.Name = "HeadingUnderline56"
        Me.Panel10.Name = "Panel10"
        Me.Label191.Name = "Label191"
        Me.DropDownTLabelColorSource.Name = "DropDownTLabelColorSource"
        Me.BtnTLabelShift.Name = "BtnTLabelShift"
        Me.BtnTLabelFont.Name = "BtnTLabelFont"
        Me.HeadingUnderline57.Name = "HeadingUnderline57"
        Me.TabPage17.Name = "TabPage17"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.ListBoxLegendExtraLines.Name = "ListBoxLegendExtraLines"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC118.Name = "PanelNC118"
        Me.BtnLegendTitleLayoutValue.Name = "BtnLegendTitleLayoutValue"
        Me.BtnLegendTitleFontValue.Name = "BtnLegendTitleFontValue"
        Me.TextBoxLegendTitleValue.Name = "TextBoxLegendTitleValue"
        Me.CheckLegendTitleValue.Name = "CheckLegendTitleValue"
        Me.PanelNC143.Name = "PanelNC143"
        Me.SpinVLabVSpace.Name = "SpinVLabVSpace"
        Me.CheckLegendVSpaceValue.Name = "CheckLegendVSpaceValue"
        Me.CheckLegendNewColValue.Name = "CheckLegendNewColValue"
        Me.TextBoxValueLineLabel.Name = "TextBoxValueLineLabel"
        Me.PanelNC83.Name = "PanelNC83"
        Me.SpinVLabelLengthI.Name = "SpinVLabelLengthI"
        Me.PanelNC93.Name = "PanelNC93"
        Me.SpinVLabelWidthI.Name = "SpinVLabelWidthI"
        Me.PanelNC94.Name = "PanelNC94"
        Me.BtnVLabelShiftI.Name = "BtnVLabelShiftI"
        Me.PanelNC95.Name = "PanelNC95"
        Me.BtnVLabelFontI.Name = "BtnVLabelFontI"
        Me.Label186.Name = "Label186"
        Me.CheckVLabCustomLength.Name = "CheckVLabCustomLength"
        Me.CheckVLabCustomWidth.Name = "CheckVLabCustomWidth"
        Me.CheckVLabCustomLayout.Name = "CheckVLabCustomLayout"
        Me.CheckVLabCustomFont.Name = "CheckVLabCustomFont"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.Panel11.Name = "Panel11"
        Me.PanelNC96.Name = "PanelNC96"
        Me.SpinVLabelWidth.Name = "SpinVLabelWidth"
        Me.Label192.Name = "Label192"
        Me.SpinVLabelLength.Name = "SpinVLabelLength"
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDownVLabelWidthSource.Name = "DropDownVLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.Panel13.Name = "Panel13"
        Me.Label202.Name = "Label202"
        Me.DropDownVLabelColorSource.Name = "DropDownVLabelColorSource"
        Me.BtnVLabelShift.Name = "BtnVLabelShift"
        Me.BtnVLabelFont.Name = "BtnVLabelFont"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.TabPage6b.Name = "TabPage6b"
        Me.TabPanel6.Name = "TabPanel6"
        Me.Panel18.Name = "Panel18"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.Panel15.Name = "Panel15"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.TabPage7.Name = "TabPage7"
        Me.TabPanel7.Name = "TabPanel7"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.TabPage1b.Name = "TabPage1b"
        Me.PanelNC127.Name = "PanelNC127"
        Me.BtnDeleteLine.Name = "BtnDeleteLine"
        Me.ListBoxExtraLines.Name = "ListBoxExtraLines"
        Me.BtnAddLine.Name = "BtnAddLine"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.PanelNC128.Name = "PanelNC128"
        Me.TextBoxRefLineY2.Name = "TextBoxRefLineY2"
        Me.LabelNC23.Name = "LabelNC23"
        Me.TextBoxRefLineY1.Name = "TextBoxRefLineY1"
        Me.LabelNC22.Name = "LabelNC22"
        Me.BtnRefLine.Name = "BtnRefLine"
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC38.Name = "LabelNC38"
        Me.TextBoxRefLineX2.Name = "TextBoxRefLineX2"
        Me.LabelNC43.Name = "LabelNC43"
        Me.TextBoxRefLineX1.Name = "TextBoxRefLineX1"
        Me.LabelNC47.Name = "LabelNC47"
        Me.LabelNC14.Name = "LabelNC14"
        Me.LabelNC49.Name = "LabelNC49"
        Me.LabelNC46.Name = "LabelNC46"
        Me.LabelNC48.Name = "LabelNC48"
        Me.LabelNC44.Name = "LabelNC44"
        Me.TabPage2b.Name = "TabPage2b"
        Me.PanelNC129.Name = "PanelNC129"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.BtnDeleteComment.Name = "BtnDeleteComment"
        Me.ListBoxComment.Name = "ListBoxComment"
        Me.BtnAddComment.Name = "BtnAddComment"
        Me.PanelNC131.Name = "PanelNC131"
        Me.SpinCommentShiftV.Name = "SpinCommentShiftV"
        Me.TextBoxCommentLocationV.Name = "TextBoxCommentLocationV"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC7.Name = "LabelNC7"
        Me.SpinCommentShiftH.Name = "SpinCommentShiftH"
        Me.Label172.Name = "Label172"
        Me.TextBoxCommentLocationH.Name = "TextBoxCommentLocationH"
        Me.Label170.Name = "Label170"
        Me.SpinCommentAngle.Name = "SpinCommentAngle"
        Me.BtnCommentFont.Name = "BtnCommentFont"
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabPage8b.Name = "TabPage8b"
        Me.TabPanel8.Name = "TabPanel8"
        Me.TabPage9b.Name = "TabPage9b"
        Me.TabPanel9.Name = "TabPanel9"
        Me.Panel21.Name = "Panel21"
        Me.PanelNC58.Name = "PanelNC58"
        Me.BtnDotPlotHort.Name = "BtnDotPlotHort"
        Me.PanelNC60.Name = "PanelNC60"
        Me.BtnBoxPlotHort.Name = "BtnBoxPlotHort"
        Me.LabelNC39.Name = "LabelNC39"
        Me.BtnOrderDownHort.Name = "BtnOrderDownHort"
        Me.CheckDotPlotHort.Name = "CheckDotPlotHort"
        Me.BtnOrderUpHort.Name = "BtnOrderUpHort"
        Me.ListBoxBorderOrderHort.Name = "ListBoxBorderOrderHort"
        Me.CheckBoxPlotHort.Name = "CheckBoxPlotHort"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.TabPage10.Name = "TabPage10"
        Me.TabPanel10.Name = "TabPanel10"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.BtnInteriorFill.Name = "BtnInteriorFill"
        Me.SpinIntTransparency.Name = "SpinIntTransparency"
        Me.CheckInteriorFill.Name = "CheckInteriorFill"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.Panel4.Name = "Panel4"
        Me.PanelNC71.Name = "PanelNC71"
        Me.SpinBGTransparency.Name = "SpinBGTransparency"
        Me.Label20.Name = "Label20"
        Me.BtnBackgroundFill.Name = "BtnBackgroundFill"
        Me.CheckBackgroundFill.Name = "CheckBackgroundFill"
        Me.CheckBackgroundFrame.Name = "CheckBackgroundFrame"
        Me.PanelNC68.Name = "PanelNC68"
        Me.BtnBackgroundFrame.Name = "BtnBackgroundFrame"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Panel1.Name = "Panel1"
        Me.SpinDataHeight.Name = "SpinDataHeight"
        Me.SpinDataWidth.Name = "SpinDataWidth"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.Panel12.Name = "Panel12"
        Me.SpinBorderRight.Name = "SpinBorderRight"
        Me.SpinBorderLeft.Name = "SpinBorderLeft"
        Me.SpinBorderBottom.Name = "SpinBorderBottom"
        Me.SpinBorderTop.Name = "SpinBorderTop"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.Label146.Name = "Label146"
        Me.Label151.Name = "Label151"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.TabPage11.Name = "TabPage11"
        Me.TabPanel11.Name = "TabPanel11"
        Me.Panel6.Name = "Panel6"
        Me.TabPage12.Name = "TabPage12"
        Me.TabPanel12.Name = "TabPanel12"
        Me.PanelNC66.Name = "PanelNC66"
        Me.BtnPaintLast.Name = "BtnPaintLast"
        Me.BtnPaintFirst.Name = "BtnPaintFirst"
        Me.Label108.Name = "Label108"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.BtnPaintDown.Name = "BtnPaintDown"
        Me.BtnPaintUp.Name = "BtnPaintUp"
        Me.ListBoxDrawOrder.Name = "ListBoxDrawOrder"
        Me.Label111.Name = "Label111"
        Me.TabPage15.Name = "TabPage15"
        Me.TabPanel15.Name = "TabPanel15"
        Me.PanelNC67.Name = "PanelNC67"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.BtnExNewData.Name = "BtnExNewData"
        Me.PanelNC24.Name = "PanelNC24"
        Me.CheckExXIntsOnly.Name = "CheckExXIntsOnly"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.CheckExYIntsOnly.Name = "CheckExYIntsOnly"
        Me.ComboExYMin.Name = "ComboExYMin"
        Me.LabelNC60.Name = "LabelNC60"
        Me.ComboExYMax.Name = "ComboExYMax"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC52.Name = "LabelNC52"
        Me.ComboExXMax.Name = "ComboExXMax"
        Me.ComboExXMin.Name = "ComboExXMin"
        Me.LabelNC36.Name = "LabelNC36"
        Me.Panel7.Name = "Panel7"
        Me.LabelNC32.Name = "LabelNC32"
        Me.SpinExNumPoints.Name = "SpinExNumPoints"
        Me.SpinExNumGroups.Name = "SpinExNumGroups"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Label169.Name = "Label169"
        Me.TabPage14.Name = "TabPage14"
        Me.TabPanel14.Name = "TabPanel14"
        Me.TabPage16b.Name = "TabPage16b"
        Me.TabPanel16.Name = "TabPanel16"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelPicBox.Name = "PanelPicBox"
        Me.PicBox.Name = "PicBox"
        Me.PanelNC105.Name = "PanelNC105"
        Me.CheckExActualSize.Name = "CheckExActualSize"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelCurvedExHide.Name = "PanelCurvedExHide"
        Me.BtnExHide.Name = "BtnExHide"
        Me.PanelButtons.Name = "PanelButtons"
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnOK.Name = "BtnOK"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.TmsItem1.Name = "TmsItem1"
        Me.TmsItem2.Name = "TmsItem2"
        Me.TmsItem3.Name = "TmsItem3"
        Me.TmsItem4.Name = "TmsItem4"
        Me.TmsItem5.Name = "TmsItem5"
        Me.TmsItem6.Name = "TmsItem6"
        Me.TmsItem7.Name = "TmsItem7"
        Me.TmsItem8.Name = "TmsItem8"
        Me.TmsItem9.Name = "TmsItem9"
        Me.TmsItem10.Name = "TmsItem10"
        Me.TmsItem11.Name = "TmsItem11"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.TsmItem1.Name = "TsmItem1"
        Me.TsmItem2.Name = "TsmItem2"
        Me.TsmItem3.Name = "TsmItem3"
        Me.TsmItem4.Name = "TsmItem4"
        Me.TsmItem5.Name = "TsmItem5"
        Me.TsmItem6.Name = "TsmItem6"
        Me.TsmItem7.Name = "TsmItem7"
        Me.TsmItem8.Name = "TsmItem8"
        Me.TsmItem9.Name = "TsmItem9"
        Me.TsmItem10.Name = "TsmItem10"
        Me.TsmItem11.Name = "TsmItem11"
        Me.DropDownHistoType.Name = "DropDownHistoType"
        Me.LabelNC61.Name = "LabelNC61"
        Me.CheckHistoFill.Name = "CheckHistoFill"
        Me.CheckHistoFrame.Name = "CheckHistoFrame"
        Me.PanelNC112.Name = "PanelNC112"
        Me.BtnHistoFrame.Name = "BtnHistoFrame"
        Me.PanelNC113.Name = "PanelNC113"
        Me.BtnHistoFill.Name = "BtnHistoFill"
        Me.Label8.Name = "Label8"
        Me.SpinHistoFillTransparency.Name = "SpinHistoFillTransparency"
        Me.PanelNC6.Name = "PanelNC6"
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC18.Name = "PanelNC18"
        Me.BtnDtraceFill.Name = "BtnDtraceFill"
        Me.LabelNC18.Name = "LabelNC18"
        Me.SpinDTraceTransparency.Name = "SpinDTraceTransparency"
        Me.CheckDTraceFill.Name = "CheckDTraceFill"
        Me.PanelNC21.Name = "PanelNC21"
        Me.BtnDTraceLine.Name = "BtnDTraceLine"
        Me.CheckDTraceLine.Name = "CheckDTraceLine"
        Me.PanelNC29.Name = "PanelNC29"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.PanelNC45.Name = "PanelNC45"
        Me.PanelNC55.Name = "PanelNC55"
        Me.BtnNormalFill.Name = "BtnNormalFill"
        Me.LabelNC50.Name = "LabelNC50"
        Me.SpinNormalTransparency.Name = "SpinNormalTransparency"
        Me.CheckNormalFill.Name = "CheckNormalFill"
        Me.PanelNC56.Name = "PanelNC56"
        Me.BtnNormalLine.Name = "BtnNormalLine"
        Me.CheckNormalLine.Name = "CheckNormalLine"
        Me.PanelNC30.Name = "PanelNC30"
        Me.PanelNC33.Name = "PanelNC33"
        Me.BtnFreqPolyFill.Name = "BtnFreqPolyFill"
        Me.LabelNC24.Name = "LabelNC24"
        Me.SpinFreqPolyTransparency.Name = "SpinFreqPolyTransparency"
        Me.CheckFreqPolyFill.Name = "CheckFreqPolyFill"
        Me.PanelNC41.Name = "PanelNC41"
        Me.BtnFreqPolyLine.Name = "BtnFreqPolyLine"
        Me.CheckFreqPolyLine.Name = "CheckFreqPolyLine"
        Me.PanelNC73.Name = "PanelNC73"
        Me.BtnMeanLine.Name = "BtnMeanLine"
        Me.CheckMeanLine.Name = "CheckMeanLine"
        Me.SpinNormalNumPoints.Name = "SpinNormalNumPoints"
        Me.LabelNC51.Name = "LabelNC51"
        Me.SpinDTraceNumPoints.Name = "SpinDTraceNumPoints"
        Me.LabelNC53.Name = "LabelNC53"
        Me.LabelNC57.Name = "LabelNC57"
        Me.SpinDTracePcntData.Name = "SpinDTracePcntData"
        Me.HeadingUnderline16.Name = "HeadingUnderline16"
        Me.CheckInteriorLines.Name = "CheckInteriorLines"
        Me.LabelNC37.Name = "LabelNC37"
        Me.SpinMaxUniques.Name = "SpinMaxUniques"
        Me.PanelNC57.Name = "PanelNC57"
        Me.LabelNC55.Name = "LabelNC55"
        Me.LabelNC59.Name = "LabelNC59"
        Me.TextBoxBinNumMin.Name = "TextBoxBinNumMin"
        Me.TextBoxBinNumMax.Name = "TextBoxBinNumMax"
        Me.DropDownBinIntervalType.Name = "DropDownBinIntervalType"
        Me.SpinBinCount.Name = "SpinBinCount"
        Me.ComboBinInterval.Name = "ComboBinInterval"
        Me.RadioBinAuto.Name = "RadioBinAuto"
        Me.RadioBinInterval.Name = "RadioBinInterval"
        Me.RadioBinCount.Name = "RadioBinCount"
        Me.PanelNC59.Name = "PanelNC59"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.PanelNC82.Name = "PanelNC82"
        Me.LabelNC62.Name = "LabelNC62"
        Me.TextBoxBinIntMin.Name = "TextBoxBinIntMin"
        Me.CheckCumulativeScale.Name = "CheckCumulativeScale"
        Me.BtnDetach.Name = "BtnDetach"
        Me.LabelNC63.Name = "LabelNC63"
        Me.DropDownShowLegend.Name = "DropDownShowLegend"
        Me.PanelNC98.Name = "PanelNC98"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFileNew.Name = "MenuFileNew"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.MenuFileLoad.Name = "MenuFileLoad"
        Me.MenuFileSave.Name = "MenuFileSave"
        Me.MenuFileSeparator15.Name = "MenuFileSeparator15"
        Me.MenuFileOK.Name = "MenuFileOK"
        Me.MenuFileCancel.Name = "MenuFileCancel"
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelpPlot.Name = "MenuHelpPlot"
        Me.PanelHelp.Name = "PanelHelp"
        Me.BtnHelp.Name = "BtnHelp"
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBoxNotes.Name = "RichTextBoxNotes"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.BtnTopRefLabFormat.Name = "BtnTopRefLabFormat"
        Me.BtnBottomRefLabFormat.Name = "BtnBottomRefLabFormat"
        Me.BtnLeftRefLabFormat.Name = "BtnLeftRefLabFormat"
        Me.BtnRightRefLabFormat.Name = "BtnRightRefLabFormat"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.PanelNC22.Name = "PanelNC22"
        Me.MenuHelpCommonComponents.Name = "MenuHelpCommonComponents"
        Me.CheckCancelInteractive.Name = "CheckCancelInteractive"
        Me.panelComments.Name = "panelComments"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.DetailSplitContainer.Name = "DetailSplitContainer"
        Me.DetailSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.BlueBorderPanel1.Name = "BlueBorderPanel1"
        Me.NcPanel1.Name = "NcPanel1"
        Me.OrangeButton1.Name = "OrangeButton1"
        Me.OrangeButton2.Name = "OrangeButton2"
        Me.OrangeButton3.Name = "OrangeButton3"
        Me.OrangeButton4.Name = "OrangeButton4"
        Me.OrangeButton5.Name = "OrangeButton5"
        Me.OrangeButton6.Name = "OrangeButton6"
        Me.OrangeButton7.Name = "OrangeButton7"
        Me.OrangeButton8.Name = "OrangeButton8"
        Me.OrangeButton9.Name = "OrangeButton9"
        Me.OrangeButton10.Name = "OrangeButton10"
        Me.OrangeButton11.Name = "OrangeButton11"
        Me.OrangeButton12.Name = "OrangeButton12"
        Me.OrangeButton13.Name = "OrangeButton13"
        Me.OrangeButton14.Name = "OrangeButton14"
        Me.OrangeButton15.Name = "OrangeButton15"
        Me.OrangeButton16.Name = "OrangeButton16"
        Me.BlueBorderPanel2.Name = "BlueBorderPanel2"
        Me.MainTabControl.Name = "MainTabControl"
        Me.ActiveTabPage.Name = "ActiveTabPage"
        Me.LabelTopPanel.Name = "LabelTopPanel"
        Me.NcPanel2.Name = "NcPanel2"
        Me.NcPanel3.Name = "NcPanel3"
        Me.NcButton1.Name = "NcButton1"
        Me.NcButton2.Name = "NcButton2"
        Me.NcComboBox1.Name = "NcComboBox1"
        Me.NcCheckBox1.Name = "NcCheckBox1"
        Me.NcCheckBox2.Name = "NcCheckBox2"
        Me.NcPanel4.Name = "NcPanel4"
        Me.NcButton3.Name = "NcButton3"
        Me.NcComboBox2.Name = "NcComboBox2"
        Me.NcButton4.Name = "NcButton4"
        Me.NcCheckBox3.Name = "NcCheckBox3"
        Me.NcPanel5.Name = "NcPanel5"
        Me.NcButton5.Name = "NcButton5"
        Me.NcComboBox3.Name = "NcComboBox3"
        Me.NcButton6.Name = "NcButton6"
        Me.NcCheckBox4.Name = "NcCheckBox4"
        Me.NcPanel6.Name = "NcPanel6"
        Me.NcButton7.Name = "NcButton7"
        Me.NcComboBox4.Name = "NcComboBox4"
        Me.NcButton8.Name = "NcButton8"
        Me.NcPanel7.Name = "NcPanel7"
        Me.NcPanel8.Name = "NcPanel8"
        Me.NcButton9.Name = "NcButton9"
        Me.NcComboBox5.Name = "NcComboBox5"
        Me.NcButton10.Name = "NcButton10"
        Me.SkinButBorderHist.Name = "SkinButBorderHist"
        Me.SkinButDTraceLine.Name = "SkinButDTraceLine"
        Me.SkinButFreqPoly.Name = "SkinButFreqPoly"
        Me.SkinButNormal.Name = "SkinButNormal"
        Me.SkinButMeanLineHort.Name = "SkinButMeanLineHort"
        Me.SkinButAxisX.Name = "SkinButAxisX"
        Me.SkinButAxisX2.Name = "SkinButAxisX2"
        Me.SkinButAxisY2.Name = "SkinButAxisY2"
        Me.SkinButAxisY.Name = "SkinButAxisY"
        Me.SkinButGridLineMajX.Name = "SkinButGridLineMajX"
        Me.SkinButGridLineMinX.Name = "SkinButGridLineMinX"
        Me.SkinButGridLineX.Name = "SkinButGridLineX"
        Me.SkinButGridLineY.Name = "SkinButGridLineY"
        Me.SkinButGridLineMajY2.Name = "SkinButGridLineMajY2"
        Me.SkinButGridLineMinY2.Name = "SkinButGridLineMinY2"
        Me.SkinButGridLineX2.Name = "SkinButGridLineX2"
        Me.SkinButGridLineY2.Name = "SkinButGridLineY2"
        Me.SkinButTitleBackFrame.Name = "SkinButTitleBackFrame"
        Me.SkinButLegend.Name = "SkinButLegend"
        Me.SkinButLineType.Name = "SkinButLineType"
        Me.cmbLineType.Name = "cmbLineType"
        Me.SkinButDTraceLineFill.Name = "SkinButDTraceLineFill"
        Me.SkinButFreqPolyFill.Name = "SkinButFreqPolyFill"
        Me.SkinButNormalFill.Name = "SkinButNormalFill"
        Me.SkinButBackFrameFill.Name = "SkinButBackFrameFill"
        Me.SkinButInteriorFill.Name = "SkinButInteriorFill"
        Me.SkinButLegendFill.Name = "SkinButLegendFill"
        Me.SkinButHistFill.Name = "SkinButHistFill"
        Me.SplitButton43.Name = "SplitButton43"
        Me.SplitButton35.Name = "SplitButton35"
        Me.SplitButton30.Name = "SplitButton30"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton5.Name = "SplitButton5"
        Me.CheckedListBox12.Name = "CheckedListBox12"
        Me.CheckedListBoxControl40.Name = "CheckedListBoxControl40"
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.TextBoxNC4.Name = "TextBoxNC4"
        Me.TextBoxNC3.Name = "TextBoxNC3"
        Me.TextBoxNC2.Name = "TextBoxNC2"
        Me.TextBoxNC1.Name = "TextBoxNC1"
        Me.SplitButton13.Name = "SplitButton13"
        Me.TextBox07.Name = "TextBox07"
        Me.TextBoxNC5.Name = "TextBoxNC5"
        Me.TextBox03.Name = "TextBox03"
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.ComboBox6.Name = "ComboBox6"
        Me.Panel83.Name = "Panel83"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox63.Name = "CheckBox63"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox53.Name = "ComboBox53"
        Me.TextBox1.Name = "TextBox1"
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox42.Name = "CheckBox42"
        Me.TextBox2.Name = "TextBox2"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox2.Name = "SpinBox2"
        Me.PanelControl42.Name = "PanelControl42"
        Me.CheckBoxControl88.Name = "CheckBoxControl88"
        Me.CheckBoxControl86.Name = "CheckBoxControl86"
        Me.CheckBoxControl52.Name = "CheckBoxControl52"
        Me.CheckBoxControl84.Name = "CheckBoxControl84"
        Me.CheckBoxControl82.Name = "CheckBoxControl82"
        Me.CheckBoxControl60.Name = "CheckBoxControl60"
        Me.CheckBoxControl58.Name = "CheckBoxControl58"
        Me.TextBoxControl62.Name = "TextBoxControl62"
        Me.TextBoxControl50.Name = "TextBoxControl50"
        Me.SpinBoxControl70.Name = "SpinBoxControl70"
        Me.SpinBoxControl66.Name = "SpinBoxControl66"
        Me.SpinBoxControl56.Name = "SpinBoxControl56"
        Me.ChartPictureBox.Name = "ChartPictureBox"
        Me.Button9.Name = "Button9"
        Me.Button7.Name = "Button7"
        Me.BinWidthLabel.Name = "BinWidthLabel"
        Me.SplitContainer53.Name = "SplitContainer53"
        Me.SplitContainer53.Size = New System.Drawing.Size(1200, 900)
        Me.TabControlNc26.Name = "TabControlNc26"
        Me.CheckBox12.Name = "CheckBox12"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.CheckBox44.Name = "CheckBox44"
        Me.Panel41.Name = "Panel41"
        Me.Panel35.Name = "Panel35"
        Me.Button302.Name = "Button302"
        Me.Button29.Name = "Button29"
        Me.Label54.Name = "Label54"
        Me.ComboBox33.Name = "ComboBox33"
        Me.TabPage25.Name = "TabPage25"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.PanelFive.Name = "PanelFive"
        Me.MenuItemSeven.Name = "MenuItemSeven"
        Me.SpinBoxThree.Name = "SpinBoxThree"
        Me.ButtonFormatGraphic.Name = "ButtonFormatGraphic"
        Me.CheckBoxHist_Cumulative.Name = "CheckBoxHist_Cumulative"
        Me.CheckBoxHist_ActiveFill.Name = "CheckBoxHist_ActiveFill"
        Me.PanelHist_ActiveFill.Name = "PanelHist_ActiveFill"
        Me.CheckBoxHist_ActiveLine.Name = "CheckBoxHist_ActiveLine"
        Me.PanelHist_ActiveLine.Name = "PanelHist_ActiveLine"
        Me.CheckBoxHor_InteriorLines.Name = "CheckBoxHor_InteriorLines"
        Me.CheckBoxVert_ActiveLine.Name = "CheckBoxVert_ActiveLine"
        Me.PanelVert_ActiveLine.Name = "PanelVert_ActiveLine"
        Me.CheckBoxVert_ActiveFill.Name = "CheckBoxVert_ActiveFill"
        Me.PanelVert_ActiveFill.Name = "PanelVert_ActiveFill"
        Me.CheckBoxFreq_ActiveLine.Name = "CheckBoxFreq_ActiveLine"
        Me.PanelFreq_ActiveLine.Name = "PanelFreq_ActiveLine"
        Me.CheckBoxFreq_ActiveFill.Name = "CheckBoxFreq_ActiveFill"
        Me.PanelFreq_ActiveFill.Name = "PanelFreq_ActiveFill"
        Me.CheckBoxNorm_ActiveLine.Name = "CheckBoxNorm_ActiveLine"
        Me.PanelNorm_ActiveLine.Name = "PanelNorm_ActiveLine"
        Me.CheckBoxNorm_ActiveFill.Name = "CheckBoxNorm_ActiveFill"
        Me.PanelNorm_ActiveFill.Name = "PanelNorm_ActiveFill"
        Me.CheckBoxHor_MeanLine.Name = "CheckBoxHor_MeanLine"
        Me.PanelHor_MeanLine.Name = "PanelHor_MeanLine"
        Me.CheckBoxPnt_ShowBackgroundFrame.Name = "CheckBoxPnt_ShowBackgroundFrame"
        Me.PanelPnt_ShowBackgroundFrame.Name = "PanelPnt_ShowBackgroundFrame"
        Me.CheckBoxPnt_ShowBackgroundFill.Name = "CheckBoxPnt_ShowBackgroundFill"
        Me.PanelPnt_ShowBackgroundFill.Name = "PanelPnt_ShowBackgroundFill"
        Me.CheckBoxPnt_ShowInteriorFill.Name = "CheckBoxPnt_ShowInteriorFill"
        Me.PanelPnt_ShowInteriorFill.Name = "PanelPnt_ShowInteriorFill"
        Me.CheckBoxHor_LabelsActive.Name = "CheckBoxHor_LabelsActive"
        Me.PanelHor_LabelsActive.Name = "PanelHor_LabelsActive"
        Me.CheckBoxVert_LabelsActive.Name = "CheckBoxVert_LabelsActive"
        Me.PanelVert_LabelsActive.Name = "PanelVert_LabelsActive"
        Me.CheckBoxHor_AxisActive.Name = "CheckBoxHor_AxisActive"
        Me.PanelHor_AxisActive.Name = "PanelHor_AxisActive"
        Me.CheckBoxVert_AxisActive.Name = "CheckBoxVert_AxisActive"
        Me.PanelVert_AxisActive.Name = "PanelVert_AxisActive"
        Me.CheckBoxHor_AxisLineActive.Name = "CheckBoxHor_AxisLineActive"
        Me.PanelHor_AxisLineActive.Name = "PanelHor_AxisLineActive"
        Me.CheckBoxVert_AxisLineActive.Name = "CheckBoxVert_AxisLineActive"
        Me.PanelVert_AxisLineActive.Name = "PanelVert_AxisLineActive"
        Me.CheckBoxHor_RefLinesActive.Name = "CheckBoxHor_RefLinesActive"
        Me.PanelHor_RefLinesActive.Name = "PanelHor_RefLinesActive"
        Me.CheckBoxVert_RefLinesActive.Name = "CheckBoxVert_RefLinesActive"
        Me.PanelVert_RefLinesActive.Name = "PanelVert_RefLinesActive"
        Me.CheckBoxHor_AxisRefArea.Name = "CheckBoxHor_AxisRefArea"
        Me.PanelHor_AxisRefArea.Name = "PanelHor_AxisRefArea"
        Me.CheckBoxVert_AxisRefArea.Name = "CheckBoxVert_AxisRefArea"
        Me.PanelVert_AxisRefArea.Name = "PanelVert_AxisRefArea"
        Me.CheckBoxHor_LabelNames.Name = "CheckBoxHor_LabelNames"
        Me.PanelHor_LabelNames.Name = "PanelHor_LabelNames"
        Me.CheckBoxVert_LabelNames.Name = "CheckBoxVert_LabelNames"
        Me.PanelVert_LabelNames.Name = "PanelVert_LabelNames"
        Me.CheckBoxHor_AxisTicksMajor.Name = "CheckBoxHor_AxisTicksMajor"
        Me.PanelHor_AxisTicksMajor.Name = "PanelHor_AxisTicksMajor"
        Me.CheckBoxVert_AxisTicksMajor.Name = "CheckBoxVert_AxisTicksMajor"
        Me.PanelVert_AxisTicksMajor.Name = "PanelVert_AxisTicksMajor"
        Me.CheckBoxHor_TickLine.Name = "CheckBoxHor_TickLine"
        Me.PanelHor_TickLine.Name = "PanelHor_TickLine"
        Me.CheckBoxVert_TickLine.Name = "CheckBoxVert_TickLine"
        Me.PanelVert_TickLine.Name = "PanelVert_TickLine"
        Me.CheckBoxHor_AxisTicksMinor.Name = "CheckBoxHor_AxisTicksMinor"
        Me.PanelHor_AxisTicksMinor.Name = "PanelHor_AxisTicksMinor"
        Me.CheckBoxVert_AxisTicksMinor.Name = "CheckBoxVert_AxisTicksMinor"
        Me.PanelVert_AxisTicksMinor.Name = "PanelVert_AxisTicksMinor"
        Me.CheckBoxHor_TickLineMinor.Name = "CheckBoxHor_TickLineMinor"
        Me.PanelHor_TickLineMinor.Name = "PanelHor_TickLineMinor"
        Me.CheckBoxVert_TickLineMinor.Name = "CheckBoxVert_TickLineMinor"
        Me.PanelVert_TickLineMinor.Name = "PanelVert_TickLineMinor"
        Me.CheckBoxHor_Grid_Hort.Name = "CheckBoxHor_Grid_Hort"
        Me.PanelHor_Grid_Hort.Name = "PanelHor_Grid_Hort"
        Me.CheckBoxVert_Grid_Hort.Name = "CheckBoxVert_Grid_Hort"
        Me.PanelVert_Grid_Hort.Name = "PanelVert_Grid_Hort"
        Me.CheckBoxHor_GridMajorLines.Name = "CheckBoxHor_GridMajorLines"
        Me.PanelHor_GridMajorLines.Name = "PanelHor_GridMajorLines"
        Me.CheckBoxVert_GridMajorLines.Name = "CheckBoxVert_GridMajorLines"
        Me.PanelVert_GridMajorLines.Name = "PanelVert_GridMajorLines"
        Me.CheckBoxHor_GridMinorLines.Name = "CheckBoxHor_GridMinorLines"
        Me.PanelHor_GridMinorLines.Name = "PanelHor_GridMinorLines"
        Me.CheckBoxVert_GridMinorLines.Name = "CheckBoxVert_GridMinorLines"
        Me.PanelVert_GridMinorLines.Name = "PanelVert_GridMinorLines"
        Me.CheckBoxHor_AddRefLine.Name = "CheckBoxHor_AddRefLine"
        Me.PanelHor_AddRefLine.Name = "PanelHor_AddRefLine"
        Me.CheckBoxVert_AddRefLine.Name = "CheckBoxVert_AddRefLine"
        Me.PanelVert_AddRefLine.Name = "PanelVert_AddRefLine"
        Me.CheckBoxHor_GridDotLineActive.Name = "CheckBoxHor_GridDotLineActive"
        Me.PanelHor_GridDotLineActive.Name = "PanelHor_GridDotLineActive"
        Me.CheckBoxVert_GridDotLineActive.Name = "CheckBoxVert_GridDotLineActive"
        Me.PanelVert_GridDotLineActive.Name = "PanelVert_GridDotLineActive"
        Me.CheckBoxShowLegend.Name = "CheckBoxShowLegend"
        Me.CheckBoxLegendLabelsActive.Name = "CheckBoxLegendLabelsActive"
        Me.PanelLegendLabelsActive.Name = "PanelLegendLabelsActive"
        Me.CheckBoxShowLegendLabel2.Name = "CheckBoxShowLegendLabel2"
        Me.PanelShowLegendLabel2.Name = "PanelShowLegendLabel2"
        Me.CheckBoxShowLegendFrame.Name = "CheckBoxShowLegendFrame"
        Me.PanelShowLegendFrame.Name = "PanelShowLegendFrame"
        Me.CheckBoxShowLegendFill.Name = "CheckBoxShowLegendFill"
        Me.PanelShowLegendFill.Name = "PanelShowLegendFill"
        Me.CheckBoxHor_NewRows.Name = "CheckBoxHor_NewRows"
        Me.ComboBoxHor_VarsIndex.Name = "ComboBoxHor_VarsIndex"
        Me.CheckBoxVert_NewRows.Name = "CheckBoxVert_NewRows"
        Me.ComboBoxVert_VarsIndex.Name = "ComboBoxVert_VarsIndex"
        Me.CheckBoxHor_ShowVertSpace.Name = "CheckBoxHor_ShowVertSpace"
        Me.PanelHor_ShowVertSpace.Name = "PanelHor_ShowVertSpace"
        Me.CheckBoxVert_ShowVertSpace.Name = "CheckBoxVert_ShowVertSpace"
        Me.PanelVert_ShowVertSpace.Name = "PanelVert_ShowVertSpace"
        Me.CheckBoxHor_CustomTitle.Name = "CheckBoxHor_CustomTitle"
        Me.PanelHor_CustomTitle.Name = "PanelHor_CustomTitle"
        Me.CheckBoxVert_CustomTitle.Name = "CheckBoxVert_CustomTitle"
        Me.PanelVert_CustomTitle.Name = "PanelVert_CustomTitle"
        Me.CheckBoxHor_ShowGroups.Name = "CheckBoxHor_ShowGroups"
        Me.PanelHor_ShowGroups.Name = "PanelHor_ShowGroups"
        Me.PanelHor_ShowGroupsLabelDist.Name = "PanelHor_ShowGroupsLabelDist"
        Me.CheckBoxHor_CustomFont.Name = "CheckBoxHor_CustomFont"
        Me.PanelHor_CustomFont.Name = "PanelHor_CustomFont"
        Me.CheckBoxHor_ShowByGroups.Name = "CheckBoxHor_ShowByGroups"
        Me.PanelHor_ShowByGroups.Name = "PanelHor_ShowByGroups"
        Me.CheckBoxHor_CustomLayout.Name = "CheckBoxHor_CustomLayout"
        Me.PanelHor_CustomLayout.Name = "PanelHor_CustomLayout"
        Me.CheckBoxHor_CustomWidth.Name = "CheckBoxHor_CustomWidth"
        Me.PanelHor_CustomWidth.Name = "PanelHor_CustomWidth"
        Me.CheckBoxHor_CustomLength.Name = "CheckBoxHor_CustomLength"
        Me.PanelHor_CustomLength.Name = "PanelHor_CustomLength"
        Me.CheckBoxVert_CustomFont.Name = "CheckBoxVert_CustomFont"
        Me.PanelVert_CustomFont.Name = "PanelVert_CustomFont"
        Me.CheckBoxVert_CustomLayout.Name = "CheckBoxVert_CustomLayout"
        Me.PanelVert_CustomLayout.Name = "PanelVert_CustomLayout"
        Me.CheckBoxVert_CustomWidth.Name = "CheckBoxVert_CustomWidth"
        Me.PanelVert_CustomWidth.Name = "PanelVert_CustomWidth"
        Me.CheckBoxVert_CustomLength.Name = "CheckBoxVert_CustomLength"
        Me.PanelVert_CustomLength.Name = "PanelVert_CustomLength"
        Me.CheckBoxHor_Title.Name = "CheckBoxHor_Title"
        Me.PanelHor_Title.Name = "PanelHor_Title"
        Me.CheckBoxVert_Title.Name = "CheckBoxVert_Title"
        Me.PanelVert_Title.Name = "PanelVert_Title"
        Me.CheckBoxHor_Title_Font.Name = "CheckBoxHor_Title_Font"
        Me.PanelHor_Title_Font.Name = "PanelHor_Title_Font"
        Me.CheckBoxVert_Title_Font.Name = "CheckBoxVert_Title_Font"
        Me.PanelVert_Title_Font.Name = "PanelVert_Title_Font"
        Me.CheckBoxHor_GroupTitle.Name = "CheckBoxHor_GroupTitle"
        Me.PanelHor_GroupTitle.Name = "PanelHor_GroupTitle"
        Me.CheckBoxVert_GroupTitle.Name = "CheckBoxVert_GroupTitle"
        Me.PanelVert_GroupTitle.Name = "PanelVert_GroupTitle"
        Me.CheckBoxHor_Group_Font.Name = "CheckBoxHor_Group_Font"
        Me.PanelHor_Group_Font.Name = "PanelHor_Group_Font"
        Me.CheckBoxVert_Group_Font.Name = "CheckBoxVert_Group_Font"
        Me.PanelVert_Group_Font.Name = "PanelVert_Group_Font"
        Me.CheckBoxExtBound1.Name = "CheckBoxExtBound1"
        Me.Button3.Name = "Button3"
        Me.Button1.Name = "Button1"
        Me.Button10.Name = "Button10"
        Me.Button13.Name = "Button13"
        Me.Button11.Name = "Button11"
        Me.Button14.Name = "Button14"
        Me.Button4.Name = "Button4"
        Me.Button2.Name = "Button2"
        Me.Button8.Name = "Button8"
        Me.Button12.Name = "Button12"
        Me.Button6.Name = "Button6"
        Me.Button5.Name = "Button5"
        Me.SpinBox51.Name = "SpinBox51"
        Me.SpinBox50.Name = "SpinBox50"
        Me.SpinBox132.Name = "SpinBox132"
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBoxNc52.Name = "SpinBoxNc52"
        Me.SpinBoxControl08.Name = "SpinBoxControl08"
        Me.SpinBoxControl12.Name = "SpinBoxControl12"
        Me.SpinBoxControl96.Name = "SpinBoxControl96"
        Me.SpinBoxControl100.Name = "SpinBoxControl100"
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox052.Name = "SpinBox052"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.SpinBoxFour.Name = "SpinBoxFour"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox36.Name = "SpinBox36"
        Me.SpinBox41.Name = "SpinBox41"
        Me.SpinBoxNc32.Name = "SpinBoxNc32"
        Me.SpinBox46.Name = "SpinBox46"
        Me.SpinBox45.Name = "SpinBox45"
        Me.SplitButton14.Name = "SplitButton14"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButton47.Name = "SplitButton47"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton122.Name = "SplitButton122"
        Me.SplitButton16.Name = "SplitButton16"
        Me.SplitButton36.Name = "SplitButton36"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton21.Name = "SplitButton21"
        Me.SplitButton132.Name = "SplitButton132"
        Me.SplitButton51.Name = "SplitButton51"
        Me.SplitButton46.Name = "SplitButton46"
        Me.SplitButton15.Name = "SplitButton15"
        Me.SplitButton10.Name = "SplitButton10"
        Me.CheckedListBox55.Name = "CheckedListBox55"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ComboBoxSelector.Name = "ComboBoxSelector"
        Me.Label15.Name = "Label15"
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.RadioButtonOne.Name = "RadioButtonOne"
        Me.RadioButtonThree.Name = "RadioButtonThree"
        Me.RadioButtonTwo.Name = "RadioButtonTwo"
        Me.TextBoxThree.Name = "TextBoxThree"
        Me.TextBoxOne.Name = "TextBoxOne"
        Me.TextBoxTwo.Name = "TextBoxTwo"
        Me.SpinBox13.Name = "SpinBox13"
        Me.CheckBox1.Name = "CheckBox1"
        Me.Panel23.Name = "Panel23"
        Me.Panel22.Name = "Panel22"
        Me.CheckBox23.Name = "CheckBox23"
        Me.Panel16.Name = "Panel16"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox13.Name = "CheckBox13"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox2.Name = "ComboBox2"
        Me.Panel33.Name = "Panel33"
        Me.Panel36.Name = "Panel36"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.CheckBox3.Name = "CheckBox3"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox1.Name = "ComboBox1"
        Me.Button42.Name = "Button42"
        Me.Button62.Name = "Button62"
        Me.Button25.Name = "Button25"
        Me.Button52.Name = "Button52"
        Me.CheckBox29.Name = "CheckBox29"
        Me.Panel25.Name = "Panel25"
        Me.CheckBox30.Name = "CheckBox30"
        Me.Panel20.Name = "Panel20"
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox4.Name = "ComboBox4"
        Me.Button28.Name = "Button28"
        Me.Button26.Name = "Button26"
        Me.Button262.Name = "Button262"
        Me.Button232.Name = "Button232"
        Me.Button23.Name = "Button23"
        Me.Button21.Name = "Button21"
        Me.Button142.Name = "Button142"
        Me.Button06.Name = "Button06"
        Me.SpinBox012.Name = "SpinBox012"
        Me.ComboBoxOne.Name = "ComboBoxOne"
        Me.ComboBox322.Name = "ComboBox322"
        Me.ComboBoxTwo.Name = "ComboBoxTwo"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBoxNc16.Name = "ComboBoxNc16"
        Me.ComboBoxNc11.Name = "ComboBoxNc11"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox47.Name = "ComboBox47"
        Me.CheckBox09.Name = "CheckBox09"
        Me.Panel103.Name = "Panel103"
        Me.CheckBox18.Name = "CheckBox18"
        Me.Panel14.Name = "Panel14"
        Me.Panel132.Name = "Panel132"
        Me.Button38.Name = "Button38"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox10.Name = "CheckBox10"
        Me.Panel82.Name = "Panel82"
        Me.CheckBox72.Name = "CheckBox72"
        Me.Button15.Name = "Button15"
        Me.Button152.Name = "Button152"
        Me.CheckBox9.Name = "CheckBox9"
        Me.PanelExtra.Name = "PanelExtra"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox92.Name = "CheckBox92"
        Me.Panel112.Name = "Panel112"
        Me.Panel62.Name = "Panel62"
        Me.CheckBox62.Name = "CheckBox62"
        Me.Panel52.Name = "Panel52"
        Me.CheckBox56.Name = "CheckBox56"
        Me.Button01.Name = "Button01"
        Me.Button16.Name = "Button16"
        Me.Button30.Name = "Button30"
        Me.Button242.Name = "Button242"
        Me.Button24.Name = "Button24"
        Me.Button17.Name = "Button17"
        Me.Button222.Name = "Button222"
        Me.Button19.Name = "Button19"
        Me.Button18.Name = "Button18"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox25.Name = "CheckBox25"
        Me.Panel19.Name = "Panel19"
        Me.SpinBox44.Name = "SpinBox44"
        Me.Panel63.Name = "Panel63"
        Me.CheckBox32.Name = "CheckBox32"
        Me.Panel42.Name = "Panel42"
        Me.CheckBox35.Name = "CheckBox35"
        Me.Panel133.Name = "Panel133"
        Me.Panel102.Name = "Panel102"
        Me.Panel104.Name = "Panel104"
        Me.CheckBox52.Name = "CheckBox52"
        Me.Panel142.Name = "Panel142"
        Me.Panel143.Name = "Panel143"
        Me.CheckBox45.Name = "CheckBox45"
        Me.Panel46.Name = "Panel46"
        Me.CheckBox442.Name = "CheckBox442"
        Me.Panel40.Name = "Panel40"
        Me.CheckBox37.Name = "CheckBox37"
        Me.Panel332.Name = "Panel332"
        Me.Panel31.Name = "Panel31"
        Me.ButtonNc40.Name = "ButtonNc40"
        Me.ButtonNc45.Name = "ButtonNc45"
        Me.CheckBoxNc48.Name = "CheckBoxNc48"
        Me.CheckBoxNc43.Name = "CheckBoxNc43"
        Me.CheckBoxNc53.Name = "CheckBoxNc53"
        Me.CheckBoxNc37.Name = "CheckBoxNc37"
        Me.CheckBoxNc34.Name = "CheckBoxNc34"
        Me.Panel27.Name = "Panel27"
        Me.Panel34.Name = "Panel34"
        Me.CheckBoxControl61.Name = "CheckBoxControl61"
        Me.PanelControl54.Name = "PanelControl54"
        Me.PanelControl55.Name = "PanelControl55"
        Me.CheckBoxControl59.Name = "CheckBoxControl59"
        Me.Panel93.Name = "Panel93"
        Me.Panel92.Name = "Panel92"
        Me.PanelControl44.Name = "PanelControl44"
        Me.PanelControl45.Name = "PanelControl45"
        Me.CheckBoxControl53.Name = "CheckBoxControl53"
        Me.ComboBoxNc41.Name = "ComboBoxNc41"
        Me.ComboBoxNc46.Name = "ComboBoxNc46"
        Me.ButtonNc42.Name = "ButtonNc42"
        Me.ButtonNc47.Name = "ButtonNc47"
        Me.Button27.Name = "Button27"
        Me.Button48.Name = "Button48"
        Me.Button46.Name = "Button46"
        Me.ButtonControl30.Name = "ButtonControl30"
        Me.ButtonControl31.Name = "ButtonControl31"
        Me.ButtonControl28.Name = "ButtonControl28"
        Me.ButtonControl29.Name = "ButtonControl29"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonControl78.Name = "ButtonControl78"
        Me.ButtonControl79.Name = "ButtonControl79"
        Me.ButtonControl74.Name = "ButtonControl74"
        Me.ButtonControl75.Name = "ButtonControl75"
        Me.ComboBox41.Name = "ComboBox41"
        Me.ComboBox40.Name = "ComboBox40"
        Me.CheckBox322.Name = "CheckBox322"
        Me.Button34.Name = "Button34"
        Me.Button33.Name = "Button33"
        Me.Button32.Name = "Button32"
        Me.ButtonControl48.Name = "ButtonControl48"
        Me.ButtonControl49.Name = "ButtonControl49"
        Me.ButtonControl46.Name = "ButtonControl46"
        Me.ButtonControl47.Name = "ButtonControl47"
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox222.Name = "ComboBox222"
        Me.ComboBox.Name = "ComboBox"
        Me.ComboBoxControl26.Name = "ComboBoxControl26"
        Me.ComboBoxControl27.Name = "ComboBoxControl27"
        Me.ComboBoxControl18.Name = "ComboBoxControl18"
        Me.ComboBoxControl19.Name = "ComboBoxControl19"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.ComboBoxControl106.Name = "ComboBoxControl106"
        Me.ComboBoxControl107.Name = "ComboBoxControl107"
        Me.ComboBoxThree.Name = "ComboBoxThree"
        Me.PanelControl06.Name = "PanelControl06"
        Me.PanelControl94.Name = "PanelControl94"
        Me.SpinBoxControl57.Name = "SpinBoxControl57"
        Me.SpinBoxControl09.Name = "SpinBoxControl09"
        Me.SpinBoxControl13.Name = "SpinBoxControl13"
        Me.SpinBoxControl97.Name = "SpinBoxControl97"
        Me.SpinBoxControl101.Name = "SpinBoxControl101"
        Me.SpinBoxControl71.Name = "SpinBoxControl71"
        Me.SpinBoxControl67.Name = "SpinBoxControl67"
        Me.TextBoxControl51.Name = "TextBoxControl51"
        Me.TextBoxControl63.Name = "TextBoxControl63"
        Me.Panel144.Name = "Panel144"
        Me.CheckBoxControl01.Name = "CheckBoxControl01"
        Me.Panel122.Name = "Panel122"
        Me.Panel123.Name = "Panel123"
        Me.Panel113.Name = "Panel113"
        Me.PanelControl76.Name = "PanelControl76"
        Me.PanelControl77.Name = "PanelControl77"
        Me.CheckBoxControl89.Name = "CheckBoxControl89"
        Me.PanelControl72.Name = "PanelControl72"
        Me.PanelControl73.Name = "PanelControl73"
        Me.CheckBoxControl87.Name = "CheckBoxControl87"
        Me.PanelControl68.Name = "PanelControl68"
        Me.PanelControl69.Name = "PanelControl69"
        Me.CheckBoxControl85.Name = "CheckBoxControl85"
        Me.PanelControl64.Name = "PanelControl64"
        Me.PanelControl65.Name = "PanelControl65"
        Me.CheckBoxControl83.Name = "CheckBoxControl83"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox14.Name = "SpinBox14"
        Me.Button22.Name = "Button22"
        Me.Button20.Name = "Button20"
        Me.CheckBox53.Name = "CheckBox53"
        Me.PanelNc04.Name = "PanelNc04"
        Me.CheckBox532.Name = "CheckBox532"
        Me.CheckBox49.Name = "CheckBox49"
        Me.PanelNc01.Name = "PanelNc01"
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBoxNc03.Name = "CheckBoxNc03"
        Me.Panel45.Name = "Panel45"
        Me.Panel452.Name = "Panel452"
        Me.CheckBoxNc18.Name = "CheckBoxNc18"
        Me.CheckBoxNc08.Name = "CheckBoxNc08"
        Me.CheckBoxNc17.Name = "CheckBoxNc17"
        Me.CheckBoxNc19.Name = "CheckBoxNc19"
        Me.PanelNc09.Name = "PanelNc09"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.TitlePanel.Name = "TitlePanel"
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton1.Name = "RadioButton1"
        Me.PanelOne.Name = "PanelOne"
        Me.PanelThree.Name = "PanelThree"
        Me.ListBox24.Name = "ListBox24"
        Me.ListBox.Name = "ListBox"
        Me.ListBox27.Name = "ListBox27"
        Me.HeadingLineOne.Name = "HeadingLineOne"
        Me.CloseButton.Name = "CloseButton"
        Me.ButtonOne.Name = "ButtonOne"
        Me.CancelInteractiveCheckBox.Name = "CancelInteractiveCheckBox"
        '
        'tabControlNC1
        '
        Me.tabControlNC1.Controls.Add(Me.ActiveTabPage)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuItemSeven})
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFileNew, Me.ToolStripSeparator1, Me.MenuFileLoad, Me.MenuFileSave, Me.MenuFileSeparator15, Me.MenuFileOK, Me.MenuFileCancel})
        Me.MenuItemSeven.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHelpPlot, Me.MenuHelpCommonComponents})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TmsItem1, Me.TmsItem2, Me.TmsItem3, Me.TmsItem4, Me.TmsItem5, Me.TmsItem6, Me.TmsItem7, Me.TmsItem8, Me.TmsItem9, Me.TmsItem10, Me.TmsItem11})
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsmItem1, Me.TsmItem2, Me.TsmItem3, Me.TsmItem4, Me.TsmItem5, Me.TsmItem6, Me.TsmItem7, Me.TsmItem8, Me.TsmItem9, Me.TsmItem10, Me.TsmItem11})
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Shapes.Add(Me.RectangleShape)
        Me.ShapeContainer2.Shapes.Add(Me.RectangleShape1)
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.tabPage13)
        Me.MainTabControl.Controls.Add(Me.tabPage4)
        Me.MainTabControl.Controls.Add(Me.tabPage5)
        Me.MainTabControl.Controls.Add(Me.tabPage6)
        Me.MainTabControl.Controls.Add(Me.tabPage9)
        Me.MainTabControl.Controls.Add(Me.tabPage2)
        Me.MainTabControl.Controls.Add(Me.TabPage1)
        Me.MainTabControl.Controls.Add(Me.TabPage3)
        Me.MainTabControl.Controls.Add(Me.TabPage16)
        Me.MainTabControl.Controls.Add(Me.TabPage8)
        Me.MainTabControl.Controls.Add(Me.TabPage17)
        Me.MainTabControl.Controls.Add(Me.TabPage6b)
        Me.MainTabControl.Controls.Add(Me.TabPage7)
        Me.TabControlNc26.Controls.Add(Me.TabPage1b)
        Me.TabControlNc26.Controls.Add(Me.TabPage2b)
        Me.TabControlNc26.Controls.Add(Me.TabPage8b)
        Me.MainTabControl.Controls.Add(Me.TabPage9b)
        Me.MainTabControl.Controls.Add(Me.TabPage10)
        Me.MainTabControl.Controls.Add(Me.TabPage11)
        Me.MainTabControl.Controls.Add(Me.TabPage12)
        Me.MainTabControl.Controls.Add(Me.TabPage15)
        Me.MainTabControl.Controls.Add(Me.TabPage14)
        Me.MainTabControl.Controls.Add(Me.TabPage16b)
        Me.MainTabControl.Controls.Add(Me.TabPage25)
        Me.tabPage13.Controls.Add(Me.tabPanel13)
        Me.tabPage4.Controls.Add(Me.tabPanel4)
        Me.tabPage5.Controls.Add(Me.tabPanel5)
        Me.tabPage6.Controls.Add(Me.tabPanel2)
        Me.tabPage9.Controls.Add(Me.TabPanel1)
        Me.tabPage2.Controls.Add(Me.TabPanel3)
        Me.TabPage1.Controls.Add(Me.TabPanel6)
        Me.TabPage3.Controls.Add(Me.TabPanel7)
        Me.TabPage16.Controls.Add(Me.TabPanel8)
        Me.TabPage8.Controls.Add(Me.TabPanel9)
        Me.TabPage17.Controls.Add(Me.TabPanel10)
        Me.TabPage6b.Controls.Add(Me.TabPanel11)
        Me.TabPage7.Controls.Add(Me.TabPanel12)
        Me.TabPage1b.Controls.Add(Me.TabPanel15)
        Me.TabPage2b.Controls.Add(Me.TabPanel14)
        Me.TabPage8b.Controls.Add(Me.TabPanel16)
        Me.TabPage9b.Controls.Add(Me.LabelTopPanel)
        '
        'NcPanel1
        '
        Me.NcPanel1.Controls.Add(Me.TabButton16)
        Me.NcPanel1.Controls.Add(Me.TabButton14)
        Me.NcPanel1.Controls.Add(Me.TabButton15)
        Me.NcPanel1.Controls.Add(Me.TabButton12)
        Me.NcPanel1.Controls.Add(Me.TabButton11)
        Me.NcPanel1.Controls.Add(Me.TabButton10)
        Me.NcPanel1.Controls.Add(Me.TabButton9)
        Me.NcPanel1.Controls.Add(Me.TabButton8)
        Me.NcPanel1.Controls.Add(Me.TabButton7)
        Me.NcPanel1.Controls.Add(Me.TabButton6)
        Me.NcPanel1.Controls.Add(Me.TabButton5)
        Me.NcPanel1.Controls.Add(Me.TabButton1)
        Me.NcPanel1.Controls.Add(Me.TabButton4)
        Me.NcPanel1.Controls.Add(Me.TabButton3)
        Me.NcPanel1.Controls.Add(Me.TabButton13)
        Me.NcPanel1.Controls.Add(Me.TabButton2)
        '
        'HistogramFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.comboXCrossesYTop)
        Me.Controls.Add(Me.panelNC47)
        Me.Controls.Add(Me.comboXCrossesYBottom)
        Me.Controls.Add(Me.labelNC1)
        Me.Controls.Add(Me.btnBottomAxisLine)
        Me.Controls.Add(Me.checkBottomLine)
        Me.Controls.Add(Me.checkTopLine)
        Me.Controls.Add(Me.panelNC5)
        Me.Controls.Add(Me.panelNC9)
        Me.Controls.Add(Me.btnBottomLabelShift)
        Me.Controls.Add(Me.comboBottomLabel)
        Me.Controls.Add(Me.btnBottomAxisLabelFont)
        Me.Controls.Add(Me.headingUnderline36)
        Me.Controls.Add(Me.panelNC17)
        Me.Controls.Add(Me.btnTopLabelShift)
        Me.Controls.Add(Me.comboTopLabel)
        Me.Controls.Add(Me.btnTopAxisLabelFont)
        Me.Controls.Add(Me.checkBottomLabel)
        Me.Controls.Add(Me.checkTopLabel)
        Me.Controls.Add(Me.panelNC2)
        Me.Controls.Add(Me.comboXAxisMax)
        Me.Controls.Add(Me.btnExtendXAxis)
        Me.Controls.Add(Me.comboXAxisMin)
        Me.Controls.Add(Me.headingUnderline5)
        Me.Controls.Add(Me.label104)
        Me.Controls.Add(Me.labelNC31)
        Me.Controls.Add(Me.labelNC30)
        Me.Controls.Add(Me.panelNC43)
        Me.Controls.Add(Me.panelNC36)
        Me.Controls.Add(Me.btnRightMinorTick)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.headingUnderline20)
        Me.Controls.Add(Me.checkMinorTicksRight)
        Me.Controls.Add(Me.panelNC25)
        Me.Controls.Add(Me.btnLeftMinorTick)
        Me.Controls.Add(Me.checkMinorTicksLeft)
        Me.Controls.Add(Me.panelNC40)
        Me.Controls.Add(Me.btnNumberMajorTicksY)
        Me.Controls.Add(Me.panelNC19)
        Me.Controls.Add(Me.btnLeftRefLabShift)
        Me.Controls.Add(Me.btnLeftRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksRight)
        Me.Controls.Add(Me.checkTickLabelsLeft)
        Me.Controls.Add(Me.panelNC26)
        Me.Controls.Add(Me.btnRightMajorTick)
        Me.Controls.Add(Me.panelNC34)
        Me.Controls.Add(Me.btnRightRefLabShift)
        Me.Controls.Add(Me.btnRightRefLabFont)
        Me.Controls.Add(Me.headingUnderline17)
        Me.Controls.Add(Me.checkMajorTicksLeft)
        Me.Controls.Add(Me.checkTickLabelsRight)
        Me.Controls.Add(Me.panelNC14)
        Me.Controls.Add(Me.panelNC44)
        Me.Controls.Add(Me.btnGridMinorV)
        Me.Controls.Add(Me.checkLine2Vert)
        Me.Controls.Add(Me.panelNC42)
        Me.Controls.Add(Me.btnGridMajorV)
        Me.Controls.Add(Me.panelNC106)
        Me.Controls.Add(Me.headingUnderline46)
        Me.Controls.Add(Me.checkMinorGridX)
        Me.Controls.Add(Me.panelNC63)
        Me.Controls.Add(Me.btnLine2Hort)
        Me.Controls.Add(Me.comboXGrid2)
        Me.Controls.Add(Me.panelNC54)
        Me.Controls.Add(Me.btnGridMinorH)
        Me.Controls.Add(Me.panelNC62)
        Me.Controls.Add(Me.btnLine1Hort)
        Me.Controls.Add(Me.comboXGrid1)
        Me.Controls.Add(Me.checkLine1Hort)
        Me.Controls.Add(Me.checkMajorGridX)
        Me.Controls.Add(Me.checkLine2Hort)
        Me.Controls.Add(Me.panelNC53)
        Me.Controls.Add(Me.btnGridMajorH)
        Me.Controls.Add(Me.tabControlNC1)
        Me.Controls.Add(Me.panelNC1)
        Me.Controls.Add(Me.panelNC109)
        Me.Controls.Add(Me.btnLegendFill)
        Me.Controls.Add(Me.label157)
        Me.Controls.Add(Me.spinLegendTransparency)
        Me.Controls.Add(Me.headingUnderline43)
        Me.Controls.Add(Me.checkLegendFill)
        Me.Controls.Add(Me.panelNC107)
        Me.Controls.Add(Me.btnLegendFrame)
        Me.Controls.Add(Me.checkLegendFrame)
        Me.Controls.Add(Me.panel8)
        Me.Controls.Add(Me.panelNC139)
        Me.Controls.Add(Me.btnLegendShift)
        Me.Controls.Add(Me.comboLegend)
        Me.Controls.Add(Me.btnLegendFont)
        Me.Controls.Add(Me.checkLegendShowTitle2)
        Me.Controls.Add(Me.panelNC101)
        Me.Controls.Add(Me.btnLegend2Shift)
        Me.Controls.Add(Me.comboLegend2)
        Me.Controls.Add(Me.btnLegend2Font)
        Me.Controls.Add(Me.checkLegendShowTitle)
        Me.Controls.Add(Me.headingUnderline51)
        Me.Controls.Add(Me.panelNC159)
        Me.Controls.Add(Me.label162)
        Me.Controls.Add(Me.spinLegendShiftH)
        Me.Controls.Add(Me.checkLegend)
        Me.Controls.Add(Me.label163)
        Me.Controls.Add(Me.headingUnderline8)
        Me.Controls.Add(Me.listBoxGroupLegend)
        Me.Controls.Add(Me.panel5)
        Me.Controls.Add(Me.label179)
        Me.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me.Controls.Add(Me.labelNC65)
        Me.Controls.Add(Me.label180)
        Me.Controls.Add(Me.spinGLabelSymbolSize)
        Me.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me.Controls.Add(Me.labelNC41)
        Me.Controls.Add(Me.headingUnderline39)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.panelNC72)
        Me.Controls.Add(Me.label173)
        Me.Controls.Add(Me.dropDownGLabelColorSource)
        Me.Controls.Add(Me.btnGLabelShift)
        Me.Controls.Add(Me.btnGLabelFont)
        Me.Controls.Add(Me.checkLegendShowGroups)
        Me.Controls.Add(Me.headingUnderline38)
        Me.Controls.Add(Me.panelNC75)
        Me.Controls.Add(Me.panelNC13)
        Me.Controls.Add(Me.panelNC97)
        Me.Controls.Add(Me.panelNC100)
        Me.Controls.Add(Me.dropDownTLabelShowSymbols)
        Me.Controls.Add(Me.label225)
        Me.Controls.Add(Me.textBoxLegendSeparator)
        Me.Controls.Add(Me.label223)
        Me.Controls.Add(Me.dropDownLegendLabelOrder)
        Me.Controls.Add(Me.label204)
        Me.Controls.Add(Me.checkShowByGroups)
        Me.Controls.Add(Me.listBoxTrendLines)
        Me.Controls.Add(Me.panelNC91)
        Me.Controls.Add(Me.panelNC114)
        Me.Controls.Add(Me.btnLegendTitleLayoutTrend)
        Me.Controls.Add(Me.btnLegendTitleFontTrend)
        Me.Controls.Add(Me.textBoxLegendTitleTrend)
        Me.Controls.Add(Me.checkLegendTitleTrend)
        Me.Controls.Add(Me.panelNC142)
        Me.Controls.Add(Me.spinTLabVSpace)
        Me.Controls.Add(Me.checkLegendVSpaceTrend)
        Me.Controls.Add(Me.checkLegendNewColTrend)
        Me.Controls.Add(Me.panelNC90)
        Me.Controls.Add(Me.spinTLabelLengthI)
        Me.Controls.Add(Me.panelNC89)
        Me.Controls.Add(Me.spinTLabelWidthI)
        Me.Controls.Add(Me.panelNC88)
        Me.Controls.Add(Me.btnTLabelShiftI)
        Me.Controls.Add(Me.panelNC87)
        Me.Controls.Add(Me.btnTLabelFontI)
        Me.Controls.Add(Me.comboTrendLineLabel)
        Me.Controls.Add(Me.label185)
        Me.Controls.Add(Me.checkTLabelCustomLength)
        Me.Controls.Add(Me.checkTLabelCustomWidth)
        Me.Controls.Add(Me.checkTLabelCustomLayout)
        Me.Controls.Add(Me.checkTLabelCustomFont)
        Me.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.checkTitleTop2)
        Me.Controls.Add(Me.checkTitleBottom1)
        Me.Controls.Add(Me.checkTitleBottom2)
        Me.Controls.Add(Me.checkTitleTop1)
        Me.Controls.Add(Me.panelNC31)
        Me.Controls.Add(Me.btnTitleBottom2Shift)
        Me.Controls.Add(Me.comboTitleBottom2)
        Me.Controls.Add(Me.btnTitleBottom2Font)
        Me.Controls.Add(Me.panelNC15)
        Me.Controls.Add(Me.btnTitleTop2Shift)
        Me.Controls.Add(Me.comboTitleTop2)
        Me.Controls.Add(Me.btnTitleTop2Font)
        Me.Controls.Add(Me.panelNC28)
        Me.Controls.Add(Me.btnTitleBottom1Shift)
        Me.Controls.Add(Me.comboTitleBottom1)
        Me.Controls.Add(Me.btnTitleBottom1Font)
        Me.Controls.Add(Me.panelNC16)
        Me.Controls.Add(Me.btnNumberMinorTicksX)
        Me.Controls.Add(Me.headingUnderline13)
        Me.Controls.Add(Me.checkMinorTicksBottom)
        Me.Controls.Add(Me.panelNC52)
        Me.Controls.Add(Me.btnBottomMinorTick)
        Me.Controls.Add(Me.checkMinorTicksTop)
        Me.Controls.Add(Me.panelNC50)
        Me.Controls.Add(Me.btnTopMinorTick)
        Me.Controls.Add(Me.panelNC10)
        Me.Controls.Add(Me.headingUnderline12)
        Me.Controls.Add(Me.btnNumberMajorTicksX)
        Me.Controls.Add(Me.checkTickLabelsBottom)
        Me.Controls.Add(Me.checkMajorTicksTop)
        Me.Controls.Add(Me.panelNC35)
        Me.Controls.Add(Me.btnTopRefLabShift)
        Me.Controls.Add(Me.btnTopRefLabFont)
        Me.Controls.Add(Me.panelNC49)
        Me.Controls.Add(Me.btnTopMajorTick)
        Me.Controls.Add(Me.checkMajorTicksBottom)
        Me.Controls.Add(Me.panelNC27)
        Me.Controls.Add(Me.btnBottomRefLabShift)
        Me.Controls.Add(Me.btnBottomRefLabFont)
        Me.Controls.Add(Me.panelNC51)
        Me.Controls.Add(Me.btnBottomMajorTick)
        Me.Controls.Add(Me.checkTickLabelsTop)
        Me.Controls.Add(Me.panelNC3)
        Me.Controls.Add(Me.comboXLineMax)
        Me.Controls.Add(Me.comboXLineMin)
        Me.Controls.Add(Me.labelNC9)
        Me.Controls.Add(Me.labelNC11)
        Me.Controls.Add(Me.labelNC16)
        Me.Controls.Add(Me.headingUnderline15)
        Me.Controls.Add(Me.panelNC46)
        Me.Controls.Add(Me.btnTopAxisLine)
        Me.Controls.Add(Me.labelNC6)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.PanelBlueBorder1)
        Me.Controls.Add(Me.TabButtonsPanel)
        Me.Controls.Add(Me.PanelBlueBorder2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PanelNC74)
        Me.Controls.Add(Me.PanelNC39)
        Me.Controls.Add(Me.BtnTitleRight2Shift)
        Me.Controls.Add(Me.BtnTitleRight2Font)
        Me.Controls.Add(Me.ComboTitleRight2)
        Me.Controls.Add(Me.HeadingUnderline29)
        Me.Controls.Add(Me.CheckTitleRight1)
        Me.Controls.Add(Me.CheckTitleLeft1)
        Me.Controls.Add(Me.PanelNC38)
        Me.Controls.Add(Me.BtnTitleRight1Shift)
        Me.Controls.Add(Me.ComboTitleRight1)
        Me.Controls.Add(Me.BtnTitleRight1Font)
        Me.Controls.Add(Me.CheckTitleLeft2)
        Me.Controls.Add(Me.PanelNC32)
        Me.Controls.Add(Me.BtnTitleLeft1Shift)
        Me.Controls.Add(Me.ComboTitleLeft1)
        Me.Controls.Add(Me.BtnTitleLeft1Font)
        Me.Controls.Add(Me.CheckTitleRight2)
        Me.Controls.Add(Me.PanelNC37)
        Me.Controls.Add(Me.BtnTitleLeft2Shift)
        Me.Controls.Add(Me.ComboTitleLeft2)
        Me.Controls.Add(Me.BtnTitleLeft2Font)
        Me.Controls.Add(Me.PanelNC69)
        Me.Controls.Add(Me.HeadingUnderline26)
        Me.Controls.Add(Me.PanelNC8)
        Me.Controls.Add(Me.BtnTitleTop1Shift)
        Me.Controls.Add(Me.ComboTitleTop1)
        Me.Controls.Add(Me.BtnTitleTop1Font)
        Me.Controls.Add(Me.BtnLeftMajorTick)
        Me.Controls.Add(Me.PanelNC48)
        Me.Controls.Add(Me.ComboYLineMax)
        Me.Controls.Add(Me.LabelNC20)
        Me.Controls.Add(Me.ComboYLineMin)
        Me.Controls.Add(Me.LabelNC10)
        Me.Controls.Add(Me.HeadingUnderline22)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.CheckLeftLine)
        Me.Controls.Add(Me.Panel50)
        Me.Controls.Add(Me.LabelNC21)
        Me.Controls.Add(Me.BtnLeftAxisLine)
        Me.Controls.Add(Me.ComboYCrossesXLeft)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ComboYCrossesXRight)
        Me.Controls.Add(Me.BtnRightAxisLine)
        Me.Controls.Add(Me.LabelNC29)
        Me.Controls.Add(Me.CheckRightLine)
        Me.Controls.Add(Me.PanelNC77)
        Me.Controls.Add(Me.PanelNC11)
        Me.Controls.Add(Me.BtnRightLabelShift)
        Me.Controls.Add(Me.ComboRightLabel)
        Me.Controls.Add(Me.BtnRightAxisLabelFont)
        Me.Controls.Add(Me.HeadingUnderline37)
        Me.Controls.Add(Me.PanelNC7)
        Me.Controls.Add(Me.BtnLeftLabelShift)
        Me.Controls.Add(Me.ComboLeftLabel)
        Me.Controls.Add(Me.BtnLeftAxisLabelFont)
        Me.Controls.Add(Me.CheckLeftLabel)
        Me.Controls.Add(Me.CheckRightLabel)
        Me.Controls.Add(Me.PanelNC20)
        Me.Controls.Add(Me.DropDownHistoScale)
        Me.Controls.Add(Me.LabelNC19)
        Me.Controls.Add(Me.HeadingUnderline18)
        Me.Controls.Add(Me.PanelNC4)
        Me.Controls.Add(Me.ComboYAxisMax)
        Me.Controls.Add(Me.LabelNC17)
        Me.Controls.Add(Me.BtnExtendYAxis)
        Me.Controls.Add(Me.HeadingUnderline2)
        Me.Controls.Add(Me.LabelNC13)
        Me.Controls.Add(Me.LabelNC15)
        Me.Controls.Add(Me.PanelNC23)
        Me.Controls.Add(Me.PanelNC65)
        Me.Controls.Add(Me.BtnLine2Vert)
        Me.Controls.Add(Me.ComboYGrid2)
        Me.Controls.Add(Me.HeadingUnderline19)
        Me.Controls.Add(Me.CheckMinorGridY)
        Me.Controls.Add(Me.PanelNC64)
        Me.Controls.Add(Me.BtnLine1Vert)
        Me.Controls.Add(Me.ComboYGrid1)
        Me.Controls.Add(Me.CheckMajorGridY)
        Me.Controls.Add(Me.CheckLine1Vert)
        Me.Controls.Add(Me.PanelNC115)
        Me.Controls.Add(Me.Radio25)
        Me.Controls.Add(Me.Radio24)
        Me.Controls.Add(Me.Radio23)
        Me.Controls.Add(Me.Radio22)
        Me.Controls.Add(Me.Radio14)
        Me.Controls.Add(Me.Radio9)
        Me.Controls.Add(Me.Radio4)
        Me.Controls.Add(Me.Radio18)
        Me.Controls.Add(Me.Radio13)
        Me.Controls.Add(Me.Radio8)
        Me.Controls.Add(Me.Radio21)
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
        Me.Controls.Add(Me.Radio5)
        Me.Controls.Add(Me.ShapeContainer2)
        Me.Controls.Add(Me.SpinLegendShiftV)
        Me.Controls.Add(Me.Label167)
        Me.Controls.Add(Me.Label218)
        Me.Controls.Add(Me.SpinLegendMarginTop)
        Me.Controls.Add(Me.Label231)
        Me.Controls.Add(Me.Label220)
        Me.Controls.Add(Me.SpinLegendMarginRight)
        Me.Controls.Add(Me.SpinLegendMarginLeft)
        Me.Controls.Add(Me.SpinLegendMarginBottom)
        Me.Controls.Add(Me.Label219)
        Me.Controls.Add(Me.PanelNC133)
        Me.Controls.Add(Me.BtnLegendEntryOrderDown)
        Me.Controls.Add(Me.BtnLegendEntryOrderUp)
        Me.Controls.Add(Me.ListBoxLegendEntryOrder)
        Me.Controls.Add(Me.Label177)
        Me.Controls.Add(Me.HeadingUnderline64)
        Me.Controls.Add(Me.PanelNC136)
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.SpinLegendSpacingAfter)
        Me.Controls.Add(Me.DropDownLegendVertSpacingGrp)
        Me.Controls.Add(Me.HeadingUnderline67)
        Me.Controls.Add(Me.LabelNC64)
        Me.Controls.Add(Me.Label216)
        Me.Controls.Add(Me.Label217)
        Me.Controls.Add(Me.SpinLegendSpacingBefore)
        Me.Controls.Add(Me.PanelNC134)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.SpinLegMargInBottom)
        Me.Controls.Add(Me.SpinLegMargInRight)
        Me.Controls.Add(Me.SpinLegMargInTop)
        Me.Controls.Add(Me.SpinLegendMargBetweenRows)
        Me.Controls.Add(Me.SpinLegendMargSymText)
        Me.Controls.Add(Me.SpinLegMargInLeft)
        Me.Controls.Add(Me.Label203)
        Me.Controls.Add(Me.Label174)
        Me.Controls.Add(Me.SpinLegMargInBetweenColumns)
        Me.Controls.Add(Me.Label229)
        Me.Controls.Add(Me.HeadingUnderline65)
        Me.Controls.Add(Me.PanelNC61)
        Me.Controls.Add(Me.LabelNC58)
        Me.Controls.Add(Me.DropDownNumLegendColumns)
        Me.Controls.Add(Me.DropDownLegendEntryOrder)
        Me.Controls.Add(Me.HeadingUnderline44)
        Me.Controls.Add(Me.Label230)
        Me.Controls.Add(Me.PanelNC111)
        Me.Controls.Add(Me.PanelNC135)
        Me.Controls.Add(Me.PanelNC120)
        Me.Controls.Add(Me.BtnLegendOrderDown)
        Me.Controls.Add(Me.BtnLegendOrderUp)
        Me.Controls.Add(Me.PanelNC92)
        Me.Controls.Add(Me.PanelNC103)
        Me.Controls.Add(Me.BtnLegendTitleLayoutGroup)
        Me.Controls.Add(Me.BtnLegendTitleFontGroup)
        Me.Controls.Add(Me.TextBoxLegendTitleGroup)
        Me.Controls.Add(Me.CheckLegendTitleGroup)
        Me.Controls.Add(Me.PanelNC141)
        Me.Controls.Add(Me.SpinGLabVSpace)
        Me.Controls.Add(Me.CheckLegendVSpaceGroup)
        Me.Controls.Add(Me.CheckLegendNewColGroup)
        Me.Controls.Add(Me.PanelNC137)
        Me.Controls.Add(Me.SpinGLabelSymbolSizeI)
        Me.Controls.Add(Me.Label176)
        Me.Controls.Add(Me.CheckGLabelCustomSize)
        Me.Controls.Add(Me.PanelNC86)
        Me.Controls.Add(Me.BtnGLabelShiftI)
        Me.Controls.Add(Me.PanelNC85)
        Me.Controls.Add(Me.BtnGLabelFontI)
        Me.Controls.Add(Me.PanelNC84)
        Me.Controls.Add(Me.TextBoxGLabelText)
        Me.Controls.Add(Me.CheckGLabelCustomLabel)
        Me.Controls.Add(Me.CheckGLabelCustomLayout)
        Me.Controls.Add(Me.CheckGLabelCustomFont)
        Me.Controls.Add(Me.HeadingUnderline54)
        Me.Controls.Add(Me.HeadingUnderline52)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.PanelNC76)
        Me.Controls.Add(Me.SpinTLabelWidth)
        Me.Controls.Add(Me.Label187)
        Me.Controls.Add(Me.SpinTLabelLength)
        Me.Controls.Add(Me.Label178)
        Me.Controls.Add(Me.LabelNC40)
        Me.Controls.Add(Me.DropDownTLabelWidthSource)
        Me.Controls.Add(Me.HeadingUnderline56)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Label191)
        Me.Controls.Add(Me.DropDownTLabelColorSource)
        Me.Controls.Add(Me.BtnTLabelShift)
        Me.Controls.Add(Me.BtnTLabelFont)
        Me.Controls.Add(Me.HeadingUnderline57)
        Me.Controls.Add(Me.PanelNC78)
        Me.Controls.Add(Me.PanelNC79)
        Me.Controls.Add(Me.ListBoxLegendExtraLines)
        Me.Controls.Add(Me.PanelNC81)
        Me.Controls.Add(Me.PanelNC118)
        Me.Controls.Add(Me.BtnLegendTitleLayoutValue)
        Me.Controls.Add(Me.BtnLegendTitleFontValue)
        Me.Controls.Add(Me.TextBoxLegendTitleValue)
        Me.Controls.Add(Me.CheckLegendTitleValue)
        Me.Controls.Add(Me.PanelNC143)
        Me.Controls.Add(Me.SpinVLabVSpace)
        Me.Controls.Add(Me.CheckLegendVSpaceValue)
        Me.Controls.Add(Me.CheckLegendNewColValue)
        Me.Controls.Add(Me.TextBoxValueLineLabel)
        Me.Controls.Add(Me.PanelNC83)
        Me.Controls.Add(Me.SpinVLabelLengthI)
        Me.Controls.Add(Me.PanelNC93)
        Me.Controls.Add(Me.SpinVLabelWidthI)
        Me.Controls.Add(Me.PanelNC94)
        Me.Controls.Add(Me.BtnVLabelShiftI)
        Me.Controls.Add(Me.PanelNC95)
        Me.Controls.Add(Me.BtnVLabelFontI)
        Me.Controls.Add(Me.Label186)
        Me.Controls.Add(Me.CheckVLabCustomLength)
        Me.Controls.Add(Me.CheckVLabCustomWidth)
        Me.Controls.Add(Me.CheckVLabCustomLayout)
        Me.Controls.Add(Me.CheckVLabCustomFont)
        Me.Controls.Add(Me.HeadingUnderline58)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.PanelNC96)
        Me.Controls.Add(Me.SpinVLabelWidth)
        Me.Controls.Add(Me.Label192)
        Me.Controls.Add(Me.SpinVLabelLength)
        Me.Controls.Add(Me.Label193)
        Me.Controls.Add(Me.LabelNC54)
        Me.Controls.Add(Me.DropDownVLabelWidthSource)
        Me.Controls.Add(Me.HeadingUnderline59)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Label202)
        Me.Controls.Add(Me.DropDownVLabelColorSource)
        Me.Controls.Add(Me.BtnVLabelShift)
        Me.Controls.Add(Me.BtnVLabelFont)
        Me.Controls.Add(Me.HeadingUnderline60)
        Me.Controls.Add(Me.Panel18)
        Me.Controls.Add(Me.HeadingUnderline23)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.TabControlNC2)
        Me.Controls.Add(Me.PanelNC127)
        Me.Controls.Add(Me.BtnDeleteLine)
        Me.Controls.Add(Me.ListBoxExtraLines)
        Me.Controls.Add(Me.BtnAddLine)
        Me.Controls.Add(Me.HeadingUnderline25)
        Me.Controls.Add(Me.PanelNC128)
        Me.Controls.Add(Me.TextBoxRefLineY2)
        Me.Controls.Add(Me.LabelNC23)
        Me.Controls.Add(Me.TextBoxRefLineY1)
        Me.Controls.Add(Me.LabelNC22)
        Me.Controls.Add(Me.BtnRefLine)
        Me.Controls.Add(Me.LabelNC2)
        Me.Controls.Add(Me.LabelNC3)
        Me.Controls.Add(Me.LabelNC38)
        Me.Controls.Add(Me.TextBoxRefLineX2)
        Me.Controls.Add(Me.LabelNC43)
        Me.Controls.Add(Me.TextBoxRefLineX1)
        Me.Controls.Add(Me.LabelNC47)
        Me.Controls.Add(Me.LabelNC14)
        Me.Controls.Add(Me.LabelNC49)
        Me.Controls.Add(Me.LabelNC46)
        Me.Controls.Add(Me.LabelNC48)
        Me.Controls.Add(Me.LabelNC44)
        Me.Controls.Add(Me.PanelNC129)
        Me.Controls.Add(Me.HeadingUnderline6)
        Me.Controls.Add(Me.BtnDeleteComment)
        Me.Controls.Add(Me.ListBoxComment)
        Me.Controls.Add(Me.BtnAddComment)
        Me.Controls.Add(Me.PanelNC131)
        Me.Controls.Add(Me.SpinCommentShiftV)
        Me.Controls.Add(Me.TextBoxCommentLocationV)
        Me.Controls.Add(Me.LabelNC27)
        Me.Controls.Add(Me.LabelNC25)
        Me.Controls.Add(Me.LabelNC4)
        Me.Controls.Add(Me.LabelNC5)
        Me.Controls.Add(Me.LabelNC7)
        Me.Controls.Add(Me.SpinCommentShiftH)
        Me.Controls.Add(Me.Label172)
        Me.Controls.Add(Me.TextBoxCommentLocationH)
        Me.Controls.Add(Me.Label170)
        Me.Controls.Add(Me.SpinCommentAngle)
        Me.Controls.Add(Me.BtnCommentFont)
        Me.Controls.Add(Me.TextBoxComment)
        Me.Controls.Add(Me.LabelNC26)
        Me.Controls.Add(Me.LabelNC12)
        Me.Controls.Add(Me.LabelNC8)
        Me.Controls.Add(Me.LabelNC42)
        Me.Controls.Add(Me.LabelNC45)
        Me.Controls.Add(Me.LabelNC56)
        Me.Controls.Add(Me.Panel21)
        Me.Controls.Add(Me.PanelNC58)
        Me.Controls.Add(Me.BtnDotPlotHort)
        Me.Controls.Add(Me.PanelNC60)
        Me.Controls.Add(Me.BtnBoxPlotHort)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.BtnOrderDownHort)
        Me.Controls.Add(Me.CheckDotPlotHort)
        Me.Controls.Add(Me.BtnOrderUpHort)
        Me.Controls.Add(Me.ListBoxBorderOrderHort)
        Me.Controls.Add(Me.CheckBoxPlotHort)
        Me.Controls.Add(Me.HeadingUnderline7)
        Me.Controls.Add(Me.PanelNC70)
        Me.Controls.Add(Me.PanelNC80)
        Me.Controls.Add(Me.LabelNC33)
        Me.Controls.Add(Me.BtnInteriorFill)
        Me.Controls.Add(Me.SpinIntTransparency)
        Me.Controls.Add(Me.CheckInteriorFill)
        Me.Controls.Add(Me.HeadingUnderline30)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.PanelNC71)
        Me.Controls.Add(Me.SpinBGTransparency)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.BtnBackgroundFill)
        Me.Controls.Add(Me.CheckBackgroundFill)
        Me.Controls.Add(Me.CheckBackgroundFrame)
        Me.Controls.Add(Me.PanelNC68)
        Me.Controls.Add(Me.BtnBackgroundFrame)
        Me.Controls.Add(Me.HeadingUnderline42)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SpinDataHeight)
        Me.Controls.Add(Me.SpinDataWidth)
        Me.Controls.Add(Me.HeadingUnderline11)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.SpinBorderRight)
        Me.Controls.Add(Me.SpinBorderLeft)
        Me.Controls.Add(Me.SpinBorderBottom)
        Me.Controls.Add(Me.SpinBorderTop)
        Me.Controls.Add(Me.HeadingUnderline14)
        Me.Controls.Add(Me.Label146)
        Me.Controls.Add(Me.Label151)
        Me.Controls.Add(Me.Label160)
        Me.Controls.Add(Me.Label161)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.PanelNC66)
        Me.Controls.Add(Me.BtnPaintLast)
        Me.Controls.Add(Me.BtnPaintFirst)
        Me.Controls.Add(Me.Label108)
        Me.Controls.Add(Me.HeadingLine4)
        Me.Controls.Add(Me.BtnPaintDown)
        Me.Controls.Add(Me.BtnPaintUp)
        Me.Controls.Add(Me.ListBoxDrawOrder)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.PanelNC67)
        Me.Controls.Add(Me.HeadingUnderline10)
        Me.Controls.Add(Me.BtnExNewData)
        Me.Controls.Add(Me.PanelNC24)
        Me.Controls.Add(Me.CheckExXIntsOnly)
        Me.Controls.Add(Me.HeadingUnderline9)
        Me.Controls.Add(Me.CheckExYIntsOnly)
        Me.Controls.Add(Me.ComboExYMin)
        Me.Controls.Add(Me.LabelNC60)
        Me.Controls.Add(Me.ComboExYMax)
        Me.Controls.Add(Me.LabelNC35)
        Me.Controls.Add(Me.LabelNC52)
        Me.Controls.Add(Me.ComboExXMax)
        Me.Controls.Add(Me.ComboExXMin)
        Me.Controls.Add(Me.LabelNC36)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.LabelNC32)
        Me.Controls.Add(Me.SpinExNumPoints)
        Me.Controls.Add(Me.SpinExNumGroups)
        Me.Controls.Add(Me.HeadingUnderline50)
        Me.Controls.Add(Me.Label169)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Controls.Add(Me.PanelBlueBorder4)
        Me.Controls.Add(Me.PanelNC104)
        Me.Controls.Add(Me.PanelBlueBorder6)
        Me.Controls.Add(Me.PanelPicBox)
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.PanelNC105)
        Me.Controls.Add(Me.CheckExActualSize)
        Me.Controls.Add(Me.PanelBlueBorder3)
        Me.Controls.Add(Me.PanelNC108)
        Me.Controls.Add(Me.PanelCurvedExHide)
        Me.Controls.Add(Me.BtnExHide)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.DropDownHistoType)
        Me.Controls.Add(Me.LabelNC61)
        Me.Controls.Add(Me.CheckHistoFill)
        Me.Controls.Add(Me.CheckHistoFrame)
        Me.Controls.Add(Me.PanelNC112)
        Me.Controls.Add(Me.BtnHistoFrame)
        Me.Controls.Add(Me.PanelNC113)
        Me.Controls.Add(Me.BtnHistoFill)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.SpinHistoFillTransparency)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.PanelNC12)
        Me.Controls.Add(Me.PanelNC18)
        Me.Controls.Add(Me.BtnDtraceFill)
        Me.Controls.Add(Me.LabelNC18)
        Me.Controls.Add(Me.SpinDTraceTransparency)
        Me.Controls.Add(Me.CheckDTraceFill)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.BtnDTraceLine)
        Me.Controls.Add(Me.CheckDTraceLine)
        Me.Controls.Add(Me.PanelNC29)
        Me.Controls.Add(Me.HeadingUnderline4)
        Me.Controls.Add(Me.PanelNC45)
        Me.Controls.Add(Me.PanelNC55)
        Me.Controls.Add(Me.BtnNormalFill)
        Me.Controls.Add(Me.LabelNC50)
        Me.Controls.Add(Me.SpinNormalTransparency)
        Me.Controls.Add(Me.CheckNormalFill)
        Me.Controls.Add(Me.PanelNC56)
        Me.Controls.Add(Me.BtnNormalLine)
        Me.Controls.Add(Me.CheckNormalLine)
        Me.Controls.Add(Me.PanelNC30)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.BtnFreqPolyFill)
        Me.Controls.Add(Me.LabelNC24)
        Me.Controls.Add(Me.SpinFreqPolyTransparency)
        Me.Controls.Add(Me.CheckFreqPolyFill)
        Me.Controls.Add(Me.PanelNC41)
        Me.Controls.Add(Me.BtnFreqPolyLine)
        Me.Controls.Add(Me.CheckFreqPolyLine)
        Me.Controls.Add(Me.PanelNC73)
        Me.Controls.Add(Me.BtnMeanLine)
        Me.Controls.Add(Me.CheckMeanLine)
        Me.Controls.Add(Me.SpinNormalNumPoints)
        Me.Controls.Add(Me.LabelNC51)
        Me.Controls.Add(Me.SpinDTraceNumPoints)
        Me.Controls.Add(Me.LabelNC53)
        Me.Controls.Add(Me.LabelNC57)
        Me.Controls.Add(Me.SpinDTracePcntData)
        Me.Controls.Add(Me.HeadingUnderline16)
        Me.Controls.Add(Me.CheckInteriorLines)
        Me.Controls.Add(Me.LabelNC37)
        Me.Controls.Add(Me.SpinMaxUniques)
        Me.Controls.Add(Me.PanelNC57)
        Me.Controls.Add(Me.LabelNC55)
        Me.Controls.Add(Me.LabelNC59)
        Me.Controls.Add(Me.TextBoxBinNumMin)
        Me.Controls.Add(Me.TextBoxBinNumMax)
        Me.Controls.Add(Me.DropDownBinIntervalType)
        Me.Controls.Add(Me.SpinBinCount)
        Me.Controls.Add(Me.ComboBinInterval)
        Me.Controls.Add(Me.RadioBinAuto)
        Me.Controls.Add(Me.RadioBinInterval)
        Me.Controls.Add(Me.RadioBinCount)
        Me.Controls.Add(Me.PanelNC59)
        Me.Controls.Add(Me.HeadingUnderline3)
        Me.Controls.Add(Me.PanelNC82)
        Me.Controls.Add(Me.LabelNC62)
        Me.Controls.Add(Me.TextBoxBinIntMin)
        Me.Controls.Add(Me.CheckCumulativeScale)
        Me.Controls.Add(Me.BtnDetach)
        Me.Controls.Add(Me.LabelNC63)
        Me.Controls.Add(Me.DropDownShowLegend)
        Me.Controls.Add(Me.PanelNC98)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PanelHelp)
        Me.Controls.Add(Me.BtnHelp)
        Me.Controls.Add(Me.PanelNC110)
        Me.Controls.Add(Me.RichTextBoxNotes)
        Me.Controls.Add(Me.HeadingLine5)
        Me.Controls.Add(Me.HeadingLine6)
        Me.Controls.Add(Me.HeadingLine1)
        Me.Controls.Add(Me.HeadingLine3)
        Me.Controls.Add(Me.HeadingLine8)
        Me.Controls.Add(Me.HeadingLine7)
        Me.Controls.Add(Me.BtnTopRefLabFormat)
        Me.Controls.Add(Me.BtnBottomRefLabFormat)
        Me.Controls.Add(Me.BtnLeftRefLabFormat)
        Me.Controls.Add(Me.BtnRightRefLabFormat)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.CheckCancelInteractive)
        Me.Controls.Add(Me.panelComments)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.DetailSplitContainer)
        Me.Controls.Add(Me.BlueBorderPanel1)
        Me.Controls.Add(Me.NcPanel1)
        Me.Controls.Add(Me.OrangeButton1)
        Me.Controls.Add(Me.OrangeButton2)
        Me.Controls.Add(Me.OrangeButton3)
        Me.Controls.Add(Me.OrangeButton4)
        Me.Controls.Add(Me.OrangeButton5)
        Me.Controls.Add(Me.OrangeButton6)
        Me.Controls.Add(Me.OrangeButton7)
        Me.Controls.Add(Me.OrangeButton8)
        Me.Controls.Add(Me.OrangeButton9)
        Me.Controls.Add(Me.OrangeButton10)
        Me.Controls.Add(Me.OrangeButton11)
        Me.Controls.Add(Me.OrangeButton12)
        Me.Controls.Add(Me.OrangeButton13)
        Me.Controls.Add(Me.OrangeButton14)
        Me.Controls.Add(Me.OrangeButton15)
        Me.Controls.Add(Me.OrangeButton16)
        Me.Controls.Add(Me.BlueBorderPanel2)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.NcPanel2)
        Me.Controls.Add(Me.NcPanel3)
        Me.Controls.Add(Me.NcButton1)
        Me.Controls.Add(Me.NcButton2)
        Me.Controls.Add(Me.NcComboBox1)
        Me.Controls.Add(Me.NcCheckBox1)
        Me.Controls.Add(Me.NcCheckBox2)
        Me.Controls.Add(Me.NcPanel4)
        Me.Controls.Add(Me.NcButton3)
        Me.Controls.Add(Me.NcComboBox2)
        Me.Controls.Add(Me.NcButton4)
        Me.Controls.Add(Me.NcCheckBox3)
        Me.Controls.Add(Me.NcPanel5)
        Me.Controls.Add(Me.NcButton5)
        Me.Controls.Add(Me.NcComboBox3)
        Me.Controls.Add(Me.NcButton6)
        Me.Controls.Add(Me.NcCheckBox4)
        Me.Controls.Add(Me.NcPanel6)
        Me.Controls.Add(Me.NcButton7)
        Me.Controls.Add(Me.NcComboBox4)
        Me.Controls.Add(Me.NcButton8)
        Me.Controls.Add(Me.NcPanel7)
        Me.Controls.Add(Me.NcPanel8)
        Me.Controls.Add(Me.NcButton9)
        Me.Controls.Add(Me.NcComboBox5)
        Me.Controls.Add(Me.NcButton10)
        Me.Controls.Add(Me.SkinButBorderHist)
        Me.Controls.Add(Me.SkinButDTraceLine)
        Me.Controls.Add(Me.SkinButFreqPoly)
        Me.Controls.Add(Me.SkinButNormal)
        Me.Controls.Add(Me.SkinButMeanLineHort)
        Me.Controls.Add(Me.SkinButAxisX)
        Me.Controls.Add(Me.SkinButAxisX2)
        Me.Controls.Add(Me.SkinButAxisY2)
        Me.Controls.Add(Me.SkinButAxisY)
        Me.Controls.Add(Me.SkinButGridLineMajX)
        Me.Controls.Add(Me.SkinButGridLineMinX)
        Me.Controls.Add(Me.SkinButGridLineX)
        Me.Controls.Add(Me.SkinButGridLineY)
        Me.Controls.Add(Me.SkinButGridLineMajY2)
        Me.Controls.Add(Me.SkinButGridLineMinY2)
        Me.Controls.Add(Me.SkinButGridLineX2)
        Me.Controls.Add(Me.SkinButGridLineY2)
        Me.Controls.Add(Me.SkinButTitleBackFrame)
        Me.Controls.Add(Me.SkinButLegend)
        Me.Controls.Add(Me.SkinButLineType)
        Me.Controls.Add(Me.cmbLineType)
        Me.Controls.Add(Me.SkinButDTraceLineFill)
        Me.Controls.Add(Me.SkinButFreqPolyFill)
        Me.Controls.Add(Me.SkinButNormalFill)
        Me.Controls.Add(Me.SkinButBackFrameFill)
        Me.Controls.Add(Me.SkinButInteriorFill)
        Me.Controls.Add(Me.SkinButLegendFill)
        Me.Controls.Add(Me.SkinButHistFill)
        Me.Controls.Add(Me.SplitButton43)
        Me.Controls.Add(Me.SplitButton35)
        Me.Controls.Add(Me.SplitButton30)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.SplitButton7)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.CheckedListBox12)
        Me.Controls.Add(Me.CheckedListBoxControl40)
        Me.Controls.Add(Me.CheckedListBox2)
        Me.Controls.Add(Me.TextBoxNC4)
        Me.Controls.Add(Me.TextBoxNC3)
        Me.Controls.Add(Me.TextBoxNC2)
        Me.Controls.Add(Me.TextBoxNC1)
        Me.Controls.Add(Me.SplitButton13)
        Me.Controls.Add(Me.TextBox07)
        Me.Controls.Add(Me.TextBoxNC5)
        Me.Controls.Add(Me.TextBox03)
        Me.Controls.Add(Me.SpinBox05)
        Me.Controls.Add(Me.SpinBoxNC1)
        Me.Controls.Add(Me.SpinBoxNC2)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.Panel83)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox93)
        Me.Controls.Add(Me.CheckBox83)
        Me.Controls.Add(Me.CheckBox33)
        Me.Controls.Add(Me.CheckBox73)
        Me.Controls.Add(Me.CheckBox63)
        Me.Controls.Add(Me.ComboBox42)
        Me.Controls.Add(Me.ComboBox53)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CheckBox55)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.SpinBox43)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.PanelControl42)
        Me.Controls.Add(Me.CheckBoxControl88)
        Me.Controls.Add(Me.CheckBoxControl86)
        Me.Controls.Add(Me.CheckBoxControl52)
        Me.Controls.Add(Me.CheckBoxControl84)
        Me.Controls.Add(Me.CheckBoxControl82)
        Me.Controls.Add(Me.CheckBoxControl60)
        Me.Controls.Add(Me.CheckBoxControl58)
        Me.Controls.Add(Me.TextBoxControl62)
        Me.Controls.Add(Me.TextBoxControl50)
        Me.Controls.Add(Me.SpinBoxControl70)
        Me.Controls.Add(Me.SpinBoxControl66)
        Me.Controls.Add(Me.SpinBoxControl56)
        Me.Controls.Add(Me.ChartPictureBox)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.BinWidthLabel)
        Me.Controls.Add(Me.SplitContainer53)
        Me.Controls.Add(Me.TabControlNc26)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.HeadingUnderline24)
        Me.Controls.Add(Me.CheckBox44)
        Me.Controls.Add(Me.Panel41)
        Me.Controls.Add(Me.Panel35)
        Me.Controls.Add(Me.Button302)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.ComboBox33)
        Me.Controls.Add(Me.ShowLabelsCheckBox)
        Me.Controls.Add(Me.PanelFive)
        Me.Controls.Add(Me.SpinBoxThree)
        Me.Controls.Add(Me.ButtonFormatGraphic)
        Me.Controls.Add(Me.CheckBoxHist_Cumulative)
        Me.Controls.Add(Me.CheckBoxHist_ActiveFill)
        Me.Controls.Add(Me.PanelHist_ActiveFill)
        Me.Controls.Add(Me.CheckBoxHist_ActiveLine)
        Me.Controls.Add(Me.PanelHist_ActiveLine)
        Me.Controls.Add(Me.CheckBoxHor_InteriorLines)
        Me.Controls.Add(Me.CheckBoxVert_ActiveLine)
        Me.Controls.Add(Me.PanelVert_ActiveLine)
        Me.Controls.Add(Me.CheckBoxVert_ActiveFill)
        Me.Controls.Add(Me.PanelVert_ActiveFill)
        Me.Controls.Add(Me.CheckBoxFreq_ActiveLine)
        Me.Controls.Add(Me.PanelFreq_ActiveLine)
        Me.Controls.Add(Me.CheckBoxFreq_ActiveFill)
        Me.Controls.Add(Me.PanelFreq_ActiveFill)
        Me.Controls.Add(Me.CheckBoxNorm_ActiveLine)
        Me.Controls.Add(Me.PanelNorm_ActiveLine)
        Me.Controls.Add(Me.CheckBoxNorm_ActiveFill)
        Me.Controls.Add(Me.PanelNorm_ActiveFill)
        Me.Controls.Add(Me.CheckBoxHor_MeanLine)
        Me.Controls.Add(Me.PanelHor_MeanLine)
        Me.Controls.Add(Me.CheckBoxPnt_ShowBackgroundFrame)
        Me.Controls.Add(Me.PanelPnt_ShowBackgroundFrame)
        Me.Controls.Add(Me.CheckBoxPnt_ShowBackgroundFill)
        Me.Controls.Add(Me.PanelPnt_ShowBackgroundFill)
        Me.Controls.Add(Me.CheckBoxPnt_ShowInteriorFill)
        Me.Controls.Add(Me.PanelPnt_ShowInteriorFill)
        Me.Controls.Add(Me.CheckBoxHor_LabelsActive)
        Me.Controls.Add(Me.PanelHor_LabelsActive)
        Me.Controls.Add(Me.CheckBoxVert_LabelsActive)
        Me.Controls.Add(Me.PanelVert_LabelsActive)
        Me.Controls.Add(Me.CheckBoxHor_AxisActive)
        Me.Controls.Add(Me.PanelHor_AxisActive)
        Me.Controls.Add(Me.CheckBoxVert_AxisActive)
        Me.Controls.Add(Me.PanelVert_AxisActive)
        Me.Controls.Add(Me.CheckBoxHor_AxisLineActive)
        Me.Controls.Add(Me.PanelHor_AxisLineActive)
        Me.Controls.Add(Me.CheckBoxVert_AxisLineActive)
        Me.Controls.Add(Me.PanelVert_AxisLineActive)
        Me.Controls.Add(Me.CheckBoxHor_RefLinesActive)
        Me.Controls.Add(Me.PanelHor_RefLinesActive)
        Me.Controls.Add(Me.CheckBoxVert_RefLinesActive)
        Me.Controls.Add(Me.PanelVert_RefLinesActive)
        Me.Controls.Add(Me.CheckBoxHor_AxisRefArea)
        Me.Controls.Add(Me.PanelHor_AxisRefArea)
        Me.Controls.Add(Me.CheckBoxVert_AxisRefArea)
        Me.Controls.Add(Me.PanelVert_AxisRefArea)
        Me.Controls.Add(Me.CheckBoxHor_LabelNames)
        Me.Controls.Add(Me.PanelHor_LabelNames)
        Me.Controls.Add(Me.CheckBoxVert_LabelNames)
        Me.Controls.Add(Me.PanelVert_LabelNames)
        Me.Controls.Add(Me.CheckBoxHor_AxisTicksMajor)
        Me.Controls.Add(Me.PanelHor_AxisTicksMajor)
        Me.Controls.Add(Me.CheckBoxVert_AxisTicksMajor)
        Me.Controls.Add(Me.PanelVert_AxisTicksMajor)
        Me.Controls.Add(Me.CheckBoxHor_TickLine)
        Me.Controls.Add(Me.PanelHor_TickLine)
        Me.Controls.Add(Me.CheckBoxVert_TickLine)
        Me.Controls.Add(Me.PanelVert_TickLine)
        Me.Controls.Add(Me.CheckBoxHor_AxisTicksMinor)
        Me.Controls.Add(Me.PanelHor_AxisTicksMinor)
        Me.Controls.Add(Me.CheckBoxVert_AxisTicksMinor)
        Me.Controls.Add(Me.PanelVert_AxisTicksMinor)
        Me.Controls.Add(Me.CheckBoxHor_TickLineMinor)
        Me.Controls.Add(Me.PanelHor_TickLineMinor)
        Me.Controls.Add(Me.CheckBoxVert_TickLineMinor)
        Me.Controls.Add(Me.PanelVert_TickLineMinor)
        Me.Controls.Add(Me.CheckBoxHor_Grid_Hort)
        Me.Controls.Add(Me.PanelHor_Grid_Hort)
        Me.Controls.Add(Me.CheckBoxVert_Grid_Hort)
        Me.Controls.Add(Me.PanelVert_Grid_Hort)
        Me.Controls.Add(Me.CheckBoxHor_GridMajorLines)
        Me.Controls.Add(Me.PanelHor_GridMajorLines)
        Me.Controls.Add(Me.CheckBoxVert_GridMajorLines)
        Me.Controls.Add(Me.PanelVert_GridMajorLines)
        Me.Controls.Add(Me.CheckBoxHor_GridMinorLines)
        Me.Controls.Add(Me.PanelHor_GridMinorLines)
        Me.Controls.Add(Me.CheckBoxVert_GridMinorLines)
        Me.Controls.Add(Me.PanelVert_GridMinorLines)
        Me.Controls.Add(Me.CheckBoxHor_AddRefLine)
        Me.Controls.Add(Me.PanelHor_AddRefLine)
        Me.Controls.Add(Me.CheckBoxVert_AddRefLine)
        Me.Controls.Add(Me.PanelVert_AddRefLine)
        Me.Controls.Add(Me.CheckBoxHor_GridDotLineActive)
        Me.Controls.Add(Me.PanelHor_GridDotLineActive)
        Me.Controls.Add(Me.CheckBoxVert_GridDotLineActive)
        Me.Controls.Add(Me.PanelVert_GridDotLineActive)
        Me.Controls.Add(Me.CheckBoxShowLegend)
        Me.Controls.Add(Me.CheckBoxLegendLabelsActive)
        Me.Controls.Add(Me.PanelLegendLabelsActive)
        Me.Controls.Add(Me.CheckBoxShowLegendLabel2)
        Me.Controls.Add(Me.PanelShowLegendLabel2)
        Me.Controls.Add(Me.CheckBoxShowLegendFrame)
        Me.Controls.Add(Me.PanelShowLegendFrame)
        Me.Controls.Add(Me.CheckBoxShowLegendFill)
        Me.Controls.Add(Me.PanelShowLegendFill)
        Me.Controls.Add(Me.CheckBoxHor_NewRows)
        Me.Controls.Add(Me.ComboBoxHor_VarsIndex)
        Me.Controls.Add(Me.CheckBoxVert_NewRows)
        Me.Controls.Add(Me.ComboBoxVert_VarsIndex)
        Me.Controls.Add(Me.CheckBoxHor_ShowVertSpace)
        Me.Controls.Add(Me.PanelHor_ShowVertSpace)
        Me.Controls.Add(Me.CheckBoxVert_ShowVertSpace)
        Me.Controls.Add(Me.PanelVert_ShowVertSpace)
        Me.Controls.Add(Me.CheckBoxHor_CustomTitle)
        Me.Controls.Add(Me.PanelHor_CustomTitle)
        Me.Controls.Add(Me.CheckBoxVert_CustomTitle)
        Me.Controls.Add(Me.PanelVert_CustomTitle)
        Me.Controls.Add(Me.CheckBoxHor_ShowGroups)
        Me.Controls.Add(Me.PanelHor_ShowGroups)
        Me.Controls.Add(Me.PanelHor_ShowGroupsLabelDist)
        Me.Controls.Add(Me.CheckBoxHor_CustomFont)
        Me.Controls.Add(Me.PanelHor_CustomFont)
        Me.Controls.Add(Me.CheckBoxHor_ShowByGroups)
        Me.Controls.Add(Me.PanelHor_ShowByGroups)
        Me.Controls.Add(Me.CheckBoxHor_CustomLayout)
        Me.Controls.Add(Me.PanelHor_CustomLayout)
        Me.Controls.Add(Me.CheckBoxHor_CustomWidth)
        Me.Controls.Add(Me.PanelHor_CustomWidth)
        Me.Controls.Add(Me.CheckBoxHor_CustomLength)
        Me.Controls.Add(Me.PanelHor_CustomLength)
        Me.Controls.Add(Me.CheckBoxVert_CustomFont)
        Me.Controls.Add(Me.PanelVert_CustomFont)
        Me.Controls.Add(Me.CheckBoxVert_CustomLayout)
        Me.Controls.Add(Me.PanelVert_CustomLayout)
        Me.Controls.Add(Me.CheckBoxVert_CustomWidth)
        Me.Controls.Add(Me.PanelVert_CustomWidth)
        Me.Controls.Add(Me.CheckBoxVert_CustomLength)
        Me.Controls.Add(Me.PanelVert_CustomLength)
        Me.Controls.Add(Me.CheckBoxHor_Title)
        Me.Controls.Add(Me.PanelHor_Title)
        Me.Controls.Add(Me.CheckBoxVert_Title)
        Me.Controls.Add(Me.PanelVert_Title)
        Me.Controls.Add(Me.CheckBoxHor_Title_Font)
        Me.Controls.Add(Me.PanelHor_Title_Font)
        Me.Controls.Add(Me.CheckBoxVert_Title_Font)
        Me.Controls.Add(Me.PanelVert_Title_Font)
        Me.Controls.Add(Me.CheckBoxHor_GroupTitle)
        Me.Controls.Add(Me.PanelHor_GroupTitle)
        Me.Controls.Add(Me.CheckBoxVert_GroupTitle)
        Me.Controls.Add(Me.PanelVert_GroupTitle)
        Me.Controls.Add(Me.CheckBoxHor_Group_Font)
        Me.Controls.Add(Me.PanelHor_Group_Font)
        Me.Controls.Add(Me.CheckBoxVert_Group_Font)
        Me.Controls.Add(Me.PanelVert_Group_Font)
        Me.Controls.Add(Me.CheckBoxExtBound1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.SpinBox51)
        Me.Controls.Add(Me.SpinBox50)
        Me.Controls.Add(Me.SpinBox132)
        Me.Controls.Add(Me.SpinBox09)
        Me.Controls.Add(Me.SpinBox10)
        Me.Controls.Add(Me.SpinBox08)
        Me.Controls.Add(Me.SpinBox16)
        Me.Controls.Add(Me.SpinBox11)
        Me.Controls.Add(Me.SpinBox122)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.SpinBox23)
        Me.Controls.Add(Me.SpinBox52)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.SpinBox01)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBoxNc52)
        Me.Controls.Add(Me.SpinBoxControl08)
        Me.Controls.Add(Me.SpinBoxControl12)
        Me.Controls.Add(Me.SpinBoxControl96)
        Me.Controls.Add(Me.SpinBoxControl100)
        Me.Controls.Add(Me.SpinBox06)
        Me.Controls.Add(Me.SpinBox052)
        Me.Controls.Add(Me.SpinBox04)
        Me.Controls.Add(Me.SpinBox03)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.SpinBoxOne)
        Me.Controls.Add(Me.SpinBoxTwo)
        Me.Controls.Add(Me.SpinBoxFour)
        Me.Controls.Add(Me.SpinBox42)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.SpinBox36)
        Me.Controls.Add(Me.SpinBox41)
        Me.Controls.Add(Me.SpinBoxNc32)
        Me.Controls.Add(Me.SpinBox46)
        Me.Controls.Add(Me.SpinBox45)
        Me.Controls.Add(Me.SplitButton14)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton8)
        Me.Controls.Add(Me.SplitButton6)
        Me.Controls.Add(Me.SplitButton9)
        Me.Controls.Add(Me.SplitButton47)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.SplitButton122)
        Me.Controls.Add(Me.SplitButton16)
        Me.Controls.Add(Me.SplitButton36)
        Me.Controls.Add(Me.SplitButton05)
        Me.Controls.Add(Me.SplitButton02)
        Me.Controls.Add(Me.SplitButton21)
        Me.Controls.Add(Me.SplitButton132)
        Me.Controls.Add(Me.SplitButton51)
        Me.Controls.Add(Me.SplitButton46)
        Me.Controls.Add(Me.SplitButton15)
        Me.Controls.Add(Me.SplitButton10)
        Me.Controls.Add(Me.CheckedListBox55)
        Me.Controls.Add(Me.ButtonNC4)
        Me.Controls.Add(Me.ButtonNC3)
        Me.Controls.Add(Me.ButtonNC6)
        Me.Controls.Add(Me.ButtonNC5)
        Me.Controls.Add(Me.ComboBoxSelector)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.CheckBoxTwo)
        Me.Controls.Add(Me.RadioButtonOne)
        Me.Controls.Add(Me.RadioButtonThree)
        Me.Controls.Add(Me.RadioButtonTwo)
        Me.Controls.Add(Me.TextBoxThree)
        Me.Controls.Add(Me.TextBoxOne)
        Me.Controls.Add(Me.TextBoxTwo)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Panel23)
        Me.Controls.Add(Me.Panel22)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.Panel16)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.CheckBoxOne)
        Me.Controls.Add(Me.CheckBox43)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Panel33)
        Me.Controls.Add(Me.Panel36)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.CheckBox29)
        Me.Controls.Add(Me.Panel25)
        Me.Controls.Add(Me.CheckBox30)
        Me.Controls.Add(Me.Panel20)
        Me.Controls.Add(Me.ComboBox27)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button262)
        Me.Controls.Add(Me.Button232)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button142)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.SpinBox012)
        Me.Controls.Add(Me.ComboBoxOne)
        Me.Controls.Add(Me.ComboBox322)
        Me.Controls.Add(Me.ComboBoxTwo)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox36)
        Me.Controls.Add(Me.ComboBox05)
        Me.Controls.Add(Me.ComboBox03)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.ComboBox15)
        Me.Controls.Add(Me.ComboBoxNc16)
        Me.Controls.Add(Me.ComboBoxNc11)
        Me.Controls.Add(Me.ComboBox52)
        Me.Controls.Add(Me.ComboBox47)
        Me.Controls.Add(Me.CheckBox09)
        Me.Controls.Add(Me.Panel103)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.Panel132)
        Me.Controls.Add(Me.Button38)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.CheckBox72)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button152)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.PanelExtra)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox82)
        Me.Controls.Add(Me.CheckBox92)
        Me.Controls.Add(Me.Panel112)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.CheckBox62)
        Me.Controls.Add(Me.Panel52)
        Me.Controls.Add(Me.CheckBox56)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.Button242)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button222)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.Panel19)
        Me.Controls.Add(Me.SpinBox44)
        Me.Controls.Add(Me.Panel63)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.Panel42)
        Me.Controls.Add(Me.CheckBox35)
        Me.Controls.Add(Me.Panel133)
        Me.Controls.Add(Me.Panel102)
        Me.Controls.Add(Me.Panel104)
        Me.Controls.Add(Me.CheckBox52)
        Me.Controls.Add(Me.Panel142)
        Me.Controls.Add(Me.Panel143)
        Me.Controls.Add(Me.CheckBox45)
        Me.Controls.Add(Me.Panel46)
        Me.Controls.Add(Me.CheckBox442)
        Me.Controls.Add(Me.Panel40)
        Me.Controls.Add(Me.CheckBox37)
        Me.Controls.Add(Me.Panel332)
        Me.Controls.Add(Me.Panel31)
        Me.Controls.Add(Me.ButtonNc40)
        Me.Controls.Add(Me.ButtonNc45)
        Me.Controls.Add(Me.CheckBoxNc48)
        Me.Controls.Add(Me.CheckBoxNc43)
        Me.Controls.Add(Me.CheckBoxNc53)
        Me.Controls.Add(Me.CheckBoxNc37)
        Me.Controls.Add(Me.CheckBoxNc34)
        Me.Controls.Add(Me.Panel27)
        Me.Controls.Add(Me.Panel34)
        Me.Controls.Add(Me.CheckBoxControl61)
        Me.Controls.Add(Me.PanelControl54)
        Me.Controls.Add(Me.PanelControl55)
        Me.Controls.Add(Me.CheckBoxControl59)
        Me.Controls.Add(Me.Panel93)
        Me.Controls.Add(Me.Panel92)
        Me.Controls.Add(Me.PanelControl44)
        Me.Controls.Add(Me.PanelControl45)
        Me.Controls.Add(Me.CheckBoxControl53)
        Me.Controls.Add(Me.ComboBoxNc41)
        Me.Controls.Add(Me.ComboBoxNc46)
        Me.Controls.Add(Me.ButtonNc42)
        Me.Controls.Add(Me.ButtonNc47)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.Button46)
        Me.Controls.Add(Me.ButtonControl30)
        Me.Controls.Add(Me.ButtonControl31)
        Me.Controls.Add(Me.ButtonControl28)
        Me.Controls.Add(Me.ButtonControl29)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.ButtonControl78)
        Me.Controls.Add(Me.ButtonControl79)
        Me.Controls.Add(Me.ButtonControl74)
        Me.Controls.Add(Me.ButtonControl75)
        Me.Controls.Add(Me.ComboBox41)
        Me.Controls.Add(Me.ComboBox40)
        Me.Controls.Add(Me.CheckBox322)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.ButtonControl48)
        Me.Controls.Add(Me.ButtonControl49)
        Me.Controls.Add(Me.ButtonControl46)
        Me.Controls.Add(Me.ButtonControl47)
        Me.Controls.Add(Me.ComboBox21)
        Me.Controls.Add(Me.ComboBox222)
        Me.Controls.Add(Me.ComboBox)
        Me.Controls.Add(Me.ComboBoxControl26)
        Me.Controls.Add(Me.ComboBoxControl27)
        Me.Controls.Add(Me.ComboBoxControl18)
        Me.Controls.Add(Me.ComboBoxControl19)
        Me.Controls.Add(Me.ComboBoxNC1)
        Me.Controls.Add(Me.ComboBoxControl106)
        Me.Controls.Add(Me.ComboBoxControl107)
        Me.Controls.Add(Me.ComboBoxThree)
        Me.Controls.Add(Me.PanelControl06)
        Me.Controls.Add(Me.PanelControl94)
        Me.Controls.Add(Me.SpinBoxControl57)
        Me.Controls.Add(Me.SpinBoxControl09)
        Me.Controls.Add(Me.SpinBoxControl13)
        Me.Controls.Add(Me.SpinBoxControl97)
        Me.Controls.Add(Me.SpinBoxControl101)
        Me.Controls.Add(Me.SpinBoxControl71)
        Me.Controls.Add(Me.SpinBoxControl67)
        Me.Controls.Add(Me.TextBoxControl51)
        Me.Controls.Add(Me.TextBoxControl63)
        Me.Controls.Add(Me.Panel144)
        Me.Controls.Add(Me.CheckBoxControl01)
        Me.Controls.Add(Me.Panel122)
        Me.Controls.Add(Me.Panel123)
        Me.Controls.Add(Me.Panel113)
        Me.Controls.Add(Me.PanelControl76)
        Me.Controls.Add(Me.PanelControl77)
        Me.Controls.Add(Me.CheckBoxControl89)
        Me.Controls.Add(Me.PanelControl72)
        Me.Controls.Add(Me.PanelControl73)
        Me.Controls.Add(Me.CheckBoxControl87)
        Me.Controls.Add(Me.PanelControl68)
        Me.Controls.Add(Me.PanelControl69)
        Me.Controls.Add(Me.CheckBoxControl85)
        Me.Controls.Add(Me.PanelControl64)
        Me.Controls.Add(Me.PanelControl65)
        Me.Controls.Add(Me.CheckBoxControl83)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox14)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.CheckBox53)
        Me.Controls.Add(Me.PanelNc04)
        Me.Controls.Add(Me.CheckBox532)
        Me.Controls.Add(Me.CheckBox49)
        Me.Controls.Add(Me.PanelNc01)
        Me.Controls.Add(Me.CheckBox54)
        Me.Controls.Add(Me.CheckBoxNc03)
        Me.Controls.Add(Me.Panel45)
        Me.Controls.Add(Me.Panel452)
        Me.Controls.Add(Me.CheckBoxNc18)
        Me.Controls.Add(Me.CheckBoxNc08)
        Me.Controls.Add(Me.CheckBoxNc17)
        Me.Controls.Add(Me.CheckBoxNc19)
        Me.Controls.Add(Me.PanelNc09)
        Me.Controls.Add(Me.PrimaryButton)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.TitlePanel)
        Me.Controls.Add(Me.RadioButton16)
        Me.Controls.Add(Me.RadioButton15)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton25)
        Me.Controls.Add(Me.RadioButton24)
        Me.Controls.Add(Me.RadioButton23)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton22)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioButton20)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton19)
        Me.Controls.Add(Me.RadioButton18)
        Me.Controls.Add(Me.RadioButton17)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.PanelOne)
        Me.Controls.Add(Me.PanelThree)
        Me.Controls.Add(Me.ListBox24)
        Me.Controls.Add(Me.ListBox)
        Me.Controls.Add(Me.ListBox27)
        Me.Controls.Add(Me.HeadingLineOne)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ButtonOne)
        Me.Controls.Add(Me.CancelInteractiveCheckBox)
        Me.Controls.Add(Me.ButtonOrange)
        Me.Controls.Add(Me.LeftRefLabFormat)
        Me.Controls.Add(Me.RightRefLabFormat)
        Me.Controls.Add(Me.TopRefLabFormat)
        Me.Controls.Add(Me.BottomRefLabFormat)
        Me.Name = "HistogramFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
