' Declares the fields of a designer-marked Windows Forms dialog class: the controls on it, its
' menu and context-menu items, a BackgroundWorker, and the plain and structure-typed state the
' class keeps between events. Every control field from Panel_Buttons to Check_CombineGroups is
' Friend WithEvents. Any Handles clause in this Partial class therefore attaches when the field
' receives a control and detaches when the field is replaced or set to Nothing. The Friend
' settings fields lower down, with _dialogAccepted, stay readable by other code in the assembly
' after the form closes. The Imports lets members of Reporting.LegendStructures be named without
' that prefix here.
Imports Reporting.LegendStructures

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes Visual Basic wrap this field in a hidden property. Its setter removes each
    ''' Handles-bound handler from the control it held and adds the same handlers to the new one.
    ''' Event wiring therefore follows whatever instance the field holds at that moment, not the
    ''' control first created for it.
    ''' </summary>
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    ''' <summary>
    ''' Replacing the control in this field moves the form's handlers. It does not take the old
    ''' button out of any Controls collection that already holds it. The old button can then stay on
    ''' screen with no handlers, while the new one is handled but not shown until it is added to a
    ''' parent.
    ''' </summary>
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Whether Enter or Esc reaches this button or Btn_Cancel depends on the form's AcceptButton
    ''' and CancelButton properties. Those accept only controls that implement IButtonControl, so
    ''' declaring the buttons here wires neither key to them.
    ''' </summary>
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The order of these declarations has no effect on layout. Tab order comes from TabIndex, and
    ''' z-order comes from the order controls are added to their parent. Reordering the fields
    ''' changes neither.
    ''' </summary>
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' There are sixteen TabButton_ fields and sixteen TabPanel_ fields, each set numbered 1 to 16,
    ''' while TabPage_ fields exist only for 13 to 16. No declaration here links a button to the
    ''' panel with the same number. Any pairing has to be made by code that names or indexes both.
    ''' </summary>
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' The declaration only reserves a reference, which stays Nothing until a control is assigned.
    ''' Any member access through the field before then throws NullReferenceException.
    ''' </summary>
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel_Sunflowers As RenlevoControls.PanelNC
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
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline28 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Default-style names such as ComboBoxNC4 are bound by field name at compile time in Handles
    ''' clauses and in every reference, so renaming the field means renaming each of those too. A
    ''' lookup by the control's Name string is not checked by the compiler and keeps using whatever
    ''' Name the control was given.
    ''' </summary>
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel33 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC6 As RenlevoControls.ComboBoxNC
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
    ''' <summary>
    ''' SplitButton and ButtonNC are separate RenlevoControls types. Each field accepts only its
    ''' declared type or a type derived from it, so a control of one kind cannot be put into a field
    ''' of the other.
    ''' </summary>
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
    Friend WithEvents Check_DataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_LeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_BottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLabel As RenlevoControls.CheckBoxNC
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
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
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
    Friend WithEvents Heading_LinReg As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_TopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_BottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_TopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_RightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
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
    ''' <summary>
    ''' The four Spin_Border fields are declared in the order Top, Bottom, Right, Left. Only the
    ''' names tie each field to a side, so code that loops over sides has to list them explicitly.
    ''' </summary>
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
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
    ''' <summary>
    ''' A TabPage appears as a tab only while it is in a TabControl's TabPages collection. Setting
    ''' its Visible property does not hide the tab header, so hiding a page means removing it from
    ''' that collection. Showing it again means re-inserting it, and the original index is needed to
    ''' restore its place.
    ''' </summary>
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
    ''' <summary>
    ''' TabPage_16 here and TabPage16 further down are two separate fields. The underscore is part
    ''' of a Visual Basic identifier, so the two refer to different controls, and a Handles clause
    ''' or reference has to name the one intended.
    ''' </summary>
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
    ''' <summary>
    ''' A ContextMenuStrip appears only for controls whose ContextMenuStrip property refers to it,
    ''' or when Show is called on it. Declaring it here attaches it to nothing.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The TMS6_ prefix here and the TSM2_ prefix on the second context menu's items differ in
    ''' letter order. Handles clauses and references must spell each exactly, and a mistyped name
    ''' fails to compile instead of reaching the other set.
    ''' </summary>
    Friend WithEvents TMS6_1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripMenuItem raises Click when chosen. With CheckOnClick True it first flips Checked,
    ''' which raises CheckedChanged, and Click handlers then see the new Checked value.
    ''' </summary>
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
    ''' <summary>
    ''' Opening fires before the menu appears and can stop it by setting e.Cancel to True.
    ''' SourceControl reports the control the strip was opened over, so one strip can serve several
    ''' controls and a handler can tell them apart.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Items show in the order of the strip's Items collection, not in the order of the numbers in
    ''' their names. TSM2_11 following TSM2_10 in these declarations says nothing about where either
    ''' appears on screen.
    ''' </summary>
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
    Friend WithEvents Spin_ExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' TabControlNC1 and the pages TabPage4, TabPage8, TabPage9 and TabPage16 use a numbering apart
    ''' from the TabPage_13 to TabPage_16 fields. Nothing in these declarations says which tab
    ''' control any page belongs to.
    ''' </summary>
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    ''' <summary>
    ''' A TabPage's Text sets the caption on its tab, while lookups by string key in a TabPages
    ''' collection use its Name. Changing one does not change the other.
    ''' </summary>
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' There are twenty-five Radio_ fields, numbered 1 to 25 and split across two blocks, with the
    ''' first twenty-one declared out of numeric order. Code that needs them by number must map each
    ''' name itself.
    ''' </summary>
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
    Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_GLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_TLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_TLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_TLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Spin_TLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Spin_TLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_TLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_TLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_TLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Combo_TrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_VLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_VLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_SLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_SLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_SLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Spin_VLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_VLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_VLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VLabelFontI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Several checkboxes here use the short forms VLab and SLab, while the matching spin boxes and
    ''' buttons use VLabel and SLabel. Check_SLabelCustomSize uses the long form. Names therefore
    ''' have to be copied exactly rather than inferred from a pattern.
    ''' </summary>
    Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_VLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_VLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_VLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_SLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Check_SLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As RenlevoControls.CheckBoxNC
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
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_TLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Spin_RLabVSpace sits beside Spin_GLabVSpace, Spin_TLabVSpace and Spin_VLabVSpace, but the
    ''' nearby checkbox and legend controls for this set use RefSym. Both spellings have to be used
    ''' as they stand.
    ''' </summary>
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' For this CheckedListBox and the ones below, checking an item and selecting an item are
    ''' separate states, so CheckedItems and SelectedItems can differ. Inside an ItemCheck handler,
    ''' CheckedItems and GetItemChecked still return the old state. The new state is only in the
    ''' event's NewValue.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' CheckOnClick is False by default on a CheckedListBox. The first click on an unselected item
    ''' only selects it, and a second click toggles the check. Setting CheckOnClick to True makes
    ''' one click do both.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' CheckedIndices and CheckedItems list checked entries in ascending index order, not in the
    ''' order the user checked them. Code that needs click order must record it in an ItemCheck
    ''' handler.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' SetItemChecked and SetItemCheckState raise ItemCheck just as a user click does, so a handler
    ''' that changes checks in response can re-enter itself. An index outside 0 to Items.Count - 1
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Items holds objects and shows each by its ToString text by default. Duplicate entries are
    ''' allowed, and Items.IndexOf returns only the first match. Finding an item by value is
    ''' ambiguous once two equal items are present.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Items.Add takes an optional isChecked argument, and an item added without it starts
    ''' unchecked. Clearing Items and refilling it therefore loses every check unless the checked
    ''' states are passed back in.
    ''' </summary>
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Removing an item shifts every later index down by one. A loop that removes by index while
    ''' counting upward skips the item after each removal, for example removing index 2 moves the
    ''' old index 3 into slot 2. Counting down from Items.Count - 1 to 0 avoids that.
    ''' </summary>
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_DataTicksBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents Heading_BorderPlotY As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_HistoHort As RenlevoControls.ButtonNC
    Friend WithEvents Check_HistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_HistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_HistoVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents Check_DTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Heading_BorderPlotX As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_OrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OrderUpVert As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_BorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents Btn_OrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_BorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_PetalLine As RenlevoControls.SplitButton
    Friend WithEvents Spin_SunXBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunYBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunMaxPetals As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunZBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_ShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_NumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_ScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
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
    ''' <summary>
    ''' SplitterDistance is measured in pixels from the left edge when Orientation is Vertical, the
    ''' default, and from the top edge when it is Horizontal. A distance stored under one
    ''' orientation does not mean the same split under the other.
    ''' </summary>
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
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not read or write any control on this form.
    ''' ProgressChanged and RunWorkerCompleted come back on the thread that called RunWorkerAsync.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException. CancelAsync
    ''' only sets CancellationPending, and it throws unless WorkerSupportsCancellation is True.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Text returns plain text, and assigning it drops all formatting. Rtf carries the formatting,
    ''' and assigning it a string that is not valid RTF throws ArgumentException. Reading Rtf and
    ''' writing it back keeps formatting, while doing the same with Text does not.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A MenuStrip shows only once it is in a Controls collection. The form's MainMenuStrip
    ''' property names which strip takes part in MDI menu merging when more than one strip is
    ''' present.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Subitems live in this item's DropDownItems collection. ShortcutKeys set on an enabled
    ''' subitem raise its Click from the keyboard without the drop-down being opened.
    ''' </summary>
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item is declared as a ToolStripSeparator, so it has no command of its own and only
    ''' divides the menu.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A handler for this item runs on the UI thread. The form does not repaint or respond to input
    ''' until the handler returns.
    ''' </summary>
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is also a ToolStripSeparator rather than a clickable item.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ToolStripMenuItem has no DialogResult property, unlike Button. Choosing this item closes a
    ''' modal dialog only if its handler sets the form's DialogResult or calls Close.
    ''' </summary>
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    ''' <summary>
    ''' On a form shown with ShowDialog, setting DialogResult to any value other than None hides the
    ''' form and returns that value from ShowDialog. The form is not disposed, so its Friend fields
    ''' stay readable afterwards until Dispose is called.
    ''' </summary>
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
    Friend WithEvents Heading_AltLinReg As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_AlphaPL As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalc As RenlevoControls.SpinBoxNC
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
    Friend WithEvents Spin_LoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC165 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC164 As RenlevoControls.PanelNC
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
    Friend WithEvents Spin_SplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents Heading_LinRegEstimation As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel_RefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents Btn_Line45 As RenlevoControls.SplitButton
    Friend WithEvents Check_Line45 As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_Line45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_Line45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Line45Fill As RenlevoControls.SplitButton
    Friend WithEvents Spin_Line45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_DataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Heading_DataPointLabels As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_DataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLabelColorOverride As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Declared with the bare name ToolStripMenuItem, while the neighbouring menu fields spell out
    ''' System.Windows.Forms. The short name resolves through the imports in effect for the project,
    ''' as Button does for _buttonArray below.
    ''' </summary>
    Friend WithEvents Menu_Help As ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As ToolStripMenuItem
    Friend WithEvents Menu_Help_CommonComponents As ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_YErrorBarsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_YErrorBars As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XErrorBars As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YCrossbars As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_YErrorBarCrossbarPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_XErrorBarsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Spin_XErrorBarCrossbarPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_XCrossbars As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_ErrorXDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ErrorYDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC72 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC126 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel_YErrorBarFormat As RenlevoControls.PanelNC
    Friend WithEvents Panel_XErrorBarFormat As RenlevoControls.PanelNC
    Friend WithEvents Combo_ErrorXConfLevel As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ErrorXType As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ErrorXMultiplier As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC75 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC76 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC157 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC77 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC78 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ErrorYConfLevel As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ErrorYType As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ErrorYMultiplier As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC95 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC71 As RenlevoControls.LabelNC
    Friend WithEvents Label_YCenter As RenlevoControls.LabelNC
    Friend WithEvents DropDown_YCenterType As RenlevoControls.ComboBoxNC
    Friend WithEvents Label_XCenter As RenlevoControls.LabelNC
    Friend WithEvents DropDown_XCenterType As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RawDataSymbols As RenlevoControls.ButtonNC
    Friend WithEvents Check_ShowRawDataSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_RawDataLoc As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel_Center As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents Combo_ErrorXPercentileHigh As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ErrorXPercentileLow As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ErrorYPercentileHigh As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ErrorYPercentileLow As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ErrorYTypeMedian As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ErrorXTypeMedian As RenlevoControls.ComboBoxNC
    Friend WithEvents Label_XPerc2 As RenlevoControls.LabelNC
    Friend WithEvents Label_XPerc1 As RenlevoControls.LabelNC
    Friend WithEvents Label_YPerc2 As RenlevoControls.LabelNC
    Friend WithEvents Label_YPerc1 As RenlevoControls.LabelNC
    ''' <summary>
    ''' None of the fields after this one is WithEvents, so no Handles clause can name them.
    ''' Changing one raises no event, so any refresh the change needs has to be started by the code
    ''' that makes it.
    ''' </summary>
    Friend WithEvents Check_CombineGroups As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' An Integer count that starts at 0. Nothing here ties it to the seventeen ButtonOrange
    ''' fields, sixteen TabButton_ plus Btn_Help, so it holds only what code assigns.
    ''' </summary>
    Private _buttonOrangeCount As Integer
    ''' <summary>
    ''' Array fields start as Nothing, and reading Length or indexing one before it is allocated
    ''' throws. In Visual Basic, ReDim a(5) gives six elements, indices 0 to 5. ReDim without
    ''' Preserve discards the existing contents.
    ''' </summary>
    Private _labelTexts() As String
    ''' <summary>
    ''' Has its own length, independent of _labelTexts. Code that walks both with one index has to
    ''' check each bound, because the shorter array throws IndexOutOfRangeException at the first
    ''' index past its end.
    ''' </summary>
    Private _buttonTexts() As String
    ''' <summary>
    ''' Starts at 0. Used as an inclusive upper bound, For i = 0 To 0 runs once rather than zero
    ''' times, so 0 cannot by itself mean "no items".
    ''' </summary>
    Private _maxIndex As Integer
    ''' <summary>
    ''' Starts at 0, so it reads as 0 until code assigns another value.
    ''' </summary>
    Private _ghostAction As Integer

    ''' <summary>
    ''' The fields from here down are Friend, so any code in the same assembly can read or replace
    ''' them without going through this form's own logic.
    ''' </summary>
    Friend _plotLeft As Integer
    ''' <summary>
    ''' Exposed as a field rather than a property. Other code in the assembly can pass it ByRef or
    ''' assign its members directly, and no setter runs to check the new values or refresh the form.
    ''' </summary>
    Friend _xAxisParams As AxisParmsType
    Friend _yAxisParams As AxisParmsType
    ''' <summary>
    ''' _symbolGroups and _symbolSettings are declared with different types. Nothing in these
    ''' declarations keeps one in step with the other, and each holds only what code last stored in
    ''' it.
    ''' </summary>
    Friend _symbolGroups As SymbolGroupsStructure
    Friend _symbolSettings As SymbolStructure
    Friend _textLineSettings As TextLineStructure
    Friend _tickmarkSettings As TickmarkStructure
    Friend _fillSettings As FillStructure
    Friend _fillGroups As FillGroupsStructure
    Friend _lineGroups As LineGroupsStructure
    Friend _lineAddEnds As LineAddEndsType
    Friend _barSettings As BarType
    ''' <summary>
    ''' The bin counts start at 0. In Visual Basic, integer division by zero throws
    ''' DivideByZeroException (10 \ 0), while the / operator works in Double and gives Infinity (10
    ''' / 0).
    ''' </summary>
    Friend _xBinCount As Integer
    Friend _yBinCount As Integer
    Friend _zBinCount As Integer
    ''' <summary>
    ''' Starts at 0. Until a larger value is stored, a loop For i = 1 To _maxPetals runs no
    ''' iterations, and one written For i = 0 To _maxPetals runs once.
    ''' </summary>
    Friend _maxPetals As Integer
    ''' <summary>
    ''' Starts at 0.0. Floating-point division by it does not throw: 5.0 / 0.0 gives Infinity and
    ''' 0.0 / 0.0 gives NaN. Either value then carries silently into any coordinate computed from
    ''' it.
    ''' </summary>
    Friend _scaleFactor As Double
    Friend _ghostLinePart As Integer
    ''' <summary>
    ''' The four border fields have four different types, so one cannot be assigned to another. A
    ''' helper written for one of these types does not accept the others unless it is overloaded or
    ''' generic.
    ''' </summary>
    Friend _boxPlotBorder As BorderBoxPlotType
    Friend _dotPlotBorder As BorderDotPlotType
    Friend _dTraceBorder As BorderDTraceType
    Friend _histoBorder As BorderHistoType
    Friend _metaSettings As MetaType
    Friend _numberFormat As NumberFormatStructure
    ''' <summary>
    ''' False by default, so a caller that reads it after the form closes sees False unless code on
    ''' this form set it to True first.
    ''' </summary>
    Friend _dialogAccepted As Boolean
    ''' <summary>
    ''' Named without the leading underscore used by the other Friend state fields, so a search for
    ''' underscore-prefixed state does not find it.
    ''' </summary>
    Friend ScatterPlotIn As ScatterPlotInType

    ''' <summary>
    ''' Starts at 0, which is also the index of the first element of any zero-based list. The
    ''' default alone cannot tell "nothing selected" from "first item selected".
    ''' </summary>
    Private SelectedSymbolIndex As Integer
    ''' <summary>
    ''' These four are Integers rather than Booleans, and all start at 0. In Visual Basic CInt(True)
    ''' is -1, not 1, so a test such as = 1 misses a value that came from True.
    ''' </summary>
    Private _axisXMajorActive As Integer
    Private _axisYMajorActive As Integer
    Private _axisXMinorActive As Integer
    Private _axisYMinorActive As Integer
    ''' <summary>
    ''' Private, unlike the Friend ScatterPlotIn, and declared with a different type. Only this
    ''' class can reach it, so other code can read its contents only through a member of this class.
    ''' </summary>
    Private _scatterPlot As ScatterPlotType
    ''' <summary>
    ''' Starts as Nothing. The = operator in Visual Basic treats Nothing and "" as equal, but
    ''' calling a member such as Length on Nothing throws. The same applies to the other String
    ''' fields in this list.
    ''' </summary>
    Private _fileName As String
    ''' <summary>
    ''' This array and the ones after it hold references to the same control instances as the fields
    ''' above. WithEvents requires a class type, so an element is the control itself, not a copy.
    ''' Handles wiring follows only the WithEvents field, so putting a different control into an
    ''' array slot hooks no handlers to it.
    ''' </summary>
    Private _comboBoxes() As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Shares its element type with _comboBoxes, so any ComboBoxNC fits in either array. Which
    ''' array a control belongs in is set only by the code that fills them.
    ''' </summary>
    Private _dropDownBoxes() As RenlevoControls.ComboBoxNC
    Private _spinBoxes() As RenlevoControls.SpinBoxNC
    Private _labelArray() As RenlevoControls.LabelNC
    ''' <summary>
    ''' Typed as the standard Button, so only members of Button are reachable through this array
    ''' without a cast.
    ''' </summary>
    Private _buttonArray() As Button
    ''' <summary>
    ''' With Visual Basic's default integer overflow checking, adding 1 when this count holds
    ''' 2,147,483,647 throws OverflowException instead of wrapping to a negative value.
    ''' </summary>
    Private _completedRuns As Integer
    ''' <summary>
    ''' After ReDim every element of this array and of _vLabIndexes is 0, which is also a valid
    ''' index. A freshly sized array cannot tell an unset slot from one that refers to item 0.
    ''' </summary>
    Private _sLabIndexes() As Integer
    Private _vLabIndexes() As Integer
    ''' <summary>
    ''' Starts at 0 until a distance is stored in it.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    ''' <summary>
    ''' A second Integer beside _savedSplitterDistance. Both start at 0 and nothing here keeps them
    ''' equal, so each reads only what code last stored in it.
    ''' </summary>
    Private _splitterDistance As Integer
    ''' <summary>
    ''' Len(_pageTitle) returns 0 when the field is Nothing, and String.IsNullOrEmpty returns True
    ''' for both Nothing and "". Either tests the unset case without calling a member on Nothing.
    ''' </summary>
    Private _pageTitle As String
    Private _notesText As String
    ''' <summary>
    ''' Assigning Nothing to a control's Text property leaves the control showing an empty string,
    ''' so passing this field before it is set blanks the control rather than throwing.
    ''' </summary>
    Private _titleText As String

End Class
End Namespace
