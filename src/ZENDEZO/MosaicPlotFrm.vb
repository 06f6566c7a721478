' Declares the fields of a sealed Windows Forms dialog class, both for what it shows and for the
' state it keeps. These are several hundred WithEvents controls, a main menu and two context menus
' with their items, a tooltip, a timer, a background worker and a PowerPacks rectangle with its
' container, followed by private and Friend data fields. No procedures appear here, so these
' declarations fix no order of calls. Reference-type fields start as Nothing, and Integer and
' Double fields start at 0, until code assigns them. Handles clauses in the class attach to the
' WithEvents fields, while eight private control arrays near the end hold second references to
' controls of the same types, reached without Handles. The Friend fields typed from
' Reporting.LegendStructures and Reporting.MosaicPlotting, plus the Friend margins, counts, scale
' and flags, can be read and set directly by any code in the assembly.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method in this class attach to these controls' events through a Handles
    ''' clause. Renaming a field breaks every Handles clause that names it. Assigning a new object
    ''' to a field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' Setting Orientation switches SplitterDistance between measuring the left panel's width and
    ''' the top panel's height. A distance chosen for one orientation can therefore fall outside the
    ''' allowed range for the other and throw. FixedPanel picks which side keeps its size when the
    ''' container is resized; with the default None, a resize changes both sides. IsSplitterFixed
    ''' stops the user from dragging the splitter, but code can still set SplitterDistance.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Panel1 and Panel2 come with the container and cannot be removed or replaced, so hiding a
    ''' side is done with Panel1Collapsed or Panel2Collapsed. Only one side can be collapsed at a
    ''' time, so collapsing one while the other is collapsed brings the other back. Controls on a
    ''' collapsed panel keep their values and still raise their change events when code sets those
    ''' values.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Menu_File_OK and Menu_File_Cancel are separate fields of a different type. A Handles clause
    ''' that names only Btn_OK.Click or Btn_Cancel.Click does not run for those menu items unless it
    ''' lists their Click events as well.
    ''' </summary>
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Eleven TabButton_ fields, numbered 1 to 11, are spread over the declarations in no numeric
    ''' order, and so are eleven TabPanel_ fields with the same numbers. The eleven TabPage_ fields
    ''' carry the numbers 1, 2, 3, 5, 6, 7, 10, 12, 13, 14 and 15. A button's number and a page's
    ''' number therefore do not pair off one to one, and any link between them has to be an explicit
    ''' match rather than a reuse of the digit.
    ''' </summary>
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' Setting Visible on a TabPage does not remove its tab header. Hiding a tab means removing the
    ''' page from TabPages, and putting it back with Add places it last, so Insert with the old
    ''' position is needed to keep the order. SelectedIndex reads -1 while the collection holds no
    ''' pages.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' SelectedIndex uses the position of a page in its TabControl's TabPages, and the digit in the
    ''' field name plays no part. Two pages that swap places in the collection swap indexes while
    ''' their names stay as they are.
    ''' </summary>
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' A ToolTip component holds its own text for each control, set through SetToolTip. Replacing a
    ''' control without setting its text again leaves the new control with no tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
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
    ''' <summary>
    ''' Button1 and ButtonNC1 are two different ButtonNC fields, as are Label1 and LabelNC1, Panel8
    ''' and PanelNC8, and Panel12 and PanelNC12. A one-word slip between such names still compiles
    ''' and quietly acts on the other control.
    ''' </summary>
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Panel35 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC7 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button10 As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LegendFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Each of eight title slots (Top1, Top2, Bottom1, Bottom2, Left1, Left2, Right1 and Right2)
    ''' has four fields: a Check_Title check box, a Combo_Title combo box, a Btn_Title…Font button
    ''' and a Btn_Title…Shift button. The four members of a slot are scattered rather than adjacent,
    ''' and nothing in the declarations groups them. A Handles clause or array meant to cover every
    ''' slot has to name all thirty-two fields, and a change made for one slot has to be repeated
    ''' for the other seven.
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
    ''' <summary>
    ''' Each of the four sides (Left, Right, Top and Bottom) has a Check_…Label box, a Combo_…Label
    ''' box, a Btn_…AxisLabelFont button, a Check_…Line box and a Btn_…AxisLine split button. The
    ''' sets are interleaved across this list, so finding every control of one side means searching
    ''' by the side's name rather than reading one block.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_LeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_BottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents Check_BottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_BottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_LayoutGrpLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutNumLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutGrpLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents Combo_BottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutNumLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_TopAxisLine As RenlevoControls.SplitButton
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
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC31 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC37 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC32 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC31 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC28 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC39 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC47 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC46 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC61 As RenlevoControls.PanelNC
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline15 As RenlevoControls.HeadingUnderline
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
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label162 As RenlevoControls.LabelNC
    Friend WithEvents Label163 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The items of this menu appear as separate WithEvents fields, so each can have its own
    ''' Handles clause. Adding an item in the designer adds a field, and it does nothing until some
    ''' handler names it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' TMS6_1 to TMS6_11 follow the first context menu and TSM2_1 to TSM2_11 follow the second. The
    ''' first two letters of the two prefixes are in opposite order, so a text search for one prefix
    ''' misses the other set. When one ContextMenuStrip is assigned to several controls, its
    ''' SourceControl property tells a Click handler which control the menu was opened from.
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
    Friend WithEvents Spin_LegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The items of this menu appear as separate WithEvents fields, so each can have its own
    ''' Handles clause. Adding an item in the designer adds a field, and it does nothing until some
    ''' handler names it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Checked on a ToolStripMenuItem flips by itself on a click only when CheckOnClick is True;
    ''' otherwise a handler has to set it. Keeping just one item of a set checked means clearing the
    ''' others by hand. A disabled item raises no Click, and an item with DropDownItems opens its
    ''' submenu when chosen.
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
    ''' <summary>
    ''' Spin_NumGrp1s to Spin_NumGrp4s and Spin_Gap1 to Spin_Gap4 form two numbered sets of four,
    ''' declared far apart. Spin_NumGrp1s is here, Spin_Gap1, Spin_Gap2 and Spin_NumGrp2s sit
    ''' together further down, and the 3 and 4 members of both sets come last. Nothing in the
    ''' declarations ties a count to its gap, so code that handles them by number has to pair each
    ''' one explicitly.
    ''' </summary>
    Friend WithEvents Spin_NumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    ''' <summary>
    ''' TabPage4, TabPage8, TabPage16, TabPage17, TabPage18, TabPage1, TabPage2 and TabPage7 are
    ''' plain TabPage fields, distinct from the TabPage_ set. TabPage1 and TabPage_1, TabPage2 and
    ''' TabPage_2, and TabPage7 and TabPage_7 are different pages whose names differ only by the
    ''' underscore.
    ''' </summary>
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Radio_1 to Radio_21 are declared in this block in scrambled order, and Radio_22 to Radio_25
    ''' come further down. The order of field declarations has no effect on screen position or tab
    ''' order; those come from each control's properties and the containers that hold it.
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
    ''' A PowerPacks shape is not a Control. It is drawn through a ShapeContainer, so it does not
    ''' show up where code walks a panel's Controls collection.
    ''' </summary>
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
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
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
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
    Friend WithEvents Panel14 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline61 As RenlevoControls.HeadingUnderline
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
    Friend WithEvents Spin_LegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginBottom As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Spin_LegMargInLeft, Right, Top and Bottom are separate controls from Spin_LegendMarginLeft,
    ''' Right, Top and Bottom declared nearby. Spin_LegMargInBetweenColumns sits alongside
    ''' Spin_LegendMargBetweenRows. The two sets differ only in how the prefix is spelled, so a
    ''' side's value can be read from the wrong set without any compile error.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_LegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_GLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_SLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' For a CheckedListBox, ItemCheck is raised before the check state changes. A handler that
    ''' reads CheckedItems or GetItemChecked inside that event sees the old state and must use the
    ''' event's NewValue instead.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' For a CheckedListBox, ItemCheck is raised before the check state changes. A handler that
    ''' reads CheckedItems or GetItemChecked inside that event sees the old state and must use the
    ''' event's NewValue instead.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Setting an item's check state from code raises ItemCheck as well as a user click does. A
    ''' handler that changes checks of its own can therefore call itself again unless something
    ''' guards it.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Items.RemoveAt shifts every later item down by one, along with its check state, so deleting
    ''' several entries by index has to run from the highest index to the lowest. Changing Items
    ''' while a For Each walks Items, CheckedItems or CheckedIndices throws
    ''' InvalidOperationException. The indexes to delete therefore have to be collected first and
    ''' removed afterwards.
    ''' </summary>
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' A CheckedListBox shows each item as the text its ToString returns. With CheckOnClick left
    ''' False, the first click on an unselected item only selects it and a further click toggles its
    ''' check, so selection changes and ItemCheck come from different clicks.
    ''' </summary>
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly. It ticks only while Enabled, and Interval is in milliseconds. A handler that runs
    ''' longer than the interval holds up the UI instead of overlapping with itself.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelNC159 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline8 As RenlevoControls.HeadingUnderline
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
    Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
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
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    ''' <summary>
    ''' A ShapeContainer is the Control that hosts and paints PowerPacks shapes. Removing it or
    ''' changing its parent takes its shapes with it.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Label108 As RenlevoControls.LabelNC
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
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC24 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC27 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC25 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents Check_InteriorFill As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Setting SplitterDistance outside the range that Panel1MinSize and Panel2MinSize allow for
    ''' the current size throws. A value restored into this container has to fit the size it has at
    ''' that moment.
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
    ''' DoWork of a BackgroundWorker runs on a thread-pool thread and must not read or write form
    ''' controls. When the worker is started from the UI thread, ProgressChanged and
    ''' RunWorkerCompleted come back on that thread. Calling RunWorkerAsync while IsBusy is True
    ''' throws InvalidOperationException. Calling CancelAsync only sets CancellationPending, and
    ''' DoWork must check that flag to stop.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A RichTextBox keeps its formatting in Rtf. Reading or writing Text alone loses that
    ''' formatting.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' An ampersand in a menu item's Text marks the letter used with Alt to reach it, so a caption
    ''' that must show a literal ampersand has to contain two. Setting Form.MainMenuStrip names the
    ''' strip that takes part in menu merging, but it does not by itself add the strip to the form's
    ''' controls.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Although its name says menu item, this field is a ToolStripSeparator: a divider line in the
    ''' menu, not a command. A separator cannot be chosen with the mouse or keyboard, so no handler
    ''' tied to this field runs on a user choice. _MnuFile_15 below is the same kind of object.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Spin_Gap1 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_Gap2 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumGrp2s As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC76 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC78 As RenlevoControls.LabelNC
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
    Friend WithEvents Radio_OrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_OrientVert As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC145 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC199 As RenlevoControls.PanelNC
    Friend WithEvents Check_SymbolLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ErrorBarLine As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC204 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ErrorBarFill As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ErrorBarBorder As RenlevoControls.ButtonNC
    Friend WithEvents Check_Symbol As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_BarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Check_ErrorBarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC208 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC192 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine14 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine13 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine15 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ConnectWithinMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ConnectWithinMeans As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ConnectMeans As RenlevoControls.SplitButton
    Friend WithEvents Btn_ConnectBetweenMeans As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConnectBetweenMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ExtendValueFormat As RenlevoControls.SplitButton
    Friend WithEvents Combo_ExtendFromValue As RenlevoControls.ComboBoxNC
    Friend WithEvents Radio_ExtendFromValue As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ExtendFromAxis As RenlevoControls.RadioButtonNC
    Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_DataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Radio_DotPlot As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_BarChart As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_BarChart As RenlevoControls.PanelNC
    Friend WithEvents Panel_DotPlot As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_VLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_VLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_VLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VLabelFontI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Three sets of six controls share one pattern: a Check_LegendTitle box, a TextBox_LegendTitle
    ''' box, Btn_LegendTitleLayout and Btn_LegendTitleFont buttons, and Check_LegendVSpace and
    ''' Check_LegendNewCol boxes. The suffix is Value here, RefSym just below and Group further up.
    ''' Nothing in the declarations binds a set together, so a change made for one suffix has to be
    ''' carried to the other two by hand.
    ''' </summary>
    Friend WithEvents Btn_LegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox_ValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_SLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC140 As RenlevoControls.PanelNC
    Friend WithEvents Spin_SLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Label222 As RenlevoControls.LabelNC
    Friend WithEvents Check_SLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents Label205 As RenlevoControls.LabelNC
    Friend WithEvents Check_SLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Clearing Items drops every check state along with the items. A list rebuilt from stored data
    ''' has to set each check again with SetItemChecked after its item is added. Calling
    ''' SetItemChecked with an index not yet in Items throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents HeadingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC43 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Minor-tick fields exist only for the left and right sides: Btn_LeftMinorTick,
    ''' Btn_RightMinorTick, Check_MinorTicksLeft, Check_MinorTicksRight and Btn_NumberMinorTicksY.
    ''' Major ticks and tick labels have check boxes for all four sides, so the sides are not
    ''' symmetric in what can be set.
    ''' </summary>
    Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_MajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC34 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_TickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_MajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LayoutGrpTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_TickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_GridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents Check_GridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Line2Hort As RenlevoControls.SplitButton
    Friend WithEvents Combo_XGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Line1Hort As RenlevoControls.SplitButton
    Friend WithEvents Combo_XGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Vert As RenlevoControls.SplitButton
    Friend WithEvents Combo_YGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Line1Vert As RenlevoControls.SplitButton
    Friend WithEvents Combo_YGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_BackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents Check_BackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Radio_ExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents Check_ShowExtendLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
    Friend WithEvents Panel_BarStyle As RenlevoControls.PanelNC
    Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
    Friend WithEvents Radio_Stack As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SideBySide As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Overlay As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_Gap4 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents Spin_Gap3 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents Spin_NumGrp4s As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents Spin_NumGrp3s As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC36 As RenlevoControls.LabelNC

    ''' <summary>
    ''' Starts at 0 before any assignment. Read as a position in a zero-based collection, 0 already
    ''' names the first entry, so no value of this field means none; a caller that needs that
    ''' distinction has to keep it elsewhere.
    ''' </summary>
    Private _pageIndex As Integer
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until ReDim or an assignment gives it
    ''' storage. UBound, Length or For Each on it before then throws. An array holding 0 elements is
    ''' a different state from Nothing.
    ''' </summary>
    Private _itemNames() As String
    ''' <summary>
    ''' Nothing in the declarations ties the length of this array to that of _itemNames. Code that
    ''' walks both in step has to make sure they were sized together, or indexing the shorter one
    ''' throws IndexOutOfRangeException once the other runs past it.
    ''' </summary>
    Private _valueList() As String
    ''' <summary>
    ''' An Integer rather than an Enum, so any number compiles when assigned, and the meaning of
    ''' each value exists only in the code that reads it.
    ''' </summary>
    Private _selectionState As Integer
    ''' <summary>
    ''' Friend fields from here down can be read and written by any code in the same assembly.
    ''' Changing a name or a type here reaches code outside this form.
    ''' </summary>
    Friend TitleText As String
    Private _ghostAction As Integer
    ''' <summary>
    ''' An enum field starts at the value 0 whether or not the enum defines a member with that
    ''' value. CType from an Integer can also store a number the enum does not name, and a Select
    ''' Case on the field then matches only its Case Else.
    ''' </summary>
    Friend FormKind As Enums._FormType
    ''' <summary>
    ''' Nothing here bounds this value: 0 and negative numbers are as legal as positive ones for any
    ''' writer in the assembly, so a loop that uses it depends on whatever check its writers keep.
    ''' </summary>
    Friend ColumnCount As Integer
    ''' <summary>
    ''' XAxisParms and YAxisParms share one type. If that type is a Structure, copying a field into
    ''' a local makes an independent copy whose changes do not reach the form. Because these are
    ''' fields rather than properties, setting a member through XAxisParms itself does change the
    ''' stored value. If the type is a Class, the field starts as Nothing and shares whatever object
    ''' it is given.
    ''' </summary>
    Friend XAxisParms As Reporting.LegendStructures.AxisParmsType
    Friend YAxisParms As Reporting.LegendStructures.AxisParmsType
    Friend SymbolData As Reporting.LegendStructures.SymbolStructure
    Friend TextLineData As Reporting.LegendStructures.TextLineStructure
    Friend TickmarkData As Reporting.LegendStructures.TickmarkStructure
    Friend FillData As Reporting.LegendStructures.FillStructure
    Friend FillGroupsData As Reporting.LegendStructures.FillGroupsStructure
    Friend LineGroupsData As Reporting.LegendStructures.LineGroupsStructure
    Friend LineAddEnds As Reporting.LegendStructures.LineAddEndsType
    Friend NumberFormatData As Reporting.LegendStructures.NumberFormatStructure
    Friend BarStyle As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' These Integer fields read 0 until they are assigned. A caller cannot tell "set to 0" apart
    ''' from "never set" from the value alone.
    ''' </summary>
    Friend MarginLeft As Integer
    Friend MarginRight As Integer
    Friend MarginTop As Integer
    Friend MarginBottom As Integer
    ''' <summary>
    ''' A Double field starts at 0. Dividing by it gives Infinity or NaN rather than an exception,
    ''' so a scale that was never set surfaces as wrong output instead of an error.
    ''' </summary>
    Friend AxisScale As Double
    ''' <summary>
    ''' Unlike the other names here that start with an underscore, this field is Friend rather than
    ''' Private, so code anywhere in the assembly can read and change it.
    ''' </summary>
    Friend _ghostLinePart As Integer
    Friend SymbolCount As Integer
    Friend MetaInfo As Reporting.LegendStructures.MetaType
    Friend SymbolGroupsData As Reporting.LegendStructures.SymbolGroupsStructure
    ''' <summary>
    ''' A Friend Boolean that any code in the assembly can change. Its value is only as reliable as
    ''' every writer in the assembly.
    ''' </summary>
    Friend IsModified As Boolean
    Friend InStructure As Reporting.MosaicPlotting.MosaicInStructure
    ''' <summary>
    ''' _dataRows and _dataColumns are two independent Integers, and nothing here ties them to the
    ''' length of any array. A loop written as For i = 0 To _dataRows - 1 runs no times while the
    ''' field is 0, because a For with a positive step stops at once when the start is above the
    ''' end.
    ''' </summary>
    Private _dataRows As Integer
    Private _dataColumns As Integer
    Private _plotStage As Integer
    ''' <summary>
    ''' Declared as Integer rather than Boolean. In VB, CBool of any nonzero Integer is True, and
    ''' True converted back to Integer gives -1, not 1, so a test against 1 and a test against True
    ''' can disagree for the same stored value.
    ''' </summary>
    Private _horizontalMinorActive As Integer
    Private _columnIndex As Integer
    Friend MosaicPlot As Reporting.MosaicPlotting.MosaicPlotStructure
    ''' <summary>
    ''' Nothing until a path is stored. File.Exists returns False when handed Nothing, while
    ''' File.ReadAllText and similar calls throw ArgumentNullException, so a path that was never set
    ''' surfaces differently depending on which call meets it first.
    ''' </summary>
    Private _currentFilePath As String
    ''' <summary>
    ''' These arrays hold references to controls that the designer fields already declare. They are
    ''' plain fields, not WithEvents, so no Handles clause can target an element. Events for
    ''' controls reached this way have to be wired with AddHandler and removed with RemoveHandler.
    ''' </summary>
    Private _checkBoxes() As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' An array element and a WithEvents field can point at the same control. In that case a
    ''' handler added with AddHandler on the element and a Handles clause on the field both run for
    ''' one event. Assigning a new control to the WithEvents field does not change the array
    ''' element, which keeps pointing at the old object, and the reverse holds as well.
    ''' </summary>
    Private _panels() As RenlevoControls.PanelNC
    Private _labels() As RenlevoControls.LabelNC
    Private _spinBoxes() As RenlevoControls.SpinBoxNC
    Private _comboBoxes() As RenlevoControls.ComboBoxNC
    Private _buttons() As RenlevoControls.ButtonNC
    ''' <summary>
    ''' A second SpinBoxNC array besides _spinBoxes. One control can sit in both, and nothing in the
    ''' declarations stops that or keeps their contents apart.
    ''' </summary>
    Private _extraSpinBoxes() As RenlevoControls.SpinBoxNC
    Private _splitButtons() As RenlevoControls.SplitButton
    ''' <summary>
    ''' Plain Integer field that starts at 0. Whether it matches the length of the control arrays
    ''' above depends entirely on the code that fills them.
    ''' </summary>
    Private _controlCount As Integer
    ''' <summary>
    ''' Each element of a newly sized Integer array starts at 0. An entry that has not been filled
    ''' yet reads as position 0 if it is used as an index, so the lookup lands on the first element
    ''' without raising any error.
    ''' </summary>
    Private _sLabIndexMap() As Integer
    ''' <summary>
    ''' ReDim without Preserve allocates a new array whose elements start at 0, losing earlier
    ''' contents. ReDim Preserve keeps them, and on an array of more than one dimension only the
    ''' last bound can change. Growing one element at a time with ReDim Preserve copies the whole
    ''' array on every step.
    ''' </summary>
    Private _rowOrder() As Integer
    ''' <summary>
    ''' Both distances read 0 until code stores a value. Writing 0 back to a SplitContainer whose
    ''' Panel1MinSize is above 0 throws, so a restore that can run before a save meets that case.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    Private _initialSplitterDistance As Integer
    ''' <summary>
    ''' Holds a reference to one of the tab pages and not its index. It stays Nothing until
    ''' assigned, and it does not follow the control if the pages are rebuilt.
    ''' </summary>
    Private _activeTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each of these strings is Nothing until assigned. Passing one to a control's Text property
    ''' shows it as empty, so a blank screen does not tell "never set" apart from "set to empty".
    ''' </summary>
    Private _axisTitleTop As String
    ''' <summary>
    ''' Joining one of these with &amp; treats Nothing as no text, and String.IsNullOrEmpty returns
    ''' True for it. Calling Length or Trim on it while it is still Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Private _axisTitleBottom As String
    Private _axisTitleLeft As String
    Private _axisTitleRight As String
    Private _legendTitleText As String
    Private _commentText As String
    Private _symbolLabel As String
    Private _errorBarText As String
End Class
End Namespace
