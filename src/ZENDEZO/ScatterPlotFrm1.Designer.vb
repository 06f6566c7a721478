Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel_Sunflowers As RenlevoControls.PanelNC
    Friend WithEvents Label190 As RenlevoControls.LabelNC
    Friend WithEvents Label196 As RenlevoControls.LabelNC
    Friend WithEvents Label197 As RenlevoControls.LabelNC
    Friend WithEvents Label199 As RenlevoControls.LabelNC
    Friend WithEvents Check_Sunflowers As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LinRegYXLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Connect As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Spline As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MedSmooth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LOESS As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Poly As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_CLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_PLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Resids As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents Panel33 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC6 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Panel35 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC7 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button10 As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LegendFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_Legend As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_TitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_TitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Combo_TitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_TitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_TitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Combo_TitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents Check_BoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BoxPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DotPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DotPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_HMean As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VMean As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel49 As RenlevoControls.PanelNC
    Friend WithEvents Panel48 As RenlevoControls.PanelNC
    Friend WithEvents Check_DataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_LeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_BottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel50 As RenlevoControls.PanelNC
    Friend WithEvents Check_RightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_TopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksTop As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_DataTicksLeft As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    Friend WithEvents Check_MajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_BottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Vert As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line1Vert As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Hort As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line1Hort As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_LinRegYXLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_HMean As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VMean As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Connect As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Spline As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MedSmooth As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LOESS As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PolyLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ResidsFmt As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents Label56 As RenlevoControls.LabelNC
    Friend WithEvents Label16 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label141 As RenlevoControls.LabelNC
    Friend WithEvents Label144 As RenlevoControls.LabelNC
    Friend WithEvents Btn_TopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_BottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_TopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents PanelNC34 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
    Friend WithEvents Btn_TopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_TitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_TitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_TitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label146 As RenlevoControls.LabelNC
    Friend WithEvents Label151 As RenlevoControls.LabelNC
    Friend WithEvents Label160 As RenlevoControls.LabelNC
    Friend WithEvents Label161 As RenlevoControls.LabelNC
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC31 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC37 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC32 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC31 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC28 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC39 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC36 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC26 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC25 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC44 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC42 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC47 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC46 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC51 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC50 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC49 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC53 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC61 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC63 As RenlevoControls.PanelNC
    Friend WithEvents TabButton_15 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_14 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_13 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_14 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_15 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC69 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC74 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabButton_16 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_16 As RenlevoControls.PanelLabelTop
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC106 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label20 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label162 As RenlevoControls.LabelNC
    Friend WithEvents Label163 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC107 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TMS6_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spin_LegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM2_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM2_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Label167 As RenlevoControls.LabelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents Spin_ExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Radio_5 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_14 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_9 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_4 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_18 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_13 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_8 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_21 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_20 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_19 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_3 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_2 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_1 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_17 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_16 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_15 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_12 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_11 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_10 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_7 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_6 As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC115 As RenlevoControls.PanelNC
    Friend WithEvents Spin_GLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC120 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
    Friend WithEvents TextBox_RefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC38 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC43 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC44 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_RefLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_AddLine As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC14 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC47 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC48 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC49 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC46 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC129 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AddComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC131 As RenlevoControls.PanelNC
    Friend WithEvents Btn_CommentFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_Comment As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents Spin_CommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Label170 As RenlevoControls.LabelNC
    Friend WithEvents Spin_CommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Label172 As RenlevoControls.LabelNC
    Friend WithEvents Btn_AddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC73 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC50 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC51 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC53 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC55 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC57 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC59 As RenlevoControls.LabelNC
    Friend WithEvents Btn_RefSym As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label176 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_GLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_GLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_GLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_GLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Label179 As RenlevoControls.LabelNC
    Friend WithEvents Label180 As RenlevoControls.LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label173 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC75 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents Check_TLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Label187 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_TLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Label191 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_TLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_TLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Spin_TLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_TLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_TLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Label178 As RenlevoControls.LabelNC
    Friend WithEvents Spin_TLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC76 As RenlevoControls.PanelNC
    Friend WithEvents Combo_TrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Label185 As RenlevoControls.LabelNC
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC86 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC85 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC90 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC89 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC88 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC87 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC91 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC92 As RenlevoControls.PanelNC
    Friend WithEvents Panel13 As RenlevoControls.PanelNC
    Friend WithEvents Label202 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_VLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_VLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel16 As RenlevoControls.PanelNC
    Friend WithEvents Label208 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_SLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_SLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_SLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC79 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC81 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC83 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC93 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC94 As RenlevoControls.PanelNC
    Friend WithEvents Btn_VLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC95 As RenlevoControls.PanelNC
    Friend WithEvents Btn_VLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Label186 As RenlevoControls.LabelNC
    Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel11 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC96 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Label192 As RenlevoControls.LabelNC
    Friend WithEvents Spin_VLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Label193 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC54 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_VLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC98 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC99 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC102 As RenlevoControls.PanelNC
    Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC119 As RenlevoControls.PanelNC
    Friend WithEvents Btn_SLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Label205 As RenlevoControls.LabelNC
    Friend WithEvents Check_SLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel14 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline61 As RenlevoControls.HeadingUnderline
    Friend WithEvents TextBox_ValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents Check_ShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents Radio_25 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_24 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_23 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_22 As RenlevoControls.RadioButtonNC
    Friend WithEvents Check_LegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents Label216 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents Label217 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC134 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC133 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label218 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Label219 As RenlevoControls.LabelNC
    Friend WithEvents Label220 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC136 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_LegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Label229 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_LegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC41 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC65 As RenlevoControls.LabelNC
    Friend WithEvents Check_GLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC137 As RenlevoControls.PanelNC
    Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC135 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC140 As RenlevoControls.PanelNC
    Friend WithEvents Spin_SLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Label222 As RenlevoControls.LabelNC
    Friend WithEvents Check_SLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC66 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC67 As RenlevoControls.LabelNC
    Friend WithEvents Label215 As RenlevoControls.LabelNC
    Friend WithEvents Label221 As RenlevoControls.LabelNC
    Friend WithEvents Spin_SLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Label203 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_TLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents Label204 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC100 As RenlevoControls.PanelNC
    Friend WithEvents DropDown_LegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox_LegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents Label223 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents Label230 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Label231 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC139 As RenlevoControls.PanelNC
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC101 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC141 As RenlevoControls.PanelNC
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC142 As RenlevoControls.PanelNC
    Friend WithEvents Spin_TLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC143 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC144 As RenlevoControls.PanelNC
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Label225 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents Label174 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC97 As RenlevoControls.PanelNC
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
    Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC114 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC118 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC130 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_DataTicksBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC145 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC146 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC132 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC138 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC147 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC150 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC149 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC148 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC151 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC152 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents Btn_BoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_HistoHort As RenlevoControls.ButtonNC
    Friend WithEvents Check_HistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_HistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_HistoVert As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC60 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC155 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC156 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents Check_DTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_OrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OrderUpVert As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_BorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents Btn_OrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_BorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Btn_PetalLine As RenlevoControls.SplitButton
    Friend WithEvents Spin_SunXBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunYBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunMaxPetals As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunZBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_ShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelNC159 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC42 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC45 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC56 As RenlevoControls.LabelNC
    Friend WithEvents TabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As RenlevoControls.LabelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label24 As RenlevoControls.LabelNC
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label104 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NumberMinorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_ScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC41 As RenlevoControls.PanelNC
    Friend WithEvents Label50 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents Label153 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC20 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC17 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC29 As RenlevoControls.PanelNC
    Friend WithEvents Label47 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents Label51 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC19 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC43 As RenlevoControls.PanelNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    Friend WithEvents Combo_XAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC24 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC27 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC25 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
    Friend WithEvents Spin_ExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC35 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC36 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ExNewData As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC67 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC68 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_BackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents Check_InteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC71 As RenlevoControls.PanelNC
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC104 As RenlevoControls.PanelNC
    Friend WithEvents PicBox As RenlevoControls.PictureBoxNC
    Friend WithEvents Panel_PicBox As RenlevoControls.PanelNC
    Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelCurved_ExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_ExHide As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC108 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC105 As RenlevoControls.PanelNC
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Symbols As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Symbols As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine9 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC113 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC117 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC121 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ConBandLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConBandLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_OrthReg As RenlevoControls.ButtonNC
    Friend WithEvents Check_OrthReg As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LinRegXY As RenlevoControls.ButtonNC
    Friend WithEvents Check_LinRegXY As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ProbEllipLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ProbEllipLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ProbEllipFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ProbEllipFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ConBandFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConBandFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_PLFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CLFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_CLFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_PLFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_AlphaPL As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalc As RenlevoControls.SpinBoxNC
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Spin_AlphaCL As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaConBand As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaProbEllip As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
    Friend WithEvents Btn_RobRegQ As RenlevoControls.ButtonNC
    Friend WithEvents Check_RobRegM As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RobRegQ As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_RobRegM As RenlevoControls.ButtonNC
    Friend WithEvents Spin_PolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ConnectionOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_RowsInSmooth As RenlevoControls.SpinBoxNC
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Spin_LoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC165 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC164 As RenlevoControls.PanelNC
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PanelNC163 As RenlevoControls.PanelNC
    Friend WithEvents Check_RemoveIntercept As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC169 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LinRegYXFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_LinRegYXFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_MedSmoothFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_MedSmoothFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_SplineFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_SplineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LoessFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_LoessFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_PolyFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_PolyFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC173 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC172 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC171 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC170 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC174 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ConnectFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_FillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_LoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Spin_SplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC168 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC180 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel_RefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents Btn_Line45 As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_Line45 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC116 As RenlevoControls.PanelNC
    Friend WithEvents DropDown_Line45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_Line45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Line45Fill As RenlevoControls.SplitButton
    Friend WithEvents Spin_Line45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC69 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC124 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC125 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC70 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_DataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_DataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_CombineGroups As RenlevoControls.CheckBoxNC

    Private _intFieldA As Integer
    Private _labelTexts() As String
    Private _buttonTexts() As String
    Private _intFieldB As Integer
    Private _ghostAction As Integer
    Friend _intFieldE As Integer
    Friend _axisParmsX As Reporting.LegendStructures.AxisParmsType
    Friend _axisParmsY As Reporting.LegendStructures.AxisParmsType
    Friend _symbolGroups As Reporting.LegendStructures.SymbolGroupsStructure
    Friend _symbolData As Reporting.LegendStructures.SymbolStructure
    Friend _textLineData As Reporting.LegendStructures.TextLineStructure
    Friend _tickmarkData As Reporting.LegendStructures.TickmarkStructure
    Friend _fillData As Reporting.LegendStructures.FillStructure
    Friend _fillGroups As Reporting.LegendStructures.FillGroupsStructure
    Friend _lineGroups As Reporting.LegendStructures.LineGroupsStructure
    Friend _lineAddEnds As Reporting.LegendStructures.LineAddEndsType
    Friend _barData As Reporting.LegendStructures.BarType
    Friend _intFieldF As Integer
    Friend _intFieldG As Integer
    Friend _intFieldH As Integer
    Friend _intFieldI As Integer
    Friend _doubleFieldA As Double
    Friend _ghostLinePart As Integer
    Friend _borderBoxPlot As Reporting.LegendStructures.BorderBoxPlotType
    Friend _borderDotPlot As Reporting.LegendStructures.BorderDotPlotType
    Friend _borderDTrace As Reporting.LegendStructures.BorderDTraceType
    Friend _borderHisto As Reporting.LegendStructures.BorderHistoType
    Friend _metaData As Reporting.LegendStructures.MetaType
    Friend _numberFormat As Reporting.LegendStructures.NumberFormatStructure
    Friend _boolFieldA As Boolean
    Friend PlotInput As Reporting.LegendStructures.ScatterPlotInType
    Private _intFieldK As Integer
    Private _intFieldQ As Integer
    Private _intFieldR As Integer
    Private _intFieldS As Integer
    Private _intFieldT As Integer
    Private _scatterPlot As Reporting.LegendStructures.ScatterPlotType
    Private _stringFieldA As String
    Private _comboBoxArrayA() As RenlevoControls.ComboBoxNC
    Private _comboBoxArrayB() As RenlevoControls.ComboBoxNC
    Private _spinBoxArray() As RenlevoControls.SpinBoxNC
    Private _labelNcArray() As RenlevoControls.LabelNC
    Private _buttonArray() As System.Windows.Forms.Button
    Private _intFieldV As Integer
    Private _sLabIndexes() As Integer
    Private _vLabIndexes() As Integer
    Private _intFieldW As Integer
    Private _defaultSplitterDistance As Integer
    Private _stringFieldB As String
    Private _stringFieldC As String
    Private _stringFieldD As String
    Friend WithEvents ApplySplitButton As RenlevoControls.SplitButton
    Friend WithEvents GridLinesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitA As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonA As RenlevoControls.SplitButton
    Friend WithEvents ExportSplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitB As RenlevoControls.SplitButton
    Friend WithEvents Panel51 As RenlevoControls.PanelNC
    Friend WithEvents CheckA As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxJ As RenlevoControls.TextBoxNC
    Friend WithEvents UDGLabSize As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelC As RenlevoControls.PanelNC
    Friend WithEvents TextBoxD As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxB As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxC As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxA As RenlevoControls.TextBoxNC
    Friend WithEvents PanelE2 As RenlevoControls.PanelNC
    Friend WithEvents TextBoxE As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxG As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxF As RenlevoControls.TextBoxNC
    Friend WithEvents SpinB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinC As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinD As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox37 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxNC96 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox143 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox322 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox31 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC46 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC44 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC40 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxNC92 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBoxNC28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC24 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC84 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxNC94 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox34 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelF As RenlevoControls.PanelNC
    Friend WithEvents TextBoxI As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxH As RenlevoControls.TextBoxNC
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBoxNC1 As RenlevoControls.PictureBoxNC
    Friend WithEvents ButtonB As RenlevoControls.ButtonNC
    Friend WithEvents Button114 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonE As RenlevoControls.ButtonNC
    Friend WithEvents Button133 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonC As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FooterPanelB As RenlevoControls.PanelNC
    Friend WithEvents ReverseAxisCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox062 As RenlevoControls.CheckBoxNC
    Friend WithEvents VLabelPanel As RenlevoControls.LabelNC
    Friend WithEvents HLabelPanel As RenlevoControls.LabelNC
    Friend WithEvents SLabelPanel As RenlevoControls.LabelNC
    Friend WithEvents SLabel2Panel As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxSlot34 As RenlevoControls.CheckBoxNC
    Friend WithEvents Title1Panel As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxSlot32 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxSlot35 As RenlevoControls.CheckBoxNC
    Friend WithEvents Title2Panel As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxSlot29 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxSlot26 As RenlevoControls.CheckBoxNC
    Friend WithEvents Subtitle1Panel As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxSlot24 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxSlot27 As RenlevoControls.CheckBoxNC
    Friend WithEvents Subtitle2Panel As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxSlot21 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button142 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot33 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot30 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot25 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot31 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot23 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot20 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel30 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot03 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox40 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel73 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox342 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox38 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot04 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot02 As RenlevoControls.ButtonNC
    Friend WithEvents Button212 As RenlevoControls.ButtonNC
    Friend WithEvents Button193 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox07 As RenlevoControls.SpinBoxNC
    Friend WithEvents AutoScaleCheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents ToolPanel As RenlevoControls.PanelNC
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents ColorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ShowTrendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowMarkersCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonD As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxA As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxC As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox102 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08B As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox20 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox24 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox26 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox30 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox28 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox34 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox50 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel46 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox48 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot07 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox98 As RenlevoControls.CheckBoxNC
    Friend WithEvents AxisLine3Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox96 As RenlevoControls.CheckBoxNC
    Friend WithEvents AxisLine4Panel As RenlevoControls.PanelNC
    Friend WithEvents ButtonF As RenlevoControls.ButtonNC
    Friend WithEvents ButtonE2 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox94 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox92 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot10 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot13 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox100 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button60 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot15 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents FirstNavButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondNavButton As RenlevoControls.ButtonNC
    Friend WithEvents ThirdNavButton As RenlevoControls.ButtonNC
    Friend WithEvents FourthNavButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox86 As RenlevoControls.CheckBoxNC
    Friend WithEvents MajorTick1Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox84 As RenlevoControls.CheckBoxNC
    Friend WithEvents MajorTick2Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox90 As RenlevoControls.CheckBoxNC
    Friend WithEvents MinorTick1Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox88 As RenlevoControls.CheckBoxNC
    Friend WithEvents MinorTick2Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox106 As RenlevoControls.CheckBoxNC
    Friend WithEvents MajorTick3Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox104 As RenlevoControls.CheckBoxNC
    Friend WithEvents MajorTick4Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox22B As RenlevoControls.CheckBoxNC
    Friend WithEvents MinorTick3Panel As RenlevoControls.PanelNC
    Friend WithEvents CheckBox13B As RenlevoControls.CheckBoxNC
    Friend WithEvents MinorTick4Panel As RenlevoControls.PanelNC
    Friend WithEvents Button56 As RenlevoControls.ButtonNC
    Friend WithEvents Button58 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot16 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonD2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonG2 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxA As RenlevoControls.CheckBoxNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox10B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel410 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox12B As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox70 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox66 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox72 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox04B As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents Button103 As RenlevoControls.ButtonNC
    Friend WithEvents Button113 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button68 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button64 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button63 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonB2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonA As RenlevoControls.ButtonNC
    Friend WithEvents Button213 As RenlevoControls.ButtonNC
    Friend WithEvents Button202 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button07B As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Panel192 As RenlevoControls.PanelNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox16B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox23B As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents ExportSplitButtonB As RenlevoControls.SplitButton
    Friend WithEvents SpinBoxSlot42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot44 As RenlevoControls.SpinBoxNC
    Friend WithEvents OptionCheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ContentPanel5 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxA As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxD As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxC As RenlevoControls.SpinBoxNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelA As RenlevoControls.PanelNC
    Friend WithEvents FourthPanel As RenlevoControls.PanelNC
    Friend WithEvents ButtonF2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonA2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonH As RenlevoControls.ButtonNC
    Friend WithEvents ButtonG As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button29 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC02 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC36 As RenlevoControls.ButtonNC
    Friend WithEvents Button55 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC32 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC78 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC74 As RenlevoControls.ButtonNC
    Friend WithEvents NumGroupsSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button110 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents XAxisComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents YAxisUnitComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents YAxisComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents TitleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents XAxisUnitComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SeriesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LineWidthSpinBoxB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents MarkerSizeSpinBoxB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents MaxSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox21 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC64 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ScatterComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel36 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents GroupSymbolSizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC58 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox24B As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel44 As RenlevoControls.PanelNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents Panel432 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox14B As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel47 As RenlevoControls.PanelNC
    Friend WithEvents Panel462 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox102 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendMarginTopSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC108 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button153 As RenlevoControls.ButtonNC
    Friend WithEvents Button182 As RenlevoControls.ButtonNC
    Friend WithEvents Button192 As RenlevoControls.ButtonNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button173 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button05B As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox05B As RenlevoControls.CheckBoxNC
    Friend WithEvents Button04B As RenlevoControls.ButtonNC
    Friend WithEvents ThirdCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NinthNavButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents EighthNavButton As RenlevoControls.ButtonNC
    Friend WithEvents OptionCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox03B As RenlevoControls.CheckBoxNC
    Friend WithEvents FirstCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox01B As RenlevoControls.CheckBoxNC
    Friend WithEvents SeventhNavButton As RenlevoControls.ButtonNC
    Friend WithEvents TwelfthNavButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox02B As RenlevoControls.CheckBoxNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button03B As RenlevoControls.ButtonNC
    Friend WithEvents FourthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FifthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TenthNavButton As RenlevoControls.ButtonNC
    Friend WithEvents EleventhNavButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox11B As RenlevoControls.CheckBoxNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox103 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Panel092 As RenlevoControls.PanelNC
    Friend WithEvents OptionCheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox082 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Panel072 As RenlevoControls.PanelNC
    Friend WithEvents Panel052 As RenlevoControls.PanelNC
    Friend WithEvents OptionCheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents OptionCheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Panel113 As RenlevoControls.PanelNC
    Friend WithEvents OptionsPanelB As RenlevoControls.PanelNC
    Friend WithEvents CheckBox20B As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox18B As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button06B As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents GridMajor1Panel As RenlevoControls.PanelNC
    Friend WithEvents GridMinor1Panel As RenlevoControls.PanelNC
    Friend WithEvents GridLine1bPanel As RenlevoControls.PanelNC
    Friend WithEvents GridLine2bPanel As RenlevoControls.PanelNC
    Friend WithEvents GridMajor4Panel As RenlevoControls.PanelNC
    Friend WithEvents GridMinor4Panel As RenlevoControls.PanelNC
    Friend WithEvents GridLine1aPanel As RenlevoControls.PanelNC
    Friend WithEvents GridLine2aPanel As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents PanelCurvedNC1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentPanel4 As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange76 As RenlevoControls.ButtonOrange
    Friend WithEvents Panel114 As RenlevoControls.PanelNC
    Friend WithEvents FifthPanel As RenlevoControls.PanelNC
    Friend WithEvents SixthHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents ThirdHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents LabelTopPanel4 As RenlevoControls.LabelNC
    Friend WithEvents SixthPanel As RenlevoControls.PanelNC
    Friend WithEvents ThirdUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents LegendRadio01 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio02 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio03 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio04 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio05 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio06 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio07 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio08 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio09 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendRadio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC104 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC102 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC100 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC98 As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelF2 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents ListBox03 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox01 As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxA As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents BorderPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ContentPanel1 As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents FifthHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents SecondaryPanel As RenlevoControls.PanelNC
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SecondSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents PlotAreaShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents LegendMarginLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ExNumGroupsSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents OutsidePosRadio0 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents OutsidePosRadio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio0 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents InsidePosRadio10 As RenlevoControls.RadioButtonNC

    Friend Function GetXAxisComboBox() As RenlevoControls.ComboBoxNC
        Return XAxisComboBox
    End Function
    Friend Function GetTextBoxE() As RenlevoControls.TextBoxNC
        Return TextBoxE
    End Function
    Friend Function GetRadioButtonNC104() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC104
    End Function
    Friend Function GetRadioButtonNC102() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC102
    End Function
    Friend Function GetRadioButtonNC100() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC100
    End Function
    Friend Function GetRadioButtonNC98() As RenlevoControls.RadioButtonNC
        Return RadioButtonNC98
    End Function
    Friend Function GetComboBoxA() As RenlevoControls.ComboBoxNC
        Return ComboBoxA
    End Function
    Friend Function GetComboBox02() As RenlevoControls.ComboBoxNC
        Return ComboBox02
    End Function
    Friend Function GetListBox03() As System.Windows.Forms.ListBox
        Return ListBox03
    End Function
    Friend Function GetListBox01() As System.Windows.Forms.ListBox
        Return ListBox01
    End Function
    Friend Function GetListBoxA() As System.Windows.Forms.ListBox
        Return ListBoxA
    End Function
    Friend Function GetListBox1() As System.Windows.Forms.ListBox
        Return ListBox1
    End Function
    Friend Function GetPanel50() As RenlevoControls.PanelNC
        Return Panel50
    End Function
    Friend Function GetPanelNC20() As RenlevoControls.PanelNC
        Return PanelNC20
    End Function
    Friend Function GetPanelNC70() As RenlevoControls.PanelNC
        Return PanelNC70
    End Function
    Friend Function GetBorderPanel2() As RenlevoControls.PanelNC
        Return BorderPanel2
    End Function
    Friend Function GetContentPanel1() As RenlevoControls.PanelNC
        Return ContentPanel1
    End Function
    Friend Function GetButtonNC2() As RenlevoControls.ButtonNC
        Return ButtonNC2
    End Function
    Friend Sub SetButtonNC2(value As RenlevoControls.ButtonNC)
        ButtonNC2 = value
    End Sub
    Friend Function GetSplitContainer1() As System.Windows.Forms.SplitContainer
        Return SplitContainer1
    End Function
    Friend Function GetLogScaleCheckBox() As RenlevoControls.CheckBoxNC
        Return LogScaleCheckBox
    End Function
    Friend Function GetSpinBox03() As RenlevoControls.SpinBoxNC
        Return SpinBox03
    End Function
    Friend Function GetSpinBox04() As RenlevoControls.SpinBoxNC
        Return SpinBox04
    End Function
    Friend Function GetSpinBox01() As RenlevoControls.SpinBoxNC
        Return SpinBox01
    End Function
    Friend Function GetSpinBox05() As RenlevoControls.SpinBoxNC
        Return SpinBox05
    End Function
    Friend Function GetSecondHeadingLine() As RenlevoControls.HeadingLine
        Return SecondHeadingLine
    End Function
    Friend Function GetMainSplitter() As System.Windows.Forms.SplitContainer
        Return MainSplitter
    End Function
    Friend Function GetSpinBox02() As RenlevoControls.SpinBoxNC
        Return SpinBox02
    End Function

    Friend WithEvents ExtraControl As RenlevoControls.PanelNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ExtraControl = New RenlevoControls.PanelNC()
        Me._spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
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
        Me._spinBoxNc11 = New RenlevoControls.SpinBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me._dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.XAxisComboBox = New RenlevoControls.ComboBoxNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.XAxisLabel2 = New RenlevoControls.LabelNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PlotButton = New RenlevoControls.ButtonNC()
        Me.YAxisComboBox = New RenlevoControls.ComboBoxNC()
        Me.ClearButton = New RenlevoControls.ButtonNC()
        Me.ShowTrendLineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LogScaleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.MarkerSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ShowPointLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GroupPanel = New RenlevoControls.PanelNC()
        Me.DecimalPlacesSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ConfidenceCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ResultPanel = New RenlevoControls.PanelNC()
        Me.ConfidenceLevelSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ShowRegressionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.AxisPanel = New RenlevoControls.PanelNC()
        Me.XMinSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.AutoScaleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.YAxisLabel2 = New RenlevoControls.LabelNC()
        Me.XMaxSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.VariableListBox = New System.Windows.Forms.CheckedListBox()
        Me.XVariableListBox = New System.Windows.Forms.CheckedListBox()
        Me.YVariableListBox = New System.Windows.Forms.CheckedListBox()
        Me.GroupVariableListBox = New System.Windows.Forms.CheckedListBox()
        Me.SubtitlePanel = New RenlevoControls.PanelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SelectedSeriesListBox = New System.Windows.Forms.CheckedListBox()
        Me.AvailableSeriesListBox = New System.Windows.Forms.CheckedListBox()
        Me.ColorListBox = New System.Windows.Forms.CheckedListBox()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.TitleTextBox = New RenlevoControls.TextBoxNC()
        Me.ShowAxesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.XLabelTextBox = New RenlevoControls.TextBoxNC()
        Me.ShowMeanCheckBox = New RenlevoControls.CheckBoxNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.RefreshButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.YLabelTextBox = New RenlevoControls.TextBoxNC()
        Me.ShowCorrelationCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.CopyButton = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksBottom = New RenlevoControls.ButtonNC()
        Me.btnDataTicksRight = New RenlevoControls.ButtonNC()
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
        Me.btnPetalLine = New RenlevoControls.SplitButton()
        Me.spinSunXBins = New RenlevoControls.SpinBoxNC()
        Me.spinSunYBins = New RenlevoControls.SpinBoxNC()
        Me.spinSunMaxPetals = New RenlevoControls.SpinBoxNC()
        Me.spinSunZBins = New RenlevoControls.SpinBoxNC()
        Me.checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.tabPage1Inner = New System.Windows.Forms.TabPage()
        Me.tabPage2Inner = New System.Windows.Forms.TabPage()
        Me.tabPage7Inner = New System.Windows.Forms.TabPage()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.btnConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.checkConBandFill = New RenlevoControls.CheckBoxNC()
        Me.btnPlFillFmt = New RenlevoControls.ButtonNC()
        Me.btnClFillFmt = New RenlevoControls.ButtonNC()
        Me.checkClFill = New RenlevoControls.CheckBoxNC()
        Me.checkPlFill = New RenlevoControls.CheckBoxNC()
        Me.spinAlphaPl = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalc = New RenlevoControls.SpinBoxNC()
        Me.spinAlphaCl = New RenlevoControls.SpinBoxNC()
        Me.spinAlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.spinAlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.btnRobRegQ = New RenlevoControls.ButtonNC()
        Me.checkRobRegM = New RenlevoControls.CheckBoxNC()
        Me.checkRobRegQ = New RenlevoControls.CheckBoxNC()
        Me.btnRobRegM = New RenlevoControls.ButtonNC()
        Me.spinPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.dropDownConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.spinRowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.spinLoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.spinCalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.checkRemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.btnLinRegYxFillFmt = New RenlevoControls.ButtonNC()
        Me.checkLinRegYxFill = New RenlevoControls.CheckBoxNC()
        Me.btnMedSmoothFill = New RenlevoControls.ButtonNC()
        Me.checkMedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.btnSplineFill = New RenlevoControls.ButtonNC()
        Me.checkSplineFill = New RenlevoControls.CheckBoxNC()
        Me.btnLoessFill = New RenlevoControls.ButtonNC()
        Me.checkLoessFill = New RenlevoControls.CheckBoxNC()
        Me.btnPolyFill = New RenlevoControls.ButtonNC()
        Me.checkPolyFill = New RenlevoControls.CheckBoxNC()
        Me.btnConnectFill = New RenlevoControls.ButtonNC()
        Me.checkConnectFill = New RenlevoControls.CheckBoxNC()
        Me._tabButton15 = New RenlevoControls.ButtonOrange()
        Me._tabButton14 = New RenlevoControls.ButtonOrange()
        Me._tabButton13 = New RenlevoControls.ButtonOrange()
        Me._tabPage13Main = New System.Windows.Forms.TabPage()
        Me._tabPage14Main = New System.Windows.Forms.TabPage()
        Me._tabPage15Main = New System.Windows.Forms.TabPage()
        Me._tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.Label01 = New RenlevoControls.LabelNC()
        Me.Label02 = New RenlevoControls.LabelNC()
        Me.HeadingLine = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.Label04 = New RenlevoControls.LabelNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.Label05 = New RenlevoControls.LabelNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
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
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.checkDataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.checkHMean = New RenlevoControls.CheckBoxNC()
        Me.checkVMean = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesBottom = New RenlevoControls.CheckBoxNC()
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
        Me.btnDataTicksTop = New RenlevoControls.ButtonNC()
        Me.checkDataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksLeft = New RenlevoControls.ButtonNC()
        Me.checkDataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.tabPage5Main = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPage3Main = New System.Windows.Forms.TabPage()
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
        Me.dropDownFillToLoess = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToConnect = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToPoly = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToSpline = New RenlevoControls.ComboBoxNC()
        Me.spinLoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.spinSplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.panelRefLineSingle = New RenlevoControls.PanelNC()
        Me.btnLine45 = New RenlevoControls.SplitButton()
        Me.checkLine45 = New RenlevoControls.CheckBoxNC()
        Me.dropDownLine45Fill = New RenlevoControls.ComboBoxNC()
        Me.checkLine45Fill = New RenlevoControls.CheckBoxNC()
        Me.btnLine45Fill = New RenlevoControls.SplitButton()
        Me.spinLine45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.checkCombineGroups = New RenlevoControls.CheckBoxNC()
        Me._btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me._btnRightLabelShift = New RenlevoControls.ButtonNC()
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
        Me._tabPage12Main = New System.Windows.Forms.TabPage()
        Me._tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.PlotTab = New System.Windows.Forms.TabPage()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.ChartPanel2 = New RenlevoControls.PanelNC()
        Me.SubtitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.XAxisLabel = New RenlevoControls.LabelNC()
        Me.YAxisLabel = New RenlevoControls.LabelNC()
        Me.LegendUnderline = New RenlevoControls.HeadingUnderline()
        Me.XMinSpinBox = New RenlevoControls.SpinBoxNC()
        Me.XMaxSpinBox = New RenlevoControls.SpinBoxNC()
        Me.XMinLabel = New RenlevoControls.LabelNC()
        Me.OptionsUnderline = New RenlevoControls.HeadingUnderline()
        Me.XMaxLabel = New RenlevoControls.LabelNC()
        Me.YMinLabel = New RenlevoControls.LabelNC()
        Me.GridUnderline = New RenlevoControls.HeadingUnderline()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OptionsPanel2 = New RenlevoControls.PanelNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.YMinSpinBox = New RenlevoControls.SpinBoxNC()
        Me.YMaxLabel = New RenlevoControls.LabelNC()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.LegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendPanel2 = New RenlevoControls.PanelNC()
        Me.PlotContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YMaxSpinBox = New RenlevoControls.SpinBoxNC()
        Me.PointSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me.MarkerSpinBox = New RenlevoControls.SpinBoxNC()
        Me.LineWidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ToolsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ShowGridMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowLegendMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmMenu11 = New System.Windows.Forms.ToolStripMenuItem()
        Me._spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me._spinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me._tabPage4Inner = New System.Windows.Forms.TabPage()
        Me._tabPage8Inner = New System.Windows.Forms.TabPage()
        Me._tabPage9Inner = New System.Windows.Forms.TabPage()
        Me._radio5 = New RenlevoControls.RadioButtonNC()
        Me._radio14 = New RenlevoControls.RadioButtonNC()
        Me._radio9 = New RenlevoControls.RadioButtonNC()
        Me._radio4 = New RenlevoControls.RadioButtonNC()
        Me._radio18 = New RenlevoControls.RadioButtonNC()
        Me._radio13 = New RenlevoControls.RadioButtonNC()
        Me._radio8 = New RenlevoControls.RadioButtonNC()
        Me._radio21 = New RenlevoControls.RadioButtonNC()
        Me._radio20 = New RenlevoControls.RadioButtonNC()
        Me._radio19 = New RenlevoControls.RadioButtonNC()
        Me._radio3 = New RenlevoControls.RadioButtonNC()
        Me._radio2 = New RenlevoControls.RadioButtonNC()
        Me._radio1 = New RenlevoControls.RadioButtonNC()
        Me._radio17 = New RenlevoControls.RadioButtonNC()
        Me._radio16 = New RenlevoControls.RadioButtonNC()
        Me._radio15 = New RenlevoControls.RadioButtonNC()
        Me._radio12 = New RenlevoControls.RadioButtonNC()
        Me._radio11 = New RenlevoControls.RadioButtonNC()
        Me._radio10 = New RenlevoControls.RadioButtonNC()
        Me._radio7 = New RenlevoControls.RadioButtonNC()
        Me._radio6 = New RenlevoControls.RadioButtonNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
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
        Me.tabPage16Inner = New System.Windows.Forms.TabPage()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._btnTLabelShift = New RenlevoControls.ButtonNC()
        Me._btnTLabelFont = New RenlevoControls.ButtonNC()
        Me._spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me._spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me._spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me._comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me._tabPage17Main = New System.Windows.Forms.TabPage()
        Me._tabPage18Main = New System.Windows.Forms.TabPage()
        Me._dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me._btnVLabelShift = New RenlevoControls.ButtonNC()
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
        Me.Check_CLLine = New RenlevoControls.CheckBoxNC()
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
        Me.Panel49 = New RenlevoControls.PanelNC()
        Me.Panel48 = New RenlevoControls.PanelNC()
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
        Me.Btn_MedSmooth = New RenlevoControls.ButtonNC()
        Me.Btn_LOESS = New RenlevoControls.ButtonNC()
        Me.Btn_PolyLine = New RenlevoControls.ButtonNC()
        Me.Btn_CLLineFmt = New RenlevoControls.ButtonNC()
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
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
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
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
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.HeadingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.PanelNC113 = New RenlevoControls.PanelNC()
        Me.PanelNC117 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC121 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_ConBandLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_OrthReg = New RenlevoControls.ButtonNC()
        Me.Check_OrthReg = New RenlevoControls.CheckBoxNC()
        Me.Btn_LinRegXY = New RenlevoControls.ButtonNC()
        Me.Check_LinRegXY = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_ProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_ProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_ConBandFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_PLFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CLFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_CLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_PLFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Spin_AlphaCL = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.Btn_RobRegQ = New RenlevoControls.ButtonNC()
        Me.Check_RobRegM = New RenlevoControls.CheckBoxNC()
        Me.Check_RobRegQ = New RenlevoControls.CheckBoxNC()
        Me.Btn_RobRegM = New RenlevoControls.ButtonNC()
        Me.Spin_PolyOrder = New RenlevoControls.SpinBoxNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.DropDown_ConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.Spin_RowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC165 = New RenlevoControls.PanelNC()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelNC163 = New RenlevoControls.PanelNC()
        Me.Check_RemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.PanelNC169 = New RenlevoControls.PanelNC()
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
        Me.PanelNC173 = New RenlevoControls.PanelNC()
        Me.PanelNC172 = New RenlevoControls.PanelNC()
        Me.PanelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC170 = New RenlevoControls.PanelNC()
        Me.PanelNC174 = New RenlevoControls.PanelNC()
        Me.Btn_ConnectFill = New RenlevoControls.ButtonNC()
        Me.Check_ConnectFill = New RenlevoControls.CheckBoxNC()
        Me.DropDown_FillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToPoly = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToSpline = New RenlevoControls.ComboBoxNC()
        Me.Spin_LoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Spin_SplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.PanelNC168 = New RenlevoControls.PanelNC()
        Me.PanelNC180 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.Panel_RefLineSingle = New RenlevoControls.PanelNC()
        Me.Btn_Line45 = New RenlevoControls.SplitButton()
        Me.HeadingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.Check_Line45 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC116 = New RenlevoControls.PanelNC()
        Me.DropDown_Line45Fill = New RenlevoControls.ComboBoxNC()
        Me.Check_Line45Fill = New RenlevoControls.CheckBoxNC()
        Me.Btn_Line45Fill = New RenlevoControls.SplitButton()
        Me.Spin_Line45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.LabelNC69 = New RenlevoControls.LabelNC()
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
        Me.Check_CombineGroups = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnLinRegYxLineFmt = New RenlevoControls.ButtonNC()
        Me.btnHMean = New RenlevoControls.ButtonNC()
        Me.btnVMean = New RenlevoControls.ButtonNC()
        Me.btnConnect = New RenlevoControls.ButtonNC()
        Me.btnSpline = New RenlevoControls.ButtonNC()
        Me.btnMedSmooth = New RenlevoControls.ButtonNC()
        Me.btnLoess = New RenlevoControls.ButtonNC()
        Me.btnPolyLine = New RenlevoControls.ButtonNC()
        Me.btnClLineFmt = New RenlevoControls.ButtonNC()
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
        Me._btnVLabelFont = New RenlevoControls.ButtonNC()
        Me._dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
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
        Me.threadWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnSymbols = New RenlevoControls.ButtonNC()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.checkConBandLine = New RenlevoControls.CheckBoxNC()
        Me.btnOrthReg = New RenlevoControls.ButtonNC()
        Me.checkOrthReg = New RenlevoControls.CheckBoxNC()
        Me.btnLinRegXy = New RenlevoControls.ButtonNC()
        Me.checkLinRegXy = New RenlevoControls.CheckBoxNC()
        Me.btnProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.checkProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.btnProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.checkProbEllipFill = New RenlevoControls.CheckBoxNC()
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
        Me.tabPage1Main = New System.Windows.Forms.TabPage()
        Me.tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.tabPage2Main = New System.Windows.Forms.TabPage()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.tabPage4Main = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage6Main = New System.Windows.Forms.TabPage()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.tabPage7Main = New System.Windows.Forms.TabPage()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.tabPage8Main = New System.Windows.Forms.TabPage()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.tabPage9Main = New System.Windows.Forms.TabPage()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.tabPage10Main = New System.Windows.Forms.TabPage()
        Me.tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.tabPage11Main = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.panelSunflowers = New RenlevoControls.PanelNC()
        Me.checkSunflowers = New RenlevoControls.CheckBoxNC()
        Me.checkLinRegYxLine = New RenlevoControls.CheckBoxNC()
        Me.checkConnect = New RenlevoControls.CheckBoxNC()
        Me.checkSpline = New RenlevoControls.CheckBoxNC()
        Me.checkMedSmooth = New RenlevoControls.CheckBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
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
        Me.ApplySplitButton = New RenlevoControls.SplitButton()
        Me.GridLinesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot08 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot09 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitA = New RenlevoControls.SplitButton()
        Me.SplitButtonA = New RenlevoControls.SplitButton()
        Me.ExportSplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitB = New RenlevoControls.SplitButton()
        Me.Panel51 = New RenlevoControls.PanelNC()
        Me.CheckA = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.TextBoxJ = New RenlevoControls.TextBoxNC()
        Me.UDGLabSize = New RenlevoControls.SpinBoxNC()
        Me.PanelC = New RenlevoControls.PanelNC()
        Me.TextBoxD = New RenlevoControls.TextBoxNC()
        Me.TextBoxB = New RenlevoControls.TextBoxNC()
        Me.TextBoxC = New RenlevoControls.TextBoxNC()
        Me.TextBoxA = New RenlevoControls.TextBoxNC()
        Me.PanelE2 = New RenlevoControls.PanelNC()
        Me.TextBoxE = New RenlevoControls.TextBoxNC()
        Me.TextBoxG = New RenlevoControls.TextBoxNC()
        Me.TextBoxF = New RenlevoControls.TextBoxNC()
        Me.SpinB = New RenlevoControls.SpinBoxNC()
        Me.SpinC = New RenlevoControls.SpinBoxNC()
        Me.SpinD = New RenlevoControls.SpinBoxNC()
        Me.ComboBox37 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxNC96 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox143 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox322 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox31 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.SpinBox27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC46 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC44 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC40 = New RenlevoControls.CheckBoxNC()
        Me.TextBoxNC92 = New RenlevoControls.TextBoxNC()
        Me.SpinBoxNC28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC24 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC84 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.TextBoxNC94 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox34 = New RenlevoControls.CheckBoxNC()
        Me.PanelF = New RenlevoControls.PanelNC()
        Me.TextBoxI = New RenlevoControls.TextBoxNC()
        Me.TextBoxH = New RenlevoControls.TextBoxNC()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        Me.PictureBoxNC1 = New RenlevoControls.PictureBoxNC()
        Me.ButtonB = New RenlevoControls.ButtonNC()
        Me.Button114 = New RenlevoControls.ButtonNC()
        Me.ButtonE = New RenlevoControls.ButtonNC()
        Me.Button133 = New RenlevoControls.ButtonNC()
        Me.ButtonC = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FooterPanelB = New RenlevoControls.PanelNC()
        Me.ReverseAxisCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.VLabelPanel = New RenlevoControls.LabelNC()
        Me.HLabelPanel = New RenlevoControls.LabelNC()
        Me.SLabelPanel = New RenlevoControls.LabelNC()
        Me.SLabel2Panel = New RenlevoControls.LabelNC()
        Me.CheckBoxSlot34 = New RenlevoControls.CheckBoxNC()
        Me.Title1Panel = New RenlevoControls.PanelNC()
        Me.ComboBoxSlot32 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxSlot35 = New RenlevoControls.CheckBoxNC()
        Me.Title2Panel = New RenlevoControls.PanelNC()
        Me.ComboBoxSlot29 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxSlot26 = New RenlevoControls.CheckBoxNC()
        Me.Subtitle1Panel = New RenlevoControls.PanelNC()
        Me.ComboBoxSlot24 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxSlot27 = New RenlevoControls.CheckBoxNC()
        Me.Subtitle2Panel = New RenlevoControls.PanelNC()
        Me.ComboBoxSlot21 = New RenlevoControls.ComboBoxNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button142 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot33 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot30 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot25 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot22 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot31 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot23 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot20 = New RenlevoControls.ButtonNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.Panel30 = New RenlevoControls.PanelNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot03 = New RenlevoControls.PanelNC()
        Me.CheckBox40 = New RenlevoControls.CheckBoxNC()
        Me.Panel73 = New RenlevoControls.PanelNC()
        Me.ComboBox342 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox38 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot06 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot04 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot11 = New RenlevoControls.ButtonNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot14 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot02 = New RenlevoControls.ButtonNC()
        Me.Button212 = New RenlevoControls.ButtonNC()
        Me.Button193 = New RenlevoControls.ButtonNC()
        Me.SpinBox07 = New RenlevoControls.SpinBoxNC()
        Me.AutoScaleCheckBoxB = New RenlevoControls.CheckBoxNC()
        Me.ToolPanel = New RenlevoControls.PanelNC()
        Me.ResetButton2 = New RenlevoControls.ButtonNC()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.ColorComboBox = New RenlevoControls.ComboBoxNC()
        Me.ShowTrendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowMarkersCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ButtonD = New RenlevoControls.ButtonNC()
        Me.ComboBoxA = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxC = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06B = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxB = New RenlevoControls.ComboBoxNC()
        Me.ComboBox102 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08B = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox20 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox24 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox26 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox30 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox28 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox34 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.Panel46 = New RenlevoControls.PanelNC()
        Me.CheckBox48 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot07 = New RenlevoControls.PanelNC()
        Me.CheckBox98 = New RenlevoControls.CheckBoxNC()
        Me.AxisLine3Panel = New RenlevoControls.PanelNC()
        Me.CheckBox96 = New RenlevoControls.CheckBoxNC()
        Me.AxisLine4Panel = New RenlevoControls.PanelNC()
        Me.ButtonF = New RenlevoControls.ButtonNC()
        Me.ButtonE2 = New RenlevoControls.ButtonNC()
        Me.CheckBox94 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox92 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot10 = New RenlevoControls.PanelNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot13 = New RenlevoControls.PanelNC()
        Me.CheckBox100 = New RenlevoControls.CheckBoxNC()
        Me.Button60 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot12 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot15 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.FirstNavButton = New RenlevoControls.ButtonNC()
        Me.SecondNavButton = New RenlevoControls.ButtonNC()
        Me.ThirdNavButton = New RenlevoControls.ButtonNC()
        Me.FourthNavButton = New RenlevoControls.ButtonNC()
        Me.CheckBox86 = New RenlevoControls.CheckBoxNC()
        Me.MajorTick1Panel = New RenlevoControls.PanelNC()
        Me.CheckBox84 = New RenlevoControls.CheckBoxNC()
        Me.MajorTick2Panel = New RenlevoControls.PanelNC()
        Me.CheckBox90 = New RenlevoControls.CheckBoxNC()
        Me.MinorTick1Panel = New RenlevoControls.PanelNC()
        Me.CheckBox88 = New RenlevoControls.CheckBoxNC()
        Me.MinorTick2Panel = New RenlevoControls.PanelNC()
        Me.CheckBox106 = New RenlevoControls.CheckBoxNC()
        Me.MajorTick3Panel = New RenlevoControls.PanelNC()
        Me.CheckBox104 = New RenlevoControls.CheckBoxNC()
        Me.MajorTick4Panel = New RenlevoControls.PanelNC()
        Me.CheckBox22B = New RenlevoControls.CheckBoxNC()
        Me.MinorTick3Panel = New RenlevoControls.PanelNC()
        Me.CheckBox13B = New RenlevoControls.CheckBoxNC()
        Me.MinorTick4Panel = New RenlevoControls.PanelNC()
        Me.Button56 = New RenlevoControls.ButtonNC()
        Me.Button58 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot17 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot16 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot19 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot18 = New RenlevoControls.ButtonNC()
        Me.ButtonC2 = New RenlevoControls.ButtonNC()
        Me.ButtonD2 = New RenlevoControls.ButtonNC()
        Me.ButtonG2 = New RenlevoControls.ButtonNC()
        Me.CheckBoxA = New RenlevoControls.CheckBoxNC()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.CheckBox10B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.Panel410 = New RenlevoControls.PanelNC()
        Me.CheckBox12B = New RenlevoControls.CheckBoxNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox70 = New RenlevoControls.CheckBoxNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.CheckBox66 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox72 = New RenlevoControls.CheckBoxNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.CheckBox04B = New RenlevoControls.CheckBoxNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.Button103 = New RenlevoControls.ButtonNC()
        Me.Button113 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button68 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button64 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button63 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.ButtonB2 = New RenlevoControls.ButtonNC()
        Me.ButtonA = New RenlevoControls.ButtonNC()
        Me.Button213 = New RenlevoControls.ButtonNC()
        Me.Button202 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button07B = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Panel192 = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.CheckBox16B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.CheckBox23B = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.ExportSplitButtonB = New RenlevoControls.SplitButton()
        Me.SpinBoxSlot42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot44 = New RenlevoControls.SpinBoxNC()
        Me.OptionCheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.ContentPanel5 = New RenlevoControls.PanelNC()
        Me.SpinBoxA = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxB = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxD = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxC = New RenlevoControls.SpinBoxNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.PanelA = New RenlevoControls.PanelNC()
        Me.FourthPanel = New RenlevoControls.PanelNC()
        Me.ButtonF2 = New RenlevoControls.ButtonNC()
        Me.ButtonA2 = New RenlevoControls.ButtonNC()
        Me.ButtonH = New RenlevoControls.ButtonNC()
        Me.ButtonG = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button29 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button28 = New RenlevoControls.ButtonNC()
        Me.ButtonNC02 = New RenlevoControls.ButtonNC()
        Me.ButtonNC36 = New RenlevoControls.ButtonNC()
        Me.Button55 = New RenlevoControls.ButtonNC()
        Me.ButtonNC32 = New RenlevoControls.ButtonNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.ButtonNC78 = New RenlevoControls.ButtonNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.ButtonNC74 = New RenlevoControls.ButtonNC()
        Me.NumGroupsSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNC3 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.Button110 = New RenlevoControls.ButtonNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.XAxisComboBoxB = New RenlevoControls.ComboBoxNC()
        Me.YAxisUnitComboBox = New RenlevoControls.ComboBoxNC()
        Me.YAxisComboBoxB = New RenlevoControls.ComboBoxNC()
        Me.TitleComboBox = New RenlevoControls.ComboBoxNC()
        Me.XAxisUnitComboBox = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox = New RenlevoControls.ComboBoxNC()
        Me.SeriesComboBox = New RenlevoControls.ComboBoxNC()
        Me.LineWidthSpinBoxB = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.MarkerSizeSpinBoxB = New RenlevoControls.SpinBoxNC()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.MaxSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox21 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC64 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC10 = New RenlevoControls.ComboBoxNC()
        Me.ScatterComboBox = New RenlevoControls.ComboBoxNC()
        Me.Panel36 = New RenlevoControls.PanelNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.GroupSymbolSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC58 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox24B = New RenlevoControls.CheckBoxNC()
        Me.Panel44 = New RenlevoControls.PanelNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.Panel432 = New RenlevoControls.PanelNC()
        Me.CheckBox14B = New RenlevoControls.CheckBoxNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel47 = New RenlevoControls.PanelNC()
        Me.Panel462 = New RenlevoControls.PanelNC()
        Me.SpinBox102 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.LegendMarginTopSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC108 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button153 = New RenlevoControls.ButtonNC()
        Me.Button182 = New RenlevoControls.ButtonNC()
        Me.Button192 = New RenlevoControls.ButtonNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button173 = New RenlevoControls.ButtonNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.Button05B = New RenlevoControls.ButtonNC()
        Me.CheckBox05B = New RenlevoControls.CheckBoxNC()
        Me.Button04B = New RenlevoControls.ButtonNC()
        Me.ThirdCheckBox = New RenlevoControls.CheckBoxNC()
        Me.NinthNavButton = New RenlevoControls.ButtonNC()
        Me.SecondCheckBox = New RenlevoControls.CheckBoxNC()
        Me.EighthNavButton = New RenlevoControls.ButtonNC()
        Me.OptionCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.CheckBox03B = New RenlevoControls.CheckBoxNC()
        Me.FirstCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01B = New RenlevoControls.CheckBoxNC()
        Me.SeventhNavButton = New RenlevoControls.ButtonNC()
        Me.TwelfthNavButton = New RenlevoControls.ButtonNC()
        Me.CheckBox02B = New RenlevoControls.CheckBoxNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button03B = New RenlevoControls.ButtonNC()
        Me.FourthCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FifthCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TenthNavButton = New RenlevoControls.ButtonNC()
        Me.EleventhNavButton = New RenlevoControls.ButtonNC()
        Me.CheckBox11B = New RenlevoControls.CheckBoxNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.CheckBox103 = New RenlevoControls.CheckBoxNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Panel092 = New RenlevoControls.PanelNC()
        Me.OptionCheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox082 = New RenlevoControls.CheckBoxNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Panel072 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.OptionCheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.OptionCheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Panel113 = New RenlevoControls.PanelNC()
        Me.OptionsPanelB = New RenlevoControls.PanelNC()
        Me.CheckBox20B = New RenlevoControls.CheckBoxNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.CheckBox18B = New RenlevoControls.CheckBoxNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button06B = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.GridMajor1Panel = New RenlevoControls.PanelNC()
        Me.GridMinor1Panel = New RenlevoControls.PanelNC()
        Me.GridLine1bPanel = New RenlevoControls.PanelNC()
        Me.GridLine2bPanel = New RenlevoControls.PanelNC()
        Me.GridMajor4Panel = New RenlevoControls.PanelNC()
        Me.GridMinor4Panel = New RenlevoControls.PanelNC()
        Me.GridLine1aPanel = New RenlevoControls.PanelNC()
        Me.GridLine2aPanel = New RenlevoControls.PanelNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.PanelCurvedNC1 = New RenlevoControls.PanelCurvedNC()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentPanel4 = New RenlevoControls.PanelNC()
        Me.OrangeButton4 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton7 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange76 = New RenlevoControls.ButtonOrange()
        Me.Panel114 = New RenlevoControls.PanelNC()
        Me.FifthPanel = New RenlevoControls.PanelNC()
        Me.SixthHeadingLine = New RenlevoControls.HeadingLine()
        Me.ThirdHeadingLine = New RenlevoControls.HeadingLine()
        Me.LabelTopPanel4 = New RenlevoControls.LabelNC()
        Me.SixthPanel = New RenlevoControls.PanelNC()
        Me.ThirdUnderline = New RenlevoControls.HeadingUnderline()
        Me.LegendRadio01 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio02 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio03 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio04 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio05 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio06 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio07 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio08 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio09 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio10 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio11 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio12 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio13 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio14 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio15 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio16 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio17 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio18 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio19 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio20 = New RenlevoControls.RadioButtonNC()
        Me.LegendRadio21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC104 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC102 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC100 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC98 = New RenlevoControls.RadioButtonNC()
        Me.PanelF2 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.ListBox03 = New System.Windows.Forms.ListBox()
        Me.ListBox01 = New System.Windows.Forms.ListBox()
        Me.ListBoxA = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.BorderPanel2 = New RenlevoControls.PanelNC()
        Me.ContentPanel1 = New RenlevoControls.PanelNC()
        Me.OrangeButton5 = New RenlevoControls.ButtonOrange()
        Me.FifthHeadingLine = New RenlevoControls.HeadingLine()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.SecondaryPanel = New RenlevoControls.PanelNC()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondHeadingLine = New RenlevoControls.HeadingLine()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.SecondSplitter = New System.Windows.Forms.SplitContainer()
        Me.PlotAreaShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LegendMarginLeftSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ExNumGroupsSpinBox = New RenlevoControls.SpinBoxNC()
        Me.OutsidePosRadio0 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio1 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio2 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio3 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio4 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio5 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio6 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio7 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio8 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio9 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio10 = New RenlevoControls.RadioButtonNC()
        Me.OutsidePosRadio11 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio0 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio1 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio2 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio3 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio4 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio5 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio7 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio12 = New RenlevoControls.RadioButtonNC()
        Me.InsidePosRadio10 = New RenlevoControls.RadioButtonNC()
        Me.SuspendLayout()
        Me.ExtraControl.Name = "ExtraControl"
        Me._spinLegendSpacingAfter.Name = "_spinLegendSpacingAfter"
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownLegendUseSizeGrp.Name = "_dropDownLegendUseSizeGrp"
        Me._dropDownLegendDispSymGrp.Name = "_dropDownLegendDispSymGrp"
        Me._checkGLabelCustomSize.Name = "_checkGLabelCustomSize"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendShowGroups.Name = "_checkLegendShowGroups"
        Me._spinBoxNc11.Name = "_spinBoxNc11"
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._spinSLabelSymbolSize.Name = "_spinSLabelSymbolSize"
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._dropDownTLabelShowSymbols.Name = "_dropDownTLabelShowSymbols"
        Me._dropDownLegendLabelOrder.Name = "_dropDownLegendLabelOrder"
        Me._textBoxLegendSeparator.Name = "_textBoxLegendSeparator"
        Me._dropDownNumLegendColumns.Name = "_dropDownNumLegendColumns"
        Me.TitleLabel.Name = "TitleLabel"
        Me.XAxisComboBox.Name = "XAxisComboBox"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.XAxisLabel2.Name = "XAxisLabel2"
        Me.ChartPanel.Name = "ChartPanel"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.PlotButton.Name = "PlotButton"
        Me.YAxisComboBox.Name = "YAxisComboBox"
        Me.ClearButton.Name = "ClearButton"
        Me.ShowTrendLineCheckBox.Name = "ShowTrendLineCheckBox"
        Me.LogScaleCheckBox.Name = "LogScaleCheckBox"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.MarkerSizeSpinBox.Name = "MarkerSizeSpinBox"
        Me.ShowPointLabelsCheckBox.Name = "ShowPointLabelsCheckBox"
        Me.GroupPanel.Name = "GroupPanel"
        Me.DecimalPlacesSpinBox.Name = "DecimalPlacesSpinBox"
        Me.ConfidenceCheckBox.Name = "ConfidenceCheckBox"
        Me.ResultPanel.Name = "ResultPanel"
        Me.ConfidenceLevelSpinBox.Name = "ConfidenceLevelSpinBox"
        Me.ShowRegressionCheckBox.Name = "ShowRegressionCheckBox"
        Me.AxisPanel.Name = "AxisPanel"
        Me.XMinSpinBox2.Name = "XMinSpinBox2"
        Me.AutoScaleCheckBox.Name = "AutoScaleCheckBox"
        Me.YAxisLabel2.Name = "YAxisLabel2"
        Me.XMaxSpinBox2.Name = "XMaxSpinBox2"
        Me.NoteLabel.Name = "NoteLabel"
        Me.VariableListBox.Name = "VariableListBox"
        Me.XVariableListBox.Name = "XVariableListBox"
        Me.YVariableListBox.Name = "YVariableListBox"
        Me.GroupVariableListBox.Name = "GroupVariableListBox"
        Me.SubtitlePanel.Name = "SubtitlePanel"
        Me.StatusLabel.Name = "StatusLabel"
        Me.SelectedSeriesListBox.Name = "SelectedSeriesListBox"
        Me.AvailableSeriesListBox.Name = "AvailableSeriesListBox"
        Me.ColorListBox.Name = "ColorListBox"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.FooterPanel.Name = "FooterPanel"
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.ShowAxesCheckBox.Name = "ShowAxesCheckBox"
        Me.ExportButton.Name = "ExportButton"
        Me.HelpButton.Name = "HelpButton"
        Me.BottomPanel.Name = "BottomPanel"
        Me.CloseButton.Name = "CloseButton"
        Me.ResetButton.Name = "ResetButton"
        Me.XLabelTextBox.Name = "XLabelTextBox"
        Me.ShowMeanCheckBox.Name = "ShowMeanCheckBox"
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.RefreshButton.Name = "RefreshButton"
        Me.SaveButton.Name = "SaveButton"
        Me.YLabelTextBox.Name = "YLabelTextBox"
        Me.ShowCorrelationCheckBox.Name = "ShowCorrelationCheckBox"
        Me.SidePanel.Name = "SidePanel"
        Me.CopyButton.Name = "CopyButton"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.btnDataTicksBottom.Name = "btnDataTicksBottom"
        Me.btnDataTicksRight.Name = "btnDataTicksRight"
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
        Me.btnPetalLine.Name = "btnPetalLine"
        Me.spinSunXBins.Name = "spinSunXBins"
        Me.spinSunYBins.Name = "spinSunYBins"
        Me.spinSunMaxPetals.Name = "spinSunMaxPetals"
        Me.spinSunZBins.Name = "spinSunZBins"
        Me.checkShowSymbols.Name = "checkShowSymbols"
        Me.tabPage1Inner.Name = "tabPage1Inner"
        Me.tabPage2Inner.Name = "tabPage2Inner"
        Me.tabPage7Inner.Name = "tabPage7Inner"
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.btnNumberMinorTicksX.Name = "btnNumberMinorTicksX"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.dropDownLogBaseX.Name = "dropDownLogBaseX"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.btnConBandFillFmt.Name = "btnConBandFillFmt"
        Me.checkConBandFill.Name = "checkConBandFill"
        Me.btnPlFillFmt.Name = "btnPlFillFmt"
        Me.btnClFillFmt.Name = "btnClFillFmt"
        Me.checkClFill.Name = "checkClFill"
        Me.checkPlFill.Name = "checkPlFill"
        Me.spinAlphaPl.Name = "spinAlphaPl"
        Me.spinNumCalc.Name = "spinNumCalc"
        Me.spinAlphaCl.Name = "spinAlphaCl"
        Me.spinAlphaConBand.Name = "spinAlphaConBand"
        Me.spinAlphaProbEllip.Name = "spinAlphaProbEllip"
        Me.btnRobRegQ.Name = "btnRobRegQ"
        Me.checkRobRegM.Name = "checkRobRegM"
        Me.checkRobRegQ.Name = "checkRobRegQ"
        Me.btnRobRegM.Name = "btnRobRegM"
        Me.spinPolyOrder.Name = "spinPolyOrder"
        Me.dropDownConnectionOrder.Name = "dropDownConnectionOrder"
        Me.spinRowsInSmooth.Name = "spinRowsInSmooth"
        Me.spinLoessRobIter.Name = "spinLoessRobIter"
        Me.spinCalcFracLoess.Name = "spinCalcFracLoess"
        Me.spinNumCalcLoess.Name = "spinNumCalcLoess"
        Me.checkRemoveIntercept.Name = "checkRemoveIntercept"
        Me.btnLinRegYxFillFmt.Name = "btnLinRegYxFillFmt"
        Me.checkLinRegYxFill.Name = "checkLinRegYxFill"
        Me.btnMedSmoothFill.Name = "btnMedSmoothFill"
        Me.checkMedSmoothFill.Name = "checkMedSmoothFill"
        Me.btnSplineFill.Name = "btnSplineFill"
        Me.checkSplineFill.Name = "checkSplineFill"
        Me.btnLoessFill.Name = "btnLoessFill"
        Me.checkLoessFill.Name = "checkLoessFill"
        Me.btnPolyFill.Name = "btnPolyFill"
        Me.checkPolyFill.Name = "checkPolyFill"
        Me.btnConnectFill.Name = "btnConnectFill"
        Me.checkConnectFill.Name = "checkConnectFill"
        Me._tabButton15.Name = "_tabButton15"
        Me._tabButton14.Name = "_tabButton14"
        Me._tabButton13.Name = "_tabButton13"
        Me._tabPage13Main.Name = "_tabPage13Main"
        Me._tabPage14Main.Name = "_tabPage14Main"
        Me._tabPage15Main.Name = "_tabPage15Main"
        Me._tabPanel13.Name = "_tabPanel13"
        Me._tabPanel14.Name = "_tabPanel14"
        Me._tabPanel15.Name = "_tabPanel15"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox05.Name = "CheckBox05"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.Label01.Name = "Label01"
        Me.Label02.Name = "Label02"
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.HeadingUnderline02.Name = "HeadingUnderline02"
        Me.Label03.Name = "Label03"
        Me.Label04.Name = "Label04"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox02.Name = "ComboBox02"
        Me.Label05.Name = "Label05"
        Me.Panel01.Name = "Panel01"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox07.Name = "CheckBox07"
        Me.ComboBox03.Name = "ComboBox03"
        Me.Button01.Name = "Button01"
        Me.Panel02.Name = "Panel02"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox09.Name = "CheckBox09"
        Me.ComboBox04.Name = "ComboBox04"
        Me.Button02.Name = "Button02"
        Me.ComboBox05.Name = "ComboBox05"
        Me.Button03.Name = "Button03"
        Me.Button04.Name = "Button04"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox11.Name = "CheckBox11"
        Me.Button06.Name = "Button06"
        Me.Button05.Name = "Button05"
        Me.ComboBox06.Name = "ComboBox06"
        Me.CheckBox22.Name = "CheckBox22"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox08.Name = "ComboBox08"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox24.Name = "CheckBox24"
        Me.ComboBox09.Name = "ComboBox09"
        Me.Button07.Name = "Button07"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton02.Name = "SplitButton02"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox25.Name = "CheckBox25"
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
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.checkDataBarsLeft.Name = "checkDataBarsLeft"
        Me.checkDataBarsRight.Name = "checkDataBarsRight"
        Me.checkDataBarsTop.Name = "checkDataBarsTop"
        Me.checkDataBarsBottom.Name = "checkDataBarsBottom"
        Me.checkDataTicksLeft.Name = "checkDataTicksLeft"
        Me.checkDataLinesLeft.Name = "checkDataLinesLeft"
        Me.checkDataLinesTop.Name = "checkDataLinesTop"
        Me.checkDotPlotHort.Name = "checkDotPlotHort"
        Me.checkDotPlotVert.Name = "checkDotPlotVert"
        Me.checkHMean.Name = "checkHMean"
        Me.checkVMean.Name = "checkVMean"
        Me.checkDataLinesRight.Name = "checkDataLinesRight"
        Me.checkDataLinesBottom.Name = "checkDataLinesBottom"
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
        Me.btnDataTicksTop.Name = "btnDataTicksTop"
        Me.checkDataTicksTop.Name = "checkDataTicksTop"
        Me.btnDataTicksLeft.Name = "btnDataTicksLeft"
        Me.checkDataTicksRight.Name = "checkDataTicksRight"
        Me.checkDataTicksBottom.Name = "checkDataTicksBottom"
        Me.tabPage5Main.Name = "tabPage5Main"
        Me.tabButton11.Name = "tabButton11"
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPage3Main.Name = "tabPage3Main"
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
        Me.dropDownFillToLoess.Name = "dropDownFillToLoess"
        Me.dropDownFillToConnect.Name = "dropDownFillToConnect"
        Me.dropDownFillToPoly.Name = "dropDownFillToPoly"
        Me.dropDownFillToLinReg.Name = "dropDownFillToLinReg"
        Me.dropDownFillToMedSmooth.Name = "dropDownFillToMedSmooth"
        Me.dropDownFillToSpline.Name = "dropDownFillToSpline"
        Me.spinLoessPolyOrder.Name = "spinLoessPolyOrder"
        Me.spinSplineDerivatives.Name = "spinSplineDerivatives"
        Me.panelRefLineSingle.Name = "panelRefLineSingle"
        Me.btnLine45.Name = "btnLine45"
        Me.checkLine45.Name = "checkLine45"
        Me.dropDownLine45Fill.Name = "dropDownLine45Fill"
        Me.checkLine45Fill.Name = "checkLine45Fill"
        Me.btnLine45Fill.Name = "btnLine45Fill"
        Me.spinLine45FillTransparency.Name = "spinLine45FillTransparency"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.checkDataLabelSizeOverride.Name = "checkDataLabelSizeOverride"
        Me.checkDataLabelColorOverride.Name = "checkDataLabelColorOverride"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelpPlot.Name = "menuHelpPlot"
        Me.menuHelpCommonComponents.Name = "menuHelpCommonComponents"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.checkCombineGroups.Name = "checkCombineGroups"
        Me._btnBottomAxisLabelFont.Name = "_btnBottomAxisLabelFont"
        Me._btnRightLabelShift.Name = "_btnRightLabelShift"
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
        Me._spinBorderBottom.Name = "_spinBorderBottom"
        Me._spinBorderRight.Name = "_spinBorderRight"
        Me._spinBorderLeft.Name = "_spinBorderLeft"
        Me._tabButton12.Name = "_tabButton12"
        Me._tabPage12Main.Name = "_tabPage12Main"
        Me._tabPanel12.Name = "_tabPanel12"
        Me.MainPanel.Name = "MainPanel"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.OrangeButton.Name = "OrangeButton"
        Me.PlotTab.Name = "PlotTab"
        Me.TopLabelPanel.Name = "TopLabelPanel"
        Me.AxisLabel.Name = "AxisLabel"
        Me.ChartPanel2.Name = "ChartPanel2"
        Me.SubtitleUnderline.Name = "SubtitleUnderline"
        Me.XAxisLabel.Name = "XAxisLabel"
        Me.YAxisLabel.Name = "YAxisLabel"
        Me.LegendUnderline.Name = "LegendUnderline"
        Me.XMinSpinBox.Name = "XMinSpinBox"
        Me.XMaxSpinBox.Name = "XMaxSpinBox"
        Me.XMinLabel.Name = "XMinLabel"
        Me.OptionsUnderline.Name = "OptionsUnderline"
        Me.XMaxLabel.Name = "XMaxLabel"
        Me.YMinLabel.Name = "YMinLabel"
        Me.GridUnderline.Name = "GridUnderline"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.OptionsPanel2.Name = "OptionsPanel2"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.YMinSpinBox.Name = "YMinSpinBox"
        Me.YMaxLabel.Name = "YMaxLabel"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.LegendCheckBox.Name = "LegendCheckBox"
        Me.LegendPanel2.Name = "LegendPanel2"
        Me.PlotContextMenu.Name = "PlotContextMenu"
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.OpenMenuItem.Name = "OpenMenuItem"
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.PasteMenuItem.Name = "PasteMenuItem"
        Me.ClearMenuItem.Name = "ClearMenuItem"
        Me.ZoomMenuItem.Name = "ZoomMenuItem"
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ExportMenuItem.Name = "ExportMenuItem"
        Me.ImportMenuItem.Name = "ImportMenuItem"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.YMaxSpinBox.Name = "YMaxSpinBox"
        Me.PointSizeSpinBox.Name = "PointSizeSpinBox"
        Me.MarkerSpinBox.Name = "MarkerSpinBox"
        Me.LineWidthSpinBox.Name = "LineWidthSpinBox"
        Me.ToolsContextMenu.Name = "ToolsContextMenu"
        Me.ShowGridMenuItem.Name = "ShowGridMenuItem"
        Me.ShowLegendMenuItem.Name = "ShowLegendMenuItem"
        Me._tsmMenu2.Name = "_tsmMenu2"
        Me._tsmMenu3.Name = "_tsmMenu3"
        Me._tsmMenu4.Name = "_tsmMenu4"
        Me._tsmMenu5.Name = "_tsmMenu5"
        Me._tsmMenu6.Name = "_tsmMenu6"
        Me._tsmMenu7.Name = "_tsmMenu7"
        Me._tsmMenu8.Name = "_tsmMenu8"
        Me._tsmMenu9.Name = "_tsmMenu9"
        Me._tsmMenu10.Name = "_tsmMenu10"
        Me._tsmMenu11.Name = "_tsmMenu11"
        Me._spinLegendMarginLeft.Name = "_spinLegendMarginLeft"
        Me._spinExNumGroups.Name = "_spinExNumGroups"
        Me._tabPage4Inner.Name = "_tabPage4Inner"
        Me._tabPage8Inner.Name = "_tabPage8Inner"
        Me._tabPage9Inner.Name = "_tabPage9Inner"
        Me._radio5.Name = "_radio5"
        Me._radio14.Name = "_radio14"
        Me._radio9.Name = "_radio9"
        Me._radio4.Name = "_radio4"
        Me._radio18.Name = "_radio18"
        Me._radio13.Name = "_radio13"
        Me._radio8.Name = "_radio8"
        Me._radio21.Name = "_radio21"
        Me._radio20.Name = "_radio20"
        Me._radio19.Name = "_radio19"
        Me._radio3.Name = "_radio3"
        Me._radio2.Name = "_radio2"
        Me._radio1.Name = "_radio1"
        Me._radio17.Name = "_radio17"
        Me._radio16.Name = "_radio16"
        Me._radio15.Name = "_radio15"
        Me._radio12.Name = "_radio12"
        Me._radio11.Name = "_radio11"
        Me._radio10.Name = "_radio10"
        Me._radio7.Name = "_radio7"
        Me._radio6.Name = "_radio6"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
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
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.btnRefSym.Name = "btnRefSym"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        Me.tabPage16Inner.Name = "tabPage16Inner"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me._checkGLabelCustomFont.Name = "_checkGLabelCustomFont"
        Me._checkGLabelCustomLayout.Name = "_checkGLabelCustomLayout"
        Me._spinGLabelSymbolSize.Name = "_spinGLabelSymbolSize"
        Me._dropDownGLabelColorSource.Name = "_dropDownGLabelColorSource"
        Me._checkTLabelCustomLayout.Name = "_checkTLabelCustomLayout"
        Me._checkTLabelCustomFont.Name = "_checkTLabelCustomFont"
        Me._dropDownTLabelWidthSource.Name = "_dropDownTLabelWidthSource"
        Me._dropDownTLabelColorSource.Name = "_dropDownTLabelColorSource"
        Me._btnTLabelShift.Name = "_btnTLabelShift"
        Me._btnTLabelFont.Name = "_btnTLabelFont"
        Me._spinTLabelWidthI.Name = "_spinTLabelWidthI"
        Me._btnTLabelShiftI.Name = "_btnTLabelShiftI"
        Me._btnTLabelFontI.Name = "_btnTLabelFontI"
        Me._spinTLabelLengthI.Name = "_spinTLabelLengthI"
        Me._checkTLabelCustomLength.Name = "_checkTLabelCustomLength"
        Me._checkTLabelCustomWidth.Name = "_checkTLabelCustomWidth"
        Me._spinTLabelLength.Name = "_spinTLabelLength"
        Me._spinTLabelWidth.Name = "_spinTLabelWidth"
        Me._comboTrendLineLabel.Name = "_comboTrendLineLabel"
        Me._tabPage17Main.Name = "_tabPage17Main"
        Me._tabPage18Main.Name = "_tabPage18Main"
        Me._dropDownVLabelColorSource.Name = "_dropDownVLabelColorSource"
        Me._btnVLabelShift.Name = "_btnVLabelShift"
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
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel4.Name = "Panel4"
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
        Me.Check_CLLine.Name = "Check_CLLine"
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
        Me.Panel49.Name = "Panel49"
        Me.Panel48.Name = "Panel48"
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
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPage_3.Name = "TabPage_3"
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
        Me.Btn_CLLineFmt.Name = "Btn_CLLineFmt"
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
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabPage_12.Name = "TabPage_12"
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
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Name = "TabPanel_14"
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
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPanel_16.Name = "TabPanel_16"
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
        Me.PanelNC107.Name = "PanelNC107"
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
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage8.Name = "TabPage8"
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC111.Name = "PanelNC111"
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
        Me.PanelNC115.Name = "PanelNC115"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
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
        Me.Label176.Name = "Label176"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.TabPage16.Name = "TabPage16"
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
        Me.PanelNC93.Name = "PanelNC93"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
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
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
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
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.PanelNC142.Name = "PanelNC142"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.PanelNC143.Name = "PanelNC143"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.PanelNC144.Name = "PanelNC144"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Label225.Name = "Label225"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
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
        Me.Spin_SunYBins.Name = "Spin_SunYBins"
        Me.Spin_SunMaxPetals.Name = "Spin_SunMaxPetals"
        Me.Spin_SunZBins.Name = "Spin_SunZBins"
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
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.HeadingLine1.Name = "HeadingLine1"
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
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.LabelNC32.Name = "LabelNC32"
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
        Me.Panel_Help.Name = "Panel_Help"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.HeadingUnderline31.Name = "HeadingUnderline31"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.LabelNC62.Name = "LabelNC62"
        Me.PanelNC113.Name = "PanelNC113"
        Me.PanelNC117.Name = "PanelNC117"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.PanelNC121.Name = "PanelNC121"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.Btn_ConBandLineFmt.Name = "Btn_ConBandLineFmt"
        Me.Check_ConBandLine.Name = "Check_ConBandLine"
        Me.Btn_OrthReg.Name = "Btn_OrthReg"
        Me.Check_OrthReg.Name = "Check_OrthReg"
        Me.Btn_LinRegXY.Name = "Btn_LinRegXY"
        Me.Check_LinRegXY.Name = "Check_LinRegXY"
        Me.Btn_ProbEllipLineFmt.Name = "Btn_ProbEllipLineFmt"
        Me.Check_ProbEllipLine.Name = "Check_ProbEllipLine"
        Me.Btn_ProbEllipFillFmt.Name = "Btn_ProbEllipFillFmt"
        Me.Check_ProbEllipFill.Name = "Check_ProbEllipFill"
        Me.Btn_ConBandFillFmt.Name = "Btn_ConBandFillFmt"
        Me.Check_ConBandFill.Name = "Check_ConBandFill"
        Me.Btn_PLFillFmt.Name = "Btn_PLFillFmt"
        Me.Btn_CLFillFmt.Name = "Btn_CLFillFmt"
        Me.Check_CLFill.Name = "Check_CLFill"
        Me.Check_PLFill.Name = "Check_PLFill"
        Me.PanelNC22.Name = "PanelNC22"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Label8.Name = "Label8"
        Me.Spin_AlphaCL.Name = "Spin_AlphaCL"
        Me.Spin_AlphaConBand.Name = "Spin_AlphaConBand"
        Me.Spin_AlphaProbEllip.Name = "Spin_AlphaProbEllip"
        Me.LabelNC74.Name = "LabelNC74"
        Me.Btn_RobRegQ.Name = "Btn_RobRegQ"
        Me.Check_RobRegM.Name = "Check_RobRegM"
        Me.Check_RobRegQ.Name = "Check_RobRegQ"
        Me.Btn_RobRegM.Name = "Btn_RobRegM"
        Me.Spin_PolyOrder.Name = "Spin_PolyOrder"
        Me.LabelNC68.Name = "LabelNC68"
        Me.LabelNC63.Name = "LabelNC63"
        Me.DropDown_ConnectionOrder.Name = "DropDown_ConnectionOrder"
        Me.Spin_RowsInSmooth.Name = "Spin_RowsInSmooth"
        Me.Label7.Name = "Label7"
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Label11.Name = "Label11"
        Me.Label13.Name = "Label13"
        Me.Label15.Name = "Label15"
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC165.Name = "PanelNC165"
        Me.PanelNC164.Name = "PanelNC164"
        Me.Label17.Name = "Label17"
        Me.PanelNC163.Name = "PanelNC163"
        Me.Check_RemoveIntercept.Name = "Check_RemoveIntercept"
        Me.PanelNC169.Name = "PanelNC169"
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
        Me.PanelNC173.Name = "PanelNC173"
        Me.PanelNC172.Name = "PanelNC172"
        Me.PanelNC171.Name = "PanelNC171"
        Me.PanelNC170.Name = "PanelNC170"
        Me.PanelNC174.Name = "PanelNC174"
        Me.Btn_ConnectFill.Name = "Btn_ConnectFill"
        Me.Check_ConnectFill.Name = "Check_ConnectFill"
        Me.DropDown_FillToLoess.Name = "DropDown_FillToLoess"
        Me.DropDown_FillToConnect.Name = "DropDown_FillToConnect"
        Me.DropDown_FillToPoly.Name = "DropDown_FillToPoly"
        Me.DropDown_FillToLinReg.Name = "DropDown_FillToLinReg"
        Me.DropDown_FillToMedSmooth.Name = "DropDown_FillToMedSmooth"
        Me.DropDown_FillToSpline.Name = "DropDown_FillToSpline"
        Me.Spin_LoessPolyOrder.Name = "Spin_LoessPolyOrder"
        Me.Label18.Name = "Label18"
        Me.Spin_SplineDerivatives.Name = "Spin_SplineDerivatives"
        Me.PanelNC168.Name = "PanelNC168"
        Me.PanelNC180.Name = "PanelNC180"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.Panel_RefLineSingle.Name = "Panel_RefLineSingle"
        Me.Btn_Line45.Name = "Btn_Line45"
        Me.HeadingUnderline24.Name = "HeadingUnderline24"
        Me.Check_Line45.Name = "Check_Line45"
        Me.PanelNC116.Name = "PanelNC116"
        Me.DropDown_Line45Fill.Name = "DropDown_Line45Fill"
        Me.Check_Line45Fill.Name = "Check_Line45Fill"
        Me.Btn_Line45Fill.Name = "Btn_Line45Fill"
        Me.Spin_Line45FillTransparency.Name = "Spin_Line45FillTransparency"
        Me.LabelNC69.Name = "LabelNC69"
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
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Check_CombineGroups.Name = "Check_CombineGroups"
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnLinRegYxLineFmt.Name = "btnLinRegYxLineFmt"
        Me.btnHMean.Name = "btnHMean"
        Me.btnVMean.Name = "btnVMean"
        Me.btnConnect.Name = "btnConnect"
        Me.btnSpline.Name = "btnSpline"
        Me.btnMedSmooth.Name = "btnMedSmooth"
        Me.btnLoess.Name = "btnLoess"
        Me.btnPolyLine.Name = "btnPolyLine"
        Me.btnClLineFmt.Name = "btnClLineFmt"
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
        Me._btnVLabelFont.Name = "_btnVLabelFont"
        Me._dropDownSLabelColorSource.Name = "_dropDownSLabelColorSource"
        Me._btnSLabelShift.Name = "_btnSLabelShift"
        Me._btnSLabelFont.Name = "_btnSLabelFont"
        Me._spinVLabelLengthI.Name = "_spinVLabelLengthI"
        Me._spinVLabelWidthI.Name = "_spinVLabelWidthI"
        Me._btnVLabelShiftI.Name = "_btnVLabelShiftI"
        Me._btnVLabelFontI.Name = "_btnVLabelFontI"
        Me._checkVLabCustomLength.Name = "_checkVLabCustomLength"
        Me._checkVLabCustomWidth.Name = "_checkVLabCustomWidth"
        Me._checkVLabCustomLayout.Name = "_checkVLabCustomLayout"
        Me._checkVLabCustomFont.Name = "_checkVLabCustomFont"
        Me._spinVLabelWidth.Name = "_spinVLabelWidth"
        Me._spinVLabelLength.Name = "_spinVLabelLength"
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
        Me.btnDetach.Name = "btnDetach"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.menuFile.Name = "menuFile"
        Me.menuFileNew.Name = "menuFileNew"
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.menuFileLoad.Name = "menuFileLoad"
        Me.menuFileSave.Name = "menuFileSave"
        Me.mnuFileSeparator15.Name = "mnuFileSeparator15"
        Me.menuFileOk.Name = "menuFileOk"
        Me.panelHelp.Name = "panelHelp"
        Me.menuFileCancel.Name = "menuFileCancel"
        Me.btnHelp.Name = "btnHelp"
        Me.btnSymbols.Name = "btnSymbols"
        Me.panelSymbols.Name = "panelSymbols"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnTopRefLabFormat.Name = "btnTopRefLabFormat"
        Me.btnBottomRefLabFormat.Name = "btnBottomRefLabFormat"
        Me.btnConBandLineFmt.Name = "btnConBandLineFmt"
        Me.checkConBandLine.Name = "checkConBandLine"
        Me.btnOrthReg.Name = "btnOrthReg"
        Me.checkOrthReg.Name = "checkOrthReg"
        Me.btnLinRegXy.Name = "btnLinRegXy"
        Me.checkLinRegXy.Name = "checkLinRegXy"
        Me.btnProbEllipLineFmt.Name = "btnProbEllipLineFmt"
        Me.checkProbEllipLine.Name = "checkProbEllipLine"
        Me.btnProbEllipFillFmt.Name = "btnProbEllipFillFmt"
        Me.checkProbEllipFill.Name = "checkProbEllipFill"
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
        Me.tabPage1Main.Name = "tabPage1Main"
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPage2Main.Name = "tabPage2Main"
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPage4Main.Name = "tabPage4Main"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPage6Main.Name = "tabPage6Main"
        Me.tabPanel6.Name = "tabPanel6"
        Me.tabPage7Main.Name = "tabPage7Main"
        Me.tabPanel7.Name = "tabPanel7"
        Me.tabPage8Main.Name = "tabPage8Main"
        Me.tabPanel8.Name = "tabPanel8"
        Me.tabPage9Main.Name = "tabPage9Main"
        Me.tabPanel9.Name = "tabPanel9"
        Me.tabPage10Main.Name = "tabPage10Main"
        Me.tabPanel10.Name = "tabPanel10"
        Me.tabPage11Main.Name = "tabPage11Main"
        Me.tabPanel11.Name = "tabPanel11"
        Me.panelSunflowers.Name = "panelSunflowers"
        Me.checkSunflowers.Name = "checkSunflowers"
        Me.checkLinRegYxLine.Name = "checkLinRegYxLine"
        Me.checkConnect.Name = "checkConnect"
        Me.checkSpline.Name = "checkSpline"
        Me.checkMedSmooth.Name = "checkMedSmooth"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkExXIntsOnly.Name = "checkExXIntsOnly"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.spinExNumPoints.Name = "spinExNumPoints"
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
        Me.ApplySplitButton.Name = "ApplySplitButton"
        Me.GridLinesCheckBox.Name = "GridLinesCheckBox"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButtonSlot08.Name = "SplitButtonSlot08"
        Me.SplitButtonSlot09.Name = "SplitButtonSlot09"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitA.Name = "SplitA"
        Me.SplitButtonA.Name = "SplitButtonA"
        Me.ExportSplitButton2.Name = "ExportSplitButton2"
        Me.SplitB.Name = "SplitB"
        Me.Panel51.Name = "Panel51"
        Me.CheckA.Name = "CheckA"
        Me.CheckBox32.Name = "CheckBox32"
        Me.TextBoxJ.Name = "TextBoxJ"
        Me.UDGLabSize.Name = "UDGLabSize"
        Me.PanelC.Name = "PanelC"
        Me.TextBoxD.Name = "TextBoxD"
        Me.TextBoxB.Name = "TextBoxB"
        Me.TextBoxC.Name = "TextBoxC"
        Me.TextBoxA.Name = "TextBoxA"
        Me.PanelE2.Name = "PanelE2"
        Me.TextBoxE.Name = "TextBoxE"
        Me.TextBoxG.Name = "TextBoxG"
        Me.TextBoxF.Name = "TextBoxF"
        Me.SpinB.Name = "SpinB"
        Me.SpinC.Name = "SpinC"
        Me.SpinD.Name = "SpinD"
        Me.ComboBox37.Name = "ComboBox37"
        Me.CheckBoxNC96.Name = "CheckBoxNC96"
        Me.CheckBox143.Name = "CheckBox143"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox322.Name = "CheckBox322"
        Me.CheckBox31.Name = "CheckBox31"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.TextBox12.Name = "TextBox12"
        Me.SpinBox27.Name = "SpinBox27"
        Me.SpinBox30.Name = "SpinBox30"
        Me.CheckBoxNC46.Name = "CheckBoxNC46"
        Me.CheckBoxNC44.Name = "CheckBoxNC44"
        Me.CheckBoxNC42.Name = "CheckBoxNC42"
        Me.CheckBoxNC40.Name = "CheckBoxNC40"
        Me.TextBoxNC92.Name = "TextBoxNC92"
        Me.SpinBoxNC28.Name = "SpinBoxNC28"
        Me.SpinBoxNC24.Name = "SpinBoxNC24"
        Me.CheckBoxNC84.Name = "CheckBoxNC84"
        Me.CheckBoxNC82.Name = "CheckBoxNC82"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox52.Name = "CheckBox52"
        Me.TextBoxNC94.Name = "TextBoxNC94"
        Me.TextBox1.Name = "TextBox1"
        Me.SpinBox11.Name = "SpinBox11"
        Me.CheckBox34.Name = "CheckBox34"
        Me.PanelF.Name = "PanelF"
        Me.TextBoxI.Name = "TextBoxI"
        Me.TextBoxH.Name = "TextBoxH"
        Me.PictureBoxNC1.Name = "PictureBoxNC1"
        Me.ButtonB.Name = "ButtonB"
        Me.Button114.Name = "Button114"
        Me.ButtonE.Name = "ButtonE"
        Me.Button133.Name = "Button133"
        Me.ButtonC.Name = "ButtonC"
        Me.Button152.Name = "Button152"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.FooterPanelB.Name = "FooterPanelB"
        Me.ReverseAxisCheckBox.Name = "ReverseAxisCheckBox"
        Me.CheckBox062.Name = "CheckBox062"
        Me.VLabelPanel.Name = "VLabelPanel"
        Me.HLabelPanel.Name = "HLabelPanel"
        Me.SLabelPanel.Name = "SLabelPanel"
        Me.SLabel2Panel.Name = "SLabel2Panel"
        Me.CheckBoxSlot34.Name = "CheckBoxSlot34"
        Me.Title1Panel.Name = "Title1Panel"
        Me.ComboBoxSlot32.Name = "ComboBoxSlot32"
        Me.CheckBoxSlot35.Name = "CheckBoxSlot35"
        Me.Title2Panel.Name = "Title2Panel"
        Me.ComboBoxSlot29.Name = "ComboBoxSlot29"
        Me.CheckBoxSlot26.Name = "CheckBoxSlot26"
        Me.Subtitle1Panel.Name = "Subtitle1Panel"
        Me.ComboBoxSlot24.Name = "ComboBoxSlot24"
        Me.CheckBoxSlot27.Name = "CheckBoxSlot27"
        Me.Subtitle2Panel.Name = "Subtitle2Panel"
        Me.ComboBoxSlot21.Name = "ComboBoxSlot21"
        Me.Button15.Name = "Button15"
        Me.Button17.Name = "Button17"
        Me.Button16.Name = "Button16"
        Me.Button142.Name = "Button142"
        Me.ButtonSlot33.Name = "ButtonSlot33"
        Me.ButtonSlot30.Name = "ButtonSlot30"
        Me.ButtonSlot25.Name = "ButtonSlot25"
        Me.ButtonSlot22.Name = "ButtonSlot22"
        Me.ButtonSlot31.Name = "ButtonSlot31"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot23.Name = "ButtonSlot23"
        Me.ButtonSlot20.Name = "ButtonSlot20"
        Me.CheckBox44.Name = "CheckBox44"
        Me.Panel30.Name = "Panel30"
        Me.CheckBox42.Name = "CheckBox42"
        Me.PanelSlot03.Name = "PanelSlot03"
        Me.CheckBox40.Name = "CheckBox40"
        Me.Panel73.Name = "Panel73"
        Me.ComboBox342.Name = "ComboBox342"
        Me.ComboBoxSlot05.Name = "ComboBoxSlot05"
        Me.ComboBox38.Name = "ComboBox38"
        Me.ComboBox13.Name = "ComboBox13"
        Me.Button32.Name = "Button32"
        Me.Button132.Name = "Button132"
        Me.Button18.Name = "Button18"
        Me.ButtonSlot06.Name = "ButtonSlot06"
        Me.ButtonSlot04.Name = "ButtonSlot04"
        Me.ButtonSlot11.Name = "ButtonSlot11"
        Me.Button36.Name = "Button36"
        Me.Button122.Name = "Button122"
        Me.ButtonSlot14.Name = "ButtonSlot14"
        Me.ButtonSlot02.Name = "ButtonSlot02"
        Me.Button212.Name = "Button212"
        Me.Button193.Name = "Button193"
        Me.SpinBox07.Name = "SpinBox07"
        Me.AutoScaleCheckBoxB.Name = "AutoScaleCheckBoxB"
        Me.ToolPanel.Name = "ToolPanel"
        Me.ResetButton2.Name = "ResetButton2"
        Me.RunButton.Name = "RunButton"
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.ShowTrendCheckBox.Name = "ShowTrendCheckBox"
        Me.ShowMarkersCheckBox.Name = "ShowMarkersCheckBox"
        Me.ButtonD.Name = "ButtonD"
        Me.ComboBoxA.Name = "ComboBoxA"
        Me.ComboBoxC.Name = "ComboBoxC"
        Me.ComboBox06B.Name = "ComboBox06B"
        Me.ComboBoxB.Name = "ComboBoxB"
        Me.ComboBox102.Name = "ComboBox102"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox08B.Name = "ComboBox08B"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.ComboBox34.Name = "ComboBox34"
        Me.CheckBox50.Name = "CheckBox50"
        Me.Panel46.Name = "Panel46"
        Me.CheckBox48.Name = "CheckBox48"
        Me.PanelSlot07.Name = "PanelSlot07"
        Me.CheckBox98.Name = "CheckBox98"
        Me.AxisLine3Panel.Name = "AxisLine3Panel"
        Me.CheckBox96.Name = "CheckBox96"
        Me.AxisLine4Panel.Name = "AxisLine4Panel"
        Me.ButtonF.Name = "ButtonF"
        Me.ButtonE2.Name = "ButtonE2"
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBox92.Name = "CheckBox92"
        Me.PanelSlot10.Name = "PanelSlot10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.PanelSlot13.Name = "PanelSlot13"
        Me.CheckBox100.Name = "CheckBox100"
        Me.Button60.Name = "Button60"
        Me.ButtonSlot12.Name = "ButtonSlot12"
        Me.ButtonSlot15.Name = "ButtonSlot15"
        Me.Button62.Name = "Button62"
        Me.FirstNavButton.Name = "FirstNavButton"
        Me.SecondNavButton.Name = "SecondNavButton"
        Me.ThirdNavButton.Name = "ThirdNavButton"
        Me.FourthNavButton.Name = "FourthNavButton"
        Me.CheckBox86.Name = "CheckBox86"
        Me.MajorTick1Panel.Name = "MajorTick1Panel"
        Me.CheckBox84.Name = "CheckBox84"
        Me.MajorTick2Panel.Name = "MajorTick2Panel"
        Me.CheckBox90.Name = "CheckBox90"
        Me.MinorTick1Panel.Name = "MinorTick1Panel"
        Me.CheckBox88.Name = "CheckBox88"
        Me.MinorTick2Panel.Name = "MinorTick2Panel"
        Me.CheckBox106.Name = "CheckBox106"
        Me.MajorTick3Panel.Name = "MajorTick3Panel"
        Me.CheckBox104.Name = "CheckBox104"
        Me.MajorTick4Panel.Name = "MajorTick4Panel"
        Me.CheckBox22B.Name = "CheckBox22B"
        Me.MinorTick3Panel.Name = "MinorTick3Panel"
        Me.CheckBox13B.Name = "CheckBox13B"
        Me.MinorTick4Panel.Name = "MinorTick4Panel"
        Me.Button56.Name = "Button56"
        Me.Button58.Name = "Button58"
        Me.ButtonSlot17.Name = "ButtonSlot17"
        Me.ButtonSlot16.Name = "ButtonSlot16"
        Me.Button54.Name = "Button54"
        Me.Button52.Name = "Button52"
        Me.ButtonSlot19.Name = "ButtonSlot19"
        Me.ButtonSlot18.Name = "ButtonSlot18"
        Me.ButtonC2.Name = "ButtonC2"
        Me.ButtonD2.Name = "ButtonD2"
        Me.ButtonG2.Name = "ButtonG2"
        Me.CheckBoxA.Name = "CheckBoxA"
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.CheckBox10B.Name = "CheckBox10B"
        Me.CheckBox26.Name = "CheckBox26"
        Me.Panel410.Name = "Panel410"
        Me.CheckBox12B.Name = "CheckBox12B"
        Me.Panel23.Name = "Panel23"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox70.Name = "CheckBox70"
        Me.Panel82.Name = "Panel82"
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox72.Name = "CheckBox72"
        Me.Panel62.Name = "Panel62"
        Me.CheckBox022.Name = "CheckBox022"
        Me.Panel122.Name = "Panel122"
        Me.CheckBox04B.Name = "CheckBox04B"
        Me.Panel102.Name = "Panel102"
        Me.Button103.Name = "Button103"
        Me.Button113.Name = "Button113"
        Me.Button92.Name = "Button92"
        Me.Button8.Name = "Button8"
        Me.Button68.Name = "Button68"
        Me.Button33.Name = "Button33"
        Me.Button64.Name = "Button64"
        Me.Button2.Name = "Button2"
        Me.Button72.Name = "Button72"
        Me.Button5.Name = "Button5"
        Me.Button63.Name = "Button63"
        Me.Button4.Name = "Button4"
        Me.Button052.Name = "Button052"
        Me.Button032.Name = "Button032"
        Me.ButtonB2.Name = "ButtonB2"
        Me.ButtonA.Name = "ButtonA"
        Me.Button213.Name = "Button213"
        Me.Button202.Name = "Button202"
        Me.Button09.Name = "Button09"
        Me.Button07B.Name = "Button07B"
        Me.Button19.Name = "Button19"
        Me.Button172.Name = "Button172"
        Me.Button23.Name = "Button23"
        Me.Button21.Name = "Button21"
        Me.Panel192.Name = "Panel192"
        Me.Panel18.Name = "Panel18"
        Me.CheckBox16B.Name = "CheckBox16B"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox43.Name = "CheckBox43"
        Me.Panel20.Name = "Panel20"
        Me.CheckBox23B.Name = "CheckBox23B"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.ExportSplitButtonB.Name = "ExportSplitButtonB"
        Me.SpinBoxSlot42.Name = "SpinBoxSlot42"
        Me.SpinBoxSlot43.Name = "SpinBoxSlot43"
        Me.SpinBoxSlot45.Name = "SpinBoxSlot45"
        Me.SpinBoxSlot44.Name = "SpinBoxSlot44"
        Me.OptionCheckBox1.Name = "OptionCheckBox1"
        Me.ContentPanel5.Name = "ContentPanel5"
        Me.SpinBoxA.Name = "SpinBoxA"
        Me.SpinBoxB.Name = "SpinBoxB"
        Me.SpinBoxD.Name = "SpinBoxD"
        Me.SpinBoxC.Name = "SpinBoxC"
        Me.Button20.Name = "Button20"
        Me.LegendPanel.Name = "LegendPanel"
        Me.PanelA.Name = "PanelA"
        Me.FourthPanel.Name = "FourthPanel"
        Me.ButtonF2.Name = "ButtonF2"
        Me.ButtonA2.Name = "ButtonA2"
        Me.ButtonH.Name = "ButtonH"
        Me.ButtonG.Name = "ButtonG"
        Me.Button25.Name = "Button25"
        Me.Button29.Name = "Button29"
        Me.Button24.Name = "Button24"
        Me.Button28.Name = "Button28"
        Me.ButtonNC02.Name = "ButtonNC02"
        Me.ButtonNC36.Name = "ButtonNC36"
        Me.Button55.Name = "Button55"
        Me.ButtonNC32.Name = "ButtonNC32"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.ButtonNC78.Name = "ButtonNC78"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.ButtonNC74.Name = "ButtonNC74"
        Me.NumGroupsSpinBox.Name = "NumGroupsSpinBox"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.ComboBoxNC3.Name = "ComboBoxNC3"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.Button110.Name = "Button110"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox8.Name = "ComboBox8"
        Me.XAxisComboBoxB.Name = "XAxisComboBoxB"
        Me.YAxisUnitComboBox.Name = "YAxisUnitComboBox"
        Me.YAxisComboBoxB.Name = "YAxisComboBoxB"
        Me.TitleComboBox.Name = "TitleComboBox"
        Me.XAxisUnitComboBox.Name = "XAxisUnitComboBox"
        Me.LegendComboBox.Name = "LegendComboBox"
        Me.SeriesComboBox.Name = "SeriesComboBox"
        Me.LineWidthSpinBoxB.Name = "LineWidthSpinBoxB"
        Me.SpinBox09.Name = "SpinBox09"
        Me.MarkerSizeSpinBoxB.Name = "MarkerSizeSpinBoxB"
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox10.Name = "SpinBox10"
        Me.MaxSpinBox.Name = "MaxSpinBox"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox54.Name = "ComboBox54"
        Me.ComboBoxNC64.Name = "ComboBoxNC64"
        Me.ComboBoxNC10.Name = "ComboBoxNC10"
        Me.ScatterComboBox.Name = "ScatterComboBox"
        Me.Panel36.Name = "Panel36"
        Me.SpinBox7.Name = "SpinBox7"
        Me.GroupSymbolSizeSpinBox.Name = "GroupSymbolSizeSpinBox"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox35.Name = "SpinBox35"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBoxNC54.Name = "SpinBoxNC54"
        Me.SpinBoxNC58.Name = "SpinBoxNC58"
        Me.CheckBox24B.Name = "CheckBox24B"
        Me.Panel44.Name = "Panel44"
        Me.Panel45.Name = "Panel45"
        Me.Panel432.Name = "Panel432"
        Me.CheckBox14B.Name = "CheckBox14B"
        Me.Panel43.Name = "Panel43"
        Me.Panel72.Name = "Panel72"
        Me.Panel47.Name = "Panel47"
        Me.Panel462.Name = "Panel462"
        Me.SpinBox102.Name = "SpinBox102"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox72.Name = "SpinBox72"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox13.Name = "SpinBox13"
        Me.LegendMarginTopSpinBox.Name = "LegendMarginTopSpinBox"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBoxNC108.Name = "SpinBoxNC108"
        Me.SpinBox2.Name = "SpinBox2"
        Me.Button13.Name = "Button13"
        Me.Button12.Name = "Button12"
        Me.Button14.Name = "Button14"
        Me.Button153.Name = "Button153"
        Me.Button182.Name = "Button182"
        Me.Button192.Name = "Button192"
        Me.Button162.Name = "Button162"
        Me.Button173.Name = "Button173"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox05.Name = "SpinBox05"
        Me.CheckBox042.Name = "CheckBox042"
        Me.Button05B.Name = "Button05B"
        Me.CheckBox05B.Name = "CheckBox05B"
        Me.Button04B.Name = "Button04B"
        Me.ThirdCheckBox.Name = "ThirdCheckBox"
        Me.NinthNavButton.Name = "NinthNavButton"
        Me.SecondCheckBox.Name = "SecondCheckBox"
        Me.EighthNavButton.Name = "EighthNavButton"
        Me.OptionCheckBox2.Name = "OptionCheckBox2"
        Me.Panel06.Name = "Panel06"
        Me.Button112.Name = "Button112"
        Me.CheckBox03B.Name = "CheckBox03B"
        Me.FirstCheckBox.Name = "FirstCheckBox"
        Me.CheckBox01B.Name = "CheckBox01B"
        Me.SeventhNavButton.Name = "SeventhNavButton"
        Me.TwelfthNavButton.Name = "TwelfthNavButton"
        Me.CheckBox02B.Name = "CheckBox02B"
        Me.Button9.Name = "Button9"
        Me.Button03B.Name = "Button03B"
        Me.FourthCheckBox.Name = "FourthCheckBox"
        Me.FifthCheckBox.Name = "FifthCheckBox"
        Me.TenthNavButton.Name = "TenthNavButton"
        Me.EleventhNavButton.Name = "EleventhNavButton"
        Me.CheckBox11B.Name = "CheckBox11B"
        Me.Button82.Name = "Button82"
        Me.Panel032.Name = "Panel032"
        Me.CheckBox103.Name = "CheckBox103"
        Me.Button7.Name = "Button7"
        Me.Panel092.Name = "Panel092"
        Me.OptionCheckBox5.Name = "OptionCheckBox5"
        Me.CheckBox082.Name = "CheckBox082"
        Me.Button6.Name = "Button6"
        Me.Panel072.Name = "Panel072"
        Me.Panel052.Name = "Panel052"
        Me.OptionCheckBox4.Name = "OptionCheckBox4"
        Me.Button53.Name = "Button53"
        Me.Panel08.Name = "Panel08"
        Me.Panel04.Name = "Panel04"
        Me.OptionCheckBox3.Name = "OptionCheckBox3"
        Me.CheckBox122.Name = "CheckBox122"
        Me.Button42.Name = "Button42"
        Me.Panel113.Name = "Panel113"
        Me.OptionsPanelB.Name = "OptionsPanelB"
        Me.CheckBox20B.Name = "CheckBox20B"
        Me.Panel24.Name = "Panel24"
        Me.CheckBox18B.Name = "CheckBox18B"
        Me.Panel22.Name = "Panel22"
        Me.SpinBox06.Name = "SpinBox06"
        Me.Button3.Name = "Button3"
        Me.Button22.Name = "Button22"
        Me.Button06B.Name = "Button06B"
        Me.Button102.Name = "Button102"
        Me.Button092.Name = "Button092"
        Me.Button08.Name = "Button08"
        Me.Button072.Name = "Button072"
        Me.Button11.Name = "Button11"
        Me.GridMajor1Panel.Name = "GridMajor1Panel"
        Me.GridMinor1Panel.Name = "GridMinor1Panel"
        Me.GridLine1bPanel.Name = "GridLine1bPanel"
        Me.GridLine2bPanel.Name = "GridLine2bPanel"
        Me.GridMajor4Panel.Name = "GridMajor4Panel"
        Me.GridMinor4Panel.Name = "GridMinor4Panel"
        Me.GridLine1aPanel.Name = "GridLine1aPanel"
        Me.GridLine2aPanel.Name = "GridLine2aPanel"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.PanelCurvedNC1.Name = "PanelCurvedNC1"
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.ContentPanel4.Name = "ContentPanel4"
        Me.OrangeButton4.Name = "OrangeButton4"
        Me.OrangeButton7.Name = "OrangeButton7"
        Me.ButtonOrange76.Name = "ButtonOrange76"
        Me.Panel114.Name = "Panel114"
        Me.FifthPanel.Name = "FifthPanel"
        Me.SixthHeadingLine.Name = "SixthHeadingLine"
        Me.ThirdHeadingLine.Name = "ThirdHeadingLine"
        Me.LabelTopPanel4.Name = "LabelTopPanel4"
        Me.SixthPanel.Name = "SixthPanel"
        Me.ThirdUnderline.Name = "ThirdUnderline"
        Me.LegendRadio01.Name = "LegendRadio01"
        Me.LegendRadio02.Name = "LegendRadio02"
        Me.LegendRadio03.Name = "LegendRadio03"
        Me.LegendRadio04.Name = "LegendRadio04"
        Me.LegendRadio05.Name = "LegendRadio05"
        Me.LegendRadio06.Name = "LegendRadio06"
        Me.LegendRadio07.Name = "LegendRadio07"
        Me.LegendRadio08.Name = "LegendRadio08"
        Me.LegendRadio09.Name = "LegendRadio09"
        Me.LegendRadio10.Name = "LegendRadio10"
        Me.LegendRadio11.Name = "LegendRadio11"
        Me.LegendRadio12.Name = "LegendRadio12"
        Me.LegendRadio13.Name = "LegendRadio13"
        Me.LegendRadio14.Name = "LegendRadio14"
        Me.LegendRadio15.Name = "LegendRadio15"
        Me.LegendRadio16.Name = "LegendRadio16"
        Me.LegendRadio17.Name = "LegendRadio17"
        Me.LegendRadio18.Name = "LegendRadio18"
        Me.LegendRadio19.Name = "LegendRadio19"
        Me.LegendRadio20.Name = "LegendRadio20"
        Me.LegendRadio21.Name = "LegendRadio21"
        Me.RadioButtonNC104.Name = "RadioButtonNC104"
        Me.RadioButtonNC102.Name = "RadioButtonNC102"
        Me.RadioButtonNC100.Name = "RadioButtonNC100"
        Me.RadioButtonNC98.Name = "RadioButtonNC98"
        Me.PanelF2.Name = "PanelF2"
        Me.Panel05.Name = "Panel05"
        Me.ListBox03.Name = "ListBox03"
        Me.ListBox01.Name = "ListBox01"
        Me.ListBoxA.Name = "ListBoxA"
        Me.ListBox1.Name = "ListBox1"
        Me.MainTabs.Name = "MainTabs"
        Me.BorderPanel2.Name = "BorderPanel2"
        Me.ContentPanel1.Name = "ContentPanel1"
        Me.OrangeButton5.Name = "OrangeButton5"
        Me.FifthHeadingLine.Name = "FifthHeadingLine"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.SecondaryPanel.Name = "SecondaryPanel"
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem2.Name = "FileMenuItem2"
        Me.SecondHeadingLine.Name = "SecondHeadingLine"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.SecondSplitter.Name = "SecondSplitter"
        Me.SecondSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.LegendMarginLeftSpinBox.Name = "LegendMarginLeftSpinBox"
        Me.ExNumGroupsSpinBox.Name = "ExNumGroupsSpinBox"
        Me.OutsidePosRadio0.Name = "OutsidePosRadio0"
        Me.OutsidePosRadio1.Name = "OutsidePosRadio1"
        Me.OutsidePosRadio2.Name = "OutsidePosRadio2"
        Me.OutsidePosRadio3.Name = "OutsidePosRadio3"
        Me.OutsidePosRadio4.Name = "OutsidePosRadio4"
        Me.OutsidePosRadio5.Name = "OutsidePosRadio5"
        Me.OutsidePosRadio6.Name = "OutsidePosRadio6"
        Me.OutsidePosRadio7.Name = "OutsidePosRadio7"
        Me.OutsidePosRadio8.Name = "OutsidePosRadio8"
        Me.OutsidePosRadio9.Name = "OutsidePosRadio9"
        Me.OutsidePosRadio10.Name = "OutsidePosRadio10"
        Me.OutsidePosRadio11.Name = "OutsidePosRadio11"
        Me.InsidePosRadio0.Name = "InsidePosRadio0"
        Me.InsidePosRadio1.Name = "InsidePosRadio1"
        Me.InsidePosRadio2.Name = "InsidePosRadio2"
        Me.InsidePosRadio3.Name = "InsidePosRadio3"
        Me.InsidePosRadio4.Name = "InsidePosRadio4"
        Me.InsidePosRadio5.Name = "InsidePosRadio5"
        Me.InsidePosRadio7.Name = "InsidePosRadio7"
        Me.InsidePosRadio12.Name = "InsidePosRadio12"
        Me.InsidePosRadio10.Name = "InsidePosRadio10"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabPage1Inner)
        Me.TabControl1.Controls.Add(Me.tabPage2Inner)
        Me.TabControl1.Controls.Add(Me.tabPage7Inner)
        Me.TabControl1.Controls.Add(Me._tabPage13Main)
        Me.TabControl1.Controls.Add(Me._tabPage14Main)
        Me.TabControl1.Controls.Add(Me._tabPage15Main)
        Me.TabControl1.Controls.Add(Me.tabPage5Main)
        Me.TabControl1.Controls.Add(Me.tabPage3Main)
        Me.TabControl1.Controls.Add(Me._tabPage12Main)
        Me.TabControl1.Controls.Add(Me.PlotTab)
        Me.TabControl1.Controls.Add(Me._tabPage4Inner)
        Me.TabControl1.Controls.Add(Me._tabPage8Inner)
        Me.TabControl1.Controls.Add(Me._tabPage9Inner)
        Me.TabControl1.Controls.Add(Me.tabPage16Inner)
        Me.TabControl1.Controls.Add(Me._tabPage17Main)
        Me.TabControl1.Controls.Add(Me._tabPage18Main)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.TabControl1.Controls.Add(Me.TabPage18)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.tabPage1Main)
        Me.TabControl1.Controls.Add(Me.tabPage2Main)
        Me.TabControl1.Controls.Add(Me.tabPage4Main)
        Me.TabControl1.Controls.Add(Me.tabPage6Main)
        Me.TabControl1.Controls.Add(Me.tabPage7Main)
        Me.TabControl1.Controls.Add(Me.tabPage8Main)
        Me.TabControl1.Controls.Add(Me.tabPage9Main)
        Me.TabControl1.Controls.Add(Me.tabPage10Main)
        Me.TabControl1.Controls.Add(Me.tabPage11Main)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.Add(Me.menuHelp)
        Me.MenuStrip1.Items.Add(Me.menuHelpPlot)
        Me.MenuStrip1.Items.Add(Me.menuHelpCommonComponents)
        Me.MenuStrip1.Items.Add(Me.SaveMenuItem)
        Me.MenuStrip1.Items.Add(Me.OpenMenuItem)
        Me.MenuStrip1.Items.Add(Me.ExitMenuItem)
        Me.MenuStrip1.Items.Add(Me.CopyMenuItem)
        Me.MenuStrip1.Items.Add(Me.PasteMenuItem)
        Me.MenuStrip1.Items.Add(Me.ClearMenuItem)
        Me.MenuStrip1.Items.Add(Me.ZoomMenuItem)
        Me.MenuStrip1.Items.Add(Me.ResetMenuItem)
        Me.MenuStrip1.Items.Add(Me.ExportMenuItem)
        Me.MenuStrip1.Items.Add(Me.ImportMenuItem)
        Me.MenuStrip1.Items.Add(Me.HelpMenuItem)
        Me.MenuStrip1.Items.Add(Me.ShowGridMenuItem)
        Me.MenuStrip1.Items.Add(Me.ShowLegendMenuItem)
        Me.MenuStrip1.Items.Add(Me._tsmMenu2)
        Me.MenuStrip1.Items.Add(Me._tsmMenu3)
        Me.MenuStrip1.Items.Add(Me._tsmMenu4)
        Me.MenuStrip1.Items.Add(Me._tsmMenu5)
        Me.MenuStrip1.Items.Add(Me._tsmMenu6)
        Me.MenuStrip1.Items.Add(Me._tsmMenu7)
        Me.MenuStrip1.Items.Add(Me._tsmMenu8)
        Me.MenuStrip1.Items.Add(Me._tsmMenu9)
        Me.MenuStrip1.Items.Add(Me._tsmMenu10)
        Me.MenuStrip1.Items.Add(Me._tsmMenu11)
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
        Me.MenuStrip1.Items.Add(Me.menuFile)
        Me.MenuStrip1.Items.Add(Me.menuFileNew)
        Me.MenuStrip1.Items.Add(Me.toolStripSeparator1)
        Me.MenuStrip1.Items.Add(Me.menuFileLoad)
        Me.MenuStrip1.Items.Add(Me.menuFileSave)
        Me.MenuStrip1.Items.Add(Me.mnuFileSeparator15)
        Me.MenuStrip1.Items.Add(Me.menuFileOk)
        Me.MenuStrip1.Items.Add(Me.menuFileCancel)
        Me.MenuStrip1.Items.Add(Me.PrintMenuItem)
        Me.MenuStrip1.Items.Add(Me.FileMenuItem2)
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.shapeContainer2.Shapes.Add(Me.PlotAreaShape)
        '
        'MainTabs
        '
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
        Me.TabPage_1.Controls.Add(Me._tabPanel13)
        Me.TabPage_2.Controls.Add(Me._tabPanel14)
        Me.TabPage_4.Controls.Add(Me._tabPanel15)
        Me.TabPage_6.Controls.Add(Me.tabPanel5)
        Me.TabPage_7.Controls.Add(Me.tabPanel3)
        Me.TabPage_8.Controls.Add(Me._tabPanel12)
        Me.TabPage_9.Controls.Add(Me.TopLabelPanel)
        Me.TabPage_10.Controls.Add(Me.TabPanel_1)
        Me.TabPage_11.Controls.Add(Me.TabPanel_2)
        Me.TabPage_5.Controls.Add(Me.TabPanel_4)
        Me.TabPage_3.Controls.Add(Me.TabPanel_6)
        Me.TabPage_12.Controls.Add(Me.TabPanel_7)
        Me.TabPage_13.Controls.Add(Me.TabPanel_8)
        Me.TabPage_14.Controls.Add(Me.TabPanel_9)
        Me.TabPage_15.Controls.Add(Me.TabPanel_10)
        Me.TabPage_16.Controls.Add(Me.TabPanel_11)
        Me.TabPage_1.Controls.Add(Me.TabPanel_5)
        Me.TabPage_2.Controls.Add(Me.TabPanel_3)
        Me.TabPage_4.Controls.Add(Me.TabPanel_12)
        Me.TabPage_6.Controls.Add(Me.TabPanel_13)
        Me.TabPage_7.Controls.Add(Me.TabPanel_14)
        Me.TabPage_8.Controls.Add(Me.TabPanel_15)
        Me.TabPage_9.Controls.Add(Me.TabPanel_16)
        Me.TabPage_10.Controls.Add(Me.tabPanel1)
        Me.TabPage_11.Controls.Add(Me.tabPanel2)
        Me.TabPage_5.Controls.Add(Me.tabPanel4)
        Me.TabPage_3.Controls.Add(Me.tabPanel6)
        Me.TabPage_12.Controls.Add(Me.tabPanel7)
        Me.TabPage_13.Controls.Add(Me.tabPanel8)
        Me.TabPage_14.Controls.Add(Me.tabPanel9)
        Me.TabPage_15.Controls.Add(Me.tabPanel10)
        Me.TabPage_16.Controls.Add(Me.tabPanel11)
        '
        'ContentPanel1
        '
        Me.ContentPanel1.Controls.Add(Me._tabButton15)
        Me.ContentPanel1.Controls.Add(Me._tabButton14)
        Me.ContentPanel1.Controls.Add(Me._tabButton13)
        Me.ContentPanel1.Controls.Add(Me.tabButton11)
        Me.ContentPanel1.Controls.Add(Me._tabButton12)
        Me.ContentPanel1.Controls.Add(Me.TabButton_7)
        Me.ContentPanel1.Controls.Add(Me.TabButton_10)
        Me.ContentPanel1.Controls.Add(Me.TabButton_5)
        Me.ContentPanel1.Controls.Add(Me.TabButton_4)
        Me.ContentPanel1.Controls.Add(Me.TabButton_6)
        Me.ContentPanel1.Controls.Add(Me.TabButton_8)
        Me.ContentPanel1.Controls.Add(Me.TabButton_9)
        Me.ContentPanel1.Controls.Add(Me.TabButton_3)
        Me.ContentPanel1.Controls.Add(Me.TabButton_1)
        Me.ContentPanel1.Controls.Add(Me.TabButton_2)
        Me.ContentPanel1.Controls.Add(Me.TabButton_11)
        Me.ContentPanel1.Controls.Add(Me.TabButton_12)
        Me.ContentPanel1.Controls.Add(Me.TabButton_15)
        Me.ContentPanel1.Controls.Add(Me.TabButton_14)
        Me.ContentPanel1.Controls.Add(Me.TabButton_13)
        Me.ContentPanel1.Controls.Add(Me.TabButton_16)
        Me.ContentPanel1.Controls.Add(Me.tabButton7)
        Me.ContentPanel1.Controls.Add(Me.tabButton10)
        Me.ContentPanel1.Controls.Add(Me.tabButton5)
        Me.ContentPanel1.Controls.Add(Me.tabButton4)
        Me.ContentPanel1.Controls.Add(Me.tabButton6)
        Me.ContentPanel1.Controls.Add(Me.tabButton8)
        Me.ContentPanel1.Controls.Add(Me.tabButton9)
        Me.ContentPanel1.Controls.Add(Me.tabButton3)
        Me.ContentPanel1.Controls.Add(Me.tabButton1)
        Me.ContentPanel1.Controls.Add(Me.tabButton2)
        '
        'ScatterPlotFrm1
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me._spinLegendSpacingAfter)
        Me.Controls.Add(Me._spinLegendSpacingBefore)
        Me.Controls.Add(Me._spinLegendMarginRight)
        Me.Controls.Add(Me._spinLegendMarginTop)
        Me.Controls.Add(Me._spinLegendMarginBottom)
        Me.Controls.Add(Me._spinLegMargInBetweenColumns)
        Me.Controls.Add(Me._spinLegMargInBottom)
        Me.Controls.Add(Me._spinLegMargInTop)
        Me.Controls.Add(Me._spinLegMargInRight)
        Me.Controls.Add(Me._spinLegMargInLeft)
        Me.Controls.Add(Me._dropDownLegendVertSpacingGrp)
        Me.Controls.Add(Me._dropDownLegendUseSizeGrp)
        Me.Controls.Add(Me._dropDownLegendDispSymGrp)
        Me.Controls.Add(Me._checkGLabelCustomSize)
        Me.Controls.Add(Me._checkLegendNewColValue)
        Me.Controls.Add(Me._checkLegendNewColRefSym)
        Me.Controls.Add(Me._checkLegendShowGroups)
        Me.Controls.Add(Me._spinBoxNc11)
        Me.Controls.Add(Me._checkSLabelCustomSize)
        Me.Controls.Add(Me._dropDownLegendDispSymRefSym)
        Me.Controls.Add(Me._dropDownLegendUseSizeRefSym)
        Me.Controls.Add(Me._spinSLabelSymbolSize)
        Me.Controls.Add(Me._spinLegendMargSymText)
        Me.Controls.Add(Me._dropDownTLabelShowSymbols)
        Me.Controls.Add(Me._dropDownLegendLabelOrder)
        Me.Controls.Add(Me._textBoxLegendSeparator)
        Me.Controls.Add(Me._dropDownNumLegendColumns)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.XAxisComboBox)
        Me.Controls.Add(Me.ShowGridCheckBox)
        Me.Controls.Add(Me.XAxisLabel2)
        Me.Controls.Add(Me.ChartPanel)
        Me.Controls.Add(Me.ShowLegendCheckBox)
        Me.Controls.Add(Me.PlotButton)
        Me.Controls.Add(Me.YAxisComboBox)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.ShowTrendLineCheckBox)
        Me.Controls.Add(Me.LogScaleCheckBox)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.MarkerSizeSpinBox)
        Me.Controls.Add(Me.ShowPointLabelsCheckBox)
        Me.Controls.Add(Me.GroupPanel)
        Me.Controls.Add(Me.DecimalPlacesSpinBox)
        Me.Controls.Add(Me.ConfidenceCheckBox)
        Me.Controls.Add(Me.ResultPanel)
        Me.Controls.Add(Me.ConfidenceLevelSpinBox)
        Me.Controls.Add(Me.ShowRegressionCheckBox)
        Me.Controls.Add(Me.AxisPanel)
        Me.Controls.Add(Me.XMinSpinBox2)
        Me.Controls.Add(Me.AutoScaleCheckBox)
        Me.Controls.Add(Me.YAxisLabel2)
        Me.Controls.Add(Me.XMaxSpinBox2)
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.VariableListBox)
        Me.Controls.Add(Me.XVariableListBox)
        Me.Controls.Add(Me.YVariableListBox)
        Me.Controls.Add(Me.GroupVariableListBox)
        Me.Controls.Add(Me.SubtitlePanel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.SelectedSeriesListBox)
        Me.Controls.Add(Me.AvailableSeriesListBox)
        Me.Controls.Add(Me.ColorListBox)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.ShowAxesCheckBox)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.XLabelTextBox)
        Me.Controls.Add(Me.ShowMeanCheckBox)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.YLabelTextBox)
        Me.Controls.Add(Me.ShowCorrelationCheckBox)
        Me.Controls.Add(Me.SidePanel)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me.Controls.Add(Me.checkLegendTitleRefSym)
        Me.Controls.Add(Me.btnDataTicksBottom)
        Me.Controls.Add(Me.btnDataTicksRight)
        Me.Controls.Add(Me.btnDataRefLinesBottom)
        Me.Controls.Add(Me.btnDataRefLinesRight)
        Me.Controls.Add(Me.btnDataRefLinesTop)
        Me.Controls.Add(Me.btnDataRefLinesLeft)
        Me.Controls.Add(Me.btnDataBarsBottom)
        Me.Controls.Add(Me.btnDataBarsTop)
        Me.Controls.Add(Me.btnDataBarsLeft)
        Me.Controls.Add(Me.btnDataBarsRight)
        Me.Controls.Add(Me.btnBoxPlotVert)
        Me.Controls.Add(Me.btnBoxPlotHort)
        Me.Controls.Add(Me.btnDotPlotHort)
        Me.Controls.Add(Me.btnDotPlotVert)
        Me.Controls.Add(Me.btnHistoHort)
        Me.Controls.Add(Me.checkHistoVert)
        Me.Controls.Add(Me.checkHistoHort)
        Me.Controls.Add(Me.btnHistoVert)
        Me.Controls.Add(Me.btnDTraceHort)
        Me.Controls.Add(Me.btnDTraceVert)
        Me.Controls.Add(Me.checkDTraceVert)
        Me.Controls.Add(Me.checkDTraceHort)
        Me.Controls.Add(Me.btnOrderDownVert)
        Me.Controls.Add(Me.btnOrderUpVert)
        Me.Controls.Add(Me.listBoxBorderOrderVert)
        Me.Controls.Add(Me.btnOrderDownHort)
        Me.Controls.Add(Me.btnOrderUpHort)
        Me.Controls.Add(Me.listBoxBorderOrderHort)
        Me.Controls.Add(Me.btnPetalLine)
        Me.Controls.Add(Me.spinSunXBins)
        Me.Controls.Add(Me.spinSunYBins)
        Me.Controls.Add(Me.spinSunMaxPetals)
        Me.Controls.Add(Me.spinSunZBins)
        Me.Controls.Add(Me.checkShowSymbols)
        Me.Controls.Add(Me.btnNumberMajorTicksX)
        Me.Controls.Add(Me.btnNumberMajorTicksY)
        Me.Controls.Add(Me.btnExtendYAxis)
        Me.Controls.Add(Me.btnExtendXAxis)
        Me.Controls.Add(Me.btnNumberMinorTicksX)
        Me.Controls.Add(Me.dropDownScaleX)
        Me.Controls.Add(Me.dropDownLogBaseX)
        Me.Controls.Add(Me.dropDownLogFormatX)
        Me.Controls.Add(Me.btnConBandFillFmt)
        Me.Controls.Add(Me.checkConBandFill)
        Me.Controls.Add(Me.btnPlFillFmt)
        Me.Controls.Add(Me.btnClFillFmt)
        Me.Controls.Add(Me.checkClFill)
        Me.Controls.Add(Me.checkPlFill)
        Me.Controls.Add(Me.spinAlphaPl)
        Me.Controls.Add(Me.spinNumCalc)
        Me.Controls.Add(Me.spinAlphaCl)
        Me.Controls.Add(Me.spinAlphaConBand)
        Me.Controls.Add(Me.spinAlphaProbEllip)
        Me.Controls.Add(Me.btnRobRegQ)
        Me.Controls.Add(Me.checkRobRegM)
        Me.Controls.Add(Me.checkRobRegQ)
        Me.Controls.Add(Me.btnRobRegM)
        Me.Controls.Add(Me.spinPolyOrder)
        Me.Controls.Add(Me.dropDownConnectionOrder)
        Me.Controls.Add(Me.spinRowsInSmooth)
        Me.Controls.Add(Me.spinLoessRobIter)
        Me.Controls.Add(Me.spinCalcFracLoess)
        Me.Controls.Add(Me.spinNumCalcLoess)
        Me.Controls.Add(Me.checkRemoveIntercept)
        Me.Controls.Add(Me.btnLinRegYxFillFmt)
        Me.Controls.Add(Me.checkLinRegYxFill)
        Me.Controls.Add(Me.btnMedSmoothFill)
        Me.Controls.Add(Me.checkMedSmoothFill)
        Me.Controls.Add(Me.btnSplineFill)
        Me.Controls.Add(Me.checkSplineFill)
        Me.Controls.Add(Me.btnLoessFill)
        Me.Controls.Add(Me.checkLoessFill)
        Me.Controls.Add(Me.btnPolyFill)
        Me.Controls.Add(Me.checkPolyFill)
        Me.Controls.Add(Me.btnConnectFill)
        Me.Controls.Add(Me.checkConnectFill)
        Me.Controls.Add(Me.CheckBox01)
        Me.Controls.Add(Me.CheckBox02)
        Me.Controls.Add(Me.CheckBox03)
        Me.Controls.Add(Me.CheckBox04)
        Me.Controls.Add(Me.CheckBox05)
        Me.Controls.Add(Me.BlueTopPanel)
        Me.Controls.Add(Me.Label01)
        Me.Controls.Add(Me.Label02)
        Me.Controls.Add(Me.HeadingLine)
        Me.Controls.Add(Me.HeadingUnderline01)
        Me.Controls.Add(Me.HeadingUnderline02)
        Me.Controls.Add(Me.Label03)
        Me.Controls.Add(Me.Label04)
        Me.Controls.Add(Me.ComboBox01)
        Me.Controls.Add(Me.ComboBox02)
        Me.Controls.Add(Me.Label05)
        Me.Controls.Add(Me.Panel01)
        Me.Controls.Add(Me.CheckBox06)
        Me.Controls.Add(Me.CheckBox07)
        Me.Controls.Add(Me.ComboBox03)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.Panel02)
        Me.Controls.Add(Me.CheckBox08)
        Me.Controls.Add(Me.CheckBox09)
        Me.Controls.Add(Me.ComboBox04)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.ComboBox05)
        Me.Controls.Add(Me.Button03)
        Me.Controls.Add(Me.Button04)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.Button05)
        Me.Controls.Add(Me.ComboBox06)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.ComboBox07)
        Me.Controls.Add(Me.ComboBox08)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.ComboBox09)
        Me.Controls.Add(Me.Button07)
        Me.Controls.Add(Me.SplitButton01)
        Me.Controls.Add(Me.SplitButton02)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.dropDownScaleY)
        Me.Controls.Add(Me.dropDownLogBaseY)
        Me.Controls.Add(Me.dropDownLogFormatY)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.btnLegendOrderDown)
        Me.Controls.Add(Me.btnLegendOrderUp)
        Me.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.Controls.Add(Me.btnDeleteLine)
        Me.Controls.Add(Me.btnDeleteSymbol)
        Me.Controls.Add(Me.btnDeleteComment)
        Me.Controls.Add(Me.btnPaintDown)
        Me.Controls.Add(Me.btnPaintUp)
        Me.Controls.Add(Me.listBoxDrawOrder)
        Me.Controls.Add(Me.btnPaintLast)
        Me.Controls.Add(Me.btnPaintFirst)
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
        Me.Controls.Add(Me.checkDataBarsLeft)
        Me.Controls.Add(Me.checkDataBarsRight)
        Me.Controls.Add(Me.checkDataBarsTop)
        Me.Controls.Add(Me.checkDataBarsBottom)
        Me.Controls.Add(Me.checkDataTicksLeft)
        Me.Controls.Add(Me.checkDataLinesLeft)
        Me.Controls.Add(Me.checkDataLinesTop)
        Me.Controls.Add(Me.checkDotPlotHort)
        Me.Controls.Add(Me.checkDotPlotVert)
        Me.Controls.Add(Me.checkHMean)
        Me.Controls.Add(Me.checkVMean)
        Me.Controls.Add(Me.checkDataLinesRight)
        Me.Controls.Add(Me.checkDataLinesBottom)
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
        Me.Controls.Add(Me.btnDataTicksTop)
        Me.Controls.Add(Me.checkDataTicksTop)
        Me.Controls.Add(Me.btnDataTicksLeft)
        Me.Controls.Add(Me.checkDataTicksRight)
        Me.Controls.Add(Me.checkDataTicksBottom)
        Me.Controls.Add(Me.checkMajorTicksRight)
        Me.Controls.Add(Me.checkMajorTicksLeft)
        Me.Controls.Add(Me.checkMinorTicksRight)
        Me.Controls.Add(Me.checkMinorTicksLeft)
        Me.Controls.Add(Me.checkTickLabelsRight)
        Me.Controls.Add(Me.checkTickLabelsLeft)
        Me.Controls.Add(Me.checkBottomLine)
        Me.Controls.Add(Me.checkTopLine)
        Me.Controls.Add(Me.checkTickLabelsBottom)
        Me.Controls.Add(Me.checkTickLabelsTop)
        Me.Controls.Add(Me.checkMajorTicksBottom)
        Me.Controls.Add(Me.checkMajorTicksTop)
        Me.Controls.Add(Me.dropDownFillToLoess)
        Me.Controls.Add(Me.dropDownFillToConnect)
        Me.Controls.Add(Me.dropDownFillToPoly)
        Me.Controls.Add(Me.dropDownFillToLinReg)
        Me.Controls.Add(Me.dropDownFillToMedSmooth)
        Me.Controls.Add(Me.dropDownFillToSpline)
        Me.Controls.Add(Me.spinLoessPolyOrder)
        Me.Controls.Add(Me.spinSplineDerivatives)
        Me.Controls.Add(Me.panelRefLineSingle)
        Me.Controls.Add(Me.btnLine45)
        Me.Controls.Add(Me.checkLine45)
        Me.Controls.Add(Me.dropDownLine45Fill)
        Me.Controls.Add(Me.checkLine45Fill)
        Me.Controls.Add(Me.btnLine45Fill)
        Me.Controls.Add(Me.spinLine45FillTransparency)
        Me.Controls.Add(Me.dropDownDataLabelPosition)
        Me.Controls.Add(Me.btnDataLabelLayout)
        Me.Controls.Add(Me.btnDataLabelFont)
        Me.Controls.Add(Me.checkDataLabels)
        Me.Controls.Add(Me.checkDataLabelSizeOverride)
        Me.Controls.Add(Me.checkDataLabelColorOverride)
        Me.Controls.Add(Me.checkCancelInteractive)
        Me.Controls.Add(Me.shapeContainer2)
        Me.Controls.Add(Me.checkCombineGroups)
        Me.Controls.Add(Me._btnBottomAxisLabelFont)
        Me.Controls.Add(Me._btnRightLabelShift)
        Me.Controls.Add(Me._comboRightLabel)
        Me.Controls.Add(Me._btnRightAxisLabelFont)
        Me.Controls.Add(Me._btnRightAxisLine)
        Me.Controls.Add(Me._btnTopAxisLine)
        Me.Controls.Add(Me._btnRightRefLabShift)
        Me.Controls.Add(Me._btnRightRefLabFont)
        Me.Controls.Add(Me._btnTopRefLabShift)
        Me.Controls.Add(Me._btnTopRefLabFont)
        Me.Controls.Add(Me._btnRightMinorTick)
        Me.Controls.Add(Me._btnRightMajorTick)
        Me.Controls.Add(Me._btnBottomMinorTick)
        Me.Controls.Add(Me._btnBottomMajorTick)
        Me.Controls.Add(Me._btnTitleRight2Shift)
        Me.Controls.Add(Me._comboTitleRight2)
        Me.Controls.Add(Me._btnTitleRight2Font)
        Me.Controls.Add(Me._btnTitleRight1Shift)
        Me.Controls.Add(Me._comboTitleRight1)
        Me.Controls.Add(Me._btnTitleRight1Font)
        Me.Controls.Add(Me._checkTitleRight1)
        Me.Controls.Add(Me._checkTitleRight2)
        Me.Controls.Add(Me._btnTitleLeft2Shift)
        Me.Controls.Add(Me._comboTitleLeft2)
        Me.Controls.Add(Me._btnTitleLeft2Font)
        Me.Controls.Add(Me._btnTitleLeft1Shift)
        Me.Controls.Add(Me._comboTitleLeft1)
        Me.Controls.Add(Me._btnTitleLeft1Font)
        Me.Controls.Add(Me._checkTitleLeft1)
        Me.Controls.Add(Me._checkTitleLeft2)
        Me.Controls.Add(Me._spinBorderTop)
        Me.Controls.Add(Me._spinBorderBottom)
        Me.Controls.Add(Me._spinBorderRight)
        Me.Controls.Add(Me._spinBorderLeft)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.TitleUnderline)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.AxisLabel)
        Me.Controls.Add(Me.ChartPanel2)
        Me.Controls.Add(Me.SubtitleUnderline)
        Me.Controls.Add(Me.XAxisLabel)
        Me.Controls.Add(Me.YAxisLabel)
        Me.Controls.Add(Me.LegendUnderline)
        Me.Controls.Add(Me.XMinSpinBox)
        Me.Controls.Add(Me.XMaxSpinBox)
        Me.Controls.Add(Me.XMinLabel)
        Me.Controls.Add(Me.OptionsUnderline)
        Me.Controls.Add(Me.XMaxLabel)
        Me.Controls.Add(Me.YMinLabel)
        Me.Controls.Add(Me.GridUnderline)
        Me.Controls.Add(Me.GridCheckBox)
        Me.Controls.Add(Me.OptionsPanel2)
        Me.Controls.Add(Me.ExportSplitButton)
        Me.Controls.Add(Me.YMinSpinBox)
        Me.Controls.Add(Me.YMaxLabel)
        Me.Controls.Add(Me.PrintSplitButton)
        Me.Controls.Add(Me.LegendCheckBox)
        Me.Controls.Add(Me.LegendPanel2)
        Me.Controls.Add(Me.YMaxSpinBox)
        Me.Controls.Add(Me.PointSizeSpinBox)
        Me.Controls.Add(Me.MarkerSpinBox)
        Me.Controls.Add(Me.LineWidthSpinBox)
        Me.Controls.Add(Me._spinLegendMarginLeft)
        Me.Controls.Add(Me._spinExNumGroups)
        Me.Controls.Add(Me._radio5)
        Me.Controls.Add(Me._radio14)
        Me.Controls.Add(Me._radio9)
        Me.Controls.Add(Me._radio4)
        Me.Controls.Add(Me._radio18)
        Me.Controls.Add(Me._radio13)
        Me.Controls.Add(Me._radio8)
        Me.Controls.Add(Me._radio21)
        Me.Controls.Add(Me._radio20)
        Me.Controls.Add(Me._radio19)
        Me.Controls.Add(Me._radio3)
        Me.Controls.Add(Me._radio2)
        Me.Controls.Add(Me._radio1)
        Me.Controls.Add(Me._radio17)
        Me.Controls.Add(Me._radio16)
        Me.Controls.Add(Me._radio15)
        Me.Controls.Add(Me._radio12)
        Me.Controls.Add(Me._radio11)
        Me.Controls.Add(Me._radio10)
        Me.Controls.Add(Me._radio7)
        Me.Controls.Add(Me._radio6)
        Me.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.Controls.Add(Me.btnGLabelFontI)
        Me.Controls.Add(Me.textBoxRefLineY2)
        Me.Controls.Add(Me.textBoxRefLineX2)
        Me.Controls.Add(Me.textBoxRefLineY1)
        Me.Controls.Add(Me.textBoxRefLineX1)
        Me.Controls.Add(Me.btnRefLine)
        Me.Controls.Add(Me.btnAddLine)
        Me.Controls.Add(Me.btnAddComment)
        Me.Controls.Add(Me.btnCommentFont)
        Me.Controls.Add(Me.textBoxComment)
        Me.Controls.Add(Me.textBoxCommentLocationH)
        Me.Controls.Add(Me.textBoxCommentLocationV)
        Me.Controls.Add(Me.spinCommentAngle)
        Me.Controls.Add(Me.spinCommentShiftV)
        Me.Controls.Add(Me.spinCommentShiftH)
        Me.Controls.Add(Me.btnAddSymbol)
        Me.Controls.Add(Me.textBoxRefSymbolY)
        Me.Controls.Add(Me.textBoxRefSymbolX)
        Me.Controls.Add(Me.btnRefSym)
        Me.Controls.Add(Me.textBoxGLabelText)
        Me.Controls.Add(Me.btnGLabelFont)
        Me.Controls.Add(Me.btnGLabelShiftI)
        Me.Controls.Add(Me.btnGLabelShift)
        Me.Controls.Add(Me.checkGLabelCustomLabel)
        Me.Controls.Add(Me._checkGLabelCustomFont)
        Me.Controls.Add(Me._checkGLabelCustomLayout)
        Me.Controls.Add(Me._spinGLabelSymbolSize)
        Me.Controls.Add(Me._dropDownGLabelColorSource)
        Me.Controls.Add(Me._checkTLabelCustomLayout)
        Me.Controls.Add(Me._checkTLabelCustomFont)
        Me.Controls.Add(Me._dropDownTLabelWidthSource)
        Me.Controls.Add(Me._dropDownTLabelColorSource)
        Me.Controls.Add(Me._btnTLabelShift)
        Me.Controls.Add(Me._btnTLabelFont)
        Me.Controls.Add(Me._spinTLabelWidthI)
        Me.Controls.Add(Me._btnTLabelShiftI)
        Me.Controls.Add(Me._btnTLabelFontI)
        Me.Controls.Add(Me._spinTLabelLengthI)
        Me.Controls.Add(Me._checkTLabelCustomLength)
        Me.Controls.Add(Me._checkTLabelCustomWidth)
        Me.Controls.Add(Me._spinTLabelLength)
        Me.Controls.Add(Me._spinTLabelWidth)
        Me.Controls.Add(Me._comboTrendLineLabel)
        Me.Controls.Add(Me._dropDownVLabelColorSource)
        Me.Controls.Add(Me._btnVLabelShift)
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
        Me.Controls.Add(Me.Panel_Sunflowers)
        Me.Controls.Add(Me.Label190)
        Me.Controls.Add(Me.Label196)
        Me.Controls.Add(Me.Label197)
        Me.Controls.Add(Me.Label199)
        Me.Controls.Add(Me.Check_Sunflowers)
        Me.Controls.Add(Me.Check_LinRegYXLine)
        Me.Controls.Add(Me.Check_Connect)
        Me.Controls.Add(Me.Check_Spline)
        Me.Controls.Add(Me.Check_MedSmooth)
        Me.Controls.Add(Me.Check_LOESS)
        Me.Controls.Add(Me.Check_Poly)
        Me.Controls.Add(Me.Check_CLLine)
        Me.Controls.Add(Me.Check_PLLine)
        Me.Controls.Add(Me.Check_Resids)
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
        Me.Controls.Add(Me.Check_BoxPlotHort)
        Me.Controls.Add(Me.Check_BoxPlotVert)
        Me.Controls.Add(Me.Check_MajorGridX)
        Me.Controls.Add(Me.Check_MinorGridX)
        Me.Controls.Add(Me.Check_Line1Hort)
        Me.Controls.Add(Me.Check_Line2Vert)
        Me.Controls.Add(Me.Check_MajorGridY)
        Me.Controls.Add(Me.Check_Line1Vert)
        Me.Controls.Add(Me.Check_MinorGridY)
        Me.Controls.Add(Me.Check_Line2Hort)
        Me.Controls.Add(Me.Check_DataBarsLeft)
        Me.Controls.Add(Me.Check_DataBarsRight)
        Me.Controls.Add(Me.Check_DataBarsTop)
        Me.Controls.Add(Me.Check_DataBarsBottom)
        Me.Controls.Add(Me.Check_DataTicksLeft)
        Me.Controls.Add(Me.Check_DataLinesLeft)
        Me.Controls.Add(Me.Check_DataLinesTop)
        Me.Controls.Add(Me.Check_DotPlotHort)
        Me.Controls.Add(Me.Check_DotPlotVert)
        Me.Controls.Add(Me.Check_HMean)
        Me.Controls.Add(Me.Check_VMean)
        Me.Controls.Add(Me.Panel49)
        Me.Controls.Add(Me.Panel48)
        Me.Controls.Add(Me.Check_DataLinesRight)
        Me.Controls.Add(Me.Check_DataLinesBottom)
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
        Me.Controls.Add(Me.Btn_DataTicksTop)
        Me.Controls.Add(Me.Check_DataTicksTop)
        Me.Controls.Add(Me.Btn_DataTicksLeft)
        Me.Controls.Add(Me.Check_DataTicksRight)
        Me.Controls.Add(Me.Check_DataTicksBottom)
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
        Me.Controls.Add(Me.Btn_LinRegYXLineFmt)
        Me.Controls.Add(Me.Btn_HMean)
        Me.Controls.Add(Me.Btn_VMean)
        Me.Controls.Add(Me.Btn_Connect)
        Me.Controls.Add(Me.Btn_Spline)
        Me.Controls.Add(Me.Btn_MedSmooth)
        Me.Controls.Add(Me.Btn_LOESS)
        Me.Controls.Add(Me.Btn_PolyLine)
        Me.Controls.Add(Me.Btn_CLLineFmt)
        Me.Controls.Add(Me.Btn_PLLineFmt)
        Me.Controls.Add(Me.Btn_ResidsFmt)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.PanelNC27)
        Me.Controls.Add(Me.PanelNC17)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.HeadingUnderline35)
        Me.Controls.Add(Me.PanelNC30)
        Me.Controls.Add(Me.HeadingUnderline34)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.HeadingUnderline33)
        Me.Controls.Add(Me.Label141)
        Me.Controls.Add(Me.Label144)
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
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.HeadingUnderline11)
        Me.Controls.Add(Me.PanelNC9)
        Me.Controls.Add(Me.Btn_BottomLabelShift)
        Me.Controls.Add(Me.Combo_BottomLabel)
        Me.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.Controls.Add(Me.PanelNC11)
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
        Me.Controls.Add(Me.PanelNC36)
        Me.Controls.Add(Me.PanelNC26)
        Me.Controls.Add(Me.PanelNC25)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.PanelNC44)
        Me.Controls.Add(Me.PanelNC42)
        Me.Controls.Add(Me.PanelNC47)
        Me.Controls.Add(Me.PanelNC46)
        Me.Controls.Add(Me.PanelNC52)
        Me.Controls.Add(Me.PanelNC51)
        Me.Controls.Add(Me.PanelNC50)
        Me.Controls.Add(Me.PanelNC49)
        Me.Controls.Add(Me.PanelNC54)
        Me.Controls.Add(Me.PanelNC53)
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
        Me.Controls.Add(Me.PanelNC107)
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
        Me.Controls.Add(Me.Spin_ExNumGroups)
        Me.Controls.Add(Me.HeadingUnderline50)
        Me.Controls.Add(Me.Label169)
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
        Me.Controls.Add(Me.Spin_GLabelSymbolSizeI)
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
        Me.Controls.Add(Me.Label176)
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
        Me.Controls.Add(Me.Label179)
        Me.Controls.Add(Me.Label180)
        Me.Controls.Add(Me.Spin_GLabelSymbolSize)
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
        Me.Controls.Add(Me.PanelNC86)
        Me.Controls.Add(Me.PanelNC85)
        Me.Controls.Add(Me.PanelNC84)
        Me.Controls.Add(Me.PanelNC90)
        Me.Controls.Add(Me.PanelNC89)
        Me.Controls.Add(Me.PanelNC88)
        Me.Controls.Add(Me.PanelNC87)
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
        Me.Controls.Add(Me.PanelNC83)
        Me.Controls.Add(Me.Spin_VLabelLengthI)
        Me.Controls.Add(Me.PanelNC93)
        Me.Controls.Add(Me.Spin_VLabelWidthI)
        Me.Controls.Add(Me.PanelNC94)
        Me.Controls.Add(Me.Btn_VLabelShiftI)
        Me.Controls.Add(Me.PanelNC95)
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
        Me.Controls.Add(Me.PanelNC102)
        Me.Controls.Add(Me.Btn_SLabelShiftI)
        Me.Controls.Add(Me.PanelNC119)
        Me.Controls.Add(Me.Btn_SLabelFontI)
        Me.Controls.Add(Me.Label205)
        Me.Controls.Add(Me.Check_SLabCustomLayout)
        Me.Controls.Add(Me.Check_SLabCustomFont)
        Me.Controls.Add(Me.HeadingUnderline62)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.HeadingUnderline61)
        Me.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.Controls.Add(Me.Check_ShowByGroups)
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
        Me.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.Controls.Add(Me.LabelNC41)
        Me.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.Controls.Add(Me.LabelNC65)
        Me.Controls.Add(Me.Check_GLabelCustomSize)
        Me.Controls.Add(Me.PanelNC137)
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
        Me.Controls.Add(Me.DropDown_TLabelShowSymbols)
        Me.Controls.Add(Me.Label204)
        Me.Controls.Add(Me.PanelNC100)
        Me.Controls.Add(Me.DropDown_LegendLabelOrder)
        Me.Controls.Add(Me.TextBox_LegendSeparator)
        Me.Controls.Add(Me.Label223)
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
        Me.Controls.Add(Me.PanelNC141)
        Me.Controls.Add(Me.Spin_GLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.Controls.Add(Me.PanelNC142)
        Me.Controls.Add(Me.Spin_TLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me.Controls.Add(Me.PanelNC143)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.PanelNC144)
        Me.Controls.Add(Me.Spin_RLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.Controls.Add(Me.Label225)
        Me.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.Controls.Add(Me.Label174)
        Me.Controls.Add(Me.ListBox_TrendLines)
        Me.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.Controls.Add(Me.ListBox_GroupLegend)
        Me.Controls.Add(Me.PanelNC97)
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
        Me.Controls.Add(Me.Btn_DataTicksBottom)
        Me.Controls.Add(Me.Btn_DataTicksRight)
        Me.Controls.Add(Me.PanelNC145)
        Me.Controls.Add(Me.PanelNC146)
        Me.Controls.Add(Me.PanelNC132)
        Me.Controls.Add(Me.PanelNC138)
        Me.Controls.Add(Me.PanelNC147)
        Me.Controls.Add(Me.PanelNC150)
        Me.Controls.Add(Me.PanelNC149)
        Me.Controls.Add(Me.PanelNC148)
        Me.Controls.Add(Me.Btn_DataRefLinesBottom)
        Me.Controls.Add(Me.Btn_DataRefLinesRight)
        Me.Controls.Add(Me.Btn_DataRefLinesTop)
        Me.Controls.Add(Me.Btn_DataRefLinesLeft)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PanelNC55)
        Me.Controls.Add(Me.Btn_DataBarsBottom)
        Me.Controls.Add(Me.PanelNC56)
        Me.Controls.Add(Me.Btn_DataBarsTop)
        Me.Controls.Add(Me.PanelNC151)
        Me.Controls.Add(Me.Btn_DataBarsLeft)
        Me.Controls.Add(Me.PanelNC152)
        Me.Controls.Add(Me.Btn_DataBarsRight)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Btn_BoxPlotVert)
        Me.Controls.Add(Me.Btn_BoxPlotHort)
        Me.Controls.Add(Me.Btn_DotPlotHort)
        Me.Controls.Add(Me.Btn_DotPlotVert)
        Me.Controls.Add(Me.Panel19)
        Me.Controls.Add(Me.HeadingUnderline3)
        Me.Controls.Add(Me.Btn_HistoHort)
        Me.Controls.Add(Me.Check_HistoVert)
        Me.Controls.Add(Me.Check_HistoHort)
        Me.Controls.Add(Me.Btn_HistoVert)
        Me.Controls.Add(Me.PanelNC12)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.PanelNC58)
        Me.Controls.Add(Me.PanelNC57)
        Me.Controls.Add(Me.PanelNC60)
        Me.Controls.Add(Me.PanelNC59)
        Me.Controls.Add(Me.PanelNC155)
        Me.Controls.Add(Me.Btn_DTraceHort)
        Me.Controls.Add(Me.PanelNC156)
        Me.Controls.Add(Me.Btn_DTraceVert)
        Me.Controls.Add(Me.Check_DTraceVert)
        Me.Controls.Add(Me.Check_DTraceHort)
        Me.Controls.Add(Me.Panel21)
        Me.Controls.Add(Me.HeadingUnderline7)
        Me.Controls.Add(Me.Btn_OrderDownVert)
        Me.Controls.Add(Me.Btn_OrderUpVert)
        Me.Controls.Add(Me.ListBox_BorderOrderVert)
        Me.Controls.Add(Me.LabelNC37)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.Btn_OrderDownHort)
        Me.Controls.Add(Me.Btn_OrderUpHort)
        Me.Controls.Add(Me.ListBox_BorderOrderHort)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Btn_PetalLine)
        Me.Controls.Add(Me.Spin_SunXBins)
        Me.Controls.Add(Me.Spin_SunYBins)
        Me.Controls.Add(Me.Spin_SunMaxPetals)
        Me.Controls.Add(Me.Spin_SunZBins)
        Me.Controls.Add(Me.Check_ShowSymbols)
        Me.Controls.Add(Me.PanelNC159)
        Me.Controls.Add(Me.HeadingUnderline8)
        Me.Controls.Add(Me.Panel6)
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
        Me.Controls.Add(Me.HeadingUnderline20)
        Me.Controls.Add(Me.HeadingLine1)
        Me.Controls.Add(Me.Panel17)
        Me.Controls.Add(Me.HeadingUnderline16)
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
        Me.Controls.Add(Me.LabelNC32)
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
        Me.Controls.Add(Me.HeadingUnderline10)
        Me.Controls.Add(Me.Check_BackgroundFrame)
        Me.Controls.Add(Me.PanelNC68)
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
        Me.Controls.Add(Me.Btn_Symbols)
        Me.Controls.Add(Me.Panel_Symbols)
        Me.Controls.Add(Me.HeadingUnderline31)
        Me.Controls.Add(Me.HeadingLine9)
        Me.Controls.Add(Me.HeadingLine8)
        Me.Controls.Add(Me.HeadingLine7)
        Me.Controls.Add(Me.HeadingLine6)
        Me.Controls.Add(Me.HeadingLine5)
        Me.Controls.Add(Me.HeadingLine10)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.Controls.Add(Me.LabelNC62)
        Me.Controls.Add(Me.PanelNC113)
        Me.Controls.Add(Me.PanelNC117)
        Me.Controls.Add(Me.HeadingUnderline32)
        Me.Controls.Add(Me.PanelNC121)
        Me.Controls.Add(Me.HeadingUnderline40)
        Me.Controls.Add(Me.Btn_ConBandLineFmt)
        Me.Controls.Add(Me.Check_ConBandLine)
        Me.Controls.Add(Me.Btn_OrthReg)
        Me.Controls.Add(Me.Check_OrthReg)
        Me.Controls.Add(Me.Btn_LinRegXY)
        Me.Controls.Add(Me.Check_LinRegXY)
        Me.Controls.Add(Me.Btn_ProbEllipLineFmt)
        Me.Controls.Add(Me.Check_ProbEllipLine)
        Me.Controls.Add(Me.Btn_ProbEllipFillFmt)
        Me.Controls.Add(Me.Check_ProbEllipFill)
        Me.Controls.Add(Me.Btn_ConBandFillFmt)
        Me.Controls.Add(Me.Check_ConBandFill)
        Me.Controls.Add(Me.Btn_PLFillFmt)
        Me.Controls.Add(Me.Btn_CLFillFmt)
        Me.Controls.Add(Me.Check_CLFill)
        Me.Controls.Add(Me.Check_PLFill)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.HeadingUnderline23)
        Me.Controls.Add(Me.Spin_AlphaPL)
        Me.Controls.Add(Me.Spin_NumCalc)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Spin_AlphaCL)
        Me.Controls.Add(Me.Spin_AlphaConBand)
        Me.Controls.Add(Me.Spin_AlphaProbEllip)
        Me.Controls.Add(Me.LabelNC74)
        Me.Controls.Add(Me.Btn_RobRegQ)
        Me.Controls.Add(Me.Check_RobRegM)
        Me.Controls.Add(Me.Check_RobRegQ)
        Me.Controls.Add(Me.Btn_RobRegM)
        Me.Controls.Add(Me.Spin_PolyOrder)
        Me.Controls.Add(Me.LabelNC68)
        Me.Controls.Add(Me.LabelNC63)
        Me.Controls.Add(Me.DropDown_ConnectionOrder)
        Me.Controls.Add(Me.Spin_RowsInSmooth)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Spin_LoessRobIter)
        Me.Controls.Add(Me.Spin_CalcFracLoess)
        Me.Controls.Add(Me.Spin_NumCalcLoess)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PanelNC162)
        Me.Controls.Add(Me.PanelNC165)
        Me.Controls.Add(Me.PanelNC164)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PanelNC163)
        Me.Controls.Add(Me.Check_RemoveIntercept)
        Me.Controls.Add(Me.PanelNC169)
        Me.Controls.Add(Me.Btn_LinRegYXFillFmt)
        Me.Controls.Add(Me.Check_LinRegYXFill)
        Me.Controls.Add(Me.Btn_MedSmoothFill)
        Me.Controls.Add(Me.Check_MedSmoothFill)
        Me.Controls.Add(Me.Btn_SplineFill)
        Me.Controls.Add(Me.Check_SplineFill)
        Me.Controls.Add(Me.Btn_LoessFill)
        Me.Controls.Add(Me.Check_LoessFill)
        Me.Controls.Add(Me.Btn_PolyFill)
        Me.Controls.Add(Me.Check_PolyFill)
        Me.Controls.Add(Me.PanelNC173)
        Me.Controls.Add(Me.PanelNC172)
        Me.Controls.Add(Me.PanelNC171)
        Me.Controls.Add(Me.PanelNC170)
        Me.Controls.Add(Me.PanelNC174)
        Me.Controls.Add(Me.Btn_ConnectFill)
        Me.Controls.Add(Me.Check_ConnectFill)
        Me.Controls.Add(Me.DropDown_FillToLoess)
        Me.Controls.Add(Me.DropDown_FillToConnect)
        Me.Controls.Add(Me.DropDown_FillToPoly)
        Me.Controls.Add(Me.DropDown_FillToLinReg)
        Me.Controls.Add(Me.DropDown_FillToMedSmooth)
        Me.Controls.Add(Me.DropDown_FillToSpline)
        Me.Controls.Add(Me.Spin_LoessPolyOrder)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Spin_SplineDerivatives)
        Me.Controls.Add(Me.PanelNC168)
        Me.Controls.Add(Me.PanelNC180)
        Me.Controls.Add(Me.HeadingUnderline47)
        Me.Controls.Add(Me.Panel_RefLineSingle)
        Me.Controls.Add(Me.Btn_Line45)
        Me.Controls.Add(Me.HeadingUnderline24)
        Me.Controls.Add(Me.Check_Line45)
        Me.Controls.Add(Me.PanelNC116)
        Me.Controls.Add(Me.DropDown_Line45Fill)
        Me.Controls.Add(Me.Check_Line45Fill)
        Me.Controls.Add(Me.Btn_Line45Fill)
        Me.Controls.Add(Me.Spin_Line45FillTransparency)
        Me.Controls.Add(Me.LabelNC69)
        Me.Controls.Add(Me.PanelNC124)
        Me.Controls.Add(Me.PanelNC125)
        Me.Controls.Add(Me.LabelNC70)
        Me.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.Controls.Add(Me.Btn_DataLabelLayout)
        Me.Controls.Add(Me.Btn_DataLabelFont)
        Me.Controls.Add(Me.Check_DataLabels)
        Me.Controls.Add(Me.HeadingUnderline41)
        Me.Controls.Add(Me.Check_DataLabelSizeOverride)
        Me.Controls.Add(Me.Check_DataLabelColorOverride)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.Check_CombineGroups)
        Me.Controls.Add(Me.checkMinorTicksBottom)
        Me.Controls.Add(Me.checkMinorTicksTop)
        Me.Controls.Add(Me.checkTopLabel)
        Me.Controls.Add(Me.btnLeftAxisLine)
        Me.Controls.Add(Me.btnBottomAxisLine)
        Me.Controls.Add(Me.btnLine2Vert)
        Me.Controls.Add(Me.btnLine1Vert)
        Me.Controls.Add(Me.btnGridMinorV)
        Me.Controls.Add(Me.btnGridMajorV)
        Me.Controls.Add(Me.btnLine2Hort)
        Me.Controls.Add(Me.btnLine1Hort)
        Me.Controls.Add(Me.btnGridMinorH)
        Me.Controls.Add(Me.btnGridMajorH)
        Me.Controls.Add(Me.btnLinRegYxLineFmt)
        Me.Controls.Add(Me.btnHMean)
        Me.Controls.Add(Me.btnVMean)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.btnSpline)
        Me.Controls.Add(Me.btnMedSmooth)
        Me.Controls.Add(Me.btnLoess)
        Me.Controls.Add(Me.btnPolyLine)
        Me.Controls.Add(Me.btnClLineFmt)
        Me.Controls.Add(Me.btnPlLineFmt)
        Me.Controls.Add(Me.btnResidsFmt)
        Me.Controls.Add(Me.btnTopLabelShift)
        Me.Controls.Add(Me.btnLeftLabelShift)
        Me.Controls.Add(Me.btnTitleBottom2Shift)
        Me.Controls.Add(Me.btnTitleTop1Shift)
        Me.Controls.Add(Me.btnTitleBottom1Shift)
        Me.Controls.Add(Me.btnTitleTop2Shift)
        Me.Controls.Add(Me.btnLeftRefLabShift)
        Me.Controls.Add(Me.btnBottomRefLabShift)
        Me.Controls.Add(Me.btnLegendShift)
        Me.Controls.Add(Me.btnBottomLabelShift)
        Me.Controls.Add(Me.comboBottomLabel)
        Me.Controls.Add(Me._btnVLabelFont)
        Me.Controls.Add(Me._dropDownSLabelColorSource)
        Me.Controls.Add(Me._btnSLabelShift)
        Me.Controls.Add(Me._btnSLabelFont)
        Me.Controls.Add(Me._spinVLabelLengthI)
        Me.Controls.Add(Me._spinVLabelWidthI)
        Me.Controls.Add(Me._btnVLabelShiftI)
        Me.Controls.Add(Me._btnVLabelFontI)
        Me.Controls.Add(Me._checkVLabCustomLength)
        Me.Controls.Add(Me._checkVLabCustomWidth)
        Me.Controls.Add(Me._checkVLabCustomLayout)
        Me.Controls.Add(Me._checkVLabCustomFont)
        Me.Controls.Add(Me._spinVLabelWidth)
        Me.Controls.Add(Me._spinVLabelLength)
        Me.Controls.Add(Me._dropDownVLabelWidthSource)
        Me.Controls.Add(Me._btnSLabelShiftI)
        Me.Controls.Add(Me._btnSLabelFontI)
        Me.Controls.Add(Me._checkSLabCustomLayout)
        Me.Controls.Add(Me._checkSLabCustomFont)
        Me.Controls.Add(Me._textBoxValueLineLabel)
        Me.Controls.Add(Me._textBoxRefSymbolLabel)
        Me.Controls.Add(Me._checkShowByGroups)
        Me.Controls.Add(Me._radio25)
        Me.Controls.Add(Me._radio24)
        Me.Controls.Add(Me._radio23)
        Me.Controls.Add(Me._radio22)
        Me.Controls.Add(Me._checkLegendSymbolDisplay)
        Me.Controls.Add(Me.btnDetach)
        Me.Controls.Add(Me.dropDownShowLegend)
        Me.Controls.Add(Me.richTextBoxNotes)
        Me.Controls.Add(Me.panelHelp)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSymbols)
        Me.Controls.Add(Me.panelSymbols)
        Me.Controls.Add(Me.btnLeftRefLabFormat)
        Me.Controls.Add(Me.btnRightRefLabFormat)
        Me.Controls.Add(Me.btnTopRefLabFormat)
        Me.Controls.Add(Me.btnBottomRefLabFormat)
        Me.Controls.Add(Me.btnConBandLineFmt)
        Me.Controls.Add(Me.checkConBandLine)
        Me.Controls.Add(Me.btnOrthReg)
        Me.Controls.Add(Me.checkOrthReg)
        Me.Controls.Add(Me.btnLinRegXy)
        Me.Controls.Add(Me.checkLinRegXy)
        Me.Controls.Add(Me.btnProbEllipLineFmt)
        Me.Controls.Add(Me.checkProbEllipLine)
        Me.Controls.Add(Me.btnProbEllipFillFmt)
        Me.Controls.Add(Me.checkProbEllipFill)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.panelSunflowers)
        Me.Controls.Add(Me.checkSunflowers)
        Me.Controls.Add(Me.checkLinRegYxLine)
        Me.Controls.Add(Me.checkConnect)
        Me.Controls.Add(Me.checkSpline)
        Me.Controls.Add(Me.checkMedSmooth)
        Me.Controls.Add(Me.comboYGrid1)
        Me.Controls.Add(Me.comboXGrid1)
        Me.Controls.Add(Me.checkExXIntsOnly)
        Me.Controls.Add(Me.checkExYIntsOnly)
        Me.Controls.Add(Me.spinExNumPoints)
        Me.Controls.Add(Me.comboExXMax)
        Me.Controls.Add(Me.comboExXMin)
        Me.Controls.Add(Me.comboExYMax)
        Me.Controls.Add(Me.comboExYMin)
        Me.Controls.Add(Me.btnExNewData)
        Me.Controls.Add(Me.checkBackgroundFrame)
        Me.Controls.Add(Me.btnBackgroundFrame)
        Me.Controls.Add(Me.checkBackgroundFill)
        Me.Controls.Add(Me.checkInteriorFill)
        Me.Controls.Add(Me.panelPicBox)
        Me.Controls.Add(Me.checkExActualSize)
        Me.Controls.Add(Me.panelCurvedExHide)
        Me.Controls.Add(Me.btnExHide)
        Me.Controls.Add(Me.ApplySplitButton)
        Me.Controls.Add(Me.GridLinesCheckBox)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.SplitButtonSlot08)
        Me.Controls.Add(Me.SplitButtonSlot09)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton6)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.SplitButton10)
        Me.Controls.Add(Me.SplitButton9)
        Me.Controls.Add(Me.SplitButton8)
        Me.Controls.Add(Me.SplitButton7)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.SplitA)
        Me.Controls.Add(Me.SplitButtonA)
        Me.Controls.Add(Me.ExportSplitButton2)
        Me.Controls.Add(Me.SplitB)
        Me.Controls.Add(Me.Panel51)
        Me.Controls.Add(Me.CheckA)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.TextBoxJ)
        Me.Controls.Add(Me.UDGLabSize)
        Me.Controls.Add(Me.PanelC)
        Me.Controls.Add(Me.TextBoxD)
        Me.Controls.Add(Me.TextBoxB)
        Me.Controls.Add(Me.TextBoxC)
        Me.Controls.Add(Me.TextBoxA)
        Me.Controls.Add(Me.PanelE2)
        Me.Controls.Add(Me.TextBoxE)
        Me.Controls.Add(Me.TextBoxG)
        Me.Controls.Add(Me.TextBoxF)
        Me.Controls.Add(Me.SpinB)
        Me.Controls.Add(Me.SpinC)
        Me.Controls.Add(Me.SpinD)
        Me.Controls.Add(Me.ComboBox37)
        Me.Controls.Add(Me.CheckBoxNC96)
        Me.Controls.Add(Me.CheckBox143)
        Me.Controls.Add(Me.CheckBox132)
        Me.Controls.Add(Me.CheckBox322)
        Me.Controls.Add(Me.CheckBox31)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.SpinBox27)
        Me.Controls.Add(Me.SpinBox30)
        Me.Controls.Add(Me.CheckBoxNC46)
        Me.Controls.Add(Me.CheckBoxNC44)
        Me.Controls.Add(Me.CheckBoxNC42)
        Me.Controls.Add(Me.CheckBoxNC40)
        Me.Controls.Add(Me.TextBoxNC92)
        Me.Controls.Add(Me.SpinBoxNC28)
        Me.Controls.Add(Me.SpinBoxNC24)
        Me.Controls.Add(Me.CheckBoxNC84)
        Me.Controls.Add(Me.CheckBoxNC82)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox52)
        Me.Controls.Add(Me.TextBoxNC94)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.SpinBox11)
        Me.Controls.Add(Me.CheckBox34)
        Me.Controls.Add(Me.PanelF)
        Me.Controls.Add(Me.TextBoxI)
        Me.Controls.Add(Me.TextBoxH)
        Me.Controls.Add(Me.PictureBoxNC1)
        Me.Controls.Add(Me.ButtonB)
        Me.Controls.Add(Me.Button114)
        Me.Controls.Add(Me.ButtonE)
        Me.Controls.Add(Me.Button133)
        Me.Controls.Add(Me.ButtonC)
        Me.Controls.Add(Me.Button152)
        Me.Controls.Add(Me.ShowLabelsCheckBox)
        Me.Controls.Add(Me.FooterPanelB)
        Me.Controls.Add(Me.ReverseAxisCheckBox)
        Me.Controls.Add(Me.CheckBox062)
        Me.Controls.Add(Me.VLabelPanel)
        Me.Controls.Add(Me.HLabelPanel)
        Me.Controls.Add(Me.SLabelPanel)
        Me.Controls.Add(Me.SLabel2Panel)
        Me.Controls.Add(Me.CheckBoxSlot34)
        Me.Controls.Add(Me.Title1Panel)
        Me.Controls.Add(Me.ComboBoxSlot32)
        Me.Controls.Add(Me.CheckBoxSlot35)
        Me.Controls.Add(Me.Title2Panel)
        Me.Controls.Add(Me.ComboBoxSlot29)
        Me.Controls.Add(Me.CheckBoxSlot26)
        Me.Controls.Add(Me.Subtitle1Panel)
        Me.Controls.Add(Me.ComboBoxSlot24)
        Me.Controls.Add(Me.CheckBoxSlot27)
        Me.Controls.Add(Me.Subtitle2Panel)
        Me.Controls.Add(Me.ComboBoxSlot21)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button142)
        Me.Controls.Add(Me.ButtonSlot33)
        Me.Controls.Add(Me.ButtonSlot30)
        Me.Controls.Add(Me.ButtonSlot25)
        Me.Controls.Add(Me.ButtonSlot22)
        Me.Controls.Add(Me.ButtonSlot31)
        Me.Controls.Add(Me.ButtonSlot28)
        Me.Controls.Add(Me.ButtonSlot23)
        Me.Controls.Add(Me.ButtonSlot20)
        Me.Controls.Add(Me.CheckBox44)
        Me.Controls.Add(Me.Panel30)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.PanelSlot03)
        Me.Controls.Add(Me.CheckBox40)
        Me.Controls.Add(Me.Panel73)
        Me.Controls.Add(Me.ComboBox342)
        Me.Controls.Add(Me.ComboBoxSlot05)
        Me.Controls.Add(Me.ComboBox38)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button132)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.ButtonSlot06)
        Me.Controls.Add(Me.ButtonSlot04)
        Me.Controls.Add(Me.ButtonSlot11)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.Button122)
        Me.Controls.Add(Me.ButtonSlot14)
        Me.Controls.Add(Me.ButtonSlot02)
        Me.Controls.Add(Me.Button212)
        Me.Controls.Add(Me.Button193)
        Me.Controls.Add(Me.SpinBox07)
        Me.Controls.Add(Me.AutoScaleCheckBoxB)
        Me.Controls.Add(Me.ToolPanel)
        Me.Controls.Add(Me.ResetButton2)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.ColorComboBox)
        Me.Controls.Add(Me.ShowTrendCheckBox)
        Me.Controls.Add(Me.ShowMarkersCheckBox)
        Me.Controls.Add(Me.ButtonD)
        Me.Controls.Add(Me.ComboBoxA)
        Me.Controls.Add(Me.ComboBoxC)
        Me.Controls.Add(Me.ComboBox06B)
        Me.Controls.Add(Me.ComboBoxB)
        Me.Controls.Add(Me.ComboBox102)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.ComboBox08B)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.ComboBox18)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.ComboBox16)
        Me.Controls.Add(Me.ComboBox20)
        Me.Controls.Add(Me.ComboBox24)
        Me.Controls.Add(Me.ComboBox26)
        Me.Controls.Add(Me.ComboBox30)
        Me.Controls.Add(Me.ComboBox28)
        Me.Controls.Add(Me.ComboBoxNC2)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.ComboBoxNC1)
        Me.Controls.Add(Me.ComboBox34)
        Me.Controls.Add(Me.CheckBox50)
        Me.Controls.Add(Me.Panel46)
        Me.Controls.Add(Me.CheckBox48)
        Me.Controls.Add(Me.PanelSlot07)
        Me.Controls.Add(Me.CheckBox98)
        Me.Controls.Add(Me.AxisLine3Panel)
        Me.Controls.Add(Me.CheckBox96)
        Me.Controls.Add(Me.AxisLine4Panel)
        Me.Controls.Add(Me.ButtonF)
        Me.Controls.Add(Me.ButtonE2)
        Me.Controls.Add(Me.CheckBox94)
        Me.Controls.Add(Me.CheckBox92)
        Me.Controls.Add(Me.PanelSlot10)
        Me.Controls.Add(Me.CheckBox102)
        Me.Controls.Add(Me.PanelSlot13)
        Me.Controls.Add(Me.CheckBox100)
        Me.Controls.Add(Me.Button60)
        Me.Controls.Add(Me.ButtonSlot12)
        Me.Controls.Add(Me.ButtonSlot15)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.FirstNavButton)
        Me.Controls.Add(Me.SecondNavButton)
        Me.Controls.Add(Me.ThirdNavButton)
        Me.Controls.Add(Me.FourthNavButton)
        Me.Controls.Add(Me.CheckBox86)
        Me.Controls.Add(Me.MajorTick1Panel)
        Me.Controls.Add(Me.CheckBox84)
        Me.Controls.Add(Me.MajorTick2Panel)
        Me.Controls.Add(Me.CheckBox90)
        Me.Controls.Add(Me.MinorTick1Panel)
        Me.Controls.Add(Me.CheckBox88)
        Me.Controls.Add(Me.MinorTick2Panel)
        Me.Controls.Add(Me.CheckBox106)
        Me.Controls.Add(Me.MajorTick3Panel)
        Me.Controls.Add(Me.CheckBox104)
        Me.Controls.Add(Me.MajorTick4Panel)
        Me.Controls.Add(Me.CheckBox22B)
        Me.Controls.Add(Me.MinorTick3Panel)
        Me.Controls.Add(Me.CheckBox13B)
        Me.Controls.Add(Me.MinorTick4Panel)
        Me.Controls.Add(Me.Button56)
        Me.Controls.Add(Me.Button58)
        Me.Controls.Add(Me.ButtonSlot17)
        Me.Controls.Add(Me.ButtonSlot16)
        Me.Controls.Add(Me.Button54)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.ButtonSlot19)
        Me.Controls.Add(Me.ButtonSlot18)
        Me.Controls.Add(Me.ButtonC2)
        Me.Controls.Add(Me.ButtonD2)
        Me.Controls.Add(Me.ButtonG2)
        Me.Controls.Add(Me.CheckBoxA)
        Me.Controls.Add(Me.SecondaryButton)
        Me.Controls.Add(Me.CheckBox10B)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.Panel410)
        Me.Controls.Add(Me.CheckBox12B)
        Me.Controls.Add(Me.Panel23)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.CheckBox70)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.CheckBox66)
        Me.Controls.Add(Me.CheckBox72)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.CheckBox022)
        Me.Controls.Add(Me.Panel122)
        Me.Controls.Add(Me.CheckBox04B)
        Me.Controls.Add(Me.Panel102)
        Me.Controls.Add(Me.Button103)
        Me.Controls.Add(Me.Button113)
        Me.Controls.Add(Me.Button92)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button68)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Button64)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button72)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button63)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button052)
        Me.Controls.Add(Me.Button032)
        Me.Controls.Add(Me.ButtonB2)
        Me.Controls.Add(Me.ButtonA)
        Me.Controls.Add(Me.Button213)
        Me.Controls.Add(Me.Button202)
        Me.Controls.Add(Me.Button09)
        Me.Controls.Add(Me.Button07B)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button172)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Panel192)
        Me.Controls.Add(Me.Panel18)
        Me.Controls.Add(Me.CheckBox16B)
        Me.Controls.Add(Me.CheckBox142)
        Me.Controls.Add(Me.CheckBox43)
        Me.Controls.Add(Me.Panel20)
        Me.Controls.Add(Me.CheckBox23B)
        Me.Controls.Add(Me.CheckBox33)
        Me.Controls.Add(Me.CheckBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC4)
        Me.Controls.Add(Me.CheckBoxNC5)
        Me.Controls.Add(Me.ExportSplitButtonB)
        Me.Controls.Add(Me.SpinBoxSlot42)
        Me.Controls.Add(Me.SpinBoxSlot43)
        Me.Controls.Add(Me.SpinBoxSlot45)
        Me.Controls.Add(Me.SpinBoxSlot44)
        Me.Controls.Add(Me.OptionCheckBox1)
        Me.Controls.Add(Me.ContentPanel5)
        Me.Controls.Add(Me.SpinBoxA)
        Me.Controls.Add(Me.SpinBoxB)
        Me.Controls.Add(Me.SpinBoxD)
        Me.Controls.Add(Me.SpinBoxC)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.LegendPanel)
        Me.Controls.Add(Me.PanelA)
        Me.Controls.Add(Me.FourthPanel)
        Me.Controls.Add(Me.ButtonF2)
        Me.Controls.Add(Me.ButtonA2)
        Me.Controls.Add(Me.ButtonH)
        Me.Controls.Add(Me.ButtonG)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.ButtonNC02)
        Me.Controls.Add(Me.ButtonNC36)
        Me.Controls.Add(Me.Button55)
        Me.Controls.Add(Me.ButtonNC32)
        Me.Controls.Add(Me.ButtonNC14)
        Me.Controls.Add(Me.ButtonNC78)
        Me.Controls.Add(Me.ButtonNC12)
        Me.Controls.Add(Me.ButtonNC74)
        Me.Controls.Add(Me.NumGroupsSpinBox)
        Me.Controls.Add(Me.SpinBoxNC1)
        Me.Controls.Add(Me.ComboBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC1)
        Me.Controls.Add(Me.CheckBoxNC2)
        Me.Controls.Add(Me.Button110)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.XAxisComboBoxB)
        Me.Controls.Add(Me.YAxisUnitComboBox)
        Me.Controls.Add(Me.YAxisComboBoxB)
        Me.Controls.Add(Me.TitleComboBox)
        Me.Controls.Add(Me.XAxisUnitComboBox)
        Me.Controls.Add(Me.LegendComboBox)
        Me.Controls.Add(Me.SeriesComboBox)
        Me.Controls.Add(Me.LineWidthSpinBoxB)
        Me.Controls.Add(Me.SpinBox09)
        Me.Controls.Add(Me.MarkerSizeSpinBoxB)
        Me.Controls.Add(Me.SpinBox08)
        Me.Controls.Add(Me.SpinBox10)
        Me.Controls.Add(Me.MaxSpinBox)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.ComboBox21)
        Me.Controls.Add(Me.ComboBox54)
        Me.Controls.Add(Me.ComboBoxNC64)
        Me.Controls.Add(Me.ComboBoxNC10)
        Me.Controls.Add(Me.ScatterComboBox)
        Me.Controls.Add(Me.Panel36)
        Me.Controls.Add(Me.SpinBox7)
        Me.Controls.Add(Me.GroupSymbolSizeSpinBox)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox35)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.SpinBoxNC54)
        Me.Controls.Add(Me.SpinBoxNC58)
        Me.Controls.Add(Me.CheckBox24B)
        Me.Controls.Add(Me.Panel44)
        Me.Controls.Add(Me.Panel45)
        Me.Controls.Add(Me.Panel432)
        Me.Controls.Add(Me.CheckBox14B)
        Me.Controls.Add(Me.Panel43)
        Me.Controls.Add(Me.Panel72)
        Me.Controls.Add(Me.Panel47)
        Me.Controls.Add(Me.Panel462)
        Me.Controls.Add(Me.SpinBox102)
        Me.Controls.Add(Me.SpinBox9)
        Me.Controls.Add(Me.SpinBox8)
        Me.Controls.Add(Me.SpinBox72)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.LegendMarginTopSpinBox)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.SpinBoxNC108)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button153)
        Me.Controls.Add(Me.Button182)
        Me.Controls.Add(Me.Button192)
        Me.Controls.Add(Me.Button162)
        Me.Controls.Add(Me.Button173)
        Me.Controls.Add(Me.SpinBox02)
        Me.Controls.Add(Me.SpinBox01)
        Me.Controls.Add(Me.SpinBox04)
        Me.Controls.Add(Me.SpinBox03)
        Me.Controls.Add(Me.SpinBox05)
        Me.Controls.Add(Me.CheckBox042)
        Me.Controls.Add(Me.Button05B)
        Me.Controls.Add(Me.CheckBox05B)
        Me.Controls.Add(Me.Button04B)
        Me.Controls.Add(Me.ThirdCheckBox)
        Me.Controls.Add(Me.NinthNavButton)
        Me.Controls.Add(Me.SecondCheckBox)
        Me.Controls.Add(Me.EighthNavButton)
        Me.Controls.Add(Me.OptionCheckBox2)
        Me.Controls.Add(Me.Panel06)
        Me.Controls.Add(Me.Button112)
        Me.Controls.Add(Me.CheckBox03B)
        Me.Controls.Add(Me.FirstCheckBox)
        Me.Controls.Add(Me.CheckBox01B)
        Me.Controls.Add(Me.SeventhNavButton)
        Me.Controls.Add(Me.TwelfthNavButton)
        Me.Controls.Add(Me.CheckBox02B)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button03B)
        Me.Controls.Add(Me.FourthCheckBox)
        Me.Controls.Add(Me.FifthCheckBox)
        Me.Controls.Add(Me.TenthNavButton)
        Me.Controls.Add(Me.EleventhNavButton)
        Me.Controls.Add(Me.CheckBox11B)
        Me.Controls.Add(Me.Button82)
        Me.Controls.Add(Me.Panel032)
        Me.Controls.Add(Me.CheckBox103)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Panel092)
        Me.Controls.Add(Me.OptionCheckBox5)
        Me.Controls.Add(Me.CheckBox082)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Panel072)
        Me.Controls.Add(Me.Panel052)
        Me.Controls.Add(Me.OptionCheckBox4)
        Me.Controls.Add(Me.Button53)
        Me.Controls.Add(Me.Panel08)
        Me.Controls.Add(Me.Panel04)
        Me.Controls.Add(Me.OptionCheckBox3)
        Me.Controls.Add(Me.CheckBox122)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Panel113)
        Me.Controls.Add(Me.OptionsPanelB)
        Me.Controls.Add(Me.CheckBox20B)
        Me.Controls.Add(Me.Panel24)
        Me.Controls.Add(Me.CheckBox18B)
        Me.Controls.Add(Me.Panel22)
        Me.Controls.Add(Me.SpinBox06)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button06B)
        Me.Controls.Add(Me.Button102)
        Me.Controls.Add(Me.Button092)
        Me.Controls.Add(Me.Button08)
        Me.Controls.Add(Me.Button072)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.GridMajor1Panel)
        Me.Controls.Add(Me.GridMinor1Panel)
        Me.Controls.Add(Me.GridLine1bPanel)
        Me.Controls.Add(Me.GridLine2bPanel)
        Me.Controls.Add(Me.GridMajor4Panel)
        Me.Controls.Add(Me.GridMinor4Panel)
        Me.Controls.Add(Me.GridLine1aPanel)
        Me.Controls.Add(Me.GridLine2aPanel)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.PanelCurvedNC1)
        Me.Controls.Add(Me.ContentPanel4)
        Me.Controls.Add(Me.OrangeButton4)
        Me.Controls.Add(Me.OrangeButton7)
        Me.Controls.Add(Me.ButtonOrange76)
        Me.Controls.Add(Me.Panel114)
        Me.Controls.Add(Me.FifthPanel)
        Me.Controls.Add(Me.SixthHeadingLine)
        Me.Controls.Add(Me.ThirdHeadingLine)
        Me.Controls.Add(Me.LabelTopPanel4)
        Me.Controls.Add(Me.SixthPanel)
        Me.Controls.Add(Me.ThirdUnderline)
        Me.Controls.Add(Me.LegendRadio01)
        Me.Controls.Add(Me.LegendRadio02)
        Me.Controls.Add(Me.LegendRadio03)
        Me.Controls.Add(Me.LegendRadio04)
        Me.Controls.Add(Me.LegendRadio05)
        Me.Controls.Add(Me.LegendRadio06)
        Me.Controls.Add(Me.LegendRadio07)
        Me.Controls.Add(Me.LegendRadio08)
        Me.Controls.Add(Me.LegendRadio09)
        Me.Controls.Add(Me.LegendRadio10)
        Me.Controls.Add(Me.LegendRadio11)
        Me.Controls.Add(Me.LegendRadio12)
        Me.Controls.Add(Me.LegendRadio13)
        Me.Controls.Add(Me.LegendRadio14)
        Me.Controls.Add(Me.LegendRadio15)
        Me.Controls.Add(Me.LegendRadio16)
        Me.Controls.Add(Me.LegendRadio17)
        Me.Controls.Add(Me.LegendRadio18)
        Me.Controls.Add(Me.LegendRadio19)
        Me.Controls.Add(Me.LegendRadio20)
        Me.Controls.Add(Me.LegendRadio21)
        Me.Controls.Add(Me.RadioButtonNC104)
        Me.Controls.Add(Me.RadioButtonNC102)
        Me.Controls.Add(Me.RadioButtonNC100)
        Me.Controls.Add(Me.RadioButtonNC98)
        Me.Controls.Add(Me.PanelF2)
        Me.Controls.Add(Me.Panel05)
        Me.Controls.Add(Me.ListBox03)
        Me.Controls.Add(Me.ListBox01)
        Me.Controls.Add(Me.ListBoxA)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.BorderPanel2)
        Me.Controls.Add(Me.ContentPanel1)
        Me.Controls.Add(Me.OrangeButton5)
        Me.Controls.Add(Me.FifthHeadingLine)
        Me.Controls.Add(Me.PrimaryButton)
        Me.Controls.Add(Me.CheckBoxNC6)
        Me.Controls.Add(Me.SecondaryPanel)
        Me.Controls.Add(Me.SecondHeadingLine)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.SecondSplitter)
        Me.Controls.Add(Me.LegendMarginLeftSpinBox)
        Me.Controls.Add(Me.ExNumGroupsSpinBox)
        Me.Controls.Add(Me.OutsidePosRadio0)
        Me.Controls.Add(Me.OutsidePosRadio1)
        Me.Controls.Add(Me.OutsidePosRadio2)
        Me.Controls.Add(Me.OutsidePosRadio3)
        Me.Controls.Add(Me.OutsidePosRadio4)
        Me.Controls.Add(Me.OutsidePosRadio5)
        Me.Controls.Add(Me.OutsidePosRadio6)
        Me.Controls.Add(Me.OutsidePosRadio7)
        Me.Controls.Add(Me.OutsidePosRadio8)
        Me.Controls.Add(Me.OutsidePosRadio9)
        Me.Controls.Add(Me.OutsidePosRadio10)
        Me.Controls.Add(Me.OutsidePosRadio11)
        Me.Controls.Add(Me.InsidePosRadio0)
        Me.Controls.Add(Me.InsidePosRadio1)
        Me.Controls.Add(Me.InsidePosRadio2)
        Me.Controls.Add(Me.InsidePosRadio3)
        Me.Controls.Add(Me.InsidePosRadio4)
        Me.Controls.Add(Me.InsidePosRadio5)
        Me.Controls.Add(Me.InsidePosRadio7)
        Me.Controls.Add(Me.InsidePosRadio12)
        Me.Controls.Add(Me.InsidePosRadio10)
        Me.Controls.Add(Me.ExtraControl)
        Me.Name = "ScatterPlotFrm1"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.FileMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
