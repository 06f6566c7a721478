' Defines DblDendroFrm, a sealed Windows Forms form that declares its controls and the working
' state that goes with them. The controls are Friend WithEvents fields inside the designer region.
' Any method with a Handles clause naming one of these fields is bound to whatever control the
' field holds. The fields after the region hold plot, legend, axis and layout settings, typed from
' LegendStructures, PlotStructures and AnalysisModels. Several of these are Friend, so any code in
' the same assembly can read or replace them, not just the form. Imports System.Math lets members
' such as Abs, Max and Round be called without the Math prefix.
Imports RenlevoControls
Imports Reporting
Imports System.Math

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class DblDendroFrm
   Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

   'Required by the Windows Form Designer
   Private _components As System.ComponentModel.IContainer

   ''' <summary>
   ''' Each control field below is declared Friend WithEvents. Friend makes the control reachable
   ''' from anywhere in the assembly. WithEvents lets methods attach to its events through Handles
   ''' clauses. Assigning a different control to the field moves those Handles bindings to the new
   ''' instance, and assigning Nothing detaches them, so replacing a control at run time keeps its
   ''' handlers wired.
   ''' </summary>
   Friend WithEvents PanelFormBack1 As PanelFormBack
   ''' <summary>
   ''' A SplitContainer measures SplitterDistance in pixels from its left edge, or from its top edge
   ''' when Orientation is Horizontal. The Integer field _splitterDistance declared further down
   ''' holds a value of the same kind.
   ''' </summary>
   Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
   Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
   Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
   Friend WithEvents TabButtonsPanel As PanelNC
   Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
   Friend WithEvents Panel_Buttons As PanelNC
   Friend WithEvents Btn_Cancel As ButtonNC
   Friend WithEvents Btn_OK As ButtonNC
   ''' <summary>
   ''' The ButtonOrange fields named TabButton_n cover the numbers 1 to 18 and are declared out of
   ''' numeric order. The TabPage_n fields cover 1 to 20 and the TabPanel_n fields cover 1 to 18.
   ''' TabPage_19 and TabPage_20 therefore have no button or panel with the same suffix. Matching
   ''' suffixes are a naming pattern only; no declaration here ties a button to a page.
   ''' </summary>
   Friend WithEvents TabButton_7 As ButtonOrange
   Friend WithEvents TabButton_10 As ButtonOrange
   Friend WithEvents TabButton_5 As ButtonOrange
   Friend WithEvents TabButton_4 As ButtonOrange
   Friend WithEvents TabButton_6 As ButtonOrange
   Friend WithEvents TabButton_8 As ButtonOrange
   Friend WithEvents TabButton_9 As ButtonOrange
   Friend WithEvents TabButton_3 As ButtonOrange
   Friend WithEvents TabButton_1 As ButtonOrange
   Friend WithEvents TabButton_2 As ButtonOrange
   ''' <summary>
   ''' TabControl1 is the standard TabControl, whose SelectedIndex is an Integer and whose
   ''' SelectedTab is a TabPage. Those are the same types as the _lastSelectedTab and _activeTabPage
   ''' fields below.
   ''' </summary>
   Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
   Friend WithEvents TabPage_1 As TabPage
   Friend WithEvents TabPanel_1 As PanelLabelTop
   Friend WithEvents TabPage_2 As TabPage
   Friend WithEvents TabPanel_2 As PanelLabelTop
   Friend WithEvents TabPage_4 As TabPage
   Friend WithEvents TabPanel_4 As PanelLabelTop
   Friend WithEvents TabPage_6 As TabPage
   Friend WithEvents TabPanel_6 As PanelLabelTop
   Friend WithEvents TabPage_7 As TabPage
   Friend WithEvents TabPanel_7 As PanelLabelTop
   Friend WithEvents TabPage_8 As TabPage
   Friend WithEvents TabPanel_8 As PanelLabelTop
   Friend WithEvents TabPage_9 As TabPage
   Friend WithEvents TabPanel_9 As PanelLabelTop
   Friend WithEvents TabPage_10 As TabPage
   Friend WithEvents TabPanel_10 As PanelLabelTop
   Friend WithEvents TabPage_11 As TabPage
   Friend WithEvents TabPanel_11 As PanelLabelTop
   Friend WithEvents Panel4 As PanelNC
   ''' <summary>
   ''' A single ToolTip instance serves any number of controls. The text for each control is
   ''' registered per control through SetToolTip, not set on the control itself.
   ''' </summary>
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   Friend WithEvents PanelBlueTop1 As PanelBlueTop
   Friend WithEvents Label1 As LabelNC
   Friend WithEvents Label2 As LabelNC
   Friend WithEvents HeadingLine3 As HeadingLine
   Friend WithEvents HeadingUnderline27 As HeadingUnderline
   Friend WithEvents HeadingUnderline28 As HeadingUnderline
   Friend WithEvents Label3 As LabelNC
   Friend WithEvents Label4 As LabelNC
   Friend WithEvents ComboBoxNC4 As ComboBoxNC
   Friend WithEvents ComboBoxNC5 As ComboBoxNC
   Friend WithEvents Label5 As LabelNC
   Friend WithEvents Panel33 As PanelNC
   Friend WithEvents CheckBox2 As CheckBoxNC
   Friend WithEvents CheckBox3 As CheckBoxNC
   Friend WithEvents ComboBoxNC6 As ComboBoxNC
   Friend WithEvents Button1 As ButtonNC
   Friend WithEvents Panel35 As PanelNC
   Friend WithEvents CheckBox4 As CheckBoxNC
   Friend WithEvents CheckBox5 As CheckBoxNC
   Friend WithEvents ComboBoxNC7 As ComboBoxNC
   Friend WithEvents Button10 As ButtonNC
   ''' <summary>
   ''' Combo_Legend, Btn_LegendFont, Check_Legend and Btn_LegendShift make up a four-control set of
   ''' the same shape used for each title slot. Those slots are Top1, Top2, Bottom1, Bottom2, Left1,
   ''' Left2, Right1 and Right2, and each has a Check_Title, Combo_Title, Btn_Title…Font and
   ''' Btn_Title…Shift field. Because the sets are tied together only by their shared suffix, a new
   ''' slot needs all four fields declared under that suffix.
   ''' </summary>
   Friend WithEvents Combo_Legend As ComboBoxNC
   Friend WithEvents Btn_LegendFont As ButtonNC
   Friend WithEvents Btn_TitleTop1Font As ButtonNC
   Friend WithEvents Check_Legend As CheckBoxNC
   Friend WithEvents Check_TitleTop1 As CheckBoxNC
   Friend WithEvents Btn_TitleBottom2Font As ButtonNC
   Friend WithEvents Btn_TitleTop2Font As ButtonNC
   Friend WithEvents Combo_TitleBottom2 As ComboBoxNC
   Friend WithEvents Check_TitleTop2 As CheckBoxNC
   Friend WithEvents Combo_TitleBottom1 As ComboBoxNC
   Friend WithEvents Combo_TitleTop2 As ComboBoxNC
   Friend WithEvents Check_TitleBottom2 As CheckBoxNC
   Friend WithEvents Check_TitleBottom1 As CheckBoxNC
   Friend WithEvents Combo_TitleTop1 As ComboBoxNC
   Friend WithEvents Btn_TitleBottom1Font As ButtonNC
   ''' <summary>
   ''' Btn_InteriorFill is a SplitButton, the element type of the private _splitButtons array
   ''' declared below. Declaring another SplitButton field does not put it in that array. The array
   ''' holds only what is assigned into it.
   ''' </summary>
   Friend WithEvents Btn_InteriorFill As SplitButton
   Friend WithEvents Btn_BackgroundFill As SplitButton
   Friend WithEvents PanelLabelVertHeatmap As PanelNC
   Friend WithEvents Btn_FontLabelVarsHeatmap As ButtonNC
   Friend WithEvents Btn_FontLabelRowsDendro As ButtonNC
   ''' <summary>
   ''' The row and variable label controls mirror each other by name. Each side has
   ''' Check_Label…Dendro, Check_Label…Heatmap, Check_TickLabel…Dendro, Check_TickLabel…Heatmap,
   ''' Check_Tickmarks…, and an upper-line and lower-line check, which is seven check boxes for Rows
   ''' and seven for Vars. A change to one side has no counterpart until the matching field is added
   ''' on the other.
   ''' </summary>
   Friend WithEvents Check_LabelRowsHeatmap As CheckBoxNC
   Friend WithEvents Check_LabelVarsDendro As CheckBoxNC
   Friend WithEvents Check_LabelVarsHeatmap As CheckBoxNC
   Friend WithEvents Panel50 As PanelNC
   Friend WithEvents Check_VarsUpperLine As CheckBoxNC
   Friend WithEvents Check_VarsLowerLine As CheckBoxNC
   ''' <summary>
   ''' The tick-mark button names differ in spelling: the Vars one is Btn_TickmarkVars, singular,
   ''' while the Rows one is Btn_TickmarksRows, plural. A name search for one spelling misses the
   ''' other.
   ''' </summary>
   Friend WithEvents Btn_TickmarkVars As ButtonNC
   ''' <summary>
   ''' Font buttons for tick labels use the plural form Btn_FontTickLabels…, but the matching layout
   ''' buttons use the singular form Btn_LayoutTickLabel…. Btn_LayoutTickLabelVarsHeatmap and
   ''' Btn_LayoutTickLabelVarsDendro are declared much further down than their Rows counterparts.
   ''' </summary>
   Friend WithEvents Btn_FontTickLabelsVarsHeatmap As ButtonNC
   Friend WithEvents Btn_FontTickLabelsRowsHeatmap As ButtonNC
   Friend WithEvents TabPage_5 As TabPage
   Friend WithEvents TabButton_11 As ButtonOrange
   Friend WithEvents TabPanel_5 As PanelLabelTop
   Friend WithEvents TabPage_3 As TabPage
   Friend WithEvents TabPanel_3 As PanelLabelTop
   Friend WithEvents Check_TickmarksVars As CheckBoxNC
   Friend WithEvents Check_TickLabelVarsDendro As CheckBoxNC
   Friend WithEvents Check_TickLabelVarsHeatmap As CheckBoxNC
   Friend WithEvents Check_RowsLowerLine As CheckBoxNC
   Friend WithEvents Check_RowsUpperLine As CheckBoxNC
   Friend WithEvents Check_TickLabelRowsHeatmap As CheckBoxNC
   Friend WithEvents Check_TickLabelRowsDendro As CheckBoxNC
   Friend WithEvents Check_TickmarksRows As CheckBoxNC
   Friend WithEvents Check_LabelRowsDendro As CheckBoxNC
   ''' <summary>
   ''' Each of Vars and Rows has one lower-axis-line and one upper-axis-line SplitButton. These four
   ''' are separate from the Check_…UpperLine and Check_…LowerLine check boxes, which are plain
   ''' CheckBoxNC fields.
   ''' </summary>
   Friend WithEvents Btn_VarsLowerAxisLine As SplitButton
   Friend WithEvents Btn_RowsLowerAxisLine As SplitButton
   Friend WithEvents Btn_LayoutLabelRowsDendro As ButtonNC
   Friend WithEvents Btn_LayoutLabelVarsHeatmap As ButtonNC
   Friend WithEvents Btn_TitleBottom2Shift As ButtonNC
   Friend WithEvents Btn_TitleTop1Shift As ButtonNC
   Friend WithEvents Btn_TitleBottom1Shift As ButtonNC
   Friend WithEvents Btn_TitleTop2Shift As ButtonNC
   Friend WithEvents Btn_LayoutTickLabelRowsHeatmap As ButtonNC
   Friend WithEvents Btn_LegendShift As ButtonNC
   Friend WithEvents Btn_LayoutLabelRowsHeatmap As ButtonNC
   Friend WithEvents Btn_FontLabelRowsHeatmap As ButtonNC
   Friend WithEvents Btn_LayoutLabelVarsDendro As ButtonNC
   Friend WithEvents Btn_FontLabelVarsDendro As ButtonNC
   Friend WithEvents Btn_VarsUpperAxisLine As SplitButton
   Friend WithEvents Btn_RowsUpperAxisLine As SplitButton
   Friend WithEvents Btn_FontTickLabelsVarsDendro As ButtonNC
   Friend WithEvents Btn_LayoutTickLabelRowsDendro As ButtonNC
   Friend WithEvents Btn_FontTickLabelsRowsDendro As ButtonNC
   Friend WithEvents Btn_TickmarksRows As ButtonNC
   ''' <summary>
   ''' The Right and Left title slots follow the same four-field pattern as Top and Bottom. Right1,
   ''' Right2, Left1 and Left2 each have a shift button, a combo box, a font button and a check box.
   ''' </summary>
   Friend WithEvents Btn_TitleRight2Shift As ButtonNC
   Friend WithEvents Combo_TitleRight2 As ComboBoxNC
   Friend WithEvents Btn_TitleRight2Font As ButtonNC
   Friend WithEvents Btn_TitleRight1Shift As ButtonNC
   Friend WithEvents Combo_TitleRight1 As ComboBoxNC
   Friend WithEvents Btn_TitleRight1Font As ButtonNC
   Friend WithEvents Check_TitleRight1 As CheckBoxNC
   Friend WithEvents Check_TitleRight2 As CheckBoxNC
   Friend WithEvents Btn_TitleLeft2Shift As ButtonNC
   Friend WithEvents Combo_TitleLeft2 As ComboBoxNC
   Friend WithEvents Btn_TitleLeft2Font As ButtonNC
   Friend WithEvents Btn_TitleLeft1Shift As ButtonNC
   Friend WithEvents Combo_TitleLeft1 As ComboBoxNC
   Friend WithEvents Btn_TitleLeft1Font As ButtonNC
   Friend WithEvents Check_TitleLeft1 As CheckBoxNC
   Friend WithEvents Check_TitleLeft2 As CheckBoxNC
   ''' <summary>
   ''' Spin_BorderTop, Spin_BorderBottom, Spin_BorderRight and Spin_BorderLeft are four independent
   ''' SpinBoxNC fields, one per side, so nothing declared here keeps them equal.
   ''' </summary>
   Friend WithEvents Spin_BorderTop As SpinBoxNC
   Friend WithEvents Spin_BorderBottom As SpinBoxNC
   Friend WithEvents Spin_BorderRight As SpinBoxNC
   Friend WithEvents Spin_BorderLeft As SpinBoxNC
   Friend WithEvents TabButton_12 As ButtonOrange
   Friend WithEvents TabPage_12 As TabPage
   Friend WithEvents TabPanel_12 As PanelLabelTop
   Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
   Friend WithEvents PanelNC40 As PanelNC
   Friend WithEvents HeadingUnderline17 As HeadingUnderline
   Friend WithEvents LabelNC30 As LabelNC
   Friend WithEvents LabelNC31 As LabelNC
   Friend WithEvents PanelNC10 As PanelNC
   Friend WithEvents HeadingUnderline12 As HeadingUnderline
   Friend WithEvents PanelNC37 As PanelNC
   Friend WithEvents PanelNC32 As PanelNC
   Friend WithEvents PanelNC31 As PanelNC
   Friend WithEvents PanelNC28 As PanelNC
   Friend WithEvents PanelNC15 As PanelNC
   Friend WithEvents PanelNC8 As PanelNC
   Friend WithEvents PanelNC39 As PanelNC
   Friend WithEvents PanelNC38 As PanelNC
   Friend WithEvents PanelNC14 As PanelNC
   Friend WithEvents PanelNC47 As PanelNC
   Friend WithEvents PanelNC46 As PanelNC
   Friend WithEvents PanelNC51 As PanelNC
   Friend WithEvents PanelNC61 As PanelNC
   Friend WithEvents TabButton_15 As ButtonOrange
   Friend WithEvents TabButton_14 As ButtonOrange
   Friend WithEvents TabButton_13 As ButtonOrange
   Friend WithEvents TabPage_13 As TabPage
   Friend WithEvents TabPage_14 As TabPage
   Friend WithEvents TabPage_15 As TabPage
   Friend WithEvents TabPanel_13 As PanelLabelTop
   Friend WithEvents TabPanel_14 As PanelLabelTop
   Friend WithEvents TabPanel_15 As PanelLabelTop
   Friend WithEvents PanelNC2 As PanelNC
   Friend WithEvents HeadingUnderline5 As HeadingUnderline
   Friend WithEvents PanelNC3 As PanelNC
   Friend WithEvents HeadingUnderline15 As HeadingUnderline
   Friend WithEvents PanelNC48 As PanelNC
   Friend WithEvents HeadingUnderline22 As HeadingUnderline
   Friend WithEvents PanelNC69 As PanelNC
   Friend WithEvents HeadingUnderline26 As HeadingUnderline
   Friend WithEvents PanelNC74 As PanelNC
   Friend WithEvents HeadingUnderline29 As HeadingUnderline
   Friend WithEvents PanelNC5 As PanelNC
   Friend WithEvents HeadingUnderline36 As HeadingUnderline
   Friend WithEvents PanelNC77 As PanelNC
   Friend WithEvents HeadingUnderline37 As HeadingUnderline
   Friend WithEvents TabButton_16 As ButtonOrange
   Friend WithEvents TabPage_16 As TabPage
   Friend WithEvents TabPanel_16 As PanelLabelTop
   Friend WithEvents HeadingUnderline42 As HeadingUnderline
   ''' <summary>
   ''' These two transparency spin boxes are declared apart from Btn_InteriorFill and
   ''' Btn_BackgroundFill. No declaration here links a spin box to a fill button; the link comes
   ''' only from the names.
   ''' </summary>
   Friend WithEvents Spin_IntTransparency As SpinBoxNC
   Friend WithEvents Spin_BGTransparency As SpinBoxNC
   Friend WithEvents Label20 As LabelNC
   Friend WithEvents HeadingUnderline44 As HeadingUnderline
   Friend WithEvents Label162 As LabelNC
   Friend WithEvents Label163 As LabelNC
   Friend WithEvents HeadingUnderline43 As HeadingUnderline
   Friend WithEvents Check_LegendFrame As CheckBoxNC
   Friend WithEvents PanelNC107 As PanelNC
   Friend WithEvents Btn_LegendFrame As SplitButton
   Friend WithEvents Spin_LegendTransparency As SpinBoxNC
   Friend WithEvents Label157 As LabelNC
   Friend WithEvents Btn_LegendFill As SplitButton
   Friend WithEvents Check_LegendFill As CheckBoxNC
   Friend WithEvents PanelNC109 As PanelNC
   ''' <summary>
   ''' A ContextMenuStrip opens on right-click for any control whose ContextMenuStrip property
   ''' points to it, and its SourceControl property reports which control opened it. That lets one
   ''' menu be shared by several controls. The eleven items TMS6_1 to TMS6_11 are declared right
   ''' after this strip.
   ''' </summary>
   Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
   Friend WithEvents TMS6_1 As ToolStripMenuItem
   Friend WithEvents TMS6_2 As ToolStripMenuItem
   Friend WithEvents TMS6_3 As ToolStripMenuItem
   Friend WithEvents TMS6_4 As ToolStripMenuItem
   Friend WithEvents TMS6_5 As ToolStripMenuItem
   Friend WithEvents TMS6_6 As ToolStripMenuItem
   Friend WithEvents TMS6_7 As ToolStripMenuItem
   Friend WithEvents TMS6_8 As ToolStripMenuItem
   Friend WithEvents TMS6_9 As ToolStripMenuItem
   Friend WithEvents TMS6_10 As ToolStripMenuItem
   Friend WithEvents TMS6_11 As ToolStripMenuItem
   Friend WithEvents Spin_LegendShiftH As SpinBoxNC
   Friend WithEvents Spin_LegendShiftV As SpinBoxNC
   Friend WithEvents Spin_DataWidth As SpinBoxNC
   Friend WithEvents Spin_DataHeight As SpinBoxNC
   ''' <summary>
   ''' The eleven items TSM2_1 to TSM2_11 are declared right after this second strip. Their prefix
   ''' puts the letters in a different order from the TMS6_ items of the first strip, so a search
   ''' for one prefix does not find the other.
   ''' </summary>
   Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
   Friend WithEvents TSM2_1 As ToolStripMenuItem
   Friend WithEvents TSM2_2 As ToolStripMenuItem
   Friend WithEvents TSM2_3 As ToolStripMenuItem
   Friend WithEvents TSM2_4 As ToolStripMenuItem
   Friend WithEvents TSM2_5 As ToolStripMenuItem
   Friend WithEvents TSM2_6 As ToolStripMenuItem
   Friend WithEvents TSM2_7 As ToolStripMenuItem
   Friend WithEvents TSM2_8 As ToolStripMenuItem
   Friend WithEvents TSM2_9 As ToolStripMenuItem
   Friend WithEvents TSM2_10 As ToolStripMenuItem
   Friend WithEvents TSM2_11 As ToolStripMenuItem
   Friend WithEvents Spin_LegendMarginLeft As SpinBoxNC
   Friend WithEvents Label167 As LabelNC
   ''' <summary>
   ''' Spin_NumRows has a Vars counterpart, Spin_NumVars, declared far below beside
   ''' Spin_MaxVariableClusters. Spin_MaxRowClusters sits elsewhere too, so the row and variable
   ''' count controls are not grouped together in the declarations.
   ''' </summary>
   Friend WithEvents Spin_NumRows As SpinBoxNC
   Friend WithEvents Label169 As LabelNC
   Friend WithEvents Panel8 As PanelNC
   Friend WithEvents HeadingUnderline51 As HeadingUnderline
   ''' <summary>
   ''' TabControlNC1 and TabControlNC2 sit beside page fields named TabPage1, TabPage2, TabPage3,
   ''' TabPage4, TabPage7, TabPage8 and TabPage16, which have no underscore. These are separate
   ''' fields from TabPage_1 through TabPage_20; for example, TabPage1 and TabPage_1 are different
   ''' controls.
   ''' </summary>
   Friend WithEvents TabControlNC1 As TabControlNC
   Friend WithEvents TabPage4 As TabPage
   Friend WithEvents TabPage8 As TabPage
   Friend WithEvents PanelNC1 As PanelNC
   Friend WithEvents PanelNC111 As PanelNC
   ''' <summary>
   ''' Radio_1 to Radio_21 are declared here and Radio_22 to Radio_25 further down, giving
   ''' twenty-five numbered radio buttons. Windows Forms radio buttons uncheck each other
   ''' automatically only when they share the same parent container, so which ones are mutually
   ''' exclusive depends on how they are parented, not on their numbers.
   ''' </summary>
   Friend WithEvents Radio_5 As RadioButtonNC
   Friend WithEvents Radio_14 As RadioButtonNC
   Friend WithEvents Radio_9 As RadioButtonNC
   Friend WithEvents Radio_4 As RadioButtonNC
   Friend WithEvents Radio_18 As RadioButtonNC
   Friend WithEvents Radio_13 As RadioButtonNC
   Friend WithEvents Radio_8 As RadioButtonNC
   Friend WithEvents Radio_21 As RadioButtonNC
   Friend WithEvents Radio_20 As RadioButtonNC
   Friend WithEvents Radio_19 As RadioButtonNC
   Friend WithEvents Radio_3 As RadioButtonNC
   Friend WithEvents Radio_2 As RadioButtonNC
   Friend WithEvents Radio_1 As RadioButtonNC
   Friend WithEvents Radio_17 As RadioButtonNC
   Friend WithEvents Radio_16 As RadioButtonNC
   Friend WithEvents Radio_15 As RadioButtonNC
   Friend WithEvents Radio_12 As RadioButtonNC
   Friend WithEvents Radio_11 As RadioButtonNC
   Friend WithEvents Radio_10 As RadioButtonNC
   Friend WithEvents Radio_7 As RadioButtonNC
   Friend WithEvents Radio_6 As RadioButtonNC
   Friend WithEvents PanelNC115 As PanelNC
   ''' <summary>
   ''' Nine fields end in I, and each has a same-named counterpart without the I. They are
   ''' Spin_GLabelSymbolSize, Btn_GLabelFont, Btn_GLabelShift, Spin_VLabelLength, Spin_VLabelWidth,
   ''' Btn_VLabelShift, Btn_VLabelFont, Btn_SLabelShift and Btn_SLabelFont. Each pair is two
   ''' distinct controls, so changing one leaves the other as it was.
   ''' </summary>
   Friend WithEvents Spin_GLabelSymbolSizeI As SpinBoxNC
   Friend WithEvents Btn_GLabelFontI As ButtonNC
   Friend WithEvents PanelNC120 As PanelNC
   Friend WithEvents PanelNC127 As PanelNC
   Friend WithEvents HeadingUnderline25 As HeadingUnderline
   Friend WithEvents PanelNC128 As PanelNC
   ''' <summary>
   ''' The reference-line endpoints are four separate text boxes, X1, Y1, X2 and Y2. Each value
   ''' arrives as text, so anything numeric has to be parsed from it.
   ''' </summary>
   Friend WithEvents TextBox_RefLineY2 As TextBoxNC
   Friend WithEvents LabelNC38 As LabelNC
   Friend WithEvents TextBox_RefLineX2 As TextBoxNC
   Friend WithEvents LabelNC43 As LabelNC
   Friend WithEvents TextBox_RefLineY1 As TextBoxNC
   Friend WithEvents LabelNC44 As LabelNC
   Friend WithEvents TextBox_RefLineX1 As TextBoxNC
   ''' <summary>
   ''' Btn_AddLine, Btn_AddSymbol and Btn_AddComment are declared here. Their counterparts
   ''' Btn_DeleteLine, Btn_DeleteSymbol and Btn_DeleteComment are declared much later, next to the
   ''' legend order buttons.
   ''' </summary>
   Friend WithEvents Btn_RefLine As SplitButton
   Friend WithEvents Btn_AddLine As ButtonNC
   Friend WithEvents LabelNC2 As LabelNC
   Friend WithEvents LabelNC3 As LabelNC
   Friend WithEvents Btn_AddComment As ButtonNC
   Friend WithEvents Btn_CommentFont As ButtonNC
   Friend WithEvents TextBox_Comment As TextBoxNC
   Friend WithEvents TextBox_CommentLocationH As TextBoxNC
   Friend WithEvents TextBox_CommentLocationV As TextBoxNC
   Friend WithEvents Spin_CommentAngle As SpinBoxNC
   Friend WithEvents Spin_CommentShiftV As SpinBoxNC
   Friend WithEvents Spin_CommentShiftH As SpinBoxNC
   Friend WithEvents Btn_AddSymbol As ButtonNC
   Friend WithEvents TextBox_RefSymbolY As TextBoxNC
   Friend WithEvents TextBox_RefSymbolX As TextBoxNC
   Friend WithEvents Btn_RefSym As SplitButton
   Friend WithEvents TextBox_GLabelText As TextBoxNC
   Friend WithEvents Btn_GLabelFont As ButtonNC
   Friend WithEvents Btn_GLabelShiftI As ButtonNC
   Friend WithEvents TabPage16 As TabPage
   Friend WithEvents Btn_GLabelShift As ButtonNC
   ''' <summary>
   ''' The custom-override check boxes use different name stems for each kind. Those for GLabel
   ''' spell it out in full (Check_GLabelCustomLabel, …Font, …Layout, …Size), those for VLabel and
   ''' SLabel use VLab and SLab (Check_VLabCustom…, Check_SLabCustom…), and Check_SLabelCustomSize
   ''' uses the long form again. A search on one stem does not find them all.
   ''' </summary>
   Friend WithEvents Check_GLabelCustomLabel As CheckBoxNC
   Friend WithEvents Check_GLabelCustomFont As CheckBoxNC
   Friend WithEvents Check_GLabelCustomLayout As CheckBoxNC
   Friend WithEvents Spin_GLabelSymbolSize As SpinBoxNC
   Friend WithEvents DropDown_GLabelColorSource As ComboBoxNC
   Friend WithEvents DropDown_VLabelColorSource As ComboBoxNC
   Friend WithEvents Btn_VLabelShift As ButtonNC
   Friend WithEvents Btn_VLabelFont As ButtonNC
   Friend WithEvents HeadingUnderline60 As HeadingUnderline
   Friend WithEvents Panel16 As PanelNC
   Friend WithEvents Label208 As LabelNC
   Friend WithEvents DropDown_SLabelColorSource As ComboBoxNC
   Friend WithEvents Btn_SLabelShift As ButtonNC
   Friend WithEvents Btn_SLabelFont As ButtonNC
   Friend WithEvents HeadingUnderline63 As HeadingUnderline
   Friend WithEvents PanelNC79 As PanelNC
   Friend WithEvents PanelNC81 As PanelNC
   Friend WithEvents PanelNC83 As PanelNC
   Friend WithEvents Spin_VLabelLengthI As SpinBoxNC
   Friend WithEvents PanelNC93 As PanelNC
   Friend WithEvents Spin_VLabelWidthI As SpinBoxNC
   Friend WithEvents PanelNC94 As PanelNC
   Friend WithEvents Btn_VLabelShiftI As ButtonNC
   Friend WithEvents PanelNC95 As PanelNC
   Friend WithEvents Btn_VLabelFontI As ButtonNC
   Friend WithEvents Label186 As LabelNC
   Friend WithEvents Check_VLabCustomLength As CheckBoxNC
   Friend WithEvents Check_VLabCustomWidth As CheckBoxNC
   Friend WithEvents Check_VLabCustomLayout As CheckBoxNC
   Friend WithEvents Check_VLabCustomFont As CheckBoxNC
   Friend WithEvents HeadingUnderline58 As HeadingUnderline
   Friend WithEvents Panel11 As PanelNC
   Friend WithEvents PanelNC96 As PanelNC
   Friend WithEvents Spin_VLabelWidth As SpinBoxNC
   Friend WithEvents Label192 As LabelNC
   Friend WithEvents Spin_VLabelLength As SpinBoxNC
   Friend WithEvents Label193 As LabelNC
   Friend WithEvents LabelNC54 As LabelNC
   Friend WithEvents DropDown_VLabelWidthSource As ComboBoxNC
   Friend WithEvents HeadingUnderline59 As HeadingUnderline
   Friend WithEvents PanelNC98 As PanelNC
   Friend WithEvents PanelNC99 As PanelNC
   Friend WithEvents PanelNC102 As PanelNC
   Friend WithEvents Btn_SLabelShiftI As ButtonNC
   Friend WithEvents PanelNC119 As PanelNC
   Friend WithEvents Btn_SLabelFontI As ButtonNC
   Friend WithEvents Label205 As LabelNC
   Friend WithEvents Check_SLabCustomLayout As CheckBoxNC
   Friend WithEvents Check_SLabCustomFont As CheckBoxNC
   Friend WithEvents HeadingUnderline62 As HeadingUnderline
   Friend WithEvents Panel14 As PanelNC
   Friend WithEvents HeadingUnderline61 As HeadingUnderline
   ''' <summary>
   ''' TextBox_ValueLineLabel and TextBox_RefSymbolLabel are plain text boxes. Unlike the legend
   ''' title sets below, neither has a font or layout button paired with it by name.
   ''' </summary>
   Friend WithEvents TextBox_ValueLineLabel As TextBoxNC
   Friend WithEvents TextBox_RefSymbolLabel As TextBoxNC
   Friend WithEvents Radio_25 As RadioButtonNC
   Friend WithEvents Radio_24 As RadioButtonNC
   Friend WithEvents Radio_23 As RadioButtonNC
   Friend WithEvents Radio_22 As RadioButtonNC
   Friend WithEvents Check_LegendSymbolDisplay As CheckBoxNC
   Friend WithEvents Spin_LegendSpacingAfter As SpinBoxNC
   Friend WithEvents Label216 As LabelNC
   Friend WithEvents Spin_LegendSpacingBefore As SpinBoxNC
   Friend WithEvents Label217 As LabelNC
   Friend WithEvents PanelNC134 As PanelNC
   Friend WithEvents HeadingUnderline65 As HeadingUnderline
   Friend WithEvents PanelNC133 As PanelNC
   Friend WithEvents HeadingUnderline64 As HeadingUnderline
   Friend WithEvents Label218 As LabelNC
   Friend WithEvents Spin_LegendMarginRight As SpinBoxNC
   Friend WithEvents Label219 As LabelNC
   Friend WithEvents Label220 As LabelNC
   Friend WithEvents Spin_LegendMarginTop As SpinBoxNC
   Friend WithEvents PanelNC136 As PanelNC
   Friend WithEvents HeadingUnderline67 As HeadingUnderline
   Friend WithEvents Spin_LegendMarginBottom As SpinBoxNC
   Friend WithEvents Label229 As LabelNC
   Friend WithEvents Spin_LegMargInBetweenColumns As SpinBoxNC
   Friend WithEvents Spin_LegMargInBottom As SpinBoxNC
   Friend WithEvents Spin_LegMargInTop As SpinBoxNC
   Friend WithEvents Spin_LegMargInRight As SpinBoxNC
   Friend WithEvents Spin_LegMargInLeft As SpinBoxNC
   ''' <summary>
   ''' The legend drop-downs come in pairs with a Grp or RefSym suffix, such as
   ''' DropDown_LegendUseSizeGrp with DropDown_LegendUseSizeRefSym and DropDown_LegendDispSymGrp
   ''' with DropDown_LegendDispSymRefSym. DropDown_LegendVertSpacingGrp has no RefSym partner
   ''' declared.
   ''' </summary>
   Friend WithEvents DropDown_LegendVertSpacingGrp As ComboBoxNC
   Friend WithEvents LabelNC64 As LabelNC
   Friend WithEvents DropDown_LegendUseSizeGrp As ComboBoxNC
   Friend WithEvents LabelNC41 As LabelNC
   Friend WithEvents DropDown_LegendDispSymGrp As ComboBoxNC
   Friend WithEvents LabelNC65 As LabelNC
   Friend WithEvents Check_GLabelCustomSize As CheckBoxNC
   Friend WithEvents PanelNC137 As PanelNC
   Friend WithEvents Check_LegendNewColValue As CheckBoxNC
   Friend WithEvents Check_LegendNewColRefSym As CheckBoxNC
   Friend WithEvents Check_LegendShowGroup As CheckBoxNC
   Friend WithEvents PanelNC135 As PanelNC
   Friend WithEvents PanelNC140 As PanelNC
   Friend WithEvents Spin_SLabelSymbolSizeI As SpinBoxNC
   Friend WithEvents Label222 As LabelNC
   Friend WithEvents Check_SLabelCustomSize As CheckBoxNC
   Friend WithEvents DropDown_LegendDispSymRefSym As ComboBoxNC
   Friend WithEvents LabelNC66 As LabelNC
   Friend WithEvents DropDown_LegendUseSizeRefSym As ComboBoxNC
   Friend WithEvents LabelNC67 As LabelNC
   Friend WithEvents Label215 As LabelNC
   Friend WithEvents Label221 As LabelNC
   Friend WithEvents Spin_SLabelSymbolSize As SpinBoxNC
   Friend WithEvents Label203 As LabelNC
   Friend WithEvents Spin_LegendMargSymText As SpinBoxNC
   ''' <summary>
   ''' DropDown_NumLegendColumns is a combo box, so the column count it offers comes from its item
   ''' list or typed text, not from a numeric spin control like the legend margins.
   ''' </summary>
   Friend WithEvents DropDown_NumLegendColumns As ComboBoxNC
   Friend WithEvents Label230 As LabelNC
   Friend WithEvents LabelNC58 As LabelNC
   ''' <summary>
   ''' Two similar sets of ordering controls exist. DropDown_LegendEntryOrder goes with
   ''' ListBox_LegendEntryOrder, Btn_LegendEntryOrderUp and Btn_LegendEntryOrderDown.
   ''' Btn_LegendOrderUp and Btn_LegendOrderDown form a separate pair. The names differ only by the
   ''' word Entry, so confusing them is easy.
   ''' </summary>
   Friend WithEvents DropDown_LegendEntryOrder As ComboBoxNC
   Friend WithEvents Check_LegendNewColGroup As CheckBoxNC
   Friend WithEvents Label231 As LabelNC
   Friend WithEvents PanelNC139 As PanelNC
   Friend WithEvents Check_LegendShowTitle2 As CheckBoxNC
   Friend WithEvents PanelNC101 As PanelNC
   Friend WithEvents Btn_Legend2Shift As ButtonNC
   Friend WithEvents Combo_Legend2 As ComboBoxNC
   Friend WithEvents Btn_Legend2Font As ButtonNC
   Friend WithEvents Check_LegendShowTitle As CheckBoxNC
   Friend WithEvents PanelNC141 As PanelNC
   ''' <summary>
   ''' The legend vertical-spacing controls come in adjacent spin box and check box pairs.
   ''' Spin_GLabVSpace is declared with Check_LegendVSpaceGroup, Spin_VLabVSpace with
   ''' Check_LegendVSpaceValue, and Spin_RLabVSpace with Check_LegendVSpaceRefSym.
   ''' </summary>
   Friend WithEvents Spin_GLabVSpace As SpinBoxNC
   Friend WithEvents Check_LegendVSpaceGroup As CheckBoxNC
   Friend WithEvents PanelNC143 As PanelNC
   Friend WithEvents Spin_VLabVSpace As SpinBoxNC
   Friend WithEvents Check_LegendVSpaceValue As CheckBoxNC
   Friend WithEvents PanelNC144 As PanelNC
   Friend WithEvents Spin_RLabVSpace As SpinBoxNC
   Friend WithEvents Check_LegendVSpaceRefSym As CheckBoxNC
   Friend WithEvents Spin_LegendMargBetweenRows As SpinBoxNC
   Friend WithEvents Label174 As LabelNC
   ''' <summary>
   ''' In a CheckedListBox the ItemCheck event is raised before the item's check state changes.
   ''' Inside a handler, CheckedItems and GetItemChecked still report the old state, and the new
   ''' state is in the event argument's NewValue. This applies to each of the six CheckedListBox
   ''' fields declared here.
   ''' </summary>
   Friend WithEvents ListBox_LegendExtraSymbols As CheckedListBox
   Friend WithEvents ListBox_LegendExtraLines As CheckedListBox
   Friend WithEvents ListBox_GroupLegend As CheckedListBox
   Friend WithEvents Label177 As LabelNC
   Friend WithEvents ListBox_ExtraLines As CheckedListBox
   Friend WithEvents ListBox_ExtraSymbols As CheckedListBox
   Friend WithEvents ListBox_Comment As CheckedListBox
   Friend WithEvents PanelNC72 As PanelNC
   Friend WithEvents PanelNC103 As PanelNC
   ''' <summary>
   ''' Each of the three legend title sets, Group, Value and RefSym, has four fields:
   ''' TextBox_LegendTitle…, Check_LegendTitle…, Btn_LegendTitleLayout… and Btn_LegendTitleFont….
   ''' That gives twelve fields that follow one naming pattern.
   ''' </summary>
   Friend WithEvents TextBox_LegendTitleGroup As TextBoxNC
   Friend WithEvents Check_LegendTitleGroup As CheckBoxNC
   Friend WithEvents Btn_LegendTitleLayoutGroup As ButtonNC
   Friend WithEvents Btn_LegendTitleFontGroup As ButtonNC
   Friend WithEvents PanelNC118 As PanelNC
   Friend WithEvents Btn_LegendTitleLayoutValue As ButtonNC
   Friend WithEvents Btn_LegendTitleFontValue As ButtonNC
   Friend WithEvents TextBox_LegendTitleValue As TextBoxNC
   Friend WithEvents Check_LegendTitleValue As CheckBoxNC
   Friend WithEvents PanelNC130 As PanelNC
   Friend WithEvents Btn_LegendTitleLayoutRefSym As ButtonNC
   Friend WithEvents Btn_LegendTitleFontRefSym As ButtonNC
   Friend WithEvents TextBox_LegendTitleRefSym As TextBoxNC
   Friend WithEvents Check_LegendTitleRefSym As CheckBoxNC
   ''' <summary>
   ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so Tick
   ''' handlers may touch controls directly. It does not tick until Enabled is set to True or Start
   ''' is called, and Interval is in milliseconds.
   ''' </summary>
   Friend WithEvents Timer1 As System.Windows.Forms.Timer
   Friend WithEvents PanelNC159 As PanelNC
   Friend WithEvents HeadingUnderline8 As HeadingUnderline
   Friend WithEvents LabelNC4 As LabelNC
   Friend WithEvents LabelNC5 As LabelNC
   Friend WithEvents LabelNC7 As LabelNC
   Friend WithEvents LabelNC8 As LabelNC
   Friend WithEvents LabelNC12 As LabelNC
   Friend WithEvents LabelNC26 As LabelNC
   Friend WithEvents LabelNC42 As LabelNC
   Friend WithEvents LabelNC45 As LabelNC
   Friend WithEvents LabelNC56 As LabelNC
   Friend WithEvents TabControlNC2 As TabControlNC
   Friend WithEvents TabPage1 As TabPage
   Friend WithEvents PanelNC45 As PanelNC
   Friend WithEvents HeadingUnderline21 As HeadingUnderline
   Friend WithEvents TabPage2 As TabPage
   Friend WithEvents Label22 As LabelNC
   Friend WithEvents Label43 As LabelNC
   Friend WithEvents Label42 As LabelNC
   Friend WithEvents Label24 As LabelNC
   Friend WithEvents Label23 As LabelNC
   Friend WithEvents TabPage7 As TabPage
   Friend WithEvents Label104 As LabelNC
   Friend WithEvents Btn_ExtendYAxis As ButtonNC
   Friend WithEvents Btn_ExtendXAxis As ButtonNC
   Friend WithEvents PanelNC4 As PanelNC
   Friend WithEvents HeadingUnderline2 As HeadingUnderline
   Friend WithEvents LabelNC13 As LabelNC
   Friend WithEvents LabelNC15 As LabelNC
   Friend WithEvents LabelNC17 As LabelNC
   Friend WithEvents Btn_LegendOrderDown As ButtonNC
   Friend WithEvents Btn_LegendOrderUp As ButtonNC
   Friend WithEvents Label107 As LabelNC
   Friend WithEvents Btn_LegendEntryOrderDown As ButtonNC
   Friend WithEvents Btn_LegendEntryOrderUp As ButtonNC
   Friend WithEvents ListBox_LegendEntryOrder As ListBoxNC
   Friend WithEvents Btn_DeleteLine As ButtonNC
   Friend WithEvents Btn_DeleteSymbol As ButtonNC
   Friend WithEvents Btn_DeleteComment As ButtonNC
   Friend WithEvents PanelNC66 As PanelNC
   ''' <summary>
   ''' Btn_PaintUp, Btn_PaintDown, Btn_PaintFirst and Btn_PaintLast are declared around
   ''' ListBox_DrawOrder. It is an ordinary ListBoxNC, not a CheckedListBox, so its items carry no
   ''' checked state.
   ''' </summary>
   Friend WithEvents Btn_PaintDown As ButtonNC
   Friend WithEvents Btn_PaintUp As ButtonNC
   Friend WithEvents ListBox_DrawOrder As ListBoxNC
   Friend WithEvents Label111 As LabelNC
   Friend WithEvents HeadingLine4 As HeadingLine
   Friend WithEvents Btn_PaintLast As ButtonNC
   Friend WithEvents Btn_PaintFirst As ButtonNC
   Friend WithEvents Label108 As LabelNC
   ''' <summary>
   ''' The axis bounds Combo_XAxisMax, Combo_YAxisMax, Combo_XAxisMin and Combo_YAxisMin are combo
   ''' boxes rather than spin boxes. Their values can be typed or picked, so they arrive as text.
   ''' </summary>
   Friend WithEvents Combo_XAxisMax As ComboBoxNC
   Friend WithEvents Combo_YAxisMax As ComboBoxNC
   Friend WithEvents LabelNC23 As LabelNC
   Friend WithEvents LabelNC22 As LabelNC
   Friend WithEvents LabelNC24 As LabelNC
   Friend WithEvents LabelNC27 As LabelNC
   Friend WithEvents LabelNC25 As LabelNC
   Friend WithEvents HeadingUnderline6 As HeadingUnderline
   Friend WithEvents Btn_ExNewData As ButtonNC
   Friend WithEvents PanelNC67 As PanelNC
   Friend WithEvents HeadingUnderline10 As HeadingUnderline
   Friend WithEvents Check_BackgroundFrame As CheckBoxNC
   Friend WithEvents PanelNC68 As PanelNC
   Friend WithEvents Btn_BackgroundFrame As SplitButton
   Friend WithEvents PanelNC70 As PanelNC
   Friend WithEvents HeadingUnderline30 As HeadingUnderline
   Friend WithEvents Check_BackgroundFill As CheckBoxNC
   Friend WithEvents PanelNC80 As PanelNC
   Friend WithEvents LabelNC33 As LabelNC
   Friend WithEvents Check_InteriorFill As CheckBoxNC
   Friend WithEvents PanelNC71 As PanelNC
   Friend WithEvents SplitContainer3 As SplitContainer
   Friend WithEvents PanelBlueBorder4 As PanelBlueBorder
   Friend WithEvents PanelNC104 As PanelNC
   ''' <summary>
   ''' PicBox is held inside Panel_PicBox. Check_ExActualSize, Btn_ExHide and Btn_ExDetach are
   ''' declared near it.
   ''' </summary>
   Friend WithEvents PicBox As PictureBoxNC
   Friend WithEvents Panel_PicBox As PanelNC
   Friend WithEvents Check_ExActualSize As CheckBoxNC
   Friend WithEvents PanelCurved_ExHide As PanelCurvedNC
   Friend WithEvents Btn_ExHide As ButtonNC
   Friend WithEvents PanelNC108 As PanelNC
   Friend WithEvents PanelBlueBorder6 As PanelBlueBorder
   Friend WithEvents PanelNC105 As PanelNC
   ''' <summary>
   ''' In a BackgroundWorker, the DoWork handler runs on a thread-pool thread and must not touch
   ''' controls. ProgressChanged and RunWorkerCompleted are raised through the synchronization
   ''' context that was current when RunWorkerAsync was called, which is the UI thread when it is
   ''' started from the form. Calling RunWorkerAsync again while IsBusy is True throws
   ''' InvalidOperationException.
   ''' </summary>
   Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
   Friend WithEvents Btn_Detach As ButtonNC
   Friend WithEvents LabelNC61 As LabelNC
   Friend WithEvents DropDown_ShowLegend As ComboBoxNC
   Friend WithEvents PanelNC110 As PanelNC
   Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
   Friend WithEvents PanelNC112 As PanelNC
   ''' <summary>
   ''' MenuStrip1 carries File and Help items. Menu_File_OK and Menu_File_Cancel are menu items
   ''' separate from the Btn_OK and Btn_Cancel buttons. ToolStripMenuItem1 and _MnuFile_15 are
   ''' separators, not clickable items.
   ''' </summary>
   Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
   Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Panel_Help As PanelNC
   Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Btn_Help As ButtonOrange
   Friend WithEvents TabPage_17 As TabPage
   Friend WithEvents TabButton_18 As ButtonOrange
   Friend WithEvents TabPanel_17 As PanelLabelTop
   Friend WithEvents TabPage_18 As TabPage
   Friend WithEvents TabPanel_18 As PanelLabelTop
   Friend WithEvents Label150 As LabelNC
   Friend WithEvents Label149 As LabelNC
   Friend WithEvents Label14 As LabelNC
   Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
   Friend WithEvents Btn_ExDetach As ButtonOrange
   Friend WithEvents LabelNC75 As LabelNC
   Friend WithEvents Spin_MaxRowClusters As SpinBoxNC
   Friend WithEvents PanelNC189 As PanelNC
   Friend WithEvents HeadingLine14 As HeadingLine
   Friend WithEvents HeadingLine13 As HeadingLine
   Friend WithEvents HeadingLine12 As HeadingLine
   Friend WithEvents HeadingLine15 As HeadingLine
   Friend WithEvents PanelNC12 As PanelNC
   Friend WithEvents HeadingUnderline48 As HeadingUnderline
   Friend WithEvents HeadingLine5 As HeadingLine
   Friend WithEvents ButtonNC1 As ButtonNC
   Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents Check_CancelInteractive As CheckBoxNC
   ''' <summary>
   ''' PowerPacks shapes such as RectangleShape1 are drawn only when their parent is a
   ''' ShapeContainer. This requires the Microsoft.VisualBasic.PowerPacks assembly to be referenced.
   ''' Two containers are declared, ShapeContainer1 and ShapeContainer2.
   ''' </summary>
   Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
   Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
   Friend WithEvents TabButton_17 As ButtonOrange
   Friend WithEvents Btn_LayoutTickLabelVarsHeatmap As ButtonNC
   Friend WithEvents Btn_LayoutTickLabelVarsDendro As ButtonNC
   Friend WithEvents TabPage3 As TabPage
   Friend WithEvents PanelNC19 As PanelNC
   Friend WithEvents PanelNC27 As PanelNC
   ''' <summary>
   ''' The gradient legend has its own frame, margins, label, title and location controls, separate
   ''' from the ordinary legend's fields. Changing one legend's settings does not touch the other's
   ''' controls.
   ''' </summary>
   Friend WithEvents Btn_GradientLegendFrame As SplitButton
   Friend WithEvents Spin_GradientLegendRightMargin As SpinBoxNC
   Friend WithEvents LabelNC93 As LabelNC
   Friend WithEvents Spin_GradientLegendLeftMargin As SpinBoxNC
   Friend WithEvents LabelNC92 As LabelNC
   Friend WithEvents PanelNC34 As PanelNC
   Friend WithEvents Btn_GradientLegendLabelsFormat As ButtonNC
   Friend WithEvents Spin_GradientLegendLabelLeftMargin As SpinBoxNC
   Friend WithEvents LabelNC99 As LabelNC
   Friend WithEvents DropDown_GradientLegendLabelLocation As ComboBoxNC
   Friend WithEvents LabelNC94 As LabelNC
   Friend WithEvents Btn_GradientLegendLabelFont As ButtonNC
   ''' <summary>
   ''' Three radio buttons choose how gradient legend labels are given:
   ''' Radio_GradientLegendLabelNumber, Radio_GradientLegendLabelList and
   ''' Radio_GradientLegendLabelAuto. The Auto one is declared much later. They exclude each other
   ''' automatically only if they share a parent container.
   ''' </summary>
   Friend WithEvents Radio_GradientLegendLabelNumber As RadioButtonNC
   Friend WithEvents PanelNC35 As PanelNC
   Friend WithEvents Spin_GradientLegendLabelNumber As SpinBoxNC
   Friend WithEvents TextBox_GradientLegendLabelMax As TextBoxNC
   Friend WithEvents LabelNC84 As LabelNC
   Friend WithEvents TextBox_GradientLegendLabelMin As TextBoxNC
   Friend WithEvents LabelNC85 As LabelNC
   Friend WithEvents Radio_GradientLegendLabelList As RadioButtonNC
   Friend WithEvents TextBox_GradientLegendLabelList As TextBoxNC
   Friend WithEvents Check_GradientLegendTitle As CheckBoxNC
   Friend WithEvents PanelNC41 As PanelNC
   Friend WithEvents Spin_GradientLegendTitleLeftMargin As SpinBoxNC
   Friend WithEvents DropDown_GradientLegendTitleLocation As ComboBoxNC
   Friend WithEvents DropDown_GradientLegendTitleOrientation As ComboBoxNC
   Friend WithEvents Combo_GradientLegendTitle As ComboBoxNC
   Friend WithEvents Btn_GradientLegendTitleFont As ButtonNC
   Friend WithEvents Spin_GradientLegendWidth As SpinBoxNC
   Friend WithEvents Check_GradientLegendFrame As CheckBoxNC
   Friend WithEvents DropDown_GradientLegendLocation As ComboBoxNC
   Friend WithEvents Check_GradientLegendLabels As CheckBoxNC
   Friend WithEvents Check_ShowGradientLegend As CheckBoxNC
   ''' <summary>
   ''' Panel_NonClusteredVars through Check_DendroLinesVars are thirteen fields, mirrored in the
   ''' same order by Panel_NonClusteredRows through Check_DendroLinesRows. Btn_TickNumber…,
   ''' Btn_DecimalsTickLabels…, Combo_Label…Heatmap and Combo_Label…Dendro also come in Vars and
   ''' Rows pairs. A control added to one side has no counterpart until the other side gets one too.
   ''' </summary>
   Friend WithEvents Panel_NonClusteredVars As PanelNC
   Friend WithEvents Spin_NonClusteredTransparencyVars As SpinBoxNC
   Friend WithEvents Btn_NonClusteredFillVars As SplitButton
   Friend WithEvents Check_NonClusteredFillVars As CheckBoxNC
   Friend WithEvents Panel_DendroFillsVars As PanelNC
   Friend WithEvents Btn_DendroFillsVars As ButtonNC
   Friend WithEvents Check_DendroFillVars As CheckBoxNC
   Friend WithEvents Panel_NonClusterLinesVars As PanelNC
   Friend WithEvents Btn_NonClusterLinesVars As SplitButton
   Friend WithEvents Panel_DendroLinesVars As PanelNC
   Friend WithEvents Btn_DendroLinesVars As ButtonNC
   Friend WithEvents Check_NonClusterLinesVars As CheckBoxNC
   Friend WithEvents Check_DendroLinesVars As CheckBoxNC
   Friend WithEvents Btn_TickNumberVars As ButtonNC
   Friend WithEvents Btn_DecimalsTickLabelsVars As ButtonNC
   Friend WithEvents Combo_LabelVarsHeatmap As ComboBoxNC
   Friend WithEvents Combo_LabelVarsDendro As ComboBoxNC
   ''' <summary>
   ''' The horizontal and vertical line and grid controls run in parallel: Check_Line1Hort with
   ''' Btn_Line1Hort and Combo_XGrid1, and Check_Line1Vert with Btn_Line1Vert and Combo_YGrid1, and
   ''' likewise for the 2 versions. Major grid is split into H and V buttons, but minor grid has
   ''' only a vertical button, Btn_GridMinorV, plus the separate Btn_GridBetweenX.
   ''' </summary>
   Friend WithEvents Btn_Line2Hort As SplitButton
   Friend WithEvents Combo_XGrid2 As ComboBoxNC
   Friend WithEvents Btn_Line1Hort As SplitButton
   Friend WithEvents Combo_XGrid1 As ComboBoxNC
   Friend WithEvents Check_Line1Hort As CheckBoxNC
   Friend WithEvents Check_MajorGridX As CheckBoxNC
   Friend WithEvents Check_Line2Hort As CheckBoxNC
   Friend WithEvents Btn_GridMajorH As SplitButton
   Friend WithEvents Btn_Line2Vert As SplitButton
   Friend WithEvents Combo_YGrid2 As ComboBoxNC
   Friend WithEvents Btn_Line1Vert As SplitButton
   Friend WithEvents Combo_YGrid1 As ComboBoxNC
   Friend WithEvents Check_MajorGridY As CheckBoxNC
   Friend WithEvents Check_Line1Vert As CheckBoxNC
   Friend WithEvents Check_Line2Vert As CheckBoxNC
   Friend WithEvents PanelNC42 As PanelNC
   Friend WithEvents Btn_GridMajorV As SplitButton
   Friend WithEvents Check_MinorGridY As CheckBoxNC
   Friend WithEvents PanelNC44 As PanelNC
   Friend WithEvents Btn_GridMinorV As SplitButton
   Friend WithEvents Check_GridBetweenX As CheckBoxNC
   Friend WithEvents PanelNC154 As PanelNC
   Friend WithEvents Btn_GridBetweenX As SplitButton
   Friend WithEvents Combo_XAxisMin As ComboBoxNC
   Friend WithEvents Combo_YAxisMin As ComboBoxNC
   Friend WithEvents PanelNC20 As PanelNC
   ''' <summary>
   ''' DropDown_ScaleY, DropDown_LogBaseY and DropDown_LogFormatY are three separate combo boxes
   ''' with no X-axis counterparts declared.
   ''' </summary>
   Friend WithEvents DropDown_ScaleY As ComboBoxNC
   Friend WithEvents PanelNC29 As PanelNC
   Friend WithEvents Label47 As LabelNC
   Friend WithEvents DropDown_LogBaseY As ComboBoxNC
   Friend WithEvents DropDown_LogFormatY As ComboBoxNC
   Friend WithEvents Label51 As LabelNC
   Friend WithEvents LabelNC19 As LabelNC
   Friend WithEvents HeadingUnderline18 As HeadingUnderline
   Friend WithEvents Spin_GradientLegendTitleRightMargin As SpinBoxNC
   Friend WithEvents Spin_GradientLegendLabelRightMargin As SpinBoxNC
   Friend WithEvents LabelNC98 As LabelNC
   Friend WithEvents LabelNC96 As LabelNC
   Friend WithEvents LabelNC21 As LabelNC
   ''' <summary>
   ''' The axis crossing and line-extent combo boxes come in min/max and left/right or top/bottom
   ''' pairs, for example Combo_YCrossesXLeft with Combo_YCrossesXRight and Combo_XCrossesYTop with
   ''' Combo_XCrossesYBottom. Each holds text.
   ''' </summary>
   Friend WithEvents Combo_YCrossesXRight As ComboBoxNC
   Friend WithEvents Combo_YLineMax As ComboBoxNC
   Friend WithEvents Combo_YCrossesXLeft As ComboBoxNC
   Friend WithEvents LabelNC29 As LabelNC
   Friend WithEvents LabelNC20 As LabelNC
   ''' <summary>
   ''' The major and minor tick controls are not symmetric across sides. Major ticks have Right and
   ''' Top check boxes and buttons. Minor ticks have Right and Left, plus Btn_NumberMinorTicksY.
   ''' </summary>
   Friend WithEvents Check_MajorTicksRight As CheckBoxNC
   Friend WithEvents Combo_YLineMin As ComboBoxNC
   Friend WithEvents LabelNC10 As LabelNC
   Friend WithEvents PanelNC26 As PanelNC
   Friend WithEvents Btn_RightMajorTick As ButtonNC
   Friend WithEvents LabelNC34 As LabelNC
   Friend WithEvents PanelNC49 As PanelNC
   Friend WithEvents Btn_TopMajorTick As ButtonNC
   Friend WithEvents Check_MajorTicksTop As CheckBoxNC
   Friend WithEvents Combo_XLineMax As ComboBoxNC
   Friend WithEvents Combo_XCrossesYBottom As ComboBoxNC
   Friend WithEvents Combo_XLineMin As ComboBoxNC
   Friend WithEvents LabelNC9 As LabelNC
   Friend WithEvents LabelNC6 As LabelNC
   Friend WithEvents Combo_XCrossesYTop As ComboBoxNC
   Friend WithEvents LabelNC11 As LabelNC
   Friend WithEvents LabelNC16 As LabelNC
   Friend WithEvents LabelNC1 As LabelNC
   Friend WithEvents PanelNC43 As PanelNC
   Friend WithEvents Btn_RightMinorTick As ButtonNC
   Friend WithEvents Btn_NumberMinorTicksY As ButtonNC
   Friend WithEvents Check_MinorTicksRight As CheckBoxNC
   Friend WithEvents Btn_LeftMinorTick As ButtonNC
   Friend WithEvents Check_MinorTicksLeft As CheckBoxNC
   Friend WithEvents Panel_NonClusteredRows As PanelNC
   Friend WithEvents Spin_NonClusteredTransparencyRows As SpinBoxNC
   Friend WithEvents Btn_NonClusteredFillRows As SplitButton
   Friend WithEvents Check_NonClusteredFillRows As CheckBoxNC
   Friend WithEvents Panel_DendroFillsRows As PanelNC
   Friend WithEvents Btn_DendroFillsRows As ButtonNC
   Friend WithEvents Check_DendroFillRows As CheckBoxNC
   Friend WithEvents Panel_NonClusterLinesRows As PanelNC
   Friend WithEvents Btn_NonClusterLinesRows As SplitButton
   Friend WithEvents Panel_DendroLinesRows As PanelNC
   Friend WithEvents Btn_DendroLinesRows As ButtonNC
   Friend WithEvents Check_NonClusterLinesRows As CheckBoxNC
   Friend WithEvents Check_DendroLinesRows As CheckBoxNC
   Friend WithEvents Btn_TickNumberRows As ButtonNC
   Friend WithEvents Btn_DecimalsTickLabelsRows As ButtonNC
   Friend WithEvents Combo_LabelRowsHeatmap As ComboBoxNC
   Friend WithEvents Combo_LabelRowsDendro As ComboBoxNC
   ''' <summary>
   ''' Btn_HeatmapFill and Spin_HeatmapTransparency use "Heatmap", while Btn_HeatMapFrame and
   ''' Check_HeatMapFrame use "HeatMap". Visual Basic identifiers are case-insensitive, but text
   ''' searches in an editor may not be.
   ''' </summary>
   Friend WithEvents Btn_HeatmapFill As SplitButton
   Friend WithEvents Spin_HeatmapTransparency As SpinBoxNC
   ''' <summary>
   ''' Spin_ScaleVars and Spin_ScaleRows sit beside the Friend Integer fields VarScaleType and
   ''' RowScaleType. No declaration ties a spin box's value to those fields, so they stay at 0 until
   ''' something assigns them.
   ''' </summary>
   Friend WithEvents Spin_ScaleVars As SpinBoxNC
   Friend WithEvents Spin_ScaleRows As SpinBoxNC
   Friend WithEvents TabPage_19 As TabPage
   Friend WithEvents TabPage_20 As TabPage
   ''' <summary>
   ''' There are eight layout radio buttons, Radio_Layout0 to Radio_Layout7, each with a panel
   ''' Panel_Layout0 to Panel_Layout7 of the same number. They are declared out of order, and
   ''' pairing them depends on matching the numeric suffix.
   ''' </summary>
   Friend WithEvents Radio_Layout6 As RadioButtonNC
   Friend WithEvents Radio_Layout7 As RadioButtonNC
   Friend WithEvents Radio_Layout2 As RadioButtonNC
   Friend WithEvents Radio_Layout3 As RadioButtonNC
   Friend WithEvents Panel_Layout7 As PanelNC
   Friend WithEvents Panel_Layout3 As PanelNC
   Friend WithEvents Panel_Layout2 As PanelNC
   Friend WithEvents Panel_Layout5 As PanelNC
   Friend WithEvents Radio_Layout5 As RadioButtonNC
   Friend WithEvents Panel_Layout6 As PanelNC
   Friend WithEvents Radio_Layout0 As RadioButtonNC
   Friend WithEvents Radio_Layout4 As RadioButtonNC
   Friend WithEvents Panel_Layout1 As PanelNC
   Friend WithEvents Panel_Layout0 As PanelNC
   Friend WithEvents Radio_Layout1 As RadioButtonNC
   Friend WithEvents Panel_Layout4 As PanelNC
   Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
   ''' <summary>
   ''' The gradient range is chosen by three radio buttons, Auto, MinMax and Custom. Only the Custom
   ''' choice has text boxes, TextBox_GradientRangeCustomMin and TextBox_GradientRangeCustomMax,
   ''' whose contents arrive as text.
   ''' </summary>
   Friend WithEvents TextBox_GradientRangeCustomMax As TextBoxNC
   Friend WithEvents TextBox_GradientRangeCustomMin As TextBoxNC
   Friend WithEvents Radio_GradientRangeCustom As RadioButtonNC
   Friend WithEvents Radio_GradientRangeMinMax As RadioButtonNC
   Friend WithEvents Radio_GradientRangeAuto As RadioButtonNC
   Friend WithEvents Spin_GradientResolution As SpinBoxNC
   ''' <summary>
   ''' Check_TrunkRows and Check_TrunkVars are declared together as another Rows/Vars pair.
   ''' </summary>
   Friend WithEvents Check_TrunkRows As CheckBoxNC
   Friend WithEvents Check_TrunkVars As CheckBoxNC
   Friend WithEvents Btn_MissingValueFill As SplitButton
   Friend WithEvents Spin_MissingValueTransparency As SpinBoxNC
   Friend WithEvents Spin_MaxVariableClusters As SpinBoxNC
   Friend WithEvents LabelNC52 As LabelNC
   Friend WithEvents Spin_NumVars As SpinBoxNC
   Friend WithEvents LabelNC73 As LabelNC
   Friend WithEvents LabelNC76 As LabelNC
   Friend WithEvents Radio_GradientLegendLabelAuto As RadioButtonNC
   Friend WithEvents Btn_HeatMapFrame As SplitButton
   Friend WithEvents Check_HeatMapFrame As CheckBoxNC

