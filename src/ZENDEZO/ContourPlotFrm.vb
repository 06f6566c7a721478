' Declares the controls of a Windows Forms dialog for editing the settings of a contour plot,
' along with the fields that hold the plot objects, style structures, axis parameters, tick
' counts, label arrays and splitter positions the dialog works on. No methods are declared here.
' Other code in the assembly can fill the Friend fields before the form is shown and read them
' after it closes, while the Private fields stay with the form. Most option groups repeat one
' naming pattern per axis side, title slot, label kind or Min/Max pair, so each member of a
' pattern has siblings declared under matching names. The array fields must be sized before any
' element or Length is read.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting.LegendStructures
Imports Reporting.ContourRenderer

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control below is declared WithEvents so that methods with a Handles clause attach to
    ''' it automatically. Assigning a new instance to one of these fields moves those handlers to
    ''' the new object, and setting it to Nothing detaches them. Controls created at run time and
    ''' never stored here get none of these handlers.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As PanelFormBack
    ''' <summary>
    ''' SplitContainer1, SplitContainer2 and SplitContainer3 are the three standard split containers
    ''' declared here. SplitterDistance is counted in pixels from the left edge when Orientation is
    ''' Vertical and from the top edge when it is Horizontal, so a distance saved under one
    ''' orientation means something else under the other. Assigning a negative SplitterDistance
    ''' throws ArgumentOutOfRangeException. Setting FixedPanel keeps that panel's size when the form
    ''' is resized, and with FixedPanel left at None a resize changes both panels.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents TabButtonsPanel As PanelNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents Panel_Buttons As PanelNC
    ''' <summary>
    ''' Closing the window with the title-bar close box or Alt+F4 clicks neither Btn_Cancel nor
    ''' Btn_OK. The form gets FormClosing with CloseReason.UserClosing instead, so any state set
    ''' only in these buttons' Click handlers keeps its earlier value on that path. Menu_File_OK and
    ''' Menu_File_Cancel are separate items that raise their own Click events, so behaviour shared
    ''' with the buttons has to be wired to them as well.
    ''' </summary>
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    ''' <summary>
    ''' TabButton_1 to TabButton_11, TabPage_1 to TabPage_11 and TabPanel_1 to TabPanel_11 are three
    ''' sets of eleven, declared out of numeric order. The shared suffix is the only link these
    ''' declarations show, because the compiler does not tie TabButton_4 to TabPage_4. Code that
    ''' matches them by number, for example by building a control name as a string, finds nothing or
    ''' the wrong control if one set gains or loses a member without the other two.
    ''' </summary>
    Friend WithEvents TabButton_10 As ButtonOrange
    Friend WithEvents TabButton_8 As ButtonOrange
    Friend WithEvents TabButton_4 As ButtonOrange
    Friend WithEvents TabButton_1 As ButtonOrange
    Friend WithEvents TabButton_7 As ButtonOrange
    Friend WithEvents TabButton_3 As ButtonOrange
    Friend WithEvents TabButton_5 As ButtonOrange
    ''' <summary>
    ''' Setting a TabPage's Visible to False or calling Hide does not remove its tab header from
    ''' TabControl1. Only removing the page from TabPages does that. TabPages.Add then puts a
    ''' returned page at the end, so TabPages.Insert with the old index is needed to restore the
    ''' order. For example, removing the third of five pages and adding it back with Add leaves it
    ''' fifth.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As PanelLabelTop
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As PanelLabelTop
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As PanelLabelTop
    Friend WithEvents TabPanel_10 As PanelLabelTop
    Friend WithEvents Panel4 As PanelNC
    Friend WithEvents Panel15 As PanelNC
    Friend WithEvents PanelBlueTop1 As PanelBlueTop
    Friend WithEvents Label1 As LabelNC
    Friend WithEvents HeadingLine3 As HeadingLine
    Friend WithEvents HeadingUnderline27 As HeadingUnderline
    Friend WithEvents HeadingUnderline28 As HeadingUnderline
    Friend WithEvents ComboBoxNC4 As ComboBoxNC
    Friend WithEvents ComboBoxNC5 As ComboBoxNC
    Friend WithEvents Label5 As LabelNC
    Friend WithEvents Panel33 As PanelNC
    Friend WithEvents CheckBox2 As CheckBoxNC
    Friend WithEvents CheckBox3 As CheckBoxNC
    Friend WithEvents ComboBoxNC6 As ComboBoxNC
    Friend WithEvents Button1 As ButtonNC
    Friend WithEvents CheckBox4 As CheckBoxNC
    Friend WithEvents CheckBox5 As CheckBoxNC
    Friend WithEvents ComboBoxNC7 As ComboBoxNC
    Friend WithEvents Button10 As ButtonNC
    ''' <summary>
    ''' Combo_Legend, Btn_LegendFont, Btn_LegendShift and Check_Legend make one legend-title set.
    ''' Combo_Legend2, Btn_Legend2Font, Btn_Legend2Shift and Check_LegendShowTitle2 make a second
    ''' set. The second set's check box does not follow the first set's naming, so a search built
    ''' from Check_Legend plus a suffix misses it.
    ''' </summary>
    Friend WithEvents Combo_Legend As ComboBoxNC
    Friend WithEvents Btn_LegendFont As ButtonNC
    ''' <summary>
    ''' Eight title slots, Top1, Top2, Bottom1, Bottom2, Left1, Left2, Right1 and Right2, each have
    ''' four controls: a Check_Title box, a Combo_Title box, a Btn_Title Font button and a Btn_Title
    ''' Shift button, thirty-two in all. Their declarations are interleaved across slots and spread
    ''' over the list. Adding or renaming a slot means changing all four names together, or a lookup
    ''' by name stops finding the whole set.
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
    Friend WithEvents Btn_InteriorFill As SplitButton
    Friend WithEvents Btn_BackgroundFill As SplitButton
    ''' <summary>
    ''' The grid check boxes are named MajorGridX, MinorGridX, MajorGridY and MinorGridY, while the
    ''' nearby SplitButtons are named GridMajorH, GridMinorH, GridMajorV and GridMinorV. The names
    ''' alone do not say whether X goes with H or with V, so that pairing has to be taken from the
    ''' code that reads both. Check_DataSymbols and Btn_DataSym likewise differ in their wording.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As CheckBoxNC
    Friend WithEvents Check_MinorGridX As CheckBoxNC
    Friend WithEvents Check_Line1Hort As CheckBoxNC
    Friend WithEvents Check_Line2Vert As CheckBoxNC
    Friend WithEvents Check_MajorGridY As CheckBoxNC
    Friend WithEvents Check_Line1Vert As CheckBoxNC
    Friend WithEvents Check_MinorGridY As CheckBoxNC
    Friend WithEvents Check_Line2Hort As CheckBoxNC
    Friend WithEvents Check_DataSymbols As CheckBoxNC
    Friend WithEvents PanelNC7 As PanelNC
    Friend WithEvents Btn_LeftAxisLabelFont As ButtonNC
    Friend WithEvents Combo_LeftLabel As ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As ButtonNC
    Friend WithEvents Combo_TopLabel As ComboBoxNC
    Friend WithEvents Check_BottomLabel As CheckBoxNC
    Friend WithEvents Check_RightLabel As CheckBoxNC
    Friend WithEvents Check_LeftLabel As CheckBoxNC
    ''' <summary>
    ''' Each of the four sides has five check boxes: a Check_MajorTicks box, a Check_MinorTicks box,
    ''' a Check_TickLabels box, a line box and a label box, twenty in all, declared out of side
    ''' order. The tick names put the side last (Check_MajorTicksTop), while the line and label
    ''' names put it first (Check_TopLine, Check_TopLabel). Code that builds these names from a side
    ''' string needs both patterns.
    ''' </summary>
    Friend WithEvents Check_RightLine As CheckBoxNC
    Friend WithEvents Check_LeftLine As CheckBoxNC
    ''' <summary>
    ''' There are eight tick buttons, a major and a minor for each side: Top and Left here, and
    ''' Right and Bottom further down. They put the side first and use a singular
    ''' (Btn_TopMajorTick), while the matching check boxes put it last and use a plural
    ''' (Check_MajorTicksTop).
    ''' </summary>
    Friend WithEvents Btn_TopMinorTick As ButtonNC
    Friend WithEvents Btn_TopMajorTick As ButtonNC
    Friend WithEvents Btn_LeftMajorTick As ButtonNC
    Friend WithEvents Btn_LeftMinorTick As ButtonNC
    ''' <summary>
    ''' Each side has a RefLab Font, Shift and Format button, twelve in all. The four Format buttons
    ''' are declared together far below the Font and Shift buttons, so a change to one side's
    ''' reference-label controls has parts in three places in this list.
    ''' </summary>
    Friend WithEvents Btn_LeftRefLabFont As ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As ButtonNC
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_4 As PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As PanelLabelTop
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
    Friend WithEvents PanelNC19 As PanelNC
    ''' <summary>
    ''' Btn_LeftAxisLine, Btn_BottomAxisLine, Btn_RightAxisLine and Btn_TopAxisLine are the four
    ''' axis-line SplitButtons. Their names share the side word with Check_LeftLine,
    ''' Check_BottomLine, Check_RightLine and Check_TopLine.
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
    Friend WithEvents HeadingUnderline1 As HeadingUnderline
    Friend WithEvents PanelNC27 As PanelNC
    Friend WithEvents PanelNC17 As PanelNC
    Friend WithEvents Btn_TopLabelShift As ButtonNC
    ''' <summary>
    ''' The four axis labels each have a check box, a combo box, a font button named AxisLabelFont
    ''' and a shift button named LabelShift. The word Axis appears in only one of the four names, so
    ''' a name search for one control of a set does not find the others.
    ''' </summary>
    Friend WithEvents Btn_LeftLabelShift As ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As ButtonNC
    Friend WithEvents Btn_LeftRefLabShift As ButtonNC
    Friend WithEvents Btn_BottomRefLabShift As ButtonNC
    Friend WithEvents Btn_LegendShift As ButtonNC
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents Label150 As LabelNC
    Friend WithEvents Label149 As LabelNC
    Friend WithEvents PanelNC9 As PanelNC
    Friend WithEvents Btn_BottomLabelShift As ButtonNC
    Friend WithEvents Combo_BottomLabel As ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As ButtonNC
    Friend WithEvents Btn_RightLabelShift As ButtonNC
    Friend WithEvents Combo_RightLabel As ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As ButtonNC
    Friend WithEvents Panel3 As PanelNC
    Friend WithEvents Btn_RightAxisLine As SplitButton
    Friend WithEvents Btn_TopAxisLine As SplitButton
    Friend WithEvents PanelNC34 As PanelNC
    Friend WithEvents Btn_RightRefLabShift As ButtonNC
    Friend WithEvents Btn_RightRefLabFont As ButtonNC
    Friend WithEvents PanelNC35 As PanelNC
    Friend WithEvents Btn_TopRefLabShift As ButtonNC
    Friend WithEvents Btn_TopRefLabFont As ButtonNC
    Friend WithEvents Btn_RightMinorTick As ButtonNC
    Friend WithEvents Btn_RightMajorTick As ButtonNC
    Friend WithEvents Btn_BottomMinorTick As ButtonNC
    Friend WithEvents Btn_BottomMajorTick As ButtonNC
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
    Friend WithEvents Spin_BorderTop As SpinBoxNC
    Friend WithEvents Spin_BorderBottom As SpinBoxNC
    Friend WithEvents Spin_BorderRight As SpinBoxNC
    Friend WithEvents Spin_BorderLeft As SpinBoxNC
    Friend WithEvents TabButton_9 As ButtonOrange
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
    Friend WithEvents PanelNC40 As PanelNC
    Friend WithEvents HeadingUnderline17 As HeadingUnderline
    Friend WithEvents LabelNC29 As LabelNC
    Friend WithEvents LabelNC30 As LabelNC
    Friend WithEvents LabelNC31 As LabelNC
    Friend WithEvents LabelNC34 As LabelNC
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
    Friend WithEvents TabButton_11 As ButtonOrange
    Friend WithEvents TabButton_6 As ButtonOrange
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As PanelLabelTop
    Friend WithEvents TabPanel_11 As PanelLabelTop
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
    ''' These are four transparency spin boxes: Spin_IntTransparency, Spin_BGTransparency,
    ''' Spin_LegendTransparency and Spin_GradientTransparency. If any of their values reaches
    ''' Color.FromArgb as an alpha, keep it in range: FromArgb throws ArgumentException for an alpha
    ''' below 0 or above 255, so 256 is rejected rather than clipped.
    ''' </summary>
    Friend WithEvents Spin_IntTransparency As SpinBoxNC
    Friend WithEvents Spin_BGTransparency As SpinBoxNC
    Friend WithEvents Label20 As LabelNC
    Friend WithEvents HeadingUnderline44 As HeadingUnderline
    Friend WithEvents Label162 As LabelNC
    Friend WithEvents Label163 As LabelNC
    Friend WithEvents HeadingUnderline43 As HeadingUnderline
    Friend WithEvents Check_LegendFrame As CheckBoxNC
    Friend WithEvents Btn_LegendFrame As SplitButton
    Friend WithEvents Spin_LegendTransparency As SpinBoxNC
    Friend WithEvents Label157 As LabelNC
    Friend WithEvents Btn_LegendFill As SplitButton
    Friend WithEvents Check_LegendFill As CheckBoxNC
    Friend WithEvents PanelNC109 As PanelNC
    ''' <summary>
    ''' Eleven ToolStripMenuItem fields share the TMS6_ prefix and eleven share TSM2_, next to
    ''' ContextMenuStrip1 and ContextMenuStrip2. Which menu holds which item is set by adding items
    ''' to a menu's Items collection, not by these declarations. When one context menu is attached
    ''' to several controls, its SourceControl property tells a handler which control opened it.
    ''' </summary>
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
    Friend WithEvents Spin_LegendShiftH As SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As SpinBoxNC
    Friend WithEvents Spin_DataWidth As SpinBoxNC
    Friend WithEvents Spin_DataHeight As SpinBoxNC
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
    ''' <summary>
    ''' The outer legend margins use the prefix Spin_LegendMargin (Left, Right, Top, Bottom), while
    ''' the five inner spacings use Spin_LegMargIn (Left, Right, Top, Bottom, BetweenColumns). The
    ''' two prefixes differ by more than a word, so a search on one misses the other set.
    ''' </summary>
    Friend WithEvents Spin_LegendMarginLeft As SpinBoxNC
    Friend WithEvents Label167 As LabelNC
    Friend WithEvents Panel7 As PanelNC
    Friend WithEvents HeadingUnderline50 As HeadingUnderline
    Friend WithEvents Panel8 As PanelNC
    Friend WithEvents HeadingUnderline51 As HeadingUnderline
    Friend WithEvents TabControlNC1 As TabControlNC
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents PanelNC111 As PanelNC
    ''' <summary>
    ''' Radio_1 to Radio_25 are declared in two blocks, twenty-one here and four further down, out
    ''' of numeric order. If RadioButtonNC keeps the standard RadioButton behaviour, checking one
    ''' unchecks only the others with the same parent container, whatever their numbers.
    ''' CheckedChanged is then raised twice per click, once for the button losing its check and once
    ''' for the one gaining it, so a handler must test Checked before acting.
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
    Friend WithEvents Btn_GLabelFontI As ButtonNC
    Friend WithEvents PanelNC120 As PanelNC
    Friend WithEvents PanelNC127 As PanelNC
    Friend WithEvents HeadingUnderline25 As HeadingUnderline
    Friend WithEvents PanelNC128 As PanelNC
    ''' <summary>
    ''' The reference-line and reference-symbol coordinates arrive as text. Double.Parse,
    ''' Double.TryParse and CDbl all use the current culture by default. Under a culture whose
    ''' decimal separator is a comma, "1.5" is read with the dot as a thousands separator and gives
    ''' 15, not 1.5, and no error is raised. Passing CultureInfo.InvariantCulture makes the result
    ''' the same on every machine.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As TextBoxNC
    Friend WithEvents LabelNC38 As LabelNC
    Friend WithEvents TextBox_RefLineX2 As TextBoxNC
    Friend WithEvents LabelNC43 As LabelNC
    Friend WithEvents TextBox_RefLineY1 As TextBoxNC
    Friend WithEvents LabelNC44 As LabelNC
    Friend WithEvents TextBox_RefLineX1 As TextBoxNC
    Friend WithEvents Btn_RefLine As SplitButton
    ''' <summary>
    ''' Btn_AddLine, Btn_AddSymbol and Btn_AddComment have delete counterparts and CheckedListBox
    ''' fields with matching names declared further down. Removing an item from a CheckedListBox
    ''' moves every later item down one index. An index saved before a delete therefore points at
    ''' the next item afterwards: after deleting index 1 of four items, the old item 3 is at index
    ''' 2.
    ''' </summary>
    Friend WithEvents Btn_AddLine As ButtonNC
    Friend WithEvents LabelNC2 As LabelNC
    Friend WithEvents LabelNC3 As LabelNC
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
    Friend WithEvents TextBox_GLabelText As TextBoxNC
    Friend WithEvents Btn_GLabelFont As ButtonNC
    Friend WithEvents Btn_GLabelShiftI As ButtonNC
    Friend WithEvents Panel2 As PanelNC
    Friend WithEvents Btn_GLabelShift As ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As CheckBoxNC
    Friend WithEvents Panel5 As PanelNC
    Friend WithEvents Spin_GLabelLineLength As SpinBoxNC
    Friend WithEvents HeadingUnderline39 As HeadingUnderline
    Friend WithEvents Label173 As LabelNC
    Friend WithEvents DropDown_GLabelColorSource As ComboBoxNC
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As PanelNC
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC82 As PanelNC
    Friend WithEvents PanelNC92 As PanelNC
    Friend WithEvents Panel13 As PanelNC
    Friend WithEvents Label202 As LabelNC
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
    Friend WithEvents Btn_SLabelShiftI As ButtonNC
    Friend WithEvents Btn_SLabelFontI As ButtonNC
    Friend WithEvents Label205 As LabelNC
    Friend WithEvents Check_SLabCustomLayout As CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As CheckBoxNC
    Friend WithEvents HeadingUnderline62 As HeadingUnderline
    Friend WithEvents Panel14 As PanelNC
    Friend WithEvents HeadingUnderline61 As HeadingUnderline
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
    Friend WithEvents DropDown_LegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents LabelNC64 As LabelNC
    Friend WithEvents DropDown_LegendWidthSourceGrp As ComboBoxNC
    Friend WithEvents DropDown_LegendDispLineGrp As ComboBoxNC
    Friend WithEvents LabelNC65 As LabelNC
    Friend WithEvents Check_LegendNewColValue As CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As CheckBoxNC
    Friend WithEvents Check_LegendShowGroups As CheckBoxNC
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
    ''' If entries are split into rows by a column count taken from this drop-down, the row count
    ''' has to be rounded up. With 7 entries over 3 columns, 7 \ 3 gives 2 and CInt(7 / 3) also
    ''' gives 2, while Ceiling(7 / 3), callable unqualified through the System.Math import, gives
    ''' the 3 rows needed.
    ''' </summary>
    Friend WithEvents DropDown_NumLegendColumns As ComboBoxNC
    Friend WithEvents Label230 As LabelNC
    Friend WithEvents LabelNC58 As LabelNC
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
    ''' <summary>
    ''' The three vertical-spacing pairs match Spin_GLabVSpace with Check_LegendVSpaceGroup,
    ''' Spin_VLabVSpace with Check_LegendVSpaceValue, and Spin_RLabVSpace with
    ''' Check_LegendVSpaceRefSym. The spin box and the check box of a pair use different words for
    ''' the same kind, so the pairing can be seen only from their order here and from the code that
    ''' reads them.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As CheckBoxNC
    Friend WithEvents Spin_VLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As CheckBoxNC
    Friend WithEvents Spin_RLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As SpinBoxNC
    Friend WithEvents Label174 As LabelNC
    ''' <summary>
    ''' For every CheckedListBox here, ItemCheck is raised before the item's check state changes.
    ''' Inside that handler, CheckedItems and GetItemChecked still report the old state, and
    ''' e.NewValue holds the state about to be applied.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Setting a check in code with SetItemChecked or SetItemCheckState also raises ItemCheck. A
    ''' handler meant for user clicks therefore also runs while the lists are being filled, unless a
    ''' flag or a temporary removal of the handler guards it. With CheckOnClick left at its default
    ''' of False, the first click on an unselected item only selects it, and a second click toggles
    ''' its box.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label177 As LabelNC
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As PanelNC
    Friend WithEvents PanelNC103 As PanelNC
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
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC45 As PanelNC
    Friend WithEvents HeadingUnderline21 As HeadingUnderline
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As LabelNC
    Friend WithEvents Label42 As LabelNC
    Friend WithEvents Label24 As LabelNC
    Friend WithEvents Label104 As LabelNC
    Friend WithEvents Btn_NumberMajorTicksX As ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As ButtonNC
    Friend WithEvents Btn_ExtendYAxis As ButtonNC
    Friend WithEvents Btn_ExtendXAxis As ButtonNC
    Friend WithEvents PanelNC4 As PanelNC
    Friend WithEvents HeadingUnderline2 As HeadingUnderline
    Friend WithEvents LabelNC13 As LabelNC
    Friend WithEvents LabelNC15 As LabelNC
    Friend WithEvents LabelNC1 As LabelNC
    Friend WithEvents PanelNC16 As PanelNC
    Friend WithEvents HeadingUnderline13 As HeadingUnderline
    Friend WithEvents LabelNC9 As LabelNC
    Friend WithEvents Btn_NumberMinorTicksX As ButtonNC
    Friend WithEvents DropDown_ScaleX As ComboBoxNC
    Friend WithEvents PanelNC41 As PanelNC
    Friend WithEvents Label50 As LabelNC
    ''' <summary>
    ''' With System.Math imported, Log(x) is the natural logarithm and Log(x, b) is the logarithm in
    ''' base b. Log(1000, 10) returns 2.9999999999999996 rather than 3, while Log10(1000) returns
    ''' exactly 3, so truncating a base-10 result computed with Log can lose one. Log(0) returns
    ''' negative infinity and the Log of a negative number returns NaN, and neither throws.
    ''' </summary>
    Friend WithEvents DropDown_LogBaseX As ComboBoxNC
    Friend WithEvents DropDown_LogFormatX As ComboBoxNC
    Friend WithEvents Label153 As LabelNC
    Friend WithEvents LabelNC18 As LabelNC
    Friend WithEvents PanelNC18 As PanelNC
    Friend WithEvents HeadingUnderline4 As HeadingUnderline
    Friend WithEvents PanelNC20 As PanelNC
    Friend WithEvents HeadingUnderline18 As HeadingUnderline
    Friend WithEvents LabelNC17 As LabelNC
    Friend WithEvents DropDown_ScaleY As ComboBoxNC
    Friend WithEvents PanelNC29 As PanelNC
    Friend WithEvents Label47 As LabelNC
    Friend WithEvents DropDown_LogBaseY As ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As ComboBoxNC
    Friend WithEvents Label51 As LabelNC
    Friend WithEvents LabelNC19 As LabelNC
    Friend WithEvents LabelNC20 As LabelNC
    Friend WithEvents LabelNC21 As LabelNC
    Friend WithEvents PanelNC43 As PanelNC
    Friend WithEvents Btn_NumberMinorTicksY As ButtonNC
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
    Friend WithEvents Btn_PaintDown As ButtonNC
    Friend WithEvents Btn_PaintUp As ButtonNC
    Friend WithEvents ListBox_DrawOrder As ListBoxNC
    Friend WithEvents Label111 As LabelNC
    Friend WithEvents HeadingLine4 As HeadingLine
    Friend WithEvents Btn_PaintLast As ButtonNC
    Friend WithEvents Btn_PaintFirst As ButtonNC
    Friend WithEvents Label108 As LabelNC
    ''' <summary>
    ''' Sixteen combo boxes come in pairs: the axis and line Min/Max pairs for X and Y, the
    ''' Left/Right and Top/Bottom crossing pairs, and the 1/2 grid pairs for X and Y. Values taken
    ''' from their text must be compared as numbers. As strings, "10" sorts before "9", so a text
    ''' comparison could accept a maximum that is numerically below its minimum.
    ''' </summary>
    Friend WithEvents Combo_XAxisMax As ComboBoxNC
    Friend WithEvents Combo_XAxisMin As ComboBoxNC
    Friend WithEvents Combo_YAxisMax As ComboBoxNC
    Friend WithEvents Combo_YAxisMin As ComboBoxNC
    Friend WithEvents Combo_XLineMax As ComboBoxNC
    Friend WithEvents Combo_XLineMin As ComboBoxNC
    Friend WithEvents Combo_YLineMax As ComboBoxNC
    Friend WithEvents Combo_YLineMin As ComboBoxNC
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
    ''' If a value is forced to a whole number, the method matters. CInt and Math.Round round halves
    ''' to even by default, so 2.5 becomes 2 and 3.5 becomes 4. Int(-2.5) gives -3 and Fix(-2.5)
    ''' gives -2, because Int rounds toward minus infinity and Fix toward zero. CInt of NaN or of
    ''' infinity throws OverflowException.
    ''' </summary>
    Friend WithEvents Check_ExXIntsOnly As CheckBoxNC
    Friend WithEvents Check_ExYIntsOnly As CheckBoxNC
    Friend WithEvents Spin_ExNumPoints As SpinBoxNC
    Friend WithEvents LabelNC35 As LabelNC
    Friend WithEvents Combo_ExXMax As ComboBoxNC
    Friend WithEvents LabelNC36 As LabelNC
    Friend WithEvents Combo_ExXMin As ComboBoxNC
    Friend WithEvents LabelNC52 As LabelNC
    Friend WithEvents Combo_ExYMax As ComboBoxNC
    Friend WithEvents LabelNC60 As LabelNC
    Friend WithEvents Combo_ExYMin As ComboBoxNC
    Friend WithEvents PanelNC24 As PanelNC
    Friend WithEvents HeadingUnderline9 As HeadingUnderline
    Friend WithEvents Btn_ExNewData As ButtonNC
    Friend WithEvents PanelNC67 As PanelNC
    Friend WithEvents Check_BackgroundFrame As CheckBoxNC
    Friend WithEvents Btn_BackgroundFrame As SplitButton
    Friend WithEvents PanelNC70 As PanelNC
    Friend WithEvents HeadingUnderline30 As HeadingUnderline
    Friend WithEvents Check_BackgroundFill As CheckBoxNC
    Friend WithEvents PanelNC80 As PanelNC
    Friend WithEvents LabelNC33 As LabelNC
    Friend WithEvents Check_InteriorFill As CheckBoxNC
    Friend WithEvents PanelNC71 As PanelNC
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As PanelBlueBorder
    Friend WithEvents PanelNC104 As PanelNC
    Friend WithEvents PicBox As PictureBoxNC
    Friend WithEvents Panel_PicBox As PanelNC
    Friend WithEvents Check_ExActualSize As CheckBoxNC
    Friend WithEvents PanelCurved_ExHide As PanelCurvedNC
    Friend WithEvents Btn_ExHide As ButtonNC
    Friend WithEvents PanelNC108 As PanelNC
    Friend WithEvents PanelBlueBorder6 As PanelBlueBorder
    Friend WithEvents PanelNC105 As PanelNC
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so no control on this form may be
    ''' read or changed inside that handler. ProgressChanged and RunWorkerCompleted are raised
    ''' through the synchronization context that was current when RunWorkerAsync was called. That is
    ''' the UI thread when the call comes from this form.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As ButtonNC
    Friend WithEvents LabelNC61 As LabelNC
    Friend WithEvents DropDown_ShowLegend As ComboBoxNC
    Friend WithEvents PanelNC110 As PanelNC
    ''' <summary>
    ''' RichTextBox keeps formatting separately from plain text. Reading or assigning Text drops
    ''' formatting, while Rtf carries it. Assigning text that is not valid RTF to Rtf throws
    ''' ArgumentException.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As PanelNC
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Menu order comes from the order in which items are added to a DropDownItems collection, not
    ''' from field order. Menu_File_Cancel, for example, is declared after the Help items. A key set
    ''' in a ToolStripMenuItem's ShortcutKeys works while the menu is closed, and pressing it raises
    ''' the same Click event as choosing the item with the mouse.
    ''' </summary>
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
    ''' <summary>
    ''' Btn_Help is the twelfth ButtonOrange field and the only one not named TabButton_. Code that
    ''' picks controls by the type ButtonOrange rather than by name therefore reaches it as well as
    ''' the eleven tab buttons.
    ''' </summary>
    Friend WithEvents Btn_Help As ButtonOrange
    Friend WithEvents HeadingLine5 As HeadingLine
    Friend WithEvents HeadingLine7 As HeadingLine
    Friend WithEvents HeadingLine6 As HeadingLine
    Friend WithEvents HeadingLine8 As HeadingLine
    Friend WithEvents HeadingLine9 As HeadingLine
    Friend WithEvents Spin_GLabelLineWidth As SpinBoxNC
    Friend WithEvents LabelNC37 As LabelNC
    Friend WithEvents LabelNC39 As LabelNC
    Friend WithEvents LabelNC62 As LabelNC
    Friend WithEvents Spin_GLabelLineWidthI As SpinBoxNC
    Friend WithEvents Check_GLabelCustomLineWidth As CheckBoxNC
    Friend WithEvents Spin_GLabelLineLengthI As SpinBoxNC
    Friend WithEvents Check_GLabelCustomLineLength As CheckBoxNC
    Friend WithEvents PanelNC14 As PanelNC
    Friend WithEvents Btn_LeftRefLabFormat As ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As ButtonNC
    Friend WithEvents Btn_TopRefLabFormat As ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As ButtonNC
    Friend WithEvents Btn_DataSym As SplitButton
    Friend WithEvents Btn_GLabelFormat As ButtonNC
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC13 As PanelNC
    Friend WithEvents LabelNC28 As LabelNC
    Friend WithEvents HeadingUnderline3 As HeadingUnderline
    Friend WithEvents LabelNC40 As LabelNC
    Friend WithEvents Spin_LegendDataSymCustomSize As SpinBoxNC
    Friend WithEvents DropDown_LegendDataSymSizeSource As ComboBoxNC
    Friend WithEvents LabelNC41 As LabelNC
    Friend WithEvents DropDown_LegendDataSymDisplayAs As ComboBoxNC
    Friend WithEvents LabelNC68 As LabelNC
    Friend WithEvents PanelNC25 As PanelNC
    Friend WithEvents LabelNC69 As LabelNC
    Friend WithEvents DropDown_LegendDataSymLabelColorSource As ComboBoxNC
    Friend WithEvents Btn_LegendDataSymLabelLayout As ButtonNC
    Friend WithEvents Btn_LegendDataSymLabelFont As ButtonNC
    Friend WithEvents HeadingUnderline7 As HeadingUnderline
    Friend WithEvents Check_LegendDataSymShow As CheckBoxNC
    Friend WithEvents LabelNC70 As LabelNC
    Friend WithEvents LabelNC32 As LabelNC
    Friend WithEvents LabelNC63 As LabelNC
    Friend WithEvents Combo_ExZMax As ComboBoxNC
    Friend WithEvents Check_ExZIntsOnly As CheckBoxNC
    Friend WithEvents Combo_ExZMin As ComboBoxNC
    Friend WithEvents Label169 As LabelNC
    Friend WithEvents PanelNC21 As PanelNC
    Friend WithEvents Combo_LengendDataSymLabel As ComboBoxNC
    Friend WithEvents LabelNC71 As LabelNC
    Friend WithEvents Spin_GradientResolution As SpinBoxNC
    Friend WithEvents Check_ShowGradient As CheckBoxNC
    Friend WithEvents PanelNC30 As PanelNC
    Friend WithEvents Spin_GradientTransparency As SpinBoxNC
    Friend WithEvents LabelNC72 As LabelNC
    Friend WithEvents Btn_GradientFill As SplitButton
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC26 As PanelNC
    Friend WithEvents Check_ShowGradientLegend As CheckBoxNC
    Friend WithEvents Btn_GradientLegendFrame As SplitButton
    Friend WithEvents HeadingUnderline23 As HeadingUnderline
    Friend WithEvents Check_GradientLegendFrame As CheckBoxNC
    Friend WithEvents Btn_GradientLegendLabelFont As ButtonNC
    Friend WithEvents Check_GradientLegendLabels As CheckBoxNC
    Friend WithEvents LabelNC73 As LabelNC
    Friend WithEvents DropDown_GradientLegendLocation As ComboBoxNC
    ''' <summary>
    ''' If a custom minimum and maximum scale a value as (v - min) / (max - min), equal bounds raise
    ''' no error, because Double division by zero does not throw. With min = max = 5, v = 5 gives 0
    ''' / 0, which is NaN, and v = 6 gives positive infinity. Either result passed to CInt then
    ''' throws OverflowException.
    ''' </summary>
    Friend WithEvents Radio_GradientRangeCustom As RadioButtonNC
    Friend WithEvents LabelNC74 As LabelNC
    Friend WithEvents Radio_GradientRangeMinMax As RadioButtonNC
    Friend WithEvents Radio_GradientRangeAuto As RadioButtonNC
    Friend WithEvents PanelNC33 As PanelNC
    Friend WithEvents TextBox_GradientRangeCustomMax As TextBoxNC
    Friend WithEvents LabelNC75 As LabelNC
    Friend WithEvents TextBox_GradientRangeCustomMin As TextBoxNC
    Friend WithEvents LabelNC80 As LabelNC
    ''' <summary>
    ''' String.Split keeps empty parts unless StringSplitOptions.RemoveEmptyEntries is passed, so
    ''' splitting "1,,2" on commas gives three parts with an empty middle one, which Double.TryParse
    ''' rejects. Under a culture that writes decimals with a comma, a comma-separated list of
    ''' decimals cannot be told apart from its separators.
    ''' </summary>
    Friend WithEvents Radio_GradientLegendLabelList As RadioButtonNC
    Friend WithEvents Radio_GradientLegendLabelNumber As RadioButtonNC
    Friend WithEvents TextBox_GradientLegendLabelList As TextBoxNC
    Friend WithEvents PanelNC36 As PanelNC
    Friend WithEvents Spin_GradientLegendLabelNumber As SpinBoxNC
    Friend WithEvents TextBox_GradientLegendLabelMax As TextBoxNC
    Friend WithEvents LabelNC84 As LabelNC
    Friend WithEvents TextBox_GradientLegendLabelMin As TextBoxNC
    Friend WithEvents LabelNC85 As LabelNC
    Friend WithEvents PanelNC42 As PanelNC
    Friend WithEvents Spin_GradientLegendWidth As SpinBoxNC
    Friend WithEvents LabelNC89 As LabelNC
    Friend WithEvents Check_GradientLegendTitle As CheckBoxNC
    Friend WithEvents PanelNC44 As PanelNC
    Friend WithEvents LabelNC91 As LabelNC
    Friend WithEvents DropDown_GradientLegendTitleOrientation As ComboBoxNC
    Friend WithEvents Combo_GradientLegendTitle As ComboBoxNC
    Friend WithEvents Btn_GradientLegendTitleFont As ButtonNC
    Friend WithEvents PanelNC49 As PanelNC
    Friend WithEvents Spin_GradientLegendRightMargin As SpinBoxNC
    Friend WithEvents LabelNC93 As LabelNC
    Friend WithEvents Spin_GradientLegendLeftMargin As SpinBoxNC
    Friend WithEvents LabelNC92 As LabelNC
    Friend WithEvents LabelNC94 As LabelNC
    Friend WithEvents LabelNC95 As LabelNC
    Friend WithEvents DropDown_GradientLegendTitleLocation As ComboBoxNC
    Friend WithEvents DropDown_GradientLegendLabelLocation As ComboBoxNC
    Friend WithEvents Spin_GradientLegendTitleRightMargin As SpinBoxNC
    Friend WithEvents LabelNC96 As LabelNC
    Friend WithEvents Spin_GradientLegendTitleLeftMargin As SpinBoxNC
    Friend WithEvents LabelNC97 As LabelNC
    Friend WithEvents Spin_GradientLegendLabelRightMargin As SpinBoxNC
    Friend WithEvents LabelNC98 As LabelNC
    Friend WithEvents Spin_GradientLegendLabelLeftMargin As SpinBoxNC
    Friend WithEvents LabelNC99 As LabelNC
    Friend WithEvents Btn_GradientLegendLabelsFormat As ButtonNC
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabButton_2 As ButtonOrange
    Friend WithEvents TabPanel_2 As PanelLabelTop
    Friend WithEvents PanelNC54 As PanelNC
    Friend WithEvents HeadingUnderline31 As HeadingUnderline
    ''' <summary>
    ''' RB_ZSlicesList and RB_ZSlicesNumber are radio buttons with the RB_ prefix, so a search for
    ''' Radio_ misses them. The rule about shared parent containers applies to them as to the Radio_
    ''' fields, if RadioButtonNC keeps the standard behaviour.
    ''' </summary>
    Friend WithEvents RB_ZSlicesList As RadioButtonNC
    Friend WithEvents RB_ZSlicesNumber As RadioButtonNC
    Friend WithEvents LabelNC88 As LabelNC
    Friend WithEvents TextBox_CustomContourVals As TextBoxNC
    Friend WithEvents Spin_XSlices As SpinBoxNC
    Friend WithEvents PanelNC6 As PanelNC
    Friend WithEvents Spin_ZSlices As SpinBoxNC
    Friend WithEvents TextBox_ZAxisMax As TextBoxNC
    Friend WithEvents LabelNC79 As LabelNC
    Friend WithEvents TextBox_ZAxisMin As TextBoxNC
    Friend WithEvents LabelNC78 As LabelNC
    Friend WithEvents PanelNC51 As PanelNC
    Friend WithEvents HeadingUnderline16 As HeadingUnderline
    Friend WithEvents ButtonNC1 As ButtonNC
    Friend WithEvents PanelNC52 As PanelNC
    Friend WithEvents LabelNC77 As LabelNC
    Friend WithEvents Combo_SmoothFactor As ComboBoxNC
    Friend WithEvents HeadingUnderline24 As HeadingUnderline
    Friend WithEvents Combo_ObsPerGridPt As ComboBoxNC
    Friend WithEvents LabelNC76 As LabelNC
    Friend WithEvents Btn_MainLinesFormat As ButtonNC
    Friend WithEvents PanelNC22 As PanelNC
    Friend WithEvents LabelNC82 As LabelNC
    Friend WithEvents DropDown_ContourValsLabType As ComboBoxNC
    Friend WithEvents LabelNC81 As LabelNC
    Friend WithEvents DropDown_ContourValsColorSource As ComboBoxNC
    Friend WithEvents Btn_ContourValsFormat As ButtonNC
    Friend WithEvents Btn_ContourValsLayout As ButtonNC
    Friend WithEvents Btn_ContourValsFont As ButtonNC
    Friend WithEvents Check_MainLines As CheckBoxNC
    Friend WithEvents Check_ContourVals As CheckBoxNC
    Friend WithEvents LabelNC83 As LabelNC
    Friend WithEvents PanelNC53 As PanelNC
    Friend WithEvents HeadingUnderline32 As HeadingUnderline
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As CheckBoxNC

