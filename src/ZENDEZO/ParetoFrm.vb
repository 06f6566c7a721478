' Declares the state of the ParetoFrm Windows Forms form: hundreds of WithEvents control fields,
' and the settings structures and working fields that the rest of the class reads and writes. The
' controls come as eleven numbered tab sets plus groups of check boxes, combo boxes, spin boxes,
' text boxes and buttons whose names share a stem. Every field here is only declared, so each
' control, array, string and structure reference is Nothing or zero until some member of the class
' assigns it. Partial lets other declarations of the class add members that use these fields.
' Option Strict Off allows implicit narrowing conversions and late binding, so a misspelled member
' on an Object is found only at run time, as MissingMemberException.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ParetoFrm
	Inherits System.Windows.Forms.Form
#Region "Interface"

	''' <summary>
	''' ToolTip1, Timer1, Thread1 and the context menus are not children in the form's control tree,
	''' so disposing that tree does not reach them. They are released only through a container like
	''' this one when it is disposed, or by calling Dispose on them directly.
	''' </summary>
	Private _components As System.ComponentModel.IContainer
	''' <summary>
	''' Every control field is declared WithEvents, which Visual Basic compiles as a property.
	''' Assigning a new control detaches each Handles-bound handler from the old control and
	''' attaches it to the new one, and assigning Nothing detaches them all. Declaring the field
	''' does not create a control or put one on the form.
	''' </summary>
	Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
	''' <summary>
	''' When the form is shown with ShowDialog, setting the form's DialogResult to any value other
	''' than None closes it, and ShowDialog returns that value. A button whose own DialogResult
	''' property is set does this on click. ToolStripMenuItem has no DialogResult property, so
	''' Menu_File_OK and Menu_File_Cancel can close the form only through code that sets it.
	''' </summary>
	Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
	Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
	''' <summary>
	''' Eleven numbered sets are declared, TabButton_n, TabPage_n and TabPanel_n, for n from 1 to
	''' 11. Their numeric suffixes match one to one, so keep them matched when a page is added or
	''' removed.
	''' </summary>
	Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
	''' <summary>
	''' The numbered tab buttons are declared out of numeric order. Field order has no effect on
	''' layout, tab order or drawing order, which come from control properties and from the order in
	''' which controls are added to their parents. Code that needs the buttons in sequence must find
	''' them by name or suffix, not by declaration order.
	''' </summary>
	Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
	Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
	Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
	Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
	Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
	''' <summary>
	''' A TabPage is shown only while it is in a TabControl's TabPages collection, and only the
	''' selected page is visible at a time. A page removed from that collection keeps its child
	''' controls and their state, so it can be added back without being rebuilt.
	''' </summary>
	Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
	Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
	Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
	Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
	''' <summary>
	''' The legend title has the same four-part set as the chart titles: Check_Legend, Combo_Legend,
	''' Btn_LegendFont and Btn_LegendShift. The second legend title uses Combo_Legend2,
	''' Btn_Legend2Font and Btn_Legend2Shift, but its check box is named Check_LegendShowTitle2, so
	''' a search on Legend2 misses it.
	''' </summary>
	Friend WithEvents Combo_Legend As RenlevoControls.ComboBoxNC
	Friend WithEvents Btn_LegendFont As RenlevoControls.ButtonNC
	''' <summary>
	''' Eight title positions each have four fields with the same stem: a Check_ check box, a Combo_
	''' combo box, a Btn_…Font button and a Btn_…Shift button. The positions are TitleTop1,
	''' TitleTop2, TitleBottom1, TitleBottom2, TitleLeft1, TitleLeft2, TitleRight1 and TitleRight2.
	''' Keep all four in step when a position is added, renamed or removed.
	''' </summary>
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
	''' <summary>
	''' The grid check boxes use X and Y in their names, as in Check_MajorGridX and
	''' Check_MinorGridY. The grid split buttons use H and V, as in Btn_GridMajorH and
	''' Btn_GridMinorV, so a search on one form misses the other. The extra-line controls use one
	''' form, Line1Hort, Line1Vert, Line2Hort and Line2Vert, for both their check boxes and their
	''' split buttons.
	''' </summary>
	Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
	''' <summary>
	''' Each side, Left, Right, Top and Bottom, has a label check box, a label combo box, a
	''' Btn_…AxisLabelFont, a Btn_…AxisLine split button, a Btn_…RefLabFont, a Btn_…MajorTick and a
	''' Check_…Line, all keyed by the side name. Only Left and Right also have a minor-tick button
	''' and minor-tick check boxes.
	''' </summary>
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
	Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
	''' <summary>
	''' Reference-label font buttons exist for all four sides. Format buttons exist only for Left
	''' and Right, as Btn_LeftRefLabFormat and Btn_RightRefLabFormat.
	''' </summary>
	Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
	Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
	Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
	Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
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
	Friend WithEvents Check_TopLabel As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_LeftAxisLine As RenlevoControls.SplitButton
	Friend WithEvents Btn_BottomAxisLine As RenlevoControls.SplitButton
	Friend WithEvents Btn_Line2Vert As RenlevoControls.SplitButton
	Friend WithEvents Btn_Line1Vert As RenlevoControls.SplitButton
	Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
	Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
	Friend WithEvents Btn_Line2Hort As RenlevoControls.SplitButton
	Friend WithEvents Btn_Line1Hort As RenlevoControls.SplitButton
	Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
	''' <summary>
	''' The layout buttons cover all eight combinations of Grp or Num, Label or TickLabel, and Upper
	''' or Lower, from Btn_LayoutGrpLabelUpper to Btn_LayoutNumTickLabelLower. They are declared
	''' scattered, so check all eight when changing one.
	''' </summary>
	Friend WithEvents Btn_LayoutGrpLabelUpper As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LayoutNumLabelLower As RenlevoControls.ButtonNC
	Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
	Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
	Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
	Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LayoutNumTickLabelLower As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LayoutGrpTickLabelLower As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LayoutGrpLabelLower As RenlevoControls.ButtonNC
	Friend WithEvents Combo_BottomLabel As RenlevoControls.ComboBoxNC
	Friend WithEvents Btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LayoutNumLabelUpper As RenlevoControls.ButtonNC
	Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
	Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents Btn_RightAxisLine As RenlevoControls.SplitButton
	Friend WithEvents Btn_TopAxisLine As RenlevoControls.SplitButton
	Friend WithEvents Btn_LayoutNumTickLabelUpper As RenlevoControls.ButtonNC
	Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
	Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
	Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
	Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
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
	Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
	Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
	Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
	Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
	Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC31 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
	Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC37 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC32 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC31 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC28 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC39 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC47 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC46 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC61 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC63 As RenlevoControls.PanelNC
	Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
	Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
	Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
	Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
	Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
	Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
	Friend WithEvents HeadingUnderline15 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline19 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC69 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC74 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
	Friend WithEvents HeadingUnderline36 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline37 As RenlevoControls.HeadingUnderline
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
	''' <summary>
	''' Several check boxes and buttons share a stem: LegendFrame, LegendFill, BackgroundFrame,
	''' BackgroundFill, InteriorFill, GridBetweenX, BarFill and BarBorder. Some names are close but
	''' not equal, such as Check_ConnectBetweenMeans and Btn_ConnectMeans, or Check_Symbol and
	''' Btn_BarSymbol.
	''' </summary>
	Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
	Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents Label157 As RenlevoControls.LabelNC
	Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
	Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
	Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
	''' <summary>
	''' ContextMenuStrip1 holds eleven items, TMS6_1 to TMS6_11, and ContextMenuStrip2 holds eleven
	''' more, TSM2_1 to TSM2_11. When a menu is opened for a control, its SourceControl property
	''' reports which control that was.
	''' </summary>
	Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	''' <summary>
	''' Each item is a ToolStripMenuItem, which raises Click only while enabled. A handler shared by
	''' several items can tell them apart by its sender argument. Items appear in the menu in the
	''' order of the strip's Items collection, not in the order of their numeric suffixes.
	''' </summary>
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
	''' <summary>
	''' The H and V shift values are spin boxes: Spin_LegendShiftH and Spin_LegendShiftV here, and
	''' Spin_CommentShiftH and Spin_CommentShiftV for comments. Other Shift names in the class, such
	''' as Btn_LegendShift and Btn_TitleTop1Shift, are buttons.
	''' </summary>
	Friend WithEvents Spin_LegendShiftH As RenlevoControls.SpinBoxNC
	Friend WithEvents Spin_LegendShiftV As RenlevoControls.SpinBoxNC
	Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
	Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
	''' <summary>
	''' The items of the second strip use the prefix TSM2, while those of the first strip use TMS6.
	''' The letters are in a different order, so a search for one prefix does not find the other.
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
	''' <summary>
	''' One set of legend margins is Spin_LegendMarginLeft, Spin_LegendMarginRight,
	''' Spin_LegendMarginTop and Spin_LegendMarginBottom. A second set, Spin_LegMargInLeft,
	''' Spin_LegMargInRight, Spin_LegMargInTop, Spin_LegMargInBottom and
	''' Spin_LegMargInBetweenColumns, differs in spelling by only a few letters, so confirm which
	''' set a change belongs to.
	''' </summary>
	Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
	Friend WithEvents Label167 As RenlevoControls.LabelNC
	Friend WithEvents Spin_NumGrp1s As RenlevoControls.SpinBoxNC
	Friend WithEvents Label169 As RenlevoControls.LabelNC
	Friend WithEvents Panel8 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
	''' <summary>
	''' TabControlNC1 and TabControlNC2 are separate from the eleven numbered TabButton sets.
	''' TabPage8 and TabPage16 have no underscore, so they are distinct from TabPage_8 and belong to
	''' none of the numbered sets.
	''' </summary>
	Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
	Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
	Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
	''' <summary>
	''' Radio_1 to Radio_25 are declared out of numeric order, so a suffix says nothing about screen
	''' position or grouping. For standard radio buttons with AutoCheck on, the parent container
	''' decides which buttons exclude each other: checking one clears the others that share its
	''' parent.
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
	''' <summary>
	''' A PowerPacks shape is not a control. It is drawn only while it sits in a ShapeContainer,
	''' such as ShapeContainer2, which is the control that hosts and paints shapes.
	''' </summary>
	Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
	Friend WithEvents PanelNC115 As RenlevoControls.PanelNC
	''' <summary>
	''' Each I-suffixed label control has an unsuffixed partner with the same stem. GLabel has
	''' SymbolSize, Font and Shift; VLabel has Length, Width, Shift and Font; SLabel has Shift, Font
	''' and SymbolSize. Keep each pair matched when one of them is added, renamed or removed.
	''' </summary>
	Friend WithEvents Spin_GLabelSymbolSizeI As RenlevoControls.SpinBoxNC
	Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents PanelNC120 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
	''' <summary>
	''' A text box value is a String. Under Option Strict Off a Text value can be assigned straight
	''' to a Double. The conversion follows the current culture's decimal separator and throws
	''' InvalidCastException for text that is not a number, including an empty box.
	''' </summary>
	Friend WithEvents TextBox_RefLineY2 As RenlevoControls.TextBoxNC
	Friend WithEvents LabelNC38 As RenlevoControls.LabelNC
	Friend WithEvents TextBox_RefLineX2 As RenlevoControls.TextBoxNC
	Friend WithEvents LabelNC43 As RenlevoControls.LabelNC
	Friend WithEvents TextBox_RefLineY1 As RenlevoControls.TextBoxNC
	Friend WithEvents LabelNC44 As RenlevoControls.LabelNC
	''' <summary>
	''' The reference-line boxes form two points, X1 and Y1, then X2 and Y2, declared in the order
	''' Y2, X2, Y1, X1. The symbol boxes TextBox_RefSymbolX and TextBox_RefSymbolY use the same
	''' naming for a single point.
	''' </summary>
	Friend WithEvents TextBox_RefLineX1 As RenlevoControls.TextBoxNC
	Friend WithEvents Btn_RefLine As RenlevoControls.SplitButton
	''' <summary>
	''' Three add and delete sets share a naming scheme: Btn_AddLine with Btn_DeleteLine and
	''' ListBox_ExtraLines, Btn_AddSymbol with Btn_DeleteSymbol and ListBox_ExtraSymbols, and
	''' Btn_AddComment with Btn_DeleteComment and ListBox_Comment.
	''' </summary>
	Friend WithEvents Btn_AddLine As RenlevoControls.ButtonNC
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
	''' <summary>
	''' The comment location is typed as text into two boxes, H and V, while the comment angle and
	''' shifts are spin boxes. Any numeric use of the location text follows the same string
	''' conversion rules as the reference-line boxes.
	''' </summary>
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
	Friend WithEvents Btn_GLabelShift As RenlevoControls.ButtonNC
	''' <summary>
	''' The custom-override check boxes use three prefixes: Check_GLabelCustom…, Check_VLabCustom…
	''' and Check_SLabCustom…. Check_SLabelCustomSize uses the longer SLabel form, so a search for
	''' one prefix misses the others.
	''' </summary>
	Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
	''' <summary>
	''' Each label kind, G, V and S, has its own color-source drop-down. The V kind also has
	''' DropDown_VLabelWidthSource.
	''' </summary>
	Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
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
	Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents Spin_VLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents Spin_VLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents DropDown_VLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents Btn_SLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents Label205 As RenlevoControls.LabelNC
	Friend WithEvents Check_SLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_SLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents HeadingUnderline62 As RenlevoControls.HeadingUnderline
	Friend WithEvents Panel14 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline61 As RenlevoControls.HeadingUnderline
	Friend WithEvents TextBox_ValueLineLabel As RenlevoControls.TextBoxNC
	Friend WithEvents TextBox_RefSymbolLabel As RenlevoControls.TextBoxNC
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
	''' <summary>
	''' Group legend settings end in Grp and reference-symbol settings end in RefSym, as in
	''' DropDown_LegendDispSymGrp and DropDown_LegendDispSymRefSym. The vertical-spacing drop-down
	''' exists only in the Grp form.
	''' </summary>
	Friend WithEvents DropDown_LegendVertSpacingGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
	Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents LabelNC41 As RenlevoControls.LabelNC
	Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents LabelNC65 As RenlevoControls.LabelNC
	Friend WithEvents Check_GLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents PanelNC137 As RenlevoControls.PanelNC
	''' <summary>
	''' The legend check boxes use the words Group, Value and RefSym, as in Check_LegendNewColGroup,
	''' Check_LegendNewColValue, Check_LegendNewColRefSym and the matching VSpace check boxes. Their
	''' spin boxes use GLab, VLab and RLab instead, as in Spin_GLabVSpace, Spin_VLabVSpace and
	''' Spin_RLabVSpace.
	''' </summary>
	Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_LegendShowGroup As RenlevoControls.CheckBoxNC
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
	Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
	Friend WithEvents Label230 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
	''' <summary>
	''' Several fields have similar order names. DropDown_LegendEntryOrder and
	''' ListBox_LegendEntryOrder go with Btn_LegendEntryOrderUp and Btn_LegendEntryOrderDown.
	''' Btn_LegendOrderUp and Btn_LegendOrderDown are separate controls, so a change to one Up and
	''' Down pair does not reach the other.
	''' </summary>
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
	Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
	Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
	Friend WithEvents Label174 As RenlevoControls.LabelNC
	''' <summary>
	''' This and the next two lists, like the three at 513 to 515, are standard CheckedListBox
	''' controls. Their ItemCheck event is raised before the check state changes. Inside a handler,
	''' CheckedItems and GetItemChecked still report the old state, and the new state is available
	''' only in e.NewValue.
	''' </summary>
	Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
	''' <summary>
	''' A CheckedListBox checks an item on the first click only when CheckOnClick is True. By
	''' default the first click selects the item and a second click toggles it. Check state is
	''' stored per item, so removing an item moves every later item, with its check, down one index.
	''' </summary>
	Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
	Friend WithEvents Label177 As RenlevoControls.LabelNC
	''' <summary>
	''' Items.Clear removes every check state along with the items. Items.Add appends an unchecked
	''' item unless the overload that takes a Boolean or a CheckState is used.
	''' </summary>
	Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
	Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
	Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
	''' <summary>
	''' The legend titles come in three sets of four, for Group, Value and RefSym: a
	''' TextBox_LegendTitle…, a Check_LegendTitle…, a Btn_LegendTitleLayout… and a
	''' Btn_LegendTitleFont…. Keep the sets matched by their last word.
	''' </summary>
	Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
	Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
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
	''' <summary>
	''' A Windows Forms timer raises Tick on the UI thread through the message loop, so handlers can
	''' use the controls without marshalling. A slow handler freezes the dialog, and ticks missed
	''' while it runs are not queued up to run afterwards. Setting Interval to zero or less throws
	''' ArgumentOutOfRangeException.
	''' </summary>
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents PanelNC159 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline8 As RenlevoControls.HeadingUnderline
	Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC42 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC45 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC56 As RenlevoControls.LabelNC
	Friend WithEvents TabControlNC2 As RenlevoControls.TabControlNC
	Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline21 As RenlevoControls.HeadingUnderline
	Friend WithEvents Label22 As RenlevoControls.LabelNC
	Friend WithEvents Label43 As RenlevoControls.LabelNC
	Friend WithEvents Label42 As RenlevoControls.LabelNC
	Friend WithEvents Label24 As RenlevoControls.LabelNC
	Friend WithEvents Label23 As RenlevoControls.LabelNC
	''' <summary>
	''' The Y axis has buttons for both major and minor tick counts, together with DropDown_ScaleY,
	''' DropDown_LogBaseY and DropDown_LogFormatY. Of these axis-specific controls, the X axis has
	''' only Btn_ExtendXAxis.
	''' </summary>
	Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
	Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
	Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
	Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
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
	Friend WithEvents Label107 As RenlevoControls.LabelNC
	Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
	Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
	Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
	Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
	Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
	Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
	Friend WithEvents Label111 As RenlevoControls.LabelNC
	''' <summary>
	''' The range combo boxes come in Min and Max pairs for YAxis, XLine, YLine and Data. The
	''' crossing combo boxes form a Left and Right pair for Y and a Top and Bottom pair for X. The
	''' grid combo boxes are XGrid1, XGrid2, YGrid1 and YGrid2.
	''' </summary>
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
	Friend WithEvents Combo_DataMax As RenlevoControls.ComboBoxNC
	Friend WithEvents Combo_DataMin As RenlevoControls.ComboBoxNC
	''' <summary>
	''' Btn_ExNewData, Check_ExActualSize, PanelCurved_ExHide and Btn_ExHide are the only fields
	''' with the Ex prefix. Btn_Detach and Panel_PicBox are declared next to them.
	''' </summary>
	Friend WithEvents Btn_ExNewData As RenlevoControls.ButtonNC
	Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_BackgroundFrame As RenlevoControls.SplitButton
	Friend WithEvents Check_BackgroundFill As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_InteriorFill As RenlevoControls.CheckBoxNC
	Friend WithEvents Panel_PicBox As RenlevoControls.PanelNC
	Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
	Friend WithEvents PanelCurved_ExHide As RenlevoControls.PanelCurvedNC
	Friend WithEvents Btn_ExHide As RenlevoControls.ButtonNC
	Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
	Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
	''' <summary>
	''' The Text property of a RichTextBox drops all formatting, while Rtf keeps it. Assigning text
	''' to Rtf that is not valid RTF throws ArgumentException.
	''' </summary>
	Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
	''' <summary>
	''' A menu item appears under another only while it is in that item's DropDownItems collection.
	''' Menu_File_New, Menu_File_Load, Menu_File_Save, Menu_File_OK and Menu_File_Cancel show under
	''' Menu_File only once they are added there.
	''' </summary>
	Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' _MnuFile_15 is a ToolStripSeparator, which draws a divider and cannot be selected with the
	''' mouse or keyboard. Its name does not follow the Menu_ pattern of the items around it.
	''' </summary>
	Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Panel_Help As RenlevoControls.PanelNC
	Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' The tab buttons and Btn_Help are the only ButtonOrange fields. Every other button field is
	''' ButtonNC or SplitButton.
	''' </summary>
	Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
	Friend WithEvents Check_GridBetweenX As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_GridBetweenX As RenlevoControls.SplitButton
	Friend WithEvents Check_SymbolLine As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_BarFill As RenlevoControls.ButtonNC
	Friend WithEvents Btn_BarBorder As RenlevoControls.ButtonNC
	Friend WithEvents Check_Symbol As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_BarSymbol As RenlevoControls.ButtonNC
	Friend WithEvents Check_BarFill As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_BarBorder As RenlevoControls.CheckBoxNC
	Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
	Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
	Friend WithEvents Btn_ConnectMeans As RenlevoControls.SplitButton
	Friend WithEvents Check_ConnectBetweenMeans As RenlevoControls.CheckBoxNC
	Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
	Friend WithEvents Btn_CumLineFormat As RenlevoControls.SplitButton
	Friend WithEvents Combo_OtherValue As RenlevoControls.ComboBoxNC
	Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
	Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
	Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
	''' <summary>
	''' Data labels have two sets. The first is Check_DataLabels with Btn_DataLabelFont,
	''' Btn_DataLabelLayout, Btn_DataLabelFormat and DropDown_DataLabelPosition. The Pct set is
	''' Check_DataLabelsPct with Btn_DataLabelFontPct, Btn_DataLabelLayoutPct and
	''' Btn_DataLabelFormatPct. Only the first set has a position drop-down.
	''' </summary>
	Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
	Friend WithEvents Btn_DataLabelLayout As RenlevoControls.ButtonNC
	Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_Stack As RenlevoControls.CheckBoxNC
	Friend WithEvents Check_Other As RenlevoControls.CheckBoxNC
	Friend WithEvents Btn_DataLabelLayoutPct As RenlevoControls.ButtonNC
	Friend WithEvents Btn_DataLabelFontPct As RenlevoControls.ButtonNC
	Friend WithEvents Check_DataLabelsPct As RenlevoControls.CheckBoxNC
	Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
	Friend WithEvents Combo_OtherLabel As RenlevoControls.ComboBoxNC
	Friend WithEvents DropDown_AxisScale As RenlevoControls.ComboBoxNC
	Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
	Friend WithEvents PanelNC50 As RenlevoControls.PanelNC
	Friend WithEvents DropDown_SortOrder As RenlevoControls.ComboBoxNC
	Friend WithEvents LabelNC69 As RenlevoControls.LabelNC
	Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
	Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
	Friend WithEvents Btn_DataLabelFormatPct As RenlevoControls.ButtonNC
	Friend WithEvents Btn_DataLabelFormat As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
	Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
	Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
	Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
	Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
	Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
	Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
	Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
	Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
	Friend WithEvents Spin_GapGroup As RenlevoControls.SpinBoxNC
	Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
	Friend WithEvents PanelNC192 As RenlevoControls.PanelNC
	Friend WithEvents HeadingUnderline47 As RenlevoControls.HeadingUnderline
	''' <summary>
	''' The orientation radio buttons use the Hort and Vert spelling, like the extra-line controls,
	''' and not the H and V used by the grid split buttons.
	''' </summary>
	Friend WithEvents Radio_OrientHort As RenlevoControls.RadioButtonNC
	Friend WithEvents Radio_OrientVert As RenlevoControls.RadioButtonNC
	Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
	Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
	Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
	''' <summary>
	''' This counter starts at 0. With the default integer overflow checks, going past 2,147,483,647
	''' throws OverflowException. Going below zero is allowed, so a rule that it stays non-negative
	''' has to be kept by the code that changes it.
	''' </summary>
	Private _pendingCount As Integer
	''' <summary>
	''' Both arrays are Nothing until assigned, and UBound on Nothing throws ArgumentNullException.
	''' An empty array has a UBound of -1. Nothing in the declarations ties the lengths of the two
	''' arrays together.
	''' </summary>
	Private _legendLabels As String()
	''' <summary>
	''' Allocating a String array gives slots that hold Nothing, not empty strings. ReDim without
	''' Preserve resets every element, and ReDim Preserve keeps existing elements but can resize
	''' only the last dimension.
	''' </summary>
	Private _legendValues As String()
	''' <summary>
	''' The field starts at 0, which is also the index of a real first item, so an unset value looks
	''' the same as a selection of that item. Windows Forms list controls use -1 to mean no
	''' selection.
	''' </summary>
	Private _selectedIndex As Integer
	''' <summary>
	''' Until assigned, this holds Nothing, not an empty string. In Visual Basic, the comparison
	''' _fileName = "" is True for Nothing as well, but calling a member such as Length on Nothing
	''' throws NullReferenceException. The same applies to _stringValue1 and _caption.
	''' </summary>
	Friend _fileName As String
	''' <summary>
	''' Integer fields are 0 when the form object is created, so 0 is what any read sees before the
	''' first assignment. The same holds for _ghostLinePart, _intValue6, _intValue7 and _intValue13.
	''' </summary>
	Private _ghostAction As Integer
	''' <summary>
	''' An enum field starts at the value 0 until it is set. This holds even if the enum declares no
	''' member with that value.
	''' </summary>
	Friend FormKind As Enums._FormType
	''' <summary>
	''' Friend, so any code in the assembly can change this count. It starts at 0.
	''' </summary>
	Friend _plotCount As Integer
	''' <summary>
	''' The settings fields from here to _bar, together with _meta, _symbolGroups and BoxPlot, are
	''' Friend, so any code in the assembly can overwrite them directly. Plain fields raise no
	''' change event, so a control that shows one of these values is refreshed only when code
	''' updates it explicitly. _axisParmsX and _axisParmsY share one type, so a change to that type
	''' affects both axes.
	''' </summary>
	Friend _axisParmsX As Reporting.LegendStructures.AxisParmsType
	Friend _axisParmsY As Reporting.LegendStructures.AxisParmsType
	Friend _symbolSettings As Reporting.LegendStructures.SymbolStructure
	Friend _textLine As Reporting.LegendStructures.TextLineStructure
	Friend _tickmark As Reporting.LegendStructures.TickmarkStructure
	Friend _fill As Reporting.LegendStructures.FillStructure
	Friend _fillGroups As Reporting.LegendStructures.FillGroupsStructure
	Friend _lineGroups As Reporting.LegendStructures.LineGroupsStructure
	Friend _lineEnds As Reporting.LegendStructures.LineAddEndsType
	Friend _numberFormat As Reporting.LegendStructures.NumberFormatStructure
	Friend _bar As Reporting.LegendStructures.BarType
	''' <summary>
	''' These Friend Integer fields start at 0. Under Option Strict Off they accept a Boolean, a
	''' Double or a numeric String through implicit conversion. A String such as "12" converts to
	''' 12, and a non-numeric String throws InvalidCastException.
	''' </summary>
	Friend _intValue1 As Integer
	Friend _intValue2 As Integer
	Friend _intValue3 As Integer
	Friend _intValue4 As Integer
	''' <summary>
	''' Option Strict Off lets this Double be assigned to any of the Integer fields without a cast.
	''' The conversion then works as CInt does: halves round to the even neighbour, so 2.5 becomes
	''' 2, 3.5 becomes 4 and -2.5 becomes -2. A value outside the Int32 range, or NaN, throws
	''' OverflowException instead of wrapping.
	''' </summary>
	Friend _doubleValue As Double
	Friend _ghostLinePart As Integer
	Friend _intValue6 As Integer
	Friend _meta As Reporting.LegendStructures.MetaType
	Friend _symbolGroups As Reporting.LegendStructures.SymbolGroupsStructure
	''' <summary>
	''' A Boolean starts as False. Under Option Strict Off any non-zero number assigned to it
	''' becomes True, so 2 and -1 both read as True.
	''' </summary>
	Friend _isFlagSet As Boolean
	''' <summary>
	''' BoxPlot is a Friend field like the settings fields, but like FormKind it is named without
	''' the leading underscore, so searches on the underscore pattern miss it.
	''' </summary>
	Friend BoxPlot As Reporting.LegendDrawing.BoxPlotInStructure
	Private _intValue7 As Integer
	''' <summary>
	''' These four fields are Integer, not Boolean. If a Boolean is assigned to one, which Option
	''' Strict Off allows, True is stored as -1 and False as 0. A test against 1 therefore never
	''' matches a value that was set from True.
	''' </summary>
	Private _hasMajorElementsAxes23 As Integer
	Private _hasMajorElementsAxes01 As Integer
	Private _hasMinorElementsAxes23 As Integer
	Private _hasMinorElementsAxes01 As Integer
	Private _barChart As Reporting.BarChartRenderer.BarChartStructure
	Private _stringValue1 As String
	''' <summary>
	''' Each of these control arrays is Nothing until it is allocated. Indexing one, looping over it
	''' with For Each, or reading its Length before then throws NullReferenceException. In Visual
	''' Basic, ReDim a(n) creates n + 1 slots numbered 0 to n, so ReDim a(3) gives four.
	''' </summary>
	Private _checkBoxArray As RenlevoControls.CheckBoxNC()
	Private _panelArray As RenlevoControls.PanelNC()
	Private _labelArray As RenlevoControls.LabelNC()
	Private _spinBoxArray As RenlevoControls.SpinBoxNC()
	Private _comboBoxArray As RenlevoControls.ComboBoxNC()
	Private _buttonArray As RenlevoControls.ButtonNC()
	''' <summary>
	''' _spinBoxArray and _spinBoxArray2 hold references, so one control can sit in both. Replacing
	''' a slot in one array does not change the slot in the other, although both can point to the
	''' same control.
	''' </summary>
	Private _spinBoxArray2 As RenlevoControls.SpinBoxNC()
	Private _splitButtonArray As RenlevoControls.SplitButton()
	Private _intValue13 As Integer
	''' <summary>
	''' Allocating an Integer array gives slots that start at 0. Erase sets the array variable back
	''' to Nothing rather than leaving an empty array.
	''' </summary>
	Private _intArray3 As Integer()
	Private _intArray4 As Integer()
	''' <summary>
	''' Both fields start at 0, so an unset value cannot be told apart from a stored distance of 0.
	''' </summary>
	Private _savedSplitterDistance As Integer
	Private _defaultSplitterDistance As Integer
	Private _caption As String
	''' <summary>
	''' A TabPage removed from its TabControl is still referenced here. Its Parent then becomes
	''' Nothing.
	''' </summary>
	Private _tabPageCurrent As System.Windows.Forms.TabPage

#End Region
End Class
End Namespace