#End Region

   ''' <summary>
   ''' The default value is 0, which is indistinguishable from a stored tab index of 0. Nothing here
   ''' marks "no tab chosen yet".
   ''' </summary>
   Private _lastSelectedTab As Integer
   ''' <summary>
   ''' _legendLabelsList and _columnNames are declared without bounds, so both are Nothing until an
   ''' array is assigned. Reading Length, indexing them or looping over them with For Each before
   ''' then throws.
   ''' </summary>
   Private _legendLabelsList() As String
   Private _columnNames() As String
   ''' <summary>
   ''' _labelCount is stored apart from any array. Nothing declared here keeps it equal to the
   ''' length of _legendLabelsList or _columnNames.
   ''' </summary>
   Private _labelCount As Integer
   ''' <summary>
   ''' _fileName is Friend and starts as Nothing. Any code in the assembly can set or read it, so
   ''' its value is not controlled by the form alone.
   ''' </summary>
   Friend _fileName As String
   Private _ghostAction As Integer
   ''' <summary>
   ''' _plotWidth is Friend while _layoutWidth and _layoutHeight are Private. Outside code can set
   ''' the plot width but not the layout size.
   ''' </summary>
   Friend _plotWidth As Integer
   ''' <summary>
   ''' The X and Y axis settings share the type AxisParmsType, with one field per axis. Any code
   ''' written for one axis can be pointed at the other by switching the field.
   ''' </summary>
   Friend _xAxisParams As LegendStructures.AxisParmsType
   Friend _yAxisParams As LegendStructures.AxisParmsType
   Friend _gradientSettings As LegendStructures.GradientStructure
   Friend _symbolSettings As LegendStructures.SymbolStructure
   Friend _textLineSettings As LegendStructures.TextLineStructure
   Friend _tickmarkSettings As LegendStructures.TickmarkStructure
   Friend _fillSettings As LegendStructures.FillStructure
   Friend _fillGroupSettings As LegendStructures.FillGroupsStructure
   Friend _lineGroupSettings As LegendStructures.LineGroupsStructure
   Friend _lineEndStyle As LegendStructures.LineAddEndsType
   Friend _ghostLinePart As Integer
   Friend _plotMeta As LegendStructures.MetaType
   Friend _symbolGroupSettings As LegendStructures.SymbolGroupsStructure
   Friend _numberFormat As LegendStructures.NumberFormatStructure
   ''' <summary>
   ''' _isInitialized2 starts as False and stays False until assigned, since Boolean fields default
   ''' to False.
   ''' </summary>
   Friend _isInitialized2 As Boolean
   ''' <summary>
   ''' DendroInput is Friend and has no leading underscore, unlike the other state fields. It and
   ''' _dendroData hold input and data structures from PlotStructures.
   ''' </summary>
   Friend DendroInput As PlotStructures.DendroInStructure
   Friend _dendroData As PlotStructures.DendroDataStructure
   ''' <summary>
   ''' RowDendro and VariableDendro are two fields of the same type, AnalysisModels.DblDendro1Type.
   ''' Each holds its own value, so code that handles one side has to be given the matching field
   ''' for the other.
   ''' </summary>
   Friend RowDendro As AnalysisModels.DblDendro1Type
   Friend VariableDendro As AnalysisModels.DblDendro1Type
   ''' <summary>
   ''' _heatmapRowCount, _dendroLeafCount and _clusterCount are Private Integers that start at 0
   ''' until assigned.
   ''' </summary>
   Private _heatmapRowCount As Integer
   Private _dendroLeafCount As Integer
   Private _clusterCount As Integer
   ''' <summary>
   ''' _minorAxis23Used and _minorAxis01Used are Integers, not Booleans, and both start at 0.
   ''' </summary>
   Private _minorAxis23Used As Integer
   Private _minorAxis01Used As Integer
   Private _dendroStructure As PlotStructures.DblDendroStructure
   Private _activeLabel As String
   ''' <summary>
   ''' _splitButtons is Nothing until an array is assigned. It holds only the SplitButton references
   ''' placed in it, not every SplitButton field on the form.
   ''' </summary>
   Private _splitButtons() As SplitButton
   Private _successCount As Integer
   ''' <summary>
   ''' _rowClusterIds and _vLabIndexMap are unbounded Integer arrays and are Nothing until assigned.
   ''' Reading them before then throws.
   ''' </summary>
   Private _rowClusterIds() As Integer
   Private _vLabIndexMap() As Integer
   Private _legendIndex As Integer
   ''' <summary>
   ''' _splitterDistance is an Integer like SplitContainer.SplitterDistance, in pixels measured
   ''' along the container's orientation.
   ''' </summary>
   Private _splitterDistance As Integer
   Private _exportPath As String
   ''' <summary>
   ''' _activeTabPage keeps a TabPage reference while _lastSelectedTab keeps an Integer. Nothing
   ''' declared here keeps the two pointing at the same page.
   ''' </summary>
   Private _activeTabPage As System.Windows.Forms.TabPage
   Private _layoutWidth As Integer
   Private _layoutHeight As Integer
   ''' <summary>
   ''' VarScaleType and RowScaleType are Friend Integers with no enum type, so any Integer is
   ''' accepted. Both start at 0.
   ''' </summary>
   Friend VarScaleType As Integer
   Friend RowScaleType As Integer
End Class
End Namespace