#Region "Variables"

    ''' <summary>
    ''' None of the fields in this region has an initializer. Each holds its type's default
    ''' (Nothing, zero or False) until code assigns it, so any read before that assignment sees the
    ''' default.
    ''' </summary>
    Friend ContourPlot As ContourPlotType
    ''' <summary>
    ''' Load is raised during the first call to Show or ShowDialog, before the form appears. A
    ''' caller that assigns PlotInput and ContourPlot before that call therefore has them in place
    ''' for any Load handler. ShowDialog returns only after the form closes, so an assignment made
    ''' after calling it comes too late for anything the dialog does.
    ''' </summary>
    Friend PlotInput As ContourPlotInType
    ''' <summary>
    ''' Twelve ButtonOrange fields are declared: the eleven tab buttons and Btn_Help. The compiler
    ''' does not keep this Integer in step with them, so code that treats it as a count has to set
    ''' it.
    ''' </summary>
    Private _buttonOrangeCount As Integer
    ''' <summary>
    ''' These arrays are Nothing until sized with ReDim or assigned. Reading Length or an element
    ''' before that throws NullReferenceException. ReDim without Preserve discards existing
    ''' contents.
    ''' </summary>
    Private _labelTexts() As String
    ''' <summary>
    ''' A freshly sized String array holds Nothing in each element, not empty strings. After ReDim
    ''' _buttonTexts(2), all three elements are Nothing until assigned, so calling Trim or Length on
    ''' one throws.
    ''' </summary>
    Private _buttonTexts() As String
    Private _intSetting2 As Integer
    ''' <summary>
    ''' Any Integer fits here. A Select Case over it that lists some codes but has no Case Else
    ''' silently runs nothing for the rest. The default zero counts as a real code unless a case
    ''' sets it apart.
    ''' </summary>
    Private OperationCode As Integer
    ''' <summary>
    ''' Friend members in this region can be read and written by other code in the assembly, while
    ''' Private ones only by this form. Changing a field between the two changes who may depend on
    ''' it.
    ''' </summary>
    Friend _intSetting5 As Integer
    ''' <summary>
    ''' If AxisParmsType is a Structure, assembly code can set one of its members directly through
    ''' this field, as in frm._primaryAxisParms.SomeMember = value, and the change reaches the
    ''' form's own copy. Turning the field into a property would break such code: Visual Basic
    ''' rejects assigning a member of a structure returned by a property, because only a temporary
    ''' copy would change. The same holds for the other Structure-typed fields here.
    ''' </summary>
    Friend _primaryAxisParms As AxisParmsType
    Friend _secondaryAxisParms As AxisParmsType
    Friend _symbolStructure As SymbolStructure
    Friend _symbolGroups As SymbolGroupsStructure
    Friend _textLineStructure As TextLineStructure
    Friend _tickmarkStructure As TickmarkStructure
    Friend _fillStructure As FillStructure
    Friend _gradientStructure As GradientStructure
    Friend _lineGroups As LineGroupsStructure
    Friend _fillGroups As FillGroupsStructure
    Friend _lineAddEnds As LineAddEndsType
    ''' <summary>
    ''' Numbers formatted with ToString or String.Format use the current culture unless one is
    ''' given. 1234.5 formatted with "N1" gives "1,234.5" under English (United States) settings and
    ''' "1.234,5" under German settings, so text built this way differs between machines.
    ''' </summary>
    Friend _numberFormatStructure As NumberFormatStructure
    Friend _ghostLinePart As Integer
    Friend _metaType As MetaType
    ''' <summary>
    ''' Cancelled starts as False and stays False unless code on this form sets it. A caller that
    ''' reads it after the dialog closes sees False for any path that never assigns it.
    ''' </summary>
    Friend Cancelled As Boolean
    ''' <summary>
    ''' Zero is a valid first index in every .NET list and array. The default therefore cannot be
    ''' told apart from a real choice of the first symbol. Code that needs a "nothing selected"
    ''' state has to store a value such as -1 before any read, which is the value
    ''' ListBox.SelectedIndex reports when nothing is selected.
    ''' </summary>
    Private SelectedSymbolIndex As Integer
    ''' <summary>
    ''' The 23 and 01 suffixes appear on both the major and the minor tick counts. These are plain
    ''' Integers, not bindings: assigning one changes no control, and a control changing updates
    ''' none of them, so control and field must be copied each way by code.
    ''' </summary>
    Private _majorTicksAxis23 As Integer
    Private _majorTicksAxis01 As Integer
    Private _minorTicksAxis23 As Integer
    Private _minorTicksAxis01 As Integer
    ''' <summary>
    ''' Integer arithmetic in Visual Basic is overflow-checked by default. Adding past
    ''' Integer.MaxValue (2,147,483,647) throws OverflowException rather than wrapping.
    ''' </summary>
    Private _completedRuns As Integer
    ''' <summary>
    ''' ReDim a(n) creates n + 1 elements, indexed 0 to n, so ReDim _sLabOrder(4) gives a Length of
    ''' 5. A loop from 0 to Length, rather than to Length - 1, reads one element too far and throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private _sLabOrder() As Integer
    Private _vLabOrder() As Integer
    ''' <summary>
    ''' Both values are plain Integers that start at zero. A zero read before assignment is the
    ''' default, not a measured value.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    Private _splitterDistance As Integer
    ''' <summary>
    ''' Converting a Boolean to a number depends on the function used. CInt(True) gives -1, the
    ''' Visual Basic convention, while Convert.ToInt32(True) gives 1, and both give 0 for False.
    ''' Storing this flag as a number and reading it back with the other function flips the sign.
    ''' </summary>
    Private _boolSetting6 As Boolean
    ''' <summary>
    ''' This starts as Nothing, not an empty string. String.IsNullOrEmpty treats both alike, but
    ''' calling an instance method such as Length or Trim on it before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private _previousText As String

#End Region

End Class

End Namespace
