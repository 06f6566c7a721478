' Declares the members that the RosePlotFrm form works with: WithEvents fields for its controls,
' its File and Help menus, two context menus, a tooltip, a timer and a background worker, followed
' by private and Friend fields for counters, text arrays, control arrays, splitter distances and
' values typed from LegendStructures. None of these fields has an initializer, so each one holds
' Nothing, 0, 0.0 or False until other code of the class assigns it. The control fields fall into
' matching sets by name, such as numbered tab buttons, pages and panels, or the check box, combo,
' font button and shift button kept for each title position. The names, not the types, mark which
' controls belong together. System.ComponentModel is imported for the IContainer and
' BackgroundWorker types used by two of the fields.
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This partial part of the form only declares fields. Every Friend WithEvents field below lets
    ''' a Handles clause elsewhere in the class bind to that control's events. Assigning a new
    ''' instance to one of these fields unhooks those handlers from the old control and hooks them
    ''' to the new one, so a control must be replaced through its field, never only inside a
    ''' container, or its handlers stop firing.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend scope makes each of these controls reachable from any code in the same assembly, not
    ''' only from this form.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As PanelFormBack
    ''' <summary>
    ''' Setting SplitterDistance outside the range that Panel1MinSize and Panel2MinSize leave open
    ''' raises an exception, so min sizes and distance must stay consistent when either is changed.
    ''' </summary>
    Friend WithEvents SplitContainer1 As SplitContainer
    ''' <summary>
    ''' SplitterDistance is measured in pixels from the left edge when Orientation is Vertical and
    ''' from the top when it is Horizontal, so the same number is a width in one orientation and a
    ''' height in the other. The range rule noted for SplitContainer1 applies to this container and
    ''' to SplitContainer3 as well.
    ''' </summary>
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents TabButtonsPanel As PanelNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents Panel_Buttons As PanelNC
    ''' <summary>
    ''' Until the control is created and assigned to it, a control field such as this one is
    ''' Nothing. Reading a property through it earlier, for example from the constructor before the
    ''' designer setup runs, throws NullReferenceException.
    ''' </summary>
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    ''' <summary>
    ''' The tab buttons are declared out of numeric order, starting with 7. Field order has no
    ''' effect on layout, tab order or z-order. Those come from the order in which controls are
    ''' added to their parents and from the Location, Dock and TabIndex values set on each control.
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
    ''' SelectedIndex follows each page's position in the TabPages collection, not the number in its
    ''' name, so reordering pages changes which index reaches TabPage_1 through TabPage_16.
    ''' </summary>
    Friend WithEvents TabControl1 As TabControl
    ''' <summary>
    ''' TabPage_1 to TabPage_16, TabPanel_1 to TabPanel_16 and TabButton_1 to TabButton_16 are
    ''' declared sixteen of each, and they match by the number in their names. A field declaration
    ''' does not tie one control to another, so that matching exists only in the names and in
    ''' whatever code uses them together.
    ''' </summary>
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
    ''' One ToolTip component serves every control on the form; each control gets its text through
    ''' its own SetToolTip call on this instance.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PanelBlueTop1 As PanelBlueTop
    Friend WithEvents Label1 As LabelNC
    Friend WithEvents Label2 As LabelNC
    Friend WithEvents HeadingLine3 As HeadingLine
    Friend WithEvents HeadingUnderline27 As HeadingUnderline
    Friend WithEvents HeadingUnderline28 As HeadingUnderline
    Friend WithEvents Label3 As LabelNC
    Friend WithEvents Label4 As LabelNC
    ''' <summary>
    ''' ComboBoxNC5 to ComboBoxNC7 have the same type as the Combo_ and DropDown_ fields further
    ''' down. The prefix of a field name changes nothing about the control, so any difference in
    ''' behaviour between them comes from how each instance is set up or handled.
    ''' </summary>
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
    ''' The title controls come in sets of four: a Check_ box, a Combo_, a Font button and a Shift
    ''' button. There are sets for Top1, Top2, Bottom1, Bottom2, Left1, Left2, Right1 and Right2,
    ''' and for Legend and Legend2, where the check boxes are Check_Legend and
    ''' Check_LegendShowTitle2. A new title position needs its own four WithEvents fields before
    ''' handlers can name them.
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
    ''' SplitButton is a different type from ButtonNC. A handler written for a ButtonNC event can be
    ''' moved to this button by editing its Handles clause only if the two events share the same
    ''' signature.
    ''' </summary>
    Friend WithEvents Btn_InteriorFill As SplitButton
    Friend WithEvents Btn_BackgroundFill As SplitButton
    Friend WithEvents TabPage_5 As TabPage
    Friend WithEvents TabButton_11 As ButtonOrange
    Friend WithEvents TabPanel_5 As PanelLabelTop
    Friend WithEvents TabPage_3 As TabPage
    Friend WithEvents TabPanel_3 As PanelLabelTop
    Friend WithEvents PanelNC33 As PanelNC
    Friend WithEvents HeadingUnderline35 As HeadingUnderline
    Friend WithEvents PanelNC30 As PanelNC
    Friend WithEvents HeadingUnderline34 As HeadingUnderline
    Friend WithEvents PanelNC21 As PanelNC
    Friend WithEvents HeadingUnderline33 As HeadingUnderline
    Friend WithEvents Btn_TitleBottom2Shift As ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As ButtonNC
    Friend WithEvents Btn_LegendShift As ButtonNC
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents Label150 As LabelNC
    Friend WithEvents Label149 As LabelNC
    Friend WithEvents Label14 As LabelNC
    Friend WithEvents HeadingUnderline11 As HeadingUnderline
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
    Friend WithEvents Panel12 As PanelNC
    Friend WithEvents HeadingUnderline14 As HeadingUnderline
    Friend WithEvents Label146 As LabelNC
    Friend WithEvents Label151 As LabelNC
    Friend WithEvents Label160 As LabelNC
    Friend WithEvents Label161 As LabelNC
    ''' <summary>
    ''' The four border spins are separate fields and are not grouped in an array here. Code that
    ''' treats them as a set must name each one, or gather them into an array first.
    ''' </summary>
    Friend WithEvents Spin_BorderTop As SpinBoxNC
    Friend WithEvents Spin_BorderBottom As SpinBoxNC
    Friend WithEvents Spin_BorderRight As SpinBoxNC
    Friend WithEvents Spin_BorderLeft As SpinBoxNC
    Friend WithEvents TabButton_12 As ButtonOrange
    Friend WithEvents TabPage_12 As TabPage
    Friend WithEvents TabPanel_12 As PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
    Friend WithEvents PanelNC37 As PanelNC
    Friend WithEvents PanelNC32 As PanelNC
    Friend WithEvents PanelNC31 As PanelNC
    Friend WithEvents PanelNC28 As PanelNC
    Friend WithEvents PanelNC15 As PanelNC
    Friend WithEvents PanelNC39 As PanelNC
    Friend WithEvents PanelNC38 As PanelNC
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
    Friend WithEvents PanelNC69 As PanelNC
    Friend WithEvents HeadingUnderline26 As HeadingUnderline
    Friend WithEvents PanelNC74 As PanelNC
    Friend WithEvents HeadingUnderline29 As HeadingUnderline
    Friend WithEvents TabButton_16 As ButtonOrange
    Friend WithEvents TabPage_16 As TabPage
    Friend WithEvents TabPanel_16 As PanelLabelTop
    Friend WithEvents HeadingUnderline42 As HeadingUnderline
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
    ''' Items of this menu use the prefix TMS6_, unlike the TSM2_ items of ContextMenuStrip2, and
    ''' handlers bind to the names exactly as written here.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' A ToolStripMenuItem raises Click when it is clicked or when its ShortcutKeys are pressed.
    ''' Items inside a ContextMenuStrip appear only when that strip is opened, either through a
    ''' control's ContextMenuStrip property or through an explicit Show call.
    ''' </summary>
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
    ''' This menu has as many items as ContextMenuStrip1, numbered 1 to 11 in the same way, but with
    ''' the prefix TSM2_.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    ''' <summary>
    ''' A handler that lists items of both context menus in its Handles clause receives the clicked
    ''' item as sender. Comparing sender with a field such as TSM2_3 or TMS6_3 tells the two menus
    ''' apart, while the trailing number alone does not.
    ''' </summary>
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
    Friend WithEvents Spin_ExNumGroups As SpinBoxNC
    ''' <summary>
    ''' Radio_1 to Radio_25 all exist but are declared out of numeric order, and that order does not
    ''' decide grouping. For standard radio buttons, the group is the parent container: with
    ''' AutoCheck on, checking one button clears the others in the same container, so where each
    ''' button is placed matters.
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
    ''' <summary>
    ''' Several fields ending in I, such as this one, Btn_GLabelFontI and the T, V and S label spins
    ''' and buttons, sit beside a field with the same name but no I, here Spin_GLabelSymbolSize.
    ''' They are separate controls, so a value set on one does not reach the other unless code
    ''' copies it.
    ''' </summary>
    Friend WithEvents Spin_GLabelSymbolSizeI As SpinBoxNC
    Friend WithEvents Btn_GLabelFontI As ButtonNC
    ''' <summary>
    ''' These reference-line boxes, like the symbol and comment location boxes below, hold their
    ''' content as a String in Text. Any numeric use needs a parse, and that parse can fail on empty
    ''' or non-numeric input, for example "" or "1,2,3".
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As TextBoxNC
    Friend WithEvents TextBox_RefLineX2 As TextBoxNC
    Friend WithEvents TextBox_RefLineY1 As TextBoxNC
    Friend WithEvents TextBox_RefLineX1 As TextBoxNC
    Friend WithEvents Btn_RefLine As SplitButton
    Friend WithEvents Btn_AddLine As ButtonNC
    Friend WithEvents LabelNC14 As LabelNC
    Friend WithEvents LabelNC47 As LabelNC
    Friend WithEvents LabelNC48 As LabelNC
    Friend WithEvents LabelNC49 As LabelNC
    Friend WithEvents LabelNC46 As LabelNC
    Friend WithEvents PanelNC129 As PanelNC
    Friend WithEvents Btn_AddComment As ButtonNC
    Friend WithEvents PanelNC131 As PanelNC
    Friend WithEvents Btn_CommentFont As ButtonNC
    Friend WithEvents TextBox_Comment As TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As TextBoxNC
    Friend WithEvents Spin_CommentAngle As SpinBoxNC
    Friend WithEvents Label170 As LabelNC
    Friend WithEvents Spin_CommentShiftV As SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As SpinBoxNC
    Friend WithEvents Label172 As LabelNC
    Friend WithEvents Btn_AddSymbol As ButtonNC
    Friend WithEvents PanelNC73 As PanelNC
    Friend WithEvents LabelNC50 As LabelNC
    Friend WithEvents LabelNC51 As LabelNC
    Friend WithEvents TextBox_RefSymbolY As TextBoxNC
    Friend WithEvents LabelNC53 As LabelNC
    Friend WithEvents TextBox_RefSymbolX As TextBoxNC
    Friend WithEvents LabelNC55 As LabelNC
    Friend WithEvents LabelNC57 As LabelNC
    Friend WithEvents LabelNC59 As LabelNC
    Friend WithEvents Btn_RefSym As SplitButton
    Friend WithEvents HeadingUnderline54 As HeadingUnderline
    Friend WithEvents Label176 As LabelNC
    Friend WithEvents TextBox_GLabelText As TextBoxNC
    Friend WithEvents Btn_GLabelFont As ButtonNC
    Friend WithEvents Btn_GLabelShiftI As ButtonNC
    ''' <summary>
    ''' TabPage16 differs from TabPage_16 only by the underscore. In the same way, TabPage1,
    ''' TabPage2, TabPage3 and TabPage7 sit beside TabPage_1, TabPage_2, TabPage_3 and TabPage_7.
    ''' These are distinct pages, so a search or rename must match the exact name.
    ''' </summary>
    Friend WithEvents TabPage16 As TabPage
    Friend WithEvents Panel2 As PanelNC
    Friend WithEvents HeadingUnderline38 As HeadingUnderline
    Friend WithEvents Btn_GLabelShift As ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As CheckBoxNC
    Friend WithEvents Panel5 As PanelNC
    Friend WithEvents Label179 As LabelNC
    Friend WithEvents Label180 As LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As SpinBoxNC
    Friend WithEvents HeadingUnderline39 As HeadingUnderline
    Friend WithEvents Label173 As LabelNC
    Friend WithEvents DropDown_GLabelColorSource As ComboBoxNC
    Friend WithEvents PanelNC86 As PanelNC
    Friend WithEvents PanelNC85 As PanelNC
    Friend WithEvents PanelNC84 As PanelNC
    Friend WithEvents PanelNC92 As PanelNC
    Friend WithEvents Radio_25 As RadioButtonNC
    Friend WithEvents Radio_24 As RadioButtonNC
    Friend WithEvents Radio_23 As RadioButtonNC
    Friend WithEvents Radio_22 As RadioButtonNC
    Friend WithEvents Check_LegendSymbolDisplay As CheckBoxNC
    Friend WithEvents Spin_LegendSpacingAfter As SpinBoxNC
    Friend WithEvents Spin_LegendSpacingBefore As SpinBoxNC
    Friend WithEvents Spin_LegendMarginRight As SpinBoxNC
    Friend WithEvents Spin_LegendMarginTop As SpinBoxNC
    Friend WithEvents Spin_LegendMarginBottom As SpinBoxNC
    Friend WithEvents Spin_LegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As SpinBoxNC
    Friend WithEvents DropDown_LegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents DropDown_LegendUseSizeGrp As ComboBoxNC
    Friend WithEvents DropDown_LegendDispSymGrp As ComboBoxNC
    Friend WithEvents Check_GLabelCustomSize As CheckBoxNC
    Friend WithEvents Check_LegendShowGroups As CheckBoxNC
    Friend WithEvents Spin_LegendMargSymText As SpinBoxNC
    Friend WithEvents DropDown_NumLegendColumns As ComboBoxNC
    Friend WithEvents DropDown_LegendEntryOrder As ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As CheckBoxNC
    Friend WithEvents Check_LegendShowTitle2 As CheckBoxNC
    Friend WithEvents Btn_Legend2Shift As ButtonNC
    Friend WithEvents Combo_Legend2 As ComboBoxNC
    Friend WithEvents Btn_Legend2Font As ButtonNC
    Friend WithEvents Check_LegendShowTitle As CheckBoxNC
    ''' <summary>
    ''' Each legend section (Group, Trend, RefSym and Value) has the same seven controls: a VSpace
    ''' spin, a VSpace check box, a new-column check box, and a title text box with its check box,
    ''' font button and layout button. The spin prefixes G, T, R and V differ from the section words
    ''' used in the other six names.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As SpinBoxNC
    ''' <summary>
    ''' For a CheckedListBox, ItemCheck is raised before the check state changes. Inside that
    ''' handler, CheckedItems still holds the old state and e.NewValue holds the new one.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As CheckedListBox
    ''' <summary>
    ''' With CheckOnClick at its default of False, the first click on an item only selects it and a
    ''' second click toggles its check. CheckedIndices and SelectedIndices are separate collections,
    ''' so a selected item is not necessarily checked.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As CheckedListBox
    Friend WithEvents ListBox_Comment As CheckedListBox
    Friend WithEvents PanelNC72 As PanelNC
    Friend WithEvents PanelNC103 As PanelNC
    Friend WithEvents TextBox_LegendTitleGroup As TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutGroup As ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As ButtonNC
    ''' <summary>
    ''' The name Timer is resolved through the imported namespaces. If it is the Windows Forms
    ''' timer, Tick runs on the UI thread, starts only once Enabled is True or Start is called, and
    ''' repeats every Interval milliseconds until it is stopped.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    Friend WithEvents PanelNC159 As PanelNC
    Friend WithEvents HeadingUnderline8 As HeadingUnderline
    Friend WithEvents PanelNC22 As PanelNC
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
    Friend WithEvents Btn_LegendOrderDown As ButtonNC
    Friend WithEvents Btn_LegendOrderUp As ButtonNC
    Friend WithEvents Label107 As LabelNC
    Friend WithEvents Btn_DeleteLine As ButtonNC
    Friend WithEvents Btn_DeleteSymbol As ButtonNC
    Friend WithEvents Btn_DeleteComment As ButtonNC
    Friend WithEvents PanelNC66 As PanelNC
    Friend WithEvents Btn_PaintDown As ButtonNC
    Friend WithEvents Btn_PaintUp As ButtonNC
    Friend WithEvents ListBox_DrawOrder As ListBoxNC
    Friend WithEvents Label111 As LabelNC
    Friend WithEvents HeadingLine4 As HeadingLine
    ''' <summary>
    ''' This container hosts the PowerPacks shapes, such as RectangleShape1, that are drawn on its
    ''' parent control.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Btn_PaintLast As ButtonNC
    Friend WithEvents Btn_PaintFirst As ButtonNC
    Friend WithEvents Label108 As LabelNC
    Friend WithEvents LabelNC23 As LabelNC
    Friend WithEvents LabelNC22 As LabelNC
    Friend WithEvents LabelNC24 As LabelNC
    Friend WithEvents LabelNC27 As LabelNC
    Friend WithEvents LabelNC25 As LabelNC
    Friend WithEvents HeadingUnderline6 As HeadingUnderline
    Friend WithEvents HeadingLine2 As HeadingLine
    Friend WithEvents Check_ExYIntsOnly As CheckBoxNC
    Friend WithEvents LabelNC32 As LabelNC
    Friend WithEvents Spin_ExNumPoints As SpinBoxNC
    Friend WithEvents LabelNC52 As LabelNC
    ''' <summary>
    ''' Combo_ExYMin and Combo_ExYMax are independent controls, and nothing in their declarations
    ''' keeps the minimum below the maximum. Code that reads both has to handle a pair such as 10
    ''' and 5 itself.
    ''' </summary>
    Friend WithEvents Combo_ExYMax As ComboBoxNC
    Friend WithEvents LabelNC60 As LabelNC
    Friend WithEvents Combo_ExYMin As ComboBoxNC
    Friend WithEvents PanelNC24 As PanelNC
    Friend WithEvents HeadingUnderline9 As HeadingUnderline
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
    Friend WithEvents PicBox As PictureBoxNC
    Friend WithEvents Panel_PicBox As PanelNC
    Friend WithEvents Check_ExActualSize As CheckBoxNC
    Friend WithEvents Btn_ExDetach As ButtonOrange
    Friend WithEvents PanelCurved_ExHide As PanelCurvedNC
    Friend WithEvents Btn_ExHide As ButtonNC
    Friend WithEvents PanelNC108 As PanelNC
    ''' <summary>
    ''' Inside a TableLayoutPanel, a child's position comes from its row and column cell, not from
    ''' its Location. Moving a control there means changing its cell or the row and column styles.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PanelBlueBorder6 As PanelBlueBorder
    Friend WithEvents PanelNC105 As PanelNC
    ''' <summary>
    ''' Although named Thread1, this is a BackgroundWorker. Its DoWork handler runs on a thread pool
    ''' thread and must not touch any control of this form. ProgressChanged and RunWorkerCompleted
    ''' are raised on the thread that started the worker when that thread has a UI synchronization
    ''' context. Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' CancelAsync throws unless WorkerSupportsCancellation is True, and ReportProgress throws
    ''' unless WorkerReportsProgress is True.
    ''' </summary>
    Friend WithEvents Thread1 As BackgroundWorker
    Friend WithEvents Btn_Detach As ButtonNC
    Friend WithEvents LabelNC61 As LabelNC
    Friend WithEvents DropDown_ShowLegend As ComboBoxNC
    Friend WithEvents PanelNC110 As PanelNC
    ''' <summary>
    ''' On a RichTextBox, Text returns plain text without formatting, while Rtf returns the
    ''' formatted markup. Saving Text and loading it back therefore loses fonts and colours that Rtf
    ''' would keep.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As RichTextBox
    Friend WithEvents PanelNC112 As PanelNC
    ''' <summary>
    ''' Menu_File and Menu_Help are top-level items. Their sub-items appear in a menu only after
    ''' being added to the parent's DropDownItems, not merely by having a field declared here.
    ''' </summary>
    Friend WithEvents Menu_File As ToolStripMenuItem
    Friend WithEvents Menu_File_New As ToolStripMenuItem
    ''' <summary>
    ''' This separator and _MnuFile_15 only split the File menu visually and raise no commands.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents Menu_File_Load As ToolStripMenuItem
    Friend WithEvents Menu_File_Save As ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As ToolStripSeparator
    ''' <summary>
    ''' Menu_File_OK and Menu_File_Cancel parallel Btn_OK and Btn_Cancel. One handler can serve a
    ''' menu item and a button by naming both in its Handles clause, since both raise Click with a
    ''' sender and EventArgs.
    ''' </summary>
    Friend WithEvents Menu_File_OK As ToolStripMenuItem
    Friend WithEvents Menu_Help As ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As ToolStripMenuItem
    Friend WithEvents Panel_Help As PanelNC
    Friend WithEvents Menu_File_Cancel As ToolStripMenuItem
    Friend WithEvents Btn_Help As ButtonOrange
    Friend WithEvents Panel_Symbols As PanelNC
    Friend WithEvents DropDown_InteriorObjects As ComboBoxNC
    Friend WithEvents DropDown_DataType As ComboBoxNC
    Friend WithEvents DropDown_GroupDisplay As ComboBoxNC
    Friend WithEvents Combo_InteriorObjectsRadius As ComboBoxNC
    Friend WithEvents DropDown_Direction As ComboBoxNC
    Friend WithEvents Combo_ReferenceAngle As ComboBoxNC
    Friend WithEvents Combo_InteriorObjectsBins As ComboBoxNC
    Friend WithEvents Combo_RosePetalWidth As ComboBoxNC
    Friend WithEvents Combo_HistogramBasePercent As ComboBoxNC
    Friend WithEvents Combo_NumRadialAxes As ComboBoxNC
    Friend WithEvents Btn_InteriorObjectFills As ButtonNC
    Friend WithEvents Check_ShowInteriorObjectBorders As CheckBoxNC
    Friend WithEvents Btn_InteriorObjectBorders As ButtonNC
    Friend WithEvents Check_ShowInteriorObjectFills As CheckBoxNC
    Friend WithEvents Btn_RadialAxesLine As SplitButton
    Friend WithEvents Btn_AlternateBinFill2 As SplitButton
    Friend WithEvents Check_ShowAlternateBinFill As CheckBoxNC
    Friend WithEvents Btn_AlternateBinFill1 As SplitButton
    Friend WithEvents Combo_ReferenceCircleRadius As ComboBoxNC
    Friend WithEvents Btn_ReferenceCircle As SplitButton
    ''' <summary>
    ''' Each Check_Show box here sits beside the button or SplitButton that formats the same
    ''' element, for example Check_ShowReferenceCircle with Btn_ReferenceCircle. The two are
    ''' independent controls, so the button stays enabled while the box is clear unless code ties
    ''' Enabled to Checked.
    ''' </summary>
    Friend WithEvents Check_ShowReferenceCircle As CheckBoxNC
    Friend WithEvents Check_ShowReferenceCircleMinorTickmarks As CheckBoxNC
    Friend WithEvents Btn_ReferenceCircleMinorTickmarkFormat As ButtonNC
    Friend WithEvents Check_ShowReferenceCircleMajorTickmarks As CheckBoxNC
    Friend WithEvents Btn_ReferenceCircleMajorTickmarkFormat As ButtonNC
    Friend WithEvents Btn_ReferenceCircleLabelFont As ButtonNC
    Friend WithEvents Check_ShowReferenceCircleLabels As CheckBoxNC
    Friend WithEvents Combo_ReferenceCircleNumMinorTicks As ComboBoxNC
    Friend WithEvents Combo_ReferenceCircleNumMajorTicks As ComboBoxNC
    Friend WithEvents Combo_ReferenceCircleLabelRadiusAdd As ComboBoxNC
    Friend WithEvents DropDown_LegendSymbolColorFrom As ComboBoxNC
    Friend WithEvents Combo_BinOffset As ComboBoxNC
    Friend WithEvents Btn_MagnitudeCircles As SplitButton
    Friend WithEvents Check_ShowMagnitudeCircles As CheckBoxNC
    Friend WithEvents Spin_MagnitudeLabelShiftVertical As SpinBoxNC
    Friend WithEvents Spin_MagnitudeLabelShiftHorizontal As SpinBoxNC
    Friend WithEvents Btn_MagnitudeLine As SplitButton
    Friend WithEvents Combo_MagnitudeLabelAngle As ComboBoxNC
    Friend WithEvents Check_ShowMagnitudeLine As CheckBoxNC
    Friend WithEvents Btn_MagnitudeLabelFont As ButtonNC
    Friend WithEvents Check_ShowMagnitudeLabels As CheckBoxNC
    Friend WithEvents Combo_NumMagnitudeCircles As ComboBoxNC
    Friend WithEvents DropDown_MagnitudeType As ComboBoxNC
    Friend WithEvents PanelNC123 As PanelNC
    Friend WithEvents Btn_MeanLines As ButtonNC
    Friend WithEvents LabelNC77 As LabelNC
    Friend WithEvents Combo_MeanLineRadius As ComboBoxNC
    Friend WithEvents PanelNC122 As PanelNC
    Friend WithEvents Btn_MeanSymbols As ButtonNC
    Friend WithEvents LabelNC76 As LabelNC
    Friend WithEvents Combo_MeanSymbolRadius As ComboBoxNC
    Friend WithEvents Check_ShowMeanLines As CheckBoxNC
    Friend WithEvents Check_ShowMeanSymbols As CheckBoxNC
    Friend WithEvents PanelNC164 As PanelNC
    Friend WithEvents HeadingUnderline41 As HeadingUnderline
    Friend WithEvents Check_ShowSymbols As CheckBoxNC
    Friend WithEvents PanelNC116 As PanelNC
    ''' <summary>
    ''' Combo_BinOffsetData and Combo_BinOffset, like Combo_RawDataBins and
    ''' Combo_InteriorObjectsBins, are separate controls with similar names. Editing one leaves the
    ''' other unchanged.
    ''' </summary>
    Friend WithEvents Combo_BinOffsetData As ComboBoxNC
    Friend WithEvents LabelNC99 As LabelNC
    Friend WithEvents LabelNC82 As LabelNC
    Friend WithEvents Combo_RawDataWidth As ComboBoxNC
    Friend WithEvents LabelNC80 As LabelNC
    Friend WithEvents Combo_RawDataRadius As ComboBoxNC
    Friend WithEvents Btn_Symbols As ButtonNC
    Friend WithEvents LabelNC73 As LabelNC
    Friend WithEvents Combo_RawDataBins As ComboBoxNC
    Friend WithEvents LabelNC100 As LabelNC
    Friend WithEvents LabelNC84 As LabelNC
    Friend WithEvents Combo_InteriorObjectsMax As ComboBoxNC
    Friend WithEvents PanelNC153 As PanelNC
    Friend WithEvents HeadingUnderline48 As HeadingUnderline
    Friend WithEvents LabelNC92 As LabelNC
    ''' <summary>
    ''' This is a plain TabControl, unlike TabControlNC1 and TabControlNC2. As with TabControl1, its
    ''' SelectedIndex follows page position in TabPages.
    ''' </summary>
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents PanelNC97 As PanelNC
    Friend WithEvents PanelNC100 As PanelNC
    Friend WithEvents DropDown_TLabelShowSymbols As ComboBoxNC
    Friend WithEvents Label225 As LabelNC
    Friend WithEvents TextBox_LegendSeparator As TextBoxNC
    Friend WithEvents Label223 As LabelNC
    Friend WithEvents DropDown_LegendLabelOrder As ComboBoxNC
    Friend WithEvents Label204 As LabelNC
    Friend WithEvents Check_ShowByGroups As CheckBoxNC
    Friend WithEvents ListBox_TrendLines As CheckedListBox
    Friend WithEvents PanelNC91 As PanelNC
    Friend WithEvents PanelNC114 As PanelNC
    Friend WithEvents Btn_LegendTitleLayoutTrend As ButtonNC
    Friend WithEvents Btn_LegendTitleFontTrend As ButtonNC
    Friend WithEvents TextBox_LegendTitleTrend As TextBoxNC
    Friend WithEvents Check_LegendTitleTrend As CheckBoxNC
    Friend WithEvents PanelNC142 As PanelNC
    Friend WithEvents Spin_TLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As CheckBoxNC
    Friend WithEvents PanelNC90 As PanelNC
    Friend WithEvents Spin_TLabelLengthI As SpinBoxNC
    Friend WithEvents Spin_TLabelWidthI As SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As ButtonNC
    Friend WithEvents Btn_TLabelFontI As ButtonNC
    Friend WithEvents Combo_TrendLineLabel As ComboBoxNC
    Friend WithEvents Check_TLabelCustomLength As CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As CheckBoxNC
    Friend WithEvents Check_TLabelCustomLayout As CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As CheckBoxNC
    Friend WithEvents Spin_TLabelWidth As SpinBoxNC
    Friend WithEvents Spin_TLabelLength As SpinBoxNC
    Friend WithEvents DropDown_TLabelWidthSource As ComboBoxNC
    Friend WithEvents DropDown_TLabelColorSource As ComboBoxNC
    Friend WithEvents Btn_TLabelShift As ButtonNC
    Friend WithEvents Btn_TLabelFont As ButtonNC
    Friend WithEvents Btn_LegendTitleLayoutRefSym As ButtonNC
    Friend WithEvents Btn_LegendTitleFontRefSym As ButtonNC
    Friend WithEvents TextBox_LegendTitleRefSym As TextBoxNC
    Friend WithEvents Check_LegendTitleRefSym As CheckBoxNC
    Friend WithEvents Spin_RLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As CheckBoxNC
    Friend WithEvents Spin_SLabelSymbolSizeI As SpinBoxNC
    Friend WithEvents Check_SLabelCustomSize As CheckBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As TextBoxNC
    Friend WithEvents Btn_SLabelShiftI As ButtonNC
    Friend WithEvents Btn_SLabelFontI As ButtonNC
    Friend WithEvents Check_SLabCustomLayout As CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As CheckBoxNC
    ''' <summary>
    ''' ListBox_LegendExtraSymbols and ListBox_ExtraSymbols each keep their own Items and check
    ''' states, and the same holds for the two extra-lines lists. Matching entries between two such
    ''' lists by index works only while both hold their items in the same order and count.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As CheckedListBox
    Friend WithEvents HeadingUnderline62 As HeadingUnderline
    Friend WithEvents Panel14 As PanelNC
    Friend WithEvents Label215 As LabelNC
    Friend WithEvents HeadingUnderline61 As HeadingUnderline
    Friend WithEvents Label221 As LabelNC
    Friend WithEvents Spin_SLabelSymbolSize As SpinBoxNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents LabelNC67 As LabelNC
    Friend WithEvents DropDown_LegendDispSymRefSym As ComboBoxNC
    Friend WithEvents LabelNC66 As LabelNC
    Friend WithEvents Panel16 As PanelNC
    Friend WithEvents Label208 As LabelNC
    Friend WithEvents DropDown_SLabelColorSource As ComboBoxNC
    Friend WithEvents Btn_SLabelShift As ButtonNC
    Friend WithEvents Btn_SLabelFont As ButtonNC
    Friend WithEvents HeadingUnderline63 As HeadingUnderline
    Friend WithEvents PanelNC78 As PanelNC
    Friend WithEvents PanelNC79 As PanelNC
    Friend WithEvents ListBox_LegendExtraLines As CheckedListBox
    Friend WithEvents PanelNC81 As PanelNC
    Friend WithEvents PanelNC118 As PanelNC
    Friend WithEvents Btn_LegendTitleLayoutValue As ButtonNC
    Friend WithEvents Btn_LegendTitleFontValue As ButtonNC
    Friend WithEvents TextBox_LegendTitleValue As TextBoxNC
    Friend WithEvents Check_LegendTitleValue As CheckBoxNC
    Friend WithEvents PanelNC143 As PanelNC
    Friend WithEvents Spin_VLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As CheckBoxNC
    Friend WithEvents Check_LegendNewColValue As CheckBoxNC
    Friend WithEvents TextBox_ValueLineLabel As TextBoxNC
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
    Friend WithEvents Panel13 As PanelNC
    Friend WithEvents Label202 As LabelNC
    Friend WithEvents DropDown_VLabelColorSource As ComboBoxNC
    Friend WithEvents Btn_VLabelShift As ButtonNC
    Friend WithEvents Btn_VLabelFont As ButtonNC
    Friend WithEvents HeadingUnderline60 As HeadingUnderline
    Friend WithEvents PanelNC133 As PanelNC
    Friend WithEvents Btn_LegendEntryOrderDown As ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As ButtonNC
    Friend WithEvents Label177 As LabelNC
    Friend WithEvents HeadingUnderline64 As HeadingUnderline
    Friend WithEvents Radio_ExampleCustom As RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RadioButtonNC
    Friend WithEvents Btn_RefCircleLabelFormat As ButtonNC
    Friend WithEvents Btn_MagLabelFormat As ButtonNC
    Friend WithEvents HeadingLine6 As HeadingLine
    Friend WithEvents HeadingLine5 As HeadingLine
    Friend WithEvents HeadingLine1 As HeadingLine
    Friend WithEvents HeadingLine7 As HeadingLine
    Friend WithEvents Menu_Help_CommonComponents As ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As CheckBoxNC

    ''' <summary>
    ''' This starts at 0, which is also the index of the first tab. A value of 0 therefore cannot
    ''' tell "first tab" apart from "never set", whereas a TabControl reports -1 in SelectedIndex
    ''' when no page is selected.
    ''' </summary>
    Private _selectedTabIndex As Integer
    ''' <summary>
    ''' Arrays declared without a size are Nothing until assigned, so indexing them or reading their
    ''' Length before assignment throws NullReferenceException.
    ''' </summary>
    Private _labelTexts2 As String()
    ''' <summary>
    ''' A VB array sized with an upper bound holds one more slot than that bound. For example, ReDim
    ''' _buttonTexts(15) gives 16 strings at indices 0 to 15, each Nothing until assigned.
    ''' </summary>
    Private _buttonTexts As String()
    ''' <summary>
    ''' These counters start at 0 until set.
    ''' </summary>
    Private _entryCount As Integer
    Private _ghostAction As Integer
    ''' <summary>
    ''' From here on, Friend fields can be read and written by any code in the assembly, not only by
    ''' this form's handlers, so their values may change from outside the form.
    ''' </summary>
    Friend RosePlotStyle As Integer
    ''' <summary>
    ''' AxisParms1 and AxisParms2 share a type but are independent fields. Whether assigning one to
    ''' the other copies its contents or shares one object depends on whether AxisParmsType is a
    ''' Structure or a Class.
    ''' </summary>
    Friend AxisParms1 As LegendStructures.AxisParmsType
    Friend AxisParms2 As LegendStructures.AxisParmsType
    Friend SymbolGroups As LegendStructures.SymbolGroupsStructure
    Friend SymbolData As LegendStructures.SymbolStructure
    Friend TextLineData As LegendStructures.TextLineStructure
    Friend TickmarkData As LegendStructures.TickmarkStructure
    Friend FillData As LegendStructures.FillStructure
    Friend FillGroups As LegendStructures.FillGroupsStructure
    Friend LineGroups As LegendStructures.LineGroupsStructure
    Friend LineAddEnds As LegendStructures.LineAddEndsType
    Friend BarData As LegendStructures.BarType
    ''' <summary>
    ''' These four counts start at 0 until assigned.
    ''' </summary>
    Friend RosePlotCount1 As Integer
    Friend RosePlotCount2 As Integer
    Friend RosePlotCount3 As Integer
    Friend RosePlotCount4 As Integer
    ''' <summary>
    ''' This scale starts at 0.0 until assigned. Any value derived by multiplying by it stays 0
    ''' until then.
    ''' </summary>
    Friend RosePlotScale As Double
    Friend NumberFormat As LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' Despite the leading underscore used by the private fields, this one is Friend, so it has the
    ''' same assembly-wide reach as RosePlotStyle and the other Friend fields.
    ''' </summary>
    Friend _ghostLinePart As Integer
    Friend BoxPlotBorder As LegendStructures.BorderBoxPlotType
    Friend DotPlotBorder As LegendStructures.BorderDotPlotType
    Friend DTraceBorder As LegendStructures.BorderDTraceType
    Friend HistoBorder As LegendStructures.BorderHistoType
    Friend MetaData As LegendStructures.MetaType
    ''' <summary>
    ''' This flag starts False.
    ''' </summary>
    Friend RosePlotFlag As Boolean
    ''' <summary>
    ''' Input is a plain field, not a property, so code elsewhere in the assembly can replace it
    ''' without the form being notified: no setter or change event runs when it is assigned.
    ''' </summary>
    Friend Input As LegendStructures.RosePlotInType
    ''' <summary>
    ''' The lettered counters in this block and below all start at 0 until set.
    ''' </summary>
    Private _counterA As Integer
    Private _counterF As Integer
    Private _counterG As Integer
    Private _counterH As Integer
    Private _counterI As Integer
    Private _counterJ As Integer
    Private _counterK As Integer
    ''' <summary>
    ''' This is the one Private structure of this kind. Unlike the Friend structures above, only
    ''' this class can reach it.
    ''' </summary>
    Private _rosePlot As LegendStructures.RosePlotType
    ''' <summary>
    ''' String fields start as Nothing, not as a string. Calling a String member such as Length on
    ''' one before assignment throws NullReferenceException, while the VB &amp; operator treats
    ''' Nothing as an empty string.
    ''' </summary>
    Private _textSource As String
    ''' <summary>
    ''' These control arrays are Nothing until filled. Iterating over them with For Each before
    ''' assignment throws NullReferenceException.
    ''' </summary>
    Private _comboBoxesA As ComboBoxNC()
    Private _comboBoxesB As ComboBoxNC()
    Private _spinBoxes As SpinBoxNC()
    Private _labelNcs As LabelNC()
    ''' <summary>
    ''' Elements of this array are typed Button, not ButtonNC. A ButtonNC can be stored here only if
    ''' that type derives from Button, and reading an element back as a ButtonNC needs a cast.
    ''' </summary>
    Private _buttons As Button()
    Private _counterM As Integer
    ''' <summary>
    ''' ReDim without Preserve discards the old contents and sets every element to 0. ReDim Preserve
    ''' keeps existing values but can change only the last dimension, so ReDim Preserve _indexesB(2)
    ''' on a five-slot array keeps the first three values.
    ''' </summary>
    Private _indexesB As Integer()
    Private _indexesC As Integer()
    ''' <summary>
    ''' SplitterDistance has to lie between Panel1MinSize and the container size minus
    ''' Panel2MinSize, and Panel1MinSize defaults to 25. The initial value 0 of this field therefore
    ''' falls below that range if it is applied before being assigned.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    Private _defaultSplitterDistance As Integer
    ''' <summary>
    ''' This text starts as Nothing until assigned, so the same String member rule as for
    ''' _textSource applies.
    ''' </summary>
    Private _statusText As String
End Class
End Namespace
