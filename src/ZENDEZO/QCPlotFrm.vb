' Declares the controls and working state of a tabbed Windows Forms form whose fields hold plot,
' axis, legend, label and number-format settings typed from ChartPresets and LegendStructures.
' Each control is a Friend WithEvents field, so event handlers bound with Handles clauses follow
' whichever instance the field holds, and code anywhere in the same assembly can reach the
' controls directly. The remaining fields are plain state. The Friend ones carry plot input and
' settings values that other code in the assembly can read or replace, and the Private ones hold
' counters, name arrays, flags and text. Every field starts at its type's default until code
' assigns it: Nothing for reference types, arrays and strings, 0 for Integer and False for
' Boolean.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every control field from here down is WithEvents, which Visual Basic implements as a
    ''' property. Assigning a new instance unhooks any Handles-clause handlers from the old object
    ''' and hooks them to the new one, and assigning Nothing unhooks them all. Until a control is
    ''' assigned, the field is Nothing, and reading a member through it throws
    ''' NullReferenceException. Fields are declared in no particular order, and that order has no
    ''' effect on layout, z-order or tab order, which come from how controls are added and
    ''' configured.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As PanelFormBack
    ''' <summary>
    ''' A SplitContainer places its children in Panel1 and Panel2. SplitterDistance is measured in
    ''' pixels from the left edge when Orientation is Vertical and from the top edge when it is
    ''' Horizontal.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Assigning a SplitterDistance that leaves either panel below its minimum size raises an
    ''' exception instead of clamping, so computed distances need checking against the container
    ''' size first.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents TabButtonsPanel As PanelNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents Panel_Buttons As PanelNC
    ''' <summary>
    ''' Btn_Cancel and Btn_OK are ButtonNC fields; nothing in these declarations sets a DialogResult
    ''' or makes either button the form's accept or cancel button.
    ''' </summary>
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    ''' <summary>
    ''' Thirteen ButtonOrange fields named TabButton_1 through TabButton_13 are declared, scattered
    ''' out of numeric order. They share that numbering with the TabPage_ and TabPanel_ series, but
    ''' the match is by name only, and nothing here links a button to a page.
    ''' </summary>
    Friend WithEvents TabButton_12 As ButtonOrange
    Friend WithEvents TabButton_10 As ButtonOrange
    Friend WithEvents TabButton_6 As ButtonOrange
    Friend WithEvents TabButton_2 As ButtonOrange
    Friend WithEvents TabButton_1 As ButtonOrange
    Friend WithEvents TabButton_3 As ButtonOrange
    Friend WithEvents TabButton_4 As ButtonOrange
    Friend WithEvents TabButton_9 As ButtonOrange
    Friend WithEvents TabButton_5 As ButtonOrange
    Friend WithEvents TabButton_7 As ButtonOrange
    ''' <summary>
    ''' TabControl1 is the standard WinForms TabControl. SelectedIndex is -1 when the control has no
    ''' pages, and changing SelectedIndex or SelectedTab raises SelectedIndexChanged, so code that
    ''' switches pages from a handler can re-enter it.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' TabPage_1 through TabPage_13 and TabPanel_1 through TabPanel_13 are thirteen fields each,
    ''' and they keep the underscore. They are separate members from the TabPage1, TabPage2 and
    ''' similar fields declared further down without one, so a Handles clause or lookup has to use
    ''' the exact spelling.
    ''' </summary>
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As PanelLabelTop
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As PanelLabelTop
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As PanelLabelTop
    Friend WithEvents TabPanel_12 As PanelLabelTop
    Friend WithEvents Panel4 As PanelNC
    Friend WithEvents PanelBlueTop1 As PanelBlueTop
    ''' <summary>
    ''' Label1 to Label5 and the many LabelNC, HeadingLine and HeadingUnderline fields are declared
    ''' WithEvents like the rest, although no handler is required for them to display.
    ''' </summary>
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
    ''' The Combo_Legend, Btn_LegendFont and Btn_LegendShift fields follow the title pattern used
    ''' for each title position below: a check box, a combo box, a font button and a shift button
    ''' sharing one suffix. Check_Legend is the check box that goes with this set.
    ''' </summary>
    Friend WithEvents Combo_Legend As ComboBoxNC
    Friend WithEvents Btn_LegendFont As ButtonNC
    ''' <summary>
    ''' Each title position has four fields sharing one suffix: TitleTop1, TitleTop2, TitleBottom1,
    ''' TitleBottom2, and the Left and Right pairs declared further down, with Check_, Combo_,
    ''' Btn_…Font and Btn_…Shift versions. Adding or renaming a position means keeping all four
    ''' names in step with any Handles clauses that refer to them.
    ''' </summary>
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
    ''' SplitButton is not a System.Windows.Forms type, so this name resolves through the imported
    ''' namespaces. How its button part and menu part raise events is defined by that type.
    ''' </summary>
    Friend WithEvents Btn_InteriorFill As SplitButton
    Friend WithEvents Btn_BackgroundFill As SplitButton
    ''' <summary>
    ''' The grid and reference-line check boxes use X/Y and Hort/Vert suffixes, while the
    ''' SplitButtons further down use Btn_GridMajorH, Btn_GridMajorV and similar H/V names. The
    ''' names alone do not fix which check box pairs with which button, so pairings must be traced
    ''' through the handlers.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As CheckBoxNC
    Friend WithEvents Check_MinorGridX As CheckBoxNC
    Friend WithEvents Check_Line1Hort As CheckBoxNC
    Friend WithEvents Check_Line2Vert As CheckBoxNC
    Friend WithEvents Check_MajorGridY As CheckBoxNC
    Friend WithEvents Check_Line1Vert As CheckBoxNC
    Friend WithEvents Check_MinorGridY As CheckBoxNC
    Friend WithEvents Check_Line2Hort As CheckBoxNC
    Friend WithEvents PanelNC7 As PanelNC
    ''' <summary>
    ''' Axis label settings come in per-side sets of Combo_…Label, Check_…Label, Btn_…AxisLabelFont
    ''' and Btn_…LabelShift for Left, Top, Bottom and Right, declared here and further down in mixed
    ''' order.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLabelFont As ButtonNC
    Friend WithEvents Combo_LeftLabel As ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As ButtonNC
    Friend WithEvents Combo_TopLabel As ComboBoxNC
    Friend WithEvents Check_BottomLabel As CheckBoxNC
    Friend WithEvents Check_RightLabel As CheckBoxNC
    Friend WithEvents Check_LeftLabel As CheckBoxNC
    Friend WithEvents Panel50 As PanelNC
    Friend WithEvents Check_RightLine As CheckBoxNC
    Friend WithEvents Check_LeftLine As CheckBoxNC
    ''' <summary>
    ''' The tick buttons come in Major and Minor versions for each of the four sides: Top and Left
    ''' here, Right and Bottom further down. That makes eight fields in all.
    ''' </summary>
    Friend WithEvents Btn_TopMinorTick As ButtonNC
    Friend WithEvents Btn_TopMajorTick As ButtonNC
    Friend WithEvents Btn_LeftMajorTick As ButtonNC
    Friend WithEvents Btn_LeftMinorTick As ButtonNC
    ''' <summary>
    ''' The reference-label buttons come in Font, Shift and, further down, Format versions for each
    ''' of Left, Right, Top and Bottom, so twelve fields in all share the RefLab naming.
    ''' </summary>
    Friend WithEvents Btn_LeftRefLabFont As ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As ButtonNC
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As PanelLabelTop
    ''' <summary>
    ''' The tick check boxes cover MajorTicks, MinorTicks and TickLabels for each of Left, Right,
    ''' Top and Bottom, which makes twelve fields. They sit beside the Check_…Line axis-line boxes
    ''' for the same four sides.
    ''' </summary>
    Friend WithEvents Check_MajorTicksRight As CheckBoxNC
    Friend WithEvents Check_MajorTicksLeft As CheckBoxNC
    Friend WithEvents Check_MinorTicksRight As CheckBoxNC
    Friend WithEvents Check_MinorTicksLeft As CheckBoxNC
    Friend WithEvents Check_TickLabelsRight As CheckBoxNC
    Friend WithEvents Check_TickLabelsLeft As CheckBoxNC
    Friend WithEvents Check_BottomLine As CheckBoxNC
    Friend WithEvents Check_TopLine As CheckBoxNC
    Friend WithEvents Check_TickLabelsBottom As CheckBoxNC
    Friend WithEvents Check_TickLabelsTop As CheckBoxNC
    Friend WithEvents Check_MajorTicksBottom As CheckBoxNC
    Friend WithEvents Check_MajorTicksTop As CheckBoxNC
    Friend WithEvents Check_MinorTicksBottom As CheckBoxNC
    Friend WithEvents Check_MinorTicksTop As CheckBoxNC
    Friend WithEvents Check_TopLabel As CheckBoxNC
    ''' <summary>
    ''' The axis-line and grid SplitButtons are declared here as ten fields: four axis lines, two
    ''' vertical and two horizontal reference lines, and the H and V major and minor grids. Their
    ''' click and drop-down events come from the SplitButton type.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLine As SplitButton
    Friend WithEvents Btn_BottomAxisLine As SplitButton
    Friend WithEvents Btn_Line2Vert As SplitButton
    Friend WithEvents Btn_Line1Vert As SplitButton
    Friend WithEvents Btn_GridMinorV As SplitButton
    Friend WithEvents Btn_GridMajorV As SplitButton
    Friend WithEvents Btn_Line2Hort As SplitButton
    Friend WithEvents Btn_Line1Hort As SplitButton
    Friend WithEvents Btn_GridMinorH As SplitButton
    Friend WithEvents Btn_GridMajorH As SplitButton
    ''' <summary>
    ''' The shift buttons are ButtonNC fields named after the element they belong to; they are
    ''' separate from the font buttons with the same prefix, so each needs its own handler binding.
    ''' </summary>
    Friend WithEvents Btn_TopLabelShift As ButtonNC
    Friend WithEvents Btn_LeftLabelShift As ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As ButtonNC
    Friend WithEvents Btn_LeftRefLabShift As ButtonNC
    Friend WithEvents Btn_BottomRefLabShift As ButtonNC
    Friend WithEvents Btn_LegendShift As ButtonNC
    Friend WithEvents Btn_BottomLabelShift As ButtonNC
    Friend WithEvents Combo_BottomLabel As ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As ButtonNC
    Friend WithEvents Btn_RightLabelShift As ButtonNC
    Friend WithEvents Combo_RightLabel As ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As ButtonNC
    Friend WithEvents Btn_RightAxisLine As SplitButton
    Friend WithEvents Btn_TopAxisLine As SplitButton
    Friend WithEvents Btn_RightRefLabShift As ButtonNC
    Friend WithEvents Btn_RightRefLabFont As ButtonNC
    Friend WithEvents Btn_TopRefLabShift As ButtonNC
    Friend WithEvents Btn_TopRefLabFont As ButtonNC
    Friend WithEvents Btn_RightMinorTick As ButtonNC
    Friend WithEvents Btn_RightMajorTick As ButtonNC
    Friend WithEvents Btn_BottomMinorTick As ButtonNC
    Friend WithEvents Btn_BottomMajorTick As ButtonNC
    ''' <summary>
    ''' Left and right titles repeat the four-field title pattern with suffixes TitleRight1,
    ''' TitleRight2, TitleLeft1 and TitleLeft2, giving sixteen fields across the two sides.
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
    ''' TabButton_11 completes the 1 to 13 button series together with TabButton_13 and TabButton_8
    ''' declared below; TabPage_11 and TabPanel_11 carry the same number.
    ''' </summary>
    Friend WithEvents TabButton_11 As ButtonOrange
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
    ''' <summary>
    ''' The PanelNC fields with bare numbers act only as containers for other controls as far as
    ''' these declarations show; their numbers are not contiguous and carry no ordering.
    ''' </summary>
    Friend WithEvents PanelNC40 As PanelNC
    Friend WithEvents HeadingUnderline17 As HeadingUnderline
    Friend WithEvents LabelNC29 As LabelNC
    Friend WithEvents LabelNC30 As LabelNC
    Friend WithEvents LabelNC31 As LabelNC
    Friend WithEvents LabelNC34 As LabelNC
    Friend WithEvents PanelNC10 As PanelNC
    Friend WithEvents HeadingUnderline12 As HeadingUnderline
    Friend WithEvents LabelNC6 As LabelNC
    Friend WithEvents PanelNC37 As PanelNC
    Friend WithEvents PanelNC32 As PanelNC
    Friend WithEvents PanelNC31 As PanelNC
    Friend WithEvents PanelNC28 As PanelNC
    Friend WithEvents PanelNC15 As PanelNC
    Friend WithEvents PanelNC8 As PanelNC
    Friend WithEvents PanelNC39 As PanelNC
    Friend WithEvents PanelNC38 As PanelNC
    Friend WithEvents PanelNC47 As PanelNC
    Friend WithEvents PanelNC46 As PanelNC
    Friend WithEvents PanelNC61 As PanelNC
    Friend WithEvents PanelNC62 As PanelNC
    Friend WithEvents PanelNC65 As PanelNC
    Friend WithEvents PanelNC64 As PanelNC
    Friend WithEvents PanelNC63 As PanelNC
    ''' <summary>
    ''' TabButton_13 and TabButton_8 are declared here, apart from the rest of the button series,
    ''' together with TabPage_8, TabPage_13 and their TabPanel_ fields.
    ''' </summary>
    Friend WithEvents TabButton_13 As ButtonOrange
    Friend WithEvents TabButton_8 As ButtonOrange
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As PanelLabelTop
    Friend WithEvents TabPanel_13 As PanelLabelTop
    Friend WithEvents PanelNC2 As PanelNC
    Friend WithEvents HeadingUnderline5 As HeadingUnderline
    Friend WithEvents PanelNC3 As PanelNC
    Friend WithEvents HeadingUnderline15 As HeadingUnderline
    Friend WithEvents PanelNC23 As PanelNC
    Friend WithEvents HeadingUnderline19 As HeadingUnderline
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
    Friend WithEvents LabelNC10 As LabelNC
    Friend WithEvents PanelNC106 As PanelNC
    Friend WithEvents HeadingUnderline46 As HeadingUnderline
    Friend WithEvents LabelNC11 As LabelNC
    Friend WithEvents LabelNC16 As LabelNC
    Friend WithEvents HeadingUnderline42 As HeadingUnderline
    ''' <summary>
    ''' Spin_IntTransparency and Spin_BGTransparency are SpinBoxNC fields; their range, step and
    ''' value type are whatever the SpinBoxNC control is configured with.
    ''' </summary>
    Friend WithEvents Spin_IntTransparency As SpinBoxNC
    Friend WithEvents Spin_BGTransparency As SpinBoxNC
    Friend WithEvents Label20 As LabelNC
    Friend WithEvents HeadingUnderline44 As HeadingUnderline
    Friend WithEvents Label162 As LabelNC
    Friend WithEvents Label163 As LabelNC
    Friend WithEvents HeadingUnderline43 As HeadingUnderline
    ''' <summary>
    ''' The legend box has a frame pair and a fill pair, each made of a check box and a SplitButton,
    ''' plus its own transparency spin box, mirroring the background and interior settings declared
    ''' further down.
    ''' </summary>
    Friend WithEvents Check_LegendFrame As CheckBoxNC
    Friend WithEvents Btn_LegendFrame As SplitButton
    Friend WithEvents Spin_LegendTransparency As SpinBoxNC
    Friend WithEvents Label157 As LabelNC
    Friend WithEvents Btn_LegendFill As SplitButton
    Friend WithEvents Check_LegendFill As CheckBoxNC
    Friend WithEvents PanelNC109 As PanelNC
    ''' <summary>
    ''' A ContextMenuStrip appears either through an explicit Show call or by being assigned to a
    ''' control's ContextMenuStrip property. Its Opening event can be cancelled to keep it from
    ''' appearing.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' Eleven menu items named TMS6_1 through TMS6_11 are declared; their Click events reach
    ''' handlers only through Handles clauses or AddHandler that name these fields.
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
    ''' <summary>
    ''' Spin_LegendShiftH and Spin_LegendShiftV are a horizontal and vertical pair; Spin_DataWidth
    ''' and Spin_DataHeight form another pair.
    ''' </summary>
    Friend WithEvents Spin_LegendShiftH As SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As SpinBoxNC
    Friend WithEvents Spin_DataWidth As SpinBoxNC
    Friend WithEvents Spin_DataHeight As SpinBoxNC
    ''' <summary>
    ''' A second series of eleven items uses the prefix TSM2_ rather than TMS; the two spellings are
    ''' distinct identifiers, so a handler written for one series will not compile against the other
    ''' name.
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
    ''' <summary>
    ''' Spin_LegendMarginLeft belongs with Spin_LegendMarginRight, Spin_LegendMarginTop and
    ''' Spin_LegendMarginBottom declared below. These are separate from the Spin_LegMargIn… fields,
    ''' whose names carry "In".
    ''' </summary>
    Friend WithEvents Spin_LegendMarginLeft As SpinBoxNC
    ''' <summary>
    ''' TabPage4, TabPage8 and TabPage9 have no underscore, so they are not the TabPage_4, TabPage_8
    ''' and TabPage_9 fields of the numbered series.
    ''' </summary>
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Radio_1 through Radio_21 are declared here out of numeric order, and Radio_22 to Radio_25
    ''' further down, giving twenty-five RadioButtonNC fields. Their numbers alone say nothing about
    ''' grouping, which depends on the container each one is placed in.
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
    Friend WithEvents Btn_GLabelFontI As ButtonNC
    ''' <summary>
    ''' The reference-line coordinates arrive as text. Any numeric use needs a conversion, and CDbl
    ''' on text that is not a number throws InvalidCastException, while Double.TryParse returns
    ''' False and leaves the result at zero.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As TextBoxNC
    Friend WithEvents TextBox_RefLineX2 As TextBoxNC
    Friend WithEvents TextBox_RefLineY1 As TextBoxNC
    Friend WithEvents TextBox_RefLineX1 As TextBoxNC
    Friend WithEvents Btn_RefLine As SplitButton
    ''' <summary>
    ''' Btn_AddLine, Btn_AddComment and Btn_AddSymbol are matched by Btn_DeleteLine,
    ''' Btn_DeleteComment and Btn_DeleteSymbol further down, and by the ListBox_ExtraLines,
    ''' ListBox_Comment and ListBox_ExtraSymbols checked lists.
    ''' </summary>
    Friend WithEvents Btn_AddLine As ButtonNC
    Friend WithEvents Btn_AddComment As ButtonNC
    Friend WithEvents Btn_CommentFont As ButtonNC
    ''' <summary>
    ''' The comment text, its H and V location boxes, its angle spin box and its H and V shift spin
    ''' boxes form one set. The location boxes are text and need the same conversion care as the
    ''' reference-line boxes.
    ''' </summary>
    Friend WithEvents TextBox_Comment As TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As TextBoxNC
    Friend WithEvents Spin_CommentAngle As SpinBoxNC
    Friend WithEvents Spin_CommentShiftV As SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As SpinBoxNC
    Friend WithEvents Btn_AddSymbol As ButtonNC
    ''' <summary>
    ''' TextBox_RefSymbolX and TextBox_RefSymbolY hold a symbol position as text; Btn_RefSym is the
    ''' SplitButton that sits with them.
    ''' </summary>
    Friend WithEvents TextBox_RefSymbolY As TextBoxNC
    Friend WithEvents TextBox_RefSymbolX As TextBoxNC
    Friend WithEvents Btn_RefSym As SplitButton
    ''' <summary>
    ''' The label settings come in four families, GLabel, TLabel, VLabel and SLabel. Each family has
    ''' a plain set of font, shift and color-source controls and a second set whose names end in I,
    ''' such as Btn_GLabelFontI, plus custom-setting check boxes.
    ''' </summary>
    Friend WithEvents TextBox_GLabelText As TextBoxNC
    Friend WithEvents Btn_GLabelFont As ButtonNC
    Friend WithEvents Btn_GLabelShiftI As ButtonNC
    Friend WithEvents Panel2 As PanelNC
    Friend WithEvents HeadingUnderline38 As HeadingUnderline
    Friend WithEvents Btn_GLabelShift As ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As CheckBoxNC
    Friend WithEvents Panel5 As PanelNC
    Friend WithEvents HeadingUnderline39 As HeadingUnderline
    Friend WithEvents Label173 As LabelNC
    ''' <summary>
    ''' DropDown_GLabelColorSource is a ComboBoxNC like the other DropDown_ fields. The prefix
    ''' differs from Combo_ only by name.
    ''' </summary>
    Friend WithEvents DropDown_GLabelColorSource As ComboBoxNC
    Friend WithEvents PanelNC75 As PanelNC
    Friend WithEvents PanelNC13 As PanelNC
    Friend WithEvents Check_TLabelCustomLayout As CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As CheckBoxNC
    Friend WithEvents HeadingUnderline52 As HeadingUnderline
    Friend WithEvents Panel9 As PanelNC
    Friend WithEvents Label187 As LabelNC
    Friend WithEvents HeadingUnderline56 As HeadingUnderline
    Friend WithEvents Panel10 As PanelNC
    Friend WithEvents LabelNC40 As LabelNC
    ''' <summary>
    ''' DropDown_TLabelWidthSource and DropDown_TLabelColorSource belong to the TLabel family;
    ''' Spin_TLabelWidth and Spin_TLabelLength, with their I-suffixed counterparts, hold width and
    ''' length values.
    ''' </summary>
    Friend WithEvents DropDown_TLabelWidthSource As ComboBoxNC
    Friend WithEvents Label191 As LabelNC
    Friend WithEvents DropDown_TLabelColorSource As ComboBoxNC
    Friend WithEvents Btn_TLabelShift As ButtonNC
    Friend WithEvents Btn_TLabelFont As ButtonNC
    Friend WithEvents HeadingUnderline57 As HeadingUnderline
    Friend WithEvents Spin_TLabelWidthI As SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As ButtonNC
    Friend WithEvents Btn_TLabelFontI As ButtonNC
    Friend WithEvents Spin_TLabelLengthI As SpinBoxNC
    ''' <summary>
    ''' Check_TLabelCustomLength and Check_TLabelCustomWidth go with the I-suffixed length and width
    ''' spin boxes declared above them.
    ''' </summary>
    Friend WithEvents Check_TLabelCustomLength As CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As CheckBoxNC
    Friend WithEvents Spin_TLabelLength As SpinBoxNC
    Friend WithEvents Label178 As LabelNC
    Friend WithEvents Spin_TLabelWidth As SpinBoxNC
    Friend WithEvents PanelNC76 As PanelNC
    ''' <summary>
    ''' Combo_TrendLineLabel is a ComboBoxNC separate from the TLabel controls. Its relation to them
    ''' is not fixed by these declarations.
    ''' </summary>
    Friend WithEvents Combo_TrendLineLabel As ComboBoxNC
    Friend WithEvents Label185 As LabelNC
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As PanelNC
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC82 As PanelNC
    Friend WithEvents PanelNC91 As PanelNC
    Friend WithEvents PanelNC92 As PanelNC
    Friend WithEvents Panel13 As PanelNC
    Friend WithEvents Label202 As LabelNC
    ''' <summary>
    ''' The VLabel family repeats the color-source, shift and font pattern, and adds length and
    ''' width spin boxes with a width-source drop-down further down.
    ''' </summary>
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
    Friend WithEvents Spin_VLabelLengthI As SpinBoxNC
    Friend WithEvents Spin_VLabelWidthI As SpinBoxNC
    Friend WithEvents Btn_VLabelShiftI As ButtonNC
    Friend WithEvents Btn_VLabelFontI As ButtonNC
    Friend WithEvents Label186 As LabelNC
    ''' <summary>
    ''' The VLabel custom check boxes use the shorter VLab prefix, as in Check_VLabCustomLength. The
    ''' SLabel family does the same with Check_SLabCustomLayout, while the TLabel and GLabel boxes
    ''' spell out Label, so names must be copied exactly.
    ''' </summary>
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
    ''' <summary>
    ''' The SLabel family adds symbol-size spin boxes, a plain one and an I-suffixed one, plus
    ''' Check_SLabelCustomSize, which spells out Label, unlike the other SLab check boxes.
    ''' </summary>
    Friend WithEvents Btn_SLabelShiftI As ButtonNC
    Friend WithEvents Btn_SLabelFontI As ButtonNC
    Friend WithEvents Label205 As LabelNC
    Friend WithEvents Check_SLabCustomLayout As CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As CheckBoxNC
    Friend WithEvents HeadingUnderline62 As HeadingUnderline
    Friend WithEvents Panel14 As PanelNC
    Friend WithEvents HeadingUnderline61 As HeadingUnderline
    ''' <summary>
    ''' TextBox_ValueLineLabel and TextBox_RefSymbolLabel hold free text; their Text is an empty
    ''' String, not Nothing, once the controls exist.
    ''' </summary>
    Friend WithEvents TextBox_ValueLineLabel As TextBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As TextBoxNC
    Friend WithEvents Radio_25 As RadioButtonNC
    Friend WithEvents Radio_24 As RadioButtonNC
    Friend WithEvents Radio_23 As RadioButtonNC
    Friend WithEvents Radio_22 As RadioButtonNC
    ''' <summary>
    ''' The legend layout controls split into outer margins (Spin_LegendMargin…), inner margins
    ''' (Spin_LegMargIn…), spacing before and after, and the margin between symbol and text.
    ''' </summary>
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
    ''' <summary>
    ''' Spin_LegMargInBetweenColumns and the four Spin_LegMargIn edge spin boxes use the shortened
    ''' LegMargIn prefix, unlike the Spin_LegendMargin… outer-margin fields.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As SpinBoxNC
    ''' <summary>
    ''' The legend drop-downs choose vertical spacing, line display, symbol display and size sources
    ''' for the groups. Their selected index is -1 until an item is selected.
    ''' </summary>
    Friend WithEvents DropDown_LegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents LabelNC64 As LabelNC
    Friend WithEvents DropDown_LegendDispLineGrp As ComboBoxNC
    Friend WithEvents LabelNC65 As LabelNC
    ''' <summary>
    ''' The new-column check boxes come in four: Check_LegendNewColValue and
    ''' Check_LegendNewColRefSym here, Check_LegendNewColGroup and Check_LegendNewColTrend below.
    ''' </summary>
    Friend WithEvents Check_LegendNewColValue As CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As CheckBoxNC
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
    ''' DropDown_NumLegendColumns gives the column count as a list choice. Its text or index needs
    ''' converting before use as a number.
    ''' </summary>
    Friend WithEvents DropDown_NumLegendColumns As ComboBoxNC
    Friend WithEvents Label230 As LabelNC
    Friend WithEvents LabelNC58 As LabelNC
    Friend WithEvents DropDown_LegendEntryOrder As ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As CheckBoxNC
    Friend WithEvents Label231 As LabelNC
    Friend WithEvents PanelNC139 As PanelNC
    ''' <summary>
    ''' Check_LegendShowTitle2 with Combo_Legend2, Btn_Legend2Font and Btn_Legend2Shift form a
    ''' second legend title set beside Check_LegendShowTitle.
    ''' </summary>
    Friend WithEvents Check_LegendShowTitle2 As CheckBoxNC
    Friend WithEvents PanelNC101 As PanelNC
    Friend WithEvents Btn_Legend2Shift As ButtonNC
    Friend WithEvents Combo_Legend2 As ComboBoxNC
    Friend WithEvents Btn_Legend2Font As ButtonNC
    Friend WithEvents Check_LegendShowTitle As CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As CheckBoxNC
    ''' <summary>
    ''' Each of the four legend sections, Group, Trend, Value and RefSym, has a vertical-space spin
    ''' box paired with a Check_LegendVSpace… check box.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As CheckBoxNC
    Friend WithEvents Spin_TLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As CheckBoxNC
    Friend WithEvents Spin_VLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As CheckBoxNC
    Friend WithEvents Spin_RLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As SpinBoxNC
    Friend WithEvents Label174 As LabelNC
    ''' <summary>
    ''' A CheckedListBox raises ItemCheck before the check state changes. Inside that handler
    ''' CheckedItems and GetItemChecked still report the old state, and the coming state is in the
    ''' event's NewValue.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As CheckedListBox
    Friend WithEvents ListBox_LegendExtraSymbols As CheckedListBox
    Friend WithEvents ListBox_LegendExtraLines As CheckedListBox
    Friend WithEvents ListBox_GroupLegend As CheckedListBox
    Friend WithEvents Label177 As LabelNC
    ''' <summary>
    ''' CheckOnClick defaults to False on a CheckedListBox, so the first click selects an item and a
    ''' second click toggles its check box unless the property is set.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As CheckedListBox
    Friend WithEvents ListBox_Comment As CheckedListBox
    Friend WithEvents PanelNC103 As PanelNC
    ''' <summary>
    ''' Each legend section title, Group, Trend, Value and RefSym, has a text box, a check box and
    ''' Layout and Font buttons: four fields per section and sixteen in all.
    ''' </summary>
    Friend WithEvents TextBox_LegendTitleGroup As TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutGroup As ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As ButtonNC
    Friend WithEvents PanelNC114 As PanelNC
    Friend WithEvents Btn_LegendTitleLayoutTrend As ButtonNC
    Friend WithEvents Btn_LegendTitleFontTrend As ButtonNC
    Friend WithEvents TextBox_LegendTitleTrend As TextBoxNC
    Friend WithEvents Check_LegendTitleTrend As CheckBoxNC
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
    ''' <summary>
    ''' TabControlNC2 is a TabControlNC rather than the standard TabControl used for TabControl1.
    ''' The plain TabPage1, TabPage2 and TabPage7 fields are declared beside it.
    ''' </summary>
    Friend WithEvents TabControlNC2 As TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC45 As PanelNC
    Friend WithEvents HeadingUnderline21 As HeadingUnderline
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As LabelNC
    Friend WithEvents Label43 As LabelNC
    Friend WithEvents Label42 As LabelNC
    Friend WithEvents Label24 As LabelNC
    Friend WithEvents Label23 As LabelNC
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label104 As LabelNC
    ''' <summary>
    ''' The tick-count and axis-extension buttons have X and Y versions. DropDown_ScaleX and
    ''' DropDown_ScaleY, with their LogBase and LogFormat drop-downs, choose scale settings per
    ''' axis.
    ''' </summary>
    Friend WithEvents Btn_NumberMajorTicksX As ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As ButtonNC
    Friend WithEvents Btn_ExtendYAxis As ButtonNC
    Friend WithEvents Btn_ExtendXAxis As ButtonNC
    Friend WithEvents Btn_NumberMinorTicksX As ButtonNC
    Friend WithEvents DropDown_ScaleX As ComboBoxNC
    Friend WithEvents DropDown_LogBaseX As ComboBoxNC
    Friend WithEvents DropDown_LogFormatX As ComboBoxNC
    Friend WithEvents DropDown_ScaleY As ComboBoxNC
    Friend WithEvents DropDown_LogBaseY As ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As ComboBoxNC
    Friend WithEvents Btn_NumberMinorTicksY As ButtonNC
    ''' <summary>
    ''' ListBox_LegendEntryOrder is a ListBoxNC with up and down buttons. Moving an entry in a list
    ''' box means removing and reinserting it, which changes SelectedIndex.
    ''' </summary>
    Friend WithEvents Btn_LegendEntryOrderDown As ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As ButtonNC
    Friend WithEvents ListBox_LegendEntryOrder As ListBoxNC
    Friend WithEvents Btn_DeleteLine As ButtonNC
    Friend WithEvents Btn_DeleteSymbol As ButtonNC
    Friend WithEvents Btn_DeleteComment As ButtonNC
    Friend WithEvents Btn_PaintDown As ButtonNC
    Friend WithEvents Btn_PaintUp As ButtonNC
    ''' <summary>
    ''' ListBox_DrawOrder has four buttons, Btn_PaintUp, Btn_PaintDown, Btn_PaintFirst and
    ''' Btn_PaintLast, named for moving entries within it.
    ''' </summary>
    Friend WithEvents ListBox_DrawOrder As ListBoxNC
    Friend WithEvents Btn_PaintLast As ButtonNC
    Friend WithEvents Btn_PaintFirst As ButtonNC
    ''' <summary>
    ''' The axis and line minimum and maximum combo boxes come in X and Y pairs. As ComboBoxNC
    ''' fields, their typed text is not limited to list items.
    ''' </summary>
    Friend WithEvents Combo_XAxisMax As ComboBoxNC
    Friend WithEvents Combo_XAxisMin As ComboBoxNC
    Friend WithEvents Combo_YAxisMax As ComboBoxNC
    Friend WithEvents Combo_YAxisMin As ComboBoxNC
    Friend WithEvents Combo_XLineMax As ComboBoxNC
    Friend WithEvents Combo_XLineMin As ComboBoxNC
    Friend WithEvents Combo_YLineMax As ComboBoxNC
    Friend WithEvents Combo_YLineMin As ComboBoxNC
    ''' <summary>
    ''' The crossing combo boxes are named for where each axis crosses the other, left and right for
    ''' Y and top and bottom for X. Combo_XGrid1, Combo_XGrid2, Combo_YGrid1 and Combo_YGrid2 are
    ''' declared alongside them.
    ''' </summary>
    Friend WithEvents Combo_YCrossesXLeft As ComboBoxNC
    Friend WithEvents Combo_YCrossesXRight As ComboBoxNC
    Friend WithEvents Combo_XCrossesYTop As ComboBoxNC
    Friend WithEvents Combo_XCrossesYBottom As ComboBoxNC
    Friend WithEvents Combo_XGrid2 As ComboBoxNC
    Friend WithEvents Combo_YGrid2 As ComboBoxNC
    Friend WithEvents Combo_YGrid1 As ComboBoxNC
    Friend WithEvents Combo_XGrid1 As ComboBoxNC
    Friend WithEvents LabelNC23 As LabelNC
    Friend WithEvents LabelNC22 As LabelNC
    Friend WithEvents LabelNC24 As LabelNC
    Friend WithEvents LabelNC27 As LabelNC
    Friend WithEvents LabelNC25 As LabelNC
    Friend WithEvents HeadingUnderline6 As HeadingUnderline
    ''' <summary>
    ''' The background frame and fill check boxes, with Check_InteriorFill, pair with
    ''' Btn_BackgroundFrame, Btn_BackgroundFill and Btn_InteriorFill declared earlier.
    ''' </summary>
    Friend WithEvents Check_BackgroundFrame As CheckBoxNC
    Friend WithEvents Btn_BackgroundFrame As SplitButton
    Friend WithEvents PanelNC70 As PanelNC
    Friend WithEvents HeadingUnderline30 As HeadingUnderline
    Friend WithEvents Check_BackgroundFill As CheckBoxNC
    Friend WithEvents PanelNC80 As PanelNC
    Friend WithEvents LabelNC33 As LabelNC
    Friend WithEvents Check_InteriorFill As CheckBoxNC
    Friend WithEvents PanelNC71 As PanelNC
    ''' <summary>
    ''' SplitContainer3 is the third split container. The same SplitterDistance range rules apply to
    ''' it as to the first two.
    ''' </summary>
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As PanelBlueBorder
    Friend WithEvents PanelNC104 As PanelNC
    ''' <summary>
    ''' PicBox is a PictureBoxNC inside Panel_PicBox. Check_ExActualSize, Btn_ExHide and
    ''' PanelCurved_ExHide sit near it.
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
    ''' A BackgroundWorker runs DoWork on a thread-pool thread. Controls must not be touched from
    ''' DoWork, and ProgressChanged and RunWorkerCompleted are raised through the synchronization
    ''' context captured when RunWorkerAsync is called. Calling RunWorkerAsync while IsBusy is True
    ''' throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As ButtonNC
    Friend WithEvents LabelNC61 As LabelNC
    Friend WithEvents PanelNC110 As PanelNC
    ''' <summary>
    ''' A RichTextBox keeps formatting only in its Rtf property. Assigning Text replaces the content
    ''' with unformatted text.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As RichTextBox
    Friend WithEvents PanelNC112 As PanelNC
    ''' <summary>
    ''' MenuStrip1 holds Menu_File and Menu_Help. The File items include New, Load, Save, OK and
    ''' Cancel, with two ToolStripSeparator fields between them.
    ''' </summary>
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Menu_File As ToolStripMenuItem
    Friend WithEvents Menu_File_New As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents Menu_File_Load As ToolStripMenuItem
    Friend WithEvents Menu_File_Save As ToolStripMenuItem
    ''' <summary>
    ''' _MnuFile_15 is a separator, despite a name that follows a different pattern from the Menu_
    ''' items.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As ToolStripSeparator
    Friend WithEvents Menu_File_OK As ToolStripMenuItem
    Friend WithEvents Menu_Help As ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As ToolStripMenuItem
    Friend WithEvents Panel_Help As PanelNC
    Friend WithEvents Menu_File_Cancel As ToolStripMenuItem
    ''' <summary>
    ''' Btn_Help is a ButtonOrange like the tab buttons, and the Panel_Help field is declared just
    ''' above it.
    ''' </summary>
    Friend WithEvents Btn_Help As ButtonOrange
    Friend WithEvents HeadingLine5 As HeadingLine
    Friend WithEvents HeadingLine7 As HeadingLine
    Friend WithEvents HeadingLine6 As HeadingLine
    Friend WithEvents HeadingLine8 As HeadingLine
    Friend WithEvents HeadingLine9 As HeadingLine
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As PanelLabelTop
    Friend WithEvents TabPanel_4 As PanelLabelTop
    ''' <summary>
    ''' The reference-label Format buttons complete the per-side Font, Shift and Format sets for
    ''' Left, Right, Top and Bottom.
    ''' </summary>
    Friend WithEvents Btn_LeftRefLabFormat As ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As ButtonNC
    Friend WithEvents Btn_TopRefLabFormat As ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As ButtonNC
    Friend WithEvents LabelNC70 As LabelNC
    ''' <summary>
    ''' DropDown_LegendLineSymSizeSource lives beside Panel_LegendLineSym, declared below.
    ''' </summary>
    Friend WithEvents DropDown_LegendLineSymSizeSource As ComboBoxNC
    Friend WithEvents Panel_MainLine1G As PanelNC
    Friend WithEvents HeadingUnderline10 As HeadingUnderline
    Friend WithEvents Panel_Symbols1G As PanelNC
    Friend WithEvents HeadingUnderline24 As HeadingUnderline
    ''' <summary>
    ''' The mean-symbol set has two format SplitButtons, one named for in-control symbols and one
    ''' for out-of-control symbols, plus Check_MeanSymbols.
    ''' </summary>
    Friend WithEvents Panel_MeanSymbolFormats As PanelNC
    Friend WithEvents LabelNC77 As LabelNC
    Friend WithEvents Btn_OutofControlSymFormat As SplitButton
    Friend WithEvents LabelNC76 As LabelNC
    Friend WithEvents Btn_InControlSymFormat As SplitButton
    Friend WithEvents Check_MeanSymbols As CheckBoxNC
    ''' <summary>
    ''' The connecting line has a line check box and SplitButton, a fill check box and SplitButton,
    ''' and Spin_ConnectMeansFillTransparency, following the same pattern as the limit and zone
    ''' lines below.
    ''' </summary>
    Friend WithEvents Btn_ConnectMeansLineFormat As SplitButton
    Friend WithEvents Check_ConnectMeansLine As CheckBoxNC
    Friend WithEvents Check_ConnectMeansLineFill As CheckBoxNC
    Friend WithEvents Btn_ConnectMeansLineFillFormat As SplitButton
    Friend WithEvents Spin_ConnectMeansFillTransparency As SpinBoxNC
    Friend WithEvents Btn_RawDataSymFormat As SplitButton
    Friend WithEvents Check_RawDataSymbols As CheckBoxNC
    ''' <summary>
    ''' Seven line groups (ZoneA, ZoneB, ZoneC, TrendLine, SecondaryLimit, PrimaryLimit and
    ''' MeanLine) each have one transparency spin box, a fill SplitButton, a line SplitButton and
    ''' two check boxes. That makes seven, seven, seven and fourteen fields.
    ''' </summary>
    Friend WithEvents Spin_ZoneCFillTransparency As SpinBoxNC
    Friend WithEvents Spin_ZoneBFillTransparency As SpinBoxNC
    Friend WithEvents Spin_ZoneAFillTransparency As SpinBoxNC
    Friend WithEvents Spin_TrendLineFillTransparency As SpinBoxNC
    Friend WithEvents Spin_SecondaryLimitFillTransparency As SpinBoxNC
    Friend WithEvents Spin_PrimaryLimitFillTransparency As SpinBoxNC
    Friend WithEvents Spin_MeanLineFillTransparency As SpinBoxNC
    Friend WithEvents Btn_ZoneCLinesFill As SplitButton
    Friend WithEvents Btn_ZoneBLinesFill As SplitButton
    Friend WithEvents Btn_ZoneALinesFill As SplitButton
    Friend WithEvents Btn_TrendLineFill As SplitButton
    Friend WithEvents Btn_SecondaryLimitLinesFill As SplitButton
    Friend WithEvents Btn_PrimaryLimitLinesFill As SplitButton
    ''' <summary>
    ''' The mean-line set mixes spellings: Btn_MeanLineFill and Spin_MeanLineFillTransparency use
    ''' MeanLine, while Btn_MeansLineFormat, Check_MeansLine and Check_MeansLineFill use MeansLine.
    ''' Handles clauses must match each field exactly.
    ''' </summary>
    Friend WithEvents Btn_MeanLineFill As SplitButton
    Friend WithEvents Btn_ZoneCLines As SplitButton
    Friend WithEvents Btn_ZoneBLines As SplitButton
    Friend WithEvents Btn_ZoneALines As SplitButton
    Friend WithEvents Btn_TrendLine As SplitButton
    Friend WithEvents Btn_SecondaryLimitLines As SplitButton
    Friend WithEvents Btn_PrimaryLimitLines As SplitButton
    Friend WithEvents Btn_MeansLineFormat As SplitButton
    Friend WithEvents Check_ZoneCLinesFill As CheckBoxNC
    Friend WithEvents Check_ZoneCLines As CheckBoxNC
    Friend WithEvents Check_ZoneBLinesFill As CheckBoxNC
    Friend WithEvents Check_ZoneBLines As CheckBoxNC
    Friend WithEvents Check_ZoneALinesFill As CheckBoxNC
    Friend WithEvents Check_ZoneALines As CheckBoxNC
    Friend WithEvents Check_MeansLineFill As CheckBoxNC
    Friend WithEvents Check_MeansLine As CheckBoxNC
    Friend WithEvents Check_TrendLineFill As CheckBoxNC
    Friend WithEvents Check_TrendLine As CheckBoxNC
    Friend WithEvents Check_SecondaryLimitLinesFill As CheckBoxNC
    Friend WithEvents Check_SecondaryLimitLines As CheckBoxNC
    Friend WithEvents Check_PrimaryLimitLinesFill As CheckBoxNC
    Friend WithEvents Check_PrimaryLimitLines As CheckBoxNC
    Friend WithEvents PanelNC137 As PanelNC
    Friend WithEvents Spin_GLabelSymbolSizeI As SpinBoxNC
    Friend WithEvents Label176 As LabelNC
    Friend WithEvents Check_GLabelCustomSize As CheckBoxNC
    Friend WithEvents Label179 As LabelNC
    Friend WithEvents Label180 As LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As SpinBoxNC
    Friend WithEvents PanelNC21 As PanelNC
    Friend WithEvents PanelNC33 As PanelNC
    ''' <summary>
    ''' The example-range combo boxes give X and Y minimum and maximum. Radio_ExampleCustom and
    ''' Radio_ExampleAuto choose between a custom and an automatic range.
    ''' </summary>
    Friend WithEvents Combo_ExYMin As ComboBoxNC
    Friend WithEvents LabelNC60 As LabelNC
    Friend WithEvents Combo_ExYMax As ComboBoxNC
    Friend WithEvents LabelNC35 As LabelNC
    Friend WithEvents LabelNC52 As LabelNC
    Friend WithEvents Combo_ExXMax As ComboBoxNC
    Friend WithEvents Combo_ExXMin As ComboBoxNC
    Friend WithEvents LabelNC36 As LabelNC
    Friend WithEvents Radio_ExampleCustom As RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RadioButtonNC
    Friend WithEvents HeadingUnderline32 As HeadingUnderline
    Friend WithEvents PanelNC57 As PanelNC
    ''' <summary>
    ''' The data-label controls include check boxes for labelling runs and points outside limits,
    ''' Layout and Font buttons, and DropDown_DataLabelPosition.
    ''' </summary>
    Friend WithEvents Check_LabelRuns As CheckBoxNC
    Friend WithEvents Check_LabelOutsideLimits As CheckBoxNC
    Friend WithEvents Btn_DataLabelLayout As ButtonNC
    Friend WithEvents Btn_DataLabelFont As ButtonNC
    Friend WithEvents Check_DataLabels As CheckBoxNC
    ''' <summary>
    ''' The Panel_ fields named after each line group act as containers. They map one to one by name
    ''' onto the check box, SplitButton and spin box sets above.
    ''' </summary>
    Friend WithEvents Panel_ConnectMeans As PanelNC
    Friend WithEvents Panel_MeanLine As PanelNC
    Friend WithEvents Panel_ZoneCLines As PanelNC
    Friend WithEvents Panel_ZoneBLines As PanelNC
    Friend WithEvents Panel_ZoneALines As PanelNC
    Friend WithEvents Panel_Trendline As PanelNC
    Friend WithEvents Panel_SecondaryLimits As PanelNC
    Friend WithEvents Panel_PrimaryLimits As PanelNC
    Friend WithEvents Panel_SpecLimits As PanelNC
    ''' <summary>
    ''' The spec-limit set repeats the line-group pattern: a line and fill check box, a line and
    ''' fill SplitButton, and one transparency spin box.
    ''' </summary>
    Friend WithEvents Check_SpecLimitLines As CheckBoxNC
    Friend WithEvents Check_SpecLimitLinesFill As CheckBoxNC
    Friend WithEvents Btn_SpecLimitLines As SplitButton
    Friend WithEvents Btn_SpecLimitLinesFill As SplitButton
    Friend WithEvents Spin_SpecLimitFillTransparency As SpinBoxNC
    Friend WithEvents DropDown_DataLabelPosition As ComboBoxNC
    ''' <summary>
    ''' The line-value label controls are a check box, Font, Format and Layout buttons and a
    ''' drop-down, contained in Panel_LineValLabels and Panel_LineValLabelSetup.
    ''' </summary>
    Friend WithEvents Panel_LineValLabels As PanelNC
    Friend WithEvents Btn_LineValLabelFont As ButtonNC
    Friend WithEvents Check_LineValLabels As CheckBoxNC
    Friend WithEvents Btn_LineValLabelFormat As ButtonNC
    Friend WithEvents Btn_LineValLabelLayout As ButtonNC
    Friend WithEvents Dropdown_LineValLabels As ComboBoxNC
    Friend WithEvents Panel_LineValLabelSetup As PanelNC
    Friend WithEvents Panel_LegendLineSym As PanelNC
    ''' <summary>
    ''' The four border spin boxes cover Right, Left, Bottom and Top. Their unit and range come from
    ''' the SpinBoxNC configuration.
    ''' </summary>
    Friend WithEvents Spin_BorderRight As SpinBoxNC
    Friend WithEvents Spin_BorderLeft As SpinBoxNC
    Friend WithEvents Spin_BorderBottom As SpinBoxNC
    Friend WithEvents Spin_BorderTop As SpinBoxNC
    Friend WithEvents Menu_Help_CommonComponents As ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As CheckBoxNC
    ''' <summary>
    ''' The data-point label controls repeat the data-label pattern with a check box, a position
    ''' drop-down and Layout and Font buttons, kept separate from the Btn_DataLabel… fields.
    ''' </summary>
    Friend WithEvents Check_DataPointLabels As CheckBoxNC
    Friend WithEvents DropDown_DataPointLabelPosition As ComboBoxNC
    Friend WithEvents Btn_DataPointLabelLayout As ButtonNC
    Friend WithEvents Btn_DataPointLabelFont As ButtonNC
    ''' <summary>
    ''' Btn_LineStageHort and Check_LineStageHort are a SplitButton and check box pair, like the
    ''' other horizontal reference-line pairs.
    ''' </summary>
    Friend WithEvents Btn_LineStageHort As SplitButton
    Friend WithEvents Check_LineStageHort As CheckBoxNC

    ''' <summary>
    ''' Plot and PlotInput are Friend, so any code in the same assembly can read or reassign them
    ''' directly without going through the form.
    ''' </summary>
    Friend Plot As ChartPresets.QCPlotType
    Friend PlotInput As ChartPresets.QCPlotInType

    ''' <summary>
    ''' _tabIndex is a private field and is not the TabIndex property that the form inherits from
    ''' Control; it starts at 0.
    ''' </summary>
    Private _tabIndex As Integer
    ''' <summary>
    ''' _trendLineNames and _symbolNames are Nothing until assigned. Length, For Each and UBound all
    ''' fail on Nothing, whereas ReDim Preserve on a Nothing array simply creates one.
    ''' </summary>
    Private _trendLineNames As String()
    Private _symbolNames As String()
    ''' <summary>
    ''' _zoomLevel starts at 0, so code that scales by it must treat 0 as a real value or set it
    ''' first.
    ''' </summary>
    Private _zoomLevel As Integer
    ''' <summary>
    ''' HelpContextId is private and starts at 0, like the other Integer fields.
    ''' </summary>
    Private HelpContextId As Integer
    ''' <summary>
    ''' _plotWidth is Friend, unlike its private neighbours, so code elsewhere in the assembly can
    ''' set it; it starts at 0.
    ''' </summary>
    Friend _plotWidth As Integer

    ''' <summary>
    ''' _xAxisParms and _yAxisParms share one type, AxisParmsType, so one routine can fill either
    ''' axis.
    ''' </summary>
    Friend _xAxisParms As LegendStructures.AxisParmsType
    Friend _yAxisParms As LegendStructures.AxisParmsType

    ''' <summary>
    ''' The LegendStructures fields are Friend, and each holds one category of settings: symbols,
    ''' symbol groups, text lines, tick marks, fills, line groups, fill groups, line ends and number
    ''' formats.
    ''' </summary>
    Friend _symbolSettings As LegendStructures.SymbolStructure
    Friend _symbolGroups As LegendStructures.SymbolGroupsStructure
    Friend _textLines As LegendStructures.TextLineStructure
    Friend _tickmarks As LegendStructures.TickmarkStructure
    Friend _fillSettings As LegendStructures.FillStructure
    Friend _lineGroups As LegendStructures.LineGroupsStructure
    Friend _fillGroups As LegendStructures.FillGroupsStructure
    Friend _lineEndings As LegendStructures.LineAddEndsType
    Friend _numberFormat As LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' PlotTarget holds a ChartPresets.PlotLineIndex value and is Friend like the settings
    ''' structures above.
    ''' </summary>
    Friend PlotTarget As ChartPresets.PlotLineIndex

    ''' <summary>
    ''' _currentPlotIndex starts at 0. That is also the first valid position in a zero-based list,
    ''' so the default cannot be told apart from a deliberate choice of the first item.
    ''' </summary>
    Friend _currentPlotIndex As Integer
    Friend _metaSettings As LegendStructures.MetaType
    ''' <summary>
    ''' _hasChanges starts False and is Friend, so code outside the form can read or reset it.
    ''' </summary>
    Friend _hasChanges As Boolean

    ''' <summary>
    ''' _gridStep starts at 0. Used as a divisor, integer division with a backslash throws
    ''' DivideByZeroException, while the slash operator gives Infinity or NaN.
    ''' </summary>
    Private _gridStep As Integer
    ''' <summary>
    ''' _hasMajorXTicks, _hasMinorXTicks and _hasMinorYTicks are Integers, not Booleans. In a
    ''' Boolean test, Visual Basic treats any nonzero value as True.
    ''' </summary>
    Private _hasMajorXTicks As Integer
    ''' <summary>
    ''' _columnWidth starts at 0; the same divisor rules as for _gridStep apply if it is divided by.
    ''' </summary>
    Private _columnWidth As Integer
    Private _hasMinorXTicks As Integer
    Private _hasMinorYTicks As Integer
    ''' <summary>
    ''' _isInitialized starts False, like every Boolean field.
    ''' </summary>
    Private _isInitialized As Boolean
    ''' <summary>
    ''' _maxDecimals starts at 0. If passed as the digits argument of Math.Round, values outside 0
    ''' to 15 throw ArgumentOutOfRangeException.
    ''' </summary>
    Private _maxDecimals As Integer
    ''' <summary>
    ''' _sLabIndexes and _vLabIndexes are Integer arrays that are Nothing until assigned, with the
    ''' same Length, For Each and UBound rules as the name arrays.
    ''' </summary>
    Private _sLabIndexes As Integer()
    Private _vLabIndexes As Integer()
    ''' <summary>
    ''' _lineWidth starts at 0.
    ''' </summary>
    Private _lineWidth As Integer
    ''' <summary>
    ''' _defaultSplitterDistance holds a SplitterDistance in pixels. When applied to a split
    ''' container, it must fit that container's current size and panel minimums.
    ''' </summary>
    Private _defaultSplitterDistance As Integer
    ''' <summary>
    ''' _autoScale is a private Boolean that starts False. It is separate from the auto-scaling
    ''' properties the form inherits.
    ''' </summary>
    Private _autoScale As Boolean
    ''' <summary>
    ''' _lastComboText starts as Nothing. In Visual Basic the = operator treats Nothing as equal to
    ''' an empty string, but calling Length or Trim on it throws.
    ''' </summary>
    Private _lastComboText As String
    ''' <summary>
    ''' These string fields all start as Nothing. The same rules apply as for _lastComboText:
    ''' comparisons with = treat them as empty, while instance members such as Length or Trim throw
    ''' until a value is assigned.
    ''' </summary>
    Private _mainTitle As String
    Private _headerText As String
    Private _footnoteText As String
    Private _fileName As String
    Private _commentText As String
    Private _axisUnit As String

End Class
End Namespace
