' Declares the state of a sealed Windows Forms dialog: a long run of Friend WithEvents control
' fields, then a block of settings, counters, flags and arrays. The control fields are the names
' that Handles clauses bind to, so each control's events reach their handlers through whichever
' control its field holds. The Friend settings fields are open to any code in the assembly, which
' can assign them before the form is used and read them afterward. These include the axis, fill,
' line, symbol, number-format and border settings, InputData, CurrentFormType and _confirmed. The
' Private arrays and index maps start as Nothing and must be sized with ReDim before any element
' is read, and the counters, flags and strings start at 0, False and Nothing until code assigns
' them.
Namespace ZENDEZO
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public NotInheritable Class BoxPlotFrm
        Inherits System.Windows.Forms.Form

        'Required by the Windows Form Designer

        ''' <summary>
        ''' Each WithEvents field wires the Handles handlers in the rest of this partial class to
        ''' whichever control it holds at that moment. Assigning a new control moves those handlers
        ''' to it, and assigning Nothing detaches them. Friend lets any other type in this assembly
        ''' reach these controls directly.
        ''' </summary>
        Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
        ''' <summary>
        ''' SplitterDistance is counted from the left edge when Orientation is Vertical and from the
        ''' top when it is Horizontal, so one stored pixel value lands somewhere else if the
        ''' orientation changes. When the container is resized, FixedPanel decides which side keeps
        ''' its size; with FixedPanel set to None, both panels scale and SplitterDistance changes
        ''' even though nobody dragged the splitter.
        ''' </summary>
        Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
        ''' <summary>
        ''' Panel1 and Panel2 of a SplitContainer always exist and cannot be removed. Setting
        ''' Panel1Collapsed or Panel2Collapsed to True hides that panel and gives the whole area to
        ''' the other, and collapsing one side clears the collapse flag of the other, so both panels
        ''' are never hidden at once.
        ''' </summary>
        Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
        Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
        Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
        Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
        Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
        Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
        Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
        ''' <summary>
        ''' The TabButton_ fields are declared out of numeric order, but field order in a VB class
        ''' has no effect on tab order, z-order or position. Those follow each control's place in
        ''' its parent's Controls collection and its own TabIndex and location settings.
        ''' </summary>
        Friend WithEvents TabButton_16 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_14 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_13 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
        ''' <summary>
        ''' Setting SelectedIndex or SelectedTab in code raises SelectedIndexChanged just as a click
        ''' does, so any handler on that event also runs for programmatic page switches.
        ''' SelectedIndex reads -1, and SelectedTab Nothing, only while TabPages is empty.
        ''' </summary>
        Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
        ''' <summary>
        ''' Calling Hide on a TabPage or setting its Visible to False does not remove its tab
        ''' header; only removing the page from its TabControl's TabPages hides the tab. A removed
        ''' page keeps its child controls and stays reachable through this field. TabPages.Insert
        ''' puts it back at a chosen position, whereas Add appends it at the end.
        ''' </summary>
        Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
        ''' <summary>
        ''' Child controls on a TabPage that has not yet been displayed may not have their window
        ''' handles created. For example, data bindings on such a page are not applied until the
        ''' page is first shown, so values read from its controls before then can differ from what
        ''' the bindings would give.
        ''' </summary>
        Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_16 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_16 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_14 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_14 As RenlevoControls.PanelLabelTop
        ''' <summary>
        ''' The TabPage_ suffixes run from 0 to 17, while the TabButton_ and TabPanel_ suffixes run
        ''' from 1 to 18. Equal suffixes therefore do not line up one to one across the three sets:
        ''' there is a TabPage_0 but no TabButton_0 or TabPanel_0, and there is a TabButton_18 and a
        ''' TabPanel_18 but no TabPage_18.
        ''' </summary>
        Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
        Friend WithEvents Panel4 As RenlevoControls.PanelNC
        ''' <summary>
        ''' This one ToolTip serves every control on the form. Each control holds a single tip text,
        ''' so a second SetToolTip call on the same control replaces the first.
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
        ''' <summary>
        ''' Combo_ and DropDown_ fields share the type ComboBoxNC, so the prefix carries no
        ''' difference in behavior by itself; two fields with different prefixes act alike unless
        ''' their own settings differ.
        ''' </summary>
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
        Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents Combo_LeftLabel As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_TopAxisLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents Combo_TopLabel As RenlevoControls.ComboBoxNC
        Friend WithEvents Check_BottomLabel As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_RightLabel As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LeftLabel As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_RightLine As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LeftLine As RenlevoControls.CheckBoxNC
        Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
        Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
        Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_13 As RenlevoControls.PanelLabelTop
        Friend WithEvents Check_BottomLine As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_TopLine As RenlevoControls.CheckBoxNC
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
        Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
        Friend WithEvents Btn_LayoutGrpLabelUpper As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LayoutNumLabelLower As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
        Friend WithEvents Panel1 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
        Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
        Friend WithEvents Btn_LayoutGrpLabelLower As RenlevoControls.ButtonNC
        Friend WithEvents Combo_BottomLabel As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
        Friend WithEvents Btn_LayoutNumLabelUpper As RenlevoControls.ButtonNC
        Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents Panel3 As RenlevoControls.PanelNC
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
        Friend WithEvents TabButton_15 As RenlevoControls.ButtonOrange
        Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_15 As RenlevoControls.PanelLabelTop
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
        Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC63 As RenlevoControls.PanelNC
        Friend WithEvents TabButton_17 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
        Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
        Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
        Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
        Friend WithEvents TabPage_17 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
        Friend WithEvents TabPanel_17 As RenlevoControls.PanelLabelTop
        Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC69 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC74 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
        Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
        Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
        Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
        Friend WithEvents PanelNC106 As RenlevoControls.PanelNC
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
        Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
        Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
        Friend WithEvents Label157 As RenlevoControls.LabelNC
        Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
        Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
        ''' <summary>
        ''' Any Handles clause for these items names each one by its field, so renaming an item here
        ''' breaks that wiring. The same applies to the eleven items of ContextMenuStrip2.
        ''' </summary>
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        ''' <summary>
        ''' A ToolStripMenuItem does not toggle its Checked mark on a click unless CheckOnClick is
        ''' True; otherwise a Click handler must set Checked itself for the mark to change. Each of
        ''' the eleven TMS6_ items raises its own Click, so they need either one Handles entry each
        ''' or a shared handler that tells them apart by sender.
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
        ''' When one ContextMenuStrip is attached to several controls, its SourceControl property
        ''' tells which control opened it. In an item's Click handler, sender is the menu item and
        ''' not that control, so SourceControl is the way to reach the control. Setting e.Cancel in
        ''' the Opening event stops the menu from showing at all.
        ''' </summary>
        Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        ''' <summary>
        ''' These items use the prefix TSM2_, while the items of ContextMenuStrip1 use TMS6_, with
        ''' the letters in a different order, so a text search on one prefix never finds the other
        ''' set.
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
        Friend WithEvents Spin_NumGrp1s As RenlevoControls.SpinBoxNC
        Friend WithEvents Label169 As RenlevoControls.LabelNC
        Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
        Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
        ''' <summary>
        ''' TabPage8, TabPage16 and the other TabPage fields without an underscore form a set
        ''' separate from the TabPage_ fields. The names differ by one character, so TabPage8 and
        ''' TabPage_8 are two distinct pages held in two distinct fields.
        ''' </summary>
        Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
        Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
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
        Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
        Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
        ''' <summary>
        ''' If these boxes are read as numbers, Double.Parse throws FormatException on empty or
        ''' non-numeric text. It also reads separators by the current culture, so "1,5" parses as
        ''' 1.5 where the comma is the decimal mark and as 15 where it groups thousands.
        ''' Double.TryParse returns False instead of throwing.
        ''' </summary>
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
        Friend WithEvents Btn_GLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
        Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
        Friend WithEvents Btn_GLabelShift As RenlevoControls.ButtonNC
        Friend WithEvents Label179 As RenlevoControls.LabelNC
        Friend WithEvents Label180 As RenlevoControls.LabelNC
        Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
        Friend WithEvents HeadingUnderline39 As RenlevoControls.HeadingUnderline
        Friend WithEvents Label173 As RenlevoControls.LabelNC
        ''' <summary>
        ''' Although the prefix differs from the Combo_ fields, the type is the same ComboBoxNC, so
        ''' a routine written for one kind accepts the other without change.
        ''' </summary>
        Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
        Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
        Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
        Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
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
        Friend WithEvents Check_LegendShowGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC135 As RenlevoControls.PanelNC
        Friend WithEvents DropDown_LegendDispSymRefSym As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC66 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_LegendUseSizeRefSym As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC67 As RenlevoControls.LabelNC
        Friend WithEvents Spin_SLabelSymbolSize As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
        Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
        Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
        Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
        Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' For a CheckedListBox, ItemCheck is raised before the check state changes. Inside that
        ''' handler CheckedItems and GetItemChecked still report the old state, and only e.NewValue
        ''' gives the state being applied.
        ''' </summary>
        Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
        ''' <summary>
        ''' With the default CheckOnClick of False, the first click on an item only selects it and a
        ''' second click toggles its check. This holds for every CheckedListBox on the form unless
        ''' the setting is changed.
        ''' </summary>
        Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
        ''' <summary>
        ''' SetItemChecked and SetItemCheckState raise ItemCheck for each item whose state changes,
        ''' just as a click does. Code that restores check marks in a loop therefore re-enters any
        ''' ItemCheck handler once per changed item. A flag set around such a loop lets the handler
        ''' tell those calls apart from user clicks.
        ''' </summary>
        Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
        ''' <summary>
        ''' Removing an item shifts every later item down one index. After RemoveAt(1) on a
        ''' four-item list, the items that were at 2 and 3 sit at 1 and 2. Deleting several items by
        ''' index therefore has to go from the highest index down, or the later indices point at the
        ''' wrong items.
        ''' </summary>
        Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
        Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC42 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC45 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC56 As RenlevoControls.LabelNC
        Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
        Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
        Friend WithEvents Label43 As RenlevoControls.LabelNC
        Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
        Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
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
        Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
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
        ''' <summary>
        ''' DoWork runs on a thread-pool thread, so it must not touch any control on this form.
        ''' ProgressChanged and RunWorkerCompleted come back to the UI thread when the worker was
        ''' started from it. Calling RunWorkerAsync while IsBusy is True throws
        ''' InvalidOperationException. CancelAsync also throws unless WorkerSupportsCancellation is
        ''' True. An exception thrown in DoWork does not propagate and appears only as e.Error in
        ''' RunWorkerCompleted.
        ''' </summary>
        Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
        Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
        Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
        Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
        ''' <summary>
        ''' Text returns plain characters without formatting, and only Rtf carries the formatting
        ''' with it.
        ''' </summary>
        Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
        Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        ''' <summary>
        ''' DropDownOpening on a parent item is raised each time its list is about to open, so
        ''' enabling or disabling child items there keeps them current with the form's state. A
        ''' disabled child item is still drawn but raises no Click.
        ''' </summary>
        Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' Although named like a menu item, this field holds a ToolStripSeparator, which takes a
        ''' slot in its parent's DropDownItems. Any index into that collection counts separators: in
        ''' a list of New, separator, Load, the Load item is at index 2, not 1.
        ''' </summary>
        Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Panel_Help As RenlevoControls.PanelNC
        ''' <summary>
        ''' Declared after the Help items, but field order sets nothing on screen; where this item
        ''' appears depends only on its position in its parent's DropDownItems.
        ''' </summary>
        Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' This button has the same ButtonOrange type as every TabButton_ field. Code that gathers
        ''' controls by type, for example with TypeOf ... Is ButtonOrange while walking a Controls
        ''' collection, picks it up along with the tab buttons unless it is excluded by reference or
        ''' name.
        ''' </summary>
        Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
        Friend WithEvents PanelNC1981 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_OutliersSevereTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_OutliersMildTop As RenlevoControls.CheckBoxNC
        Friend WithEvents LabelNC72 As RenlevoControls.LabelNC
        Friend WithEvents Spin_SevereIQR As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_WhiskerIQR As RenlevoControls.SpinBoxNC
        Friend WithEvents Check_BoxBorderTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_BoxFillTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_CrossbarBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_MedianLine As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_FormatOutlierSevereTop As RenlevoControls.ButtonNC
        Friend WithEvents Btn_FormatOutlierMildTop As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC165 As RenlevoControls.PanelNC
        Friend WithEvents Btn_FormatMedianLine As RenlevoControls.ButtonNC
        Friend WithEvents Btn_FormatBorderTop As RenlevoControls.ButtonNC
        Friend WithEvents Btn_FormatFillTop As RenlevoControls.ButtonNC
        Friend WithEvents Check_MedianSymbol As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_FormatMedianSymbol As RenlevoControls.ButtonNC
        Friend WithEvents Check_BoxFillBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_FenceBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC124 As RenlevoControls.PanelNC
        Friend WithEvents Btn_FormatWhiskerTop As RenlevoControls.ButtonNC
        Friend WithEvents Check_FenceTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_CrossbarTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_FormatFillBottom As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC169 As RenlevoControls.PanelNC
        Friend WithEvents Btn_FormatWhiskerBottom As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC173 As RenlevoControls.PanelNC
        Friend WithEvents Btn_FormatCrossbarBottom As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC153 As RenlevoControls.PanelNC
        Friend WithEvents Btn_FormatCrossbarTop As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC178 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC1979 As RenlevoControls.PanelNC
        Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
        Friend WithEvents Spin_SeverePercentile As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_WhiskerPercentile As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_TickLengthBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_TickLengthTop As RenlevoControls.SpinBoxNC
        Friend WithEvents Check_BoxBorderBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_FormatBorderBottom As RenlevoControls.ButtonNC
        Friend WithEvents Btn_FormatOutlierMildBottom As RenlevoControls.ButtonNC
        Friend WithEvents Check_OutliersMildBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_FormatOutlierSevereBottom As RenlevoControls.ButtonNC
        Friend WithEvents Check_OutliersSevereBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Radio_WhiskerMethodPercentile As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_MethodClassical As RenlevoControls.RadioButtonNC
        Friend WithEvents LabelNC69 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC81 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC83 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC82 As RenlevoControls.LabelNC
        Friend WithEvents Check_Notched As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_FormatDataOverlay As RenlevoControls.ButtonNC
        Friend WithEvents Check_DotPlot As RenlevoControls.CheckBoxNC
        Friend WithEvents Radio_WhiskerCustomBottom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_WhiskerBorderBottom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_WhiskerCustomTop As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_WhiskerBorderTop As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_CrossbarCustomBottom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_CrossbarBorderBottom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_CrossbarCustomTop As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_CrossbarBorderTop As RenlevoControls.RadioButtonNC
        Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PctWidthTop As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_PctWidthBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents PanelNC181 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline41 As RenlevoControls.HeadingUnderline
        Friend WithEvents Spin_GapGroup As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_GapSubgroup As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_NumGrp2s As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC76 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC78 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
        Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
        Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
        Friend WithEvents Check_ConnectBetween25 As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_ConnectWithin50 As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_ConnectWithin75 As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Grid75 As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Grid25 As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_Grid50 As RenlevoControls.CheckBoxNC
        Friend WithEvents Label150 As RenlevoControls.LabelNC
        Friend WithEvents Label149 As RenlevoControls.LabelNC
        Friend WithEvents Label14 As RenlevoControls.LabelNC
        Friend WithEvents Panel_WhiskerBelowMedian As RenlevoControls.PanelNC
        Friend WithEvents Radio_MedianCustom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_MedianBorder As RenlevoControls.RadioButtonNC
        Friend WithEvents Btn_ConnectBetween50 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ConnectWithin50 As RenlevoControls.ButtonNC
        Friend WithEvents Check_ConnectBetween50 As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_ConnectBetween75 As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_ConnectBetween75 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ConnectWithin75 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_Grid75 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_Grid25 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_Grid50 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ConnectBetween25 As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ConnectWithin25 As RenlevoControls.ButtonNC
        Friend WithEvents Check_ConnectWithin25 As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC182 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
        Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
        Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
        Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
        Friend WithEvents PanelNC125 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC126 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
        Friend WithEvents PanelNC205 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC100 As RenlevoControls.PanelNC
        Friend WithEvents HeadingLine6 As RenlevoControls.HeadingLine
        Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
        Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
        Friend WithEvents PanelNC151 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline16 As RenlevoControls.HeadingUnderline
        Friend WithEvents HeadingLine11 As RenlevoControls.HeadingLine
        Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
        Friend WithEvents Radio_OrientHort As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_OrientVert As RenlevoControls.RadioButtonNC
        Friend WithEvents LabelNC73 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC71 As RenlevoControls.LabelNC
        Friend WithEvents Panel_ConnectWithinGroups As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline24 As RenlevoControls.HeadingUnderline
        Friend WithEvents Panel_ConnectBetweenGroups As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_GridBetweenX As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_GridBetweenX As RenlevoControls.SplitButton
        Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC997 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
        Friend WithEvents DropDown_TLabelShowSymbols As RenlevoControls.ComboBoxNC
        Friend WithEvents Label225 As RenlevoControls.LabelNC
        Friend WithEvents TextBox_TSeparator As RenlevoControls.TextBoxNC
        Friend WithEvents Label223 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_LegendLabelOrder As RenlevoControls.ComboBoxNC
        Friend WithEvents Label204 As RenlevoControls.LabelNC
        Friend WithEvents Check_ShowByGroups As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' Inside an ItemCheck handler, code can assign a different value to e.NewValue, and the
        ''' list applies that value instead of the one requested. This lets a handler refuse a
        ''' change, such as unchecking the only checked entry, by setting e.NewValue back to
        ''' e.CurrentValue.
        ''' </summary>
        Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
        Friend WithEvents PanelNC991 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC41 As RenlevoControls.PanelNC
        Friend WithEvents Btn_TTitleLayout As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TTitleFont As RenlevoControls.ButtonNC
        Friend WithEvents TextBox_LegendTitleTrend As RenlevoControls.TextBoxNC
        Friend WithEvents Check_LegendTitleTrend As RenlevoControls.CheckBoxNC
        Friend WithEvents Spin_TLabVSpace As RenlevoControls.SpinBoxNC
        Friend WithEvents Check_LegendVSpaceTrend As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LegendNewColTrend As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' Several controls come in pairs whose names differ only by a trailing I, such as
        ''' Spin_TLabelLength and Spin_TLabelLengthI, or Btn_GLabelFont and Btn_GLabelFontI. They
        ''' are separate fields holding separate controls, so a setting written to one member of a
        ''' pair never shows up in the other.
        ''' </summary>
        Friend WithEvents Spin_TLabelLengthI As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_TLabelWidthI As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_TLabelShiftI As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TLabelFontI As RenlevoControls.ButtonNC
        Friend WithEvents Combo_TrendLineLabel As RenlevoControls.ComboBoxNC
        Friend WithEvents Label185 As RenlevoControls.LabelNC
        Friend WithEvents Check_TLabelCustomLength As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_TLabelCustomWidth As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_TLabelCustomLayout As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_TLabelCustomFont As RenlevoControls.CheckBoxNC
        Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
        Friend WithEvents Panel9 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC156 As RenlevoControls.PanelNC
        Friend WithEvents Spin_TLabelWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents Label187 As RenlevoControls.LabelNC
        Friend WithEvents Spin_TLabelLength As RenlevoControls.SpinBoxNC
        Friend WithEvents Label178 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC87 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_TLabelWidthSource As RenlevoControls.ComboBoxNC
        Friend WithEvents HeadingUnderline56 As RenlevoControls.HeadingUnderline
        Friend WithEvents Panel10 As RenlevoControls.PanelNC
        Friend WithEvents Label191 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_TLabelColorSource As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_TLabelShift As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents HeadingUnderline57 As RenlevoControls.HeadingUnderline
        Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
        Friend WithEvents Check_Jitter As RenlevoControls.CheckBoxNC
        Friend WithEvents Spin_PercentJitterWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents PanelNC187 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
        Friend WithEvents Btn_DensityFill As RenlevoControls.ButtonNC
        Friend WithEvents Btn_DensityBorder As RenlevoControls.ButtonNC
        Friend WithEvents Check_DensityFill As RenlevoControls.CheckBoxNC
        Friend WithEvents LabelNC89 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_DensitySmoothType As RenlevoControls.ComboBoxNC
        Friend WithEvents Check_DensityBorder As RenlevoControls.CheckBoxNC
        Friend WithEvents Label11 As RenlevoControls.LabelNC
        Friend WithEvents Label10 As RenlevoControls.LabelNC
        Friend WithEvents Spin_DensityNumCalcs As RenlevoControls.SpinBoxNC
        Friend WithEvents HeadingUnderline13 As RenlevoControls.HeadingUnderline
        Friend WithEvents Spin_DensityPcntData As RenlevoControls.SpinBoxNC
        Friend WithEvents Check_Density As RenlevoControls.CheckBoxNC
        Friend WithEvents Radio_IWidth_Pcnt As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_IWidth_Auto As RenlevoControls.RadioButtonNC
        Friend WithEvents PanelNC189 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC190 As RenlevoControls.PanelNC
        Friend WithEvents Check_PtileOutline As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_PtileOutlineFormat As RenlevoControls.ButtonNC
        Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_ShowPtile As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' The Ptile rows 01 to 15 each have seven controls: Check_, Panel_, Label_,
        ''' Spin_PtileLimit, DropDown_PtileShape, Spin_PtileWidth and Btn_PtileFormat. Their types
        ''' match, in that order, the element types of the seven Private _segment arrays. Suffixes
        ''' are padded to two digits, so a name built from a number needs the "00" format: 9 gives
        ''' "09" with it and "9" with a plain ToString.
        ''' </summary>
        Friend WithEvents Check_Ptile15 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile15 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile15 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit15 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape15 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth15 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat15 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile14 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile14 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile14 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit14 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape14 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth14 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat14 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile13 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile13 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile13 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit13 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape13 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth13 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat13 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile12 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile12 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile12 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit12 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape12 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth12 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat12 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile11 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile11 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile11 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit11 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape11 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth11 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat11 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile10 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile10 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile10 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit10 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape10 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth10 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat10 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile09 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile09 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile09 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit09 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape09 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth09 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat09 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile08 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile08 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile08 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit08 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape08 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth08 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat08 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile07 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile07 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile07 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit07 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape07 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth07 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat07 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile06 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile06 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile06 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit06 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape06 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth06 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat06 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile05 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile05 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile05 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit05 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape05 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth05 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat05 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile04 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile04 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile04 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit04 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape04 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth04 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat04 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile03 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile03 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile03 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit03 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape03 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth03 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat03 As RenlevoControls.ButtonNC
        Friend WithEvents Check_Ptile02 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile02 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile02 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit02 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape02 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth02 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat02 As RenlevoControls.ButtonNC
        Friend WithEvents LabelNC92 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC91 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC90 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC93 As RenlevoControls.LabelNC
        ''' <summary>
        ''' Looking one of these controls up by a built name with Controls(name) searches only the
        ''' direct children of that collection's owner, while Controls.Find(name, True) also
        ''' searches nested panels. A name that matches nothing gives Nothing from the indexer and
        ''' an empty array from Find, and both cases need a check before use.
        ''' </summary>
        Friend WithEvents Check_Ptile01 As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_Ptile01 As RenlevoControls.PanelNC
        Friend WithEvents Label_Ptile01 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PtileLimit01 As RenlevoControls.SpinBoxNC
        Friend WithEvents DropDown_PtileShape01 As RenlevoControls.ComboBoxNC
        Friend WithEvents Spin_PtileWidth01 As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_PtileFormat01 As RenlevoControls.ButtonNC
        Friend WithEvents LabelNC94 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_DensityShape As RenlevoControls.ComboBoxNC
        Friend WithEvents Check_ShowBoxPlot As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC196 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC199 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC200 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_ErrorBarLine As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC202 As RenlevoControls.PanelNC
        Friend WithEvents LabelNC97 As RenlevoControls.LabelNC
        Friend WithEvents Btn_ErrorBarLine As RenlevoControls.ButtonNC
        Friend WithEvents Check_ErrorBarCrossBar As RenlevoControls.CheckBoxNC
        Friend WithEvents DropDown_ErrorBarDirection As RenlevoControls.ComboBoxNC
        Friend WithEvents DropDown_ErrorBarType As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC96 As RenlevoControls.LabelNC
        Friend WithEvents Combo_ErrorBarMultiplier As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC95 As RenlevoControls.LabelNC
        Friend WithEvents PanelNC204 As RenlevoControls.PanelNC
        Friend WithEvents Btn_ErrorBarFill As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ErrorBarBorder As RenlevoControls.ButtonNC
        Friend WithEvents Check_ErrorBarSymbol As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_ErrorBarSymbol As RenlevoControls.ButtonNC
        Friend WithEvents Check_ErrorBarFill As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_ErrorBarBorder As RenlevoControls.CheckBoxNC
        Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_ErrorBar As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC192 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline47 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_NumSections As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC209 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC183 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC194 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC146 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC121 As RenlevoControls.PanelNC
        Friend WithEvents HeadingLine2 As RenlevoControls.HeadingLine
        Friend WithEvents PanelNC114 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC193 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC148 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC150 As RenlevoControls.PanelNC
        Friend WithEvents HeadingLine9 As RenlevoControls.HeadingLine
        Friend WithEvents PanelNC1888 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC116 As RenlevoControls.PanelNC
        Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
        Friend WithEvents LabelNC80 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC70 As RenlevoControls.LabelNC
        Friend WithEvents PanelNC1992 As RenlevoControls.PanelNC
        Friend WithEvents LabelNC84 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC85 As RenlevoControls.LabelNC
        Friend WithEvents HeadingLine14 As RenlevoControls.HeadingLine
        Friend WithEvents HeadingLine13 As RenlevoControls.HeadingLine
        Friend WithEvents HeadingLine15 As RenlevoControls.HeadingLine
        Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
        Friend WithEvents Btn_Connect75 As RenlevoControls.SplitButton
        Friend WithEvents Btn_Connect50 As RenlevoControls.SplitButton
        Friend WithEvents Btn_Connect25 As RenlevoControls.SplitButton
        Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
        Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline49 As RenlevoControls.HeadingUnderline
        Friend WithEvents LabelNC98 As RenlevoControls.LabelNC
        Friend WithEvents Panel_DotPlotWidth As RenlevoControls.PanelNC
        Friend WithEvents Label_DotPlotWidth As RenlevoControls.LabelNC
        Friend WithEvents LabelNC100 As RenlevoControls.LabelNC
        Friend WithEvents Panel_BoxPlotWidth As RenlevoControls.PanelNC
        Friend WithEvents Spin_BoxPercentWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC101 As RenlevoControls.LabelNC
        Friend WithEvents Label_BoxPlotWidth As RenlevoControls.LabelNC
        Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
        Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
        Friend WithEvents Panel_ErrBarPlotWidth As RenlevoControls.PanelNC
        Friend WithEvents Spin_ErrorBarPercentWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC103 As RenlevoControls.LabelNC
        Friend WithEvents Label_ErrBarPlotWidth As RenlevoControls.LabelNC
        Friend WithEvents Panel_PercentilePlotWidth As RenlevoControls.PanelNC
        Friend WithEvents Spin_PtilePercentWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents Label_PercentilePlotWidth As RenlevoControls.LabelNC
        Friend WithEvents Panel_DensityPlotWidth As RenlevoControls.PanelNC
        Friend WithEvents Spin_DensityPercentWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC107 As RenlevoControls.LabelNC
        Friend WithEvents Label_DensityPlotWidth As RenlevoControls.LabelNC
        Friend WithEvents LabelNC109 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC88 As RenlevoControls.LabelNC
        Friend WithEvents Spin_ErrorBarCrossbarPercentWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_GapAddedPlots As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC77 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC110 As RenlevoControls.LabelNC
        Friend WithEvents Check_OverlayAddedPlots As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_ConnectWithinMeans As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_ConnectWithinMeans As RenlevoControls.ButtonNC
        Friend WithEvents Btn_ConnectMeans As RenlevoControls.SplitButton
        Friend WithEvents Btn_ConnectBetweenMeans As RenlevoControls.ButtonNC
        Friend WithEvents Check_ConnectBetweenMeans As RenlevoControls.CheckBoxNC
        Friend WithEvents DropDown_PLabelShowSeg As RenlevoControls.ComboBoxNC
        Friend WithEvents TextBox_PSeparator As RenlevoControls.TextBoxNC
        Friend WithEvents LabelNC112 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_PLabelOrder As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC113 As RenlevoControls.LabelNC
        Friend WithEvents Check_ShowBySegment As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' CheckedItems and CheckedIndices include items in the Indeterminate state as well as
        ''' Checked ones, so counting entries that way also counts any third-state item.
        ''' GetItemCheckState(i) tells the two states apart for a single index.
        ''' </summary>
        Friend WithEvents ListBox_Percentiles As System.Windows.Forms.CheckedListBox
        Friend WithEvents Btn_PTitleLayout As RenlevoControls.ButtonNC
        Friend WithEvents Btn_PTitleFont As RenlevoControls.ButtonNC
        Friend WithEvents TextBox_PTitle As RenlevoControls.TextBoxNC
        Friend WithEvents Check_PTitle As RenlevoControls.CheckBoxNC
        Friend WithEvents Spin_PLabVSpace As RenlevoControls.SpinBoxNC
        Friend WithEvents Check_PVSpace As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_PNewCol As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_PLabelShiftI As RenlevoControls.ButtonNC
        Friend WithEvents Btn_PLabelFontI As RenlevoControls.ButtonNC
        Friend WithEvents Check_PLayout As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_PFont As RenlevoControls.CheckBoxNC
        Friend WithEvents LabelNC118 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_PLabelColorSource As RenlevoControls.ComboBoxNC
        ''' <summary>
        ''' VB identifiers ignore case, so Btn_PlabelShift, spelled with a lower-case l, is the same
        ''' name as Btn_PLabelShift. References in either spelling reach this one control, and a new
        ''' field spelled the other way would clash with it.
        ''' </summary>
        Friend WithEvents Btn_PlabelShift As RenlevoControls.ButtonNC
        Friend WithEvents Btn_PLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents LabelNC115 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_PDisplayAs As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC116 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC117 As RenlevoControls.LabelNC
        Friend WithEvents Spin_PPSize As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_PPSizeI As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC120 As RenlevoControls.LabelNC
        Friend WithEvents Check_PSize As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LegendShowSegments As RenlevoControls.CheckBoxNC
        Friend WithEvents TextBox_PLabel As RenlevoControls.TextBoxNC
        Friend WithEvents Check_PLabel As RenlevoControls.CheckBoxNC
        Friend WithEvents Radio_ErrorBarLineCustom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_ErrorBarLineBorder As RenlevoControls.RadioButtonNC
        Friend WithEvents Btn_HistoFill As RenlevoControls.ButtonNC
        Friend WithEvents Btn_HistoBorder As RenlevoControls.ButtonNC
        Friend WithEvents Check_HistoFill As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_HistoBorder As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel_HistogramWidth As RenlevoControls.PanelNC
        Friend WithEvents Spin_HistoPercentWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC122 As RenlevoControls.LabelNC
        Friend WithEvents Label_HistogramWidth As RenlevoControls.LabelNC
        Friend WithEvents Check_Histo As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_InteriorLines As RenlevoControls.CheckBoxNC
        Friend WithEvents Panel6 As RenlevoControls.PanelNC
        Friend WithEvents LabelNC111 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC114 As RenlevoControls.LabelNC
        Friend WithEvents Spin_BinCount As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' If read as a whole number, Integer.Parse throws FormatException on "2.5". CInt("2.5")
        ''' instead converts and rounds half to even, giving 2, and CInt("3.5") gives 4, so the two
        ''' routes can disagree on the same text.
        ''' </summary>
        Friend WithEvents TextBox_BinNumMin As RenlevoControls.TextBoxNC
        Friend WithEvents TextBox_BinNumMax As RenlevoControls.TextBoxNC
        Friend WithEvents LabelNC119 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_BinIntervalType As RenlevoControls.ComboBoxNC
        Friend WithEvents TextBox_BinIntMin As RenlevoControls.TextBoxNC
        Friend WithEvents Combo_BinInterval As RenlevoControls.ComboBoxNC
        Friend WithEvents Radio_BinAuto As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_BinInterval As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_BinCount As RenlevoControls.RadioButtonNC
        Friend WithEvents LabelNC121 As RenlevoControls.LabelNC
        Friend WithEvents Spin_MaxUniques As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC124 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_HistoShape As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_BottomMajorTick As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
        Friend WithEvents Check_TickLabelsBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_MajorTicksTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_LayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
        Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
        Friend WithEvents Check_MajorTicksBottom As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_LayoutGrpTickLabelLower As RenlevoControls.ButtonNC
        Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
        Friend WithEvents Check_TickLabelsTop As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
        Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
        Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
        Friend WithEvents Check_MinorTicksRight As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_MinorTicksLeft As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
        Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
        Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LayoutNumTickLabelLower As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
        Friend WithEvents Check_MajorTicksRight As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_TickLabelsLeft As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LayoutNumTickLabelUpper As RenlevoControls.ButtonNC
        Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
        Friend WithEvents Check_MajorTicksLeft As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_TickLabelsRight As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
        Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
        Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
        Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
        Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_GLabelShiftI As RenlevoControls.ButtonNC
        Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
        Friend WithEvents TextBox_GLabelText As RenlevoControls.TextBoxNC
        Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
        Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
        Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LegendNewColGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC137 As RenlevoControls.PanelNC
        Friend WithEvents Spin_GLabelSymbolSizeI As RenlevoControls.SpinBoxNC
        Friend WithEvents Label176 As RenlevoControls.LabelNC
        Friend WithEvents Check_GLabelCustomSize As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
        Friend WithEvents HeadingUnderline54 As RenlevoControls.HeadingUnderline
        ''' <summary>
        ''' Items hold objects and show each one through its ToString. Changing an object after it
        ''' has been added does not redraw its text, so the shown label stays stale until the item
        ''' is assigned back into Items at its index.
        ''' </summary>
        Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
        Friend WithEvents PanelNC81 As RenlevoControls.PanelNC
        Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_VLabelLengthI As RenlevoControls.SpinBoxNC
        Friend WithEvents Spin_VLabelWidthI As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_VLabelShiftI As RenlevoControls.ButtonNC
        Friend WithEvents Btn_VLabelFontI As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC118 As RenlevoControls.PanelNC
        Friend WithEvents Btn_LegendTitleLayoutValue As RenlevoControls.ButtonNC
        Friend WithEvents Btn_LegendTitleFontValue As RenlevoControls.ButtonNC
        Friend WithEvents TextBox_LegendTitleValue As RenlevoControls.TextBoxNC
        Friend WithEvents Check_LegendTitleValue As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
        Friend WithEvents TextBox_ValueLineLabel As RenlevoControls.TextBoxNC
        Friend WithEvents Label186 As RenlevoControls.LabelNC
        Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
        Friend WithEvents PanelNC98 As RenlevoControls.PanelNC
        Friend WithEvents PanelNC99 As RenlevoControls.PanelNC
        Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
        Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
        Friend WithEvents Btn_SLabelFontI As RenlevoControls.ButtonNC
        Friend WithEvents PanelNC130 As RenlevoControls.PanelNC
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
        ''' Selection and check state are separate. SelectedIndex follows the highlighted row, while
        ''' CheckedIndices follows the check boxes, so a highlighted row may be unchecked and a
        ''' checked row may not be selected.
        ''' </summary>
        Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
        Friend WithEvents HeadingUnderline62 As RenlevoControls.HeadingUnderline
        Friend WithEvents HeadingLine16 As RenlevoControls.HeadingLine
        Friend WithEvents TabButton_18 As RenlevoControls.ButtonOrange
        ''' <summary>
        ''' This is the only field with suffix 0 in any of the TabPage_, TabButton_ and TabPanel_
        ''' sets, so a loop over those suffixes that starts at 1 skips this page, and one that
        ''' starts at 0 finds no button or panel for it.
        ''' </summary>
        Friend WithEvents TabPage_0 As System.Windows.Forms.TabPage
        Friend WithEvents TabPanel_18 As RenlevoControls.PanelLabelTop
        Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
        Friend WithEvents Panel_GroupGap As RenlevoControls.PanelNC
        Friend WithEvents Panel_PlotGap As RenlevoControls.PanelNC
        Friend WithEvents Panel_SubgroupGap As RenlevoControls.PanelNC
        Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
        Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
        Friend WithEvents LabelNC35 As RenlevoControls.LabelNC
        Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
        Friend WithEvents Radio_ExampleCustom As RenlevoControls.RadioButtonNC
        Friend WithEvents Radio_ExampleAuto As RenlevoControls.RadioButtonNC
        Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
        Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
        Friend WithEvents Btn_DataLabelLayout As RenlevoControls.ButtonNC
        Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
        ''' <summary>
        ''' An item with ShortcutKeys set raises Click from the keyboard only while it is Enabled,
        ''' and the keys act even while its menu is closed.
        ''' </summary>
        Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
        Friend WithEvents Combo_ErrorBarConfLevel As RenlevoControls.ComboBoxNC
        Friend WithEvents Check_ShowRawDataSymbols As RenlevoControls.CheckBoxNC
        Friend WithEvents Btn_RawDataSymbols As RenlevoControls.ButtonNC
        Friend WithEvents Panel_Center As RenlevoControls.PanelNC
        Friend WithEvents DropDown_CenterType As RenlevoControls.ComboBoxNC
        Friend WithEvents Label_YCenter As RenlevoControls.LabelNC
        Friend WithEvents Check_JitterErrBarRawData As RenlevoControls.CheckBoxNC
        Friend WithEvents Spin_ErrBarRawDataPercentJitter As RenlevoControls.SpinBoxNC
        Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
        Friend WithEvents Panel_RawDataInfo As RenlevoControls.PanelNC
        Friend WithEvents Label_Perc2 As RenlevoControls.LabelNC
        Friend WithEvents Label_Perc1 As RenlevoControls.LabelNC
        Friend WithEvents Combo_ErrorYPercentileHigh As RenlevoControls.ComboBoxNC
        Friend WithEvents Combo_ErrorYPercentileLow As RenlevoControls.ComboBoxNC
        Friend WithEvents DropDown_ErrorYTypeMedian As RenlevoControls.ComboBoxNC
        Friend WithEvents Check_OverlaySubgroups As RenlevoControls.CheckBoxNC
        Friend WithEvents Check_ReverseGroupOrder As RenlevoControls.CheckBoxNC
        Friend WithEvents HeadingUnderline35 As RenlevoControls.HeadingUnderline
        Friend WithEvents Check_ReverseSubgroupOrder As RenlevoControls.CheckBoxNC

        ''' <summary>
        ''' Starts at 0, not -1, so before its first assignment it reads as the first item rather
        ''' than as no selection.
        ''' </summary>
        Private _selectedIndex As Integer
        ''' <summary>
        ''' Kept separately from the length of _buttons, and nothing here ties the two together, so
        ''' code that resizes _buttons must update this count as well. With 18 buttons,
        ''' UBound(_buttons) is 17 while a matching count is 18, so For i = 0 To _buttonCount - 1 is
        ''' the loop that covers each element once.
        ''' </summary>
        Private _buttonCount As Integer
        ''' <summary>
        ''' This array and the next two start as Nothing. Indexing them, reading Length or calling
        ''' UBound before a ReDim throws. ReDim without Preserve discards any earlier contents.
        ''' </summary>
        Private _buttons() As RenlevoControls.ButtonOrange
        ''' <summary>
        ''' After a ReDim, each element starts as Nothing rather than "", so String.IsNullOrEmpty is
        ''' the test that covers both a slot never filled and one filled with empty text.
        ''' </summary>
        Private _labelTexts() As String
        ''' <summary>
        ''' ReDim Preserve keeps existing elements but resizes only the last dimension, and it
        ''' copies the whole array each time. Growing an array by one element per pass over n items
        ''' therefore copies about n squared over two elements in total; for 100 items that is
        ''' roughly 5,000 copies.
        ''' </summary>
        Private _buttonCaptions() As String
        ''' <summary>
        ''' Starts as Nothing. The VB = operator treats Nothing as equal to "", but calling a member
        ''' such as Length on it throws NullReferenceException.
        ''' </summary>
        Friend _pendingFilePath As String
        ''' <summary>
        ''' Reads 0 until first assigned, so 0 cannot be told apart from an action that has never
        ''' been set.
        ''' </summary>
        Private _ghostAction As Integer

        ''' <summary>
        ''' An enum field starts at 0 whether or not the enum names a member with that value. The
        ''' same holds for CurrentDataInputType.
        ''' </summary>
        Friend CurrentFormType As Enums._FormType
        Friend CurrentDataInputType As Enums._ProcDataInputType
        ''' <summary>
        ''' Starts at 0; any loop bounded by it runs zero times until it is assigned.
        ''' </summary>
        Friend _sectionCount As Integer

        ''' <summary>
        ''' These settings are plain Friend fields, not properties. Other code in this assembly can
        ''' replace them at any time, and nothing in this part checks a value when it is assigned.
        ''' </summary>
        Friend _horizontalAxisParms As Reporting.LegendStructures.AxisParmsType
        ''' <summary>
        ''' Whether assigning one axis field to the other copies the value or shares one object
        ''' depends on whether AxisParmsType is a Structure or a Class. With a Class, a later change
        ''' made through one field also appears in the other; with a Structure, each field keeps its
        ''' own copy.
        ''' </summary>
        Friend _verticalAxisParms As Reporting.LegendStructures.AxisParmsType
        Friend _symbolSettings As Reporting.LegendStructures.SymbolStructure
        Friend _textLineSettings As Reporting.LegendStructures.TextLineStructure 'Default Format for Text on Axes
        Friend _tickmarkSettings As Reporting.LegendStructures.TickmarkStructure 'Default Format for Tickmarks on Axes

        Friend _fillSettings As Reporting.LegendStructures.FillStructure 'Default Format For Shading Type fill
        Friend _fillGroupSettings As Reporting.LegendStructures.FillGroupsStructure 'Default Format for Fill Patterns and Colors for Groups
        Friend _lineGroupSettings As Reporting.LegendStructures.LineGroupsStructure 'Default Format for Line Styles and Colors for Groups

        Friend _lineAddEnds As Reporting.LegendStructures.LineAddEndsType

        ''' <summary>
        ''' Friend like the settings above, so any code in this assembly may replace the default
        ''' without a check here.
        ''' </summary>
        Friend DefaultBarType As Reporting.LegendStructures.BarType

        ''' <summary>
        ''' The counters A to E here and F below start at 0. With Integer operands, / converts to
        ''' Double, so 5 / 0 gives Infinity, while 5 \ 0 and 5 Mod 0 throw DivideByZeroException.
        ''' </summary>
        Friend _plotCountA As Integer
        Friend _plotCountB As Integer
        Friend _plotCountC As Integer
        Friend _plotCountD As Integer
        ''' <summary>
        ''' Starts at 0.0. Scaling by it before assignment collapses every length to zero, for
        ''' example 10 * 0.0 = 0. Dividing by it does not throw: 10 / 0.0 gives Infinity and 0 / 0.0
        ''' gives NaN.
        ''' </summary>
        Friend _scaleFactor As Double
        Friend _ghostLinePart As Integer

        ''' <summary>
        ''' Each of these four border fields has its own type, and no common base type appears here,
        ''' so code cannot gather them into one typed array or pass one where another is expected;
        ''' each has to be handled by name.
        ''' </summary>
        Friend _boxPlotBorder As Reporting.LegendStructures.BorderBoxPlotType
        Friend _dotPlotBorder As Reporting.LegendStructures.BorderDotPlotType
        Friend _dataTraceBorder As Reporting.LegendStructures.BorderDTraceType
        Friend _histogramBorder As Reporting.LegendStructures.BorderHistoType

        Friend _plotCountF As Integer

        Friend _metaSettings As Reporting.LegendStructures.MetaType

        Friend _symbolGroupSettings As Reporting.LegendStructures.SymbolGroupsStructure

        Friend _numberFormat As Reporting.LegendStructures.NumberFormatStructure
        ''' <summary>
        ''' Starts False, so any code path that never sets it reports the dialog as not confirmed.
        ''' </summary>
        Friend _confirmed As Boolean

        ''' <summary>
        ''' Friend, so callers in this assembly can set or read the input directly. It holds
        ''' whatever was last assigned, with no check made here.
        ''' </summary>
        Friend InputData As Reporting.LegendDrawing.BoxPlotInStructure

        ''' <summary>
        ''' Starts at 0, the index of a first item, while ListBox.SelectedIndex uses -1 for no
        ''' selection. Copying between this field and a list's SelectedIndex has to handle -1,
        ''' because an index of -1 into an array throws IndexOutOfRangeException.
        ''' </summary>
        Private SelectedSymbolIndex As Integer
        ''' <summary>
        ''' The X and Y tick counts are separate fields, so setting one axis leaves the other at its
        ''' old value, or at 0 before the first assignment. At 0, a loop For i = 1 To _xMajorTicks
        ''' runs zero times.
        ''' </summary>
        Private _xMajorTicks As Integer
        Private _yMajorTicks As Integer
        Private _xMinorTicks As Integer
        Private _yMinorTicks As Integer
        ''' <summary>
        ''' Has a different type from InputData, BoxPlotStructure against BoxPlotInStructure, so one
        ''' cannot be assigned to the other directly; moving values between them needs
        ''' member-by-member copying or a conversion.
        ''' </summary>
        Private _boxPlot As Reporting.LegendDrawing.BoxPlotStructure
        Private _currentLabel As String
        ''' <summary>
        ''' These seven arrays only make sense as one table if they share a length and an index
        ''' order, so that index i names the same row in each. Resizing one without the others, or
        ''' filling them in different orders, makes index i point at controls from different rows.
        ''' </summary>
        Private _segmentChecks() As RenlevoControls.CheckBoxNC
        Private _segmentPanels() As RenlevoControls.PanelNC
        Private _segmentLabels() As RenlevoControls.LabelNC
        Private _segmentValueSpins() As RenlevoControls.SpinBoxNC
        Private _segmentCombos() As RenlevoControls.ComboBoxNC
        Private _segmentButtons() As RenlevoControls.ButtonNC
        ''' <summary>
        ''' Has the same element type as _segmentValueSpins, so either array can be passed where the
        ''' other is expected without any type error; only the name tells them apart.
        ''' </summary>
        Private _segmentScaleSpins() As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' Filling an array like this with For Each over a Controls collection yields only direct
        ''' children. SplitButtons placed inside nested panels need a recursive walk through each
        ''' child's Controls to be found.
        ''' </summary>
        Private _splitButtons() As RenlevoControls.SplitButton
        ''' <summary>
        ''' Starts at 0 and is not reset by anything shown here.
        ''' </summary>
        Private _completedCount As Integer
        ''' <summary>
        ''' After a ReDim, every entry of an Integer array is 0, which is itself a valid index. An
        ''' entry never filled therefore points silently at item 0 rather than failing, so code
        ''' using such a map as an index map must fill each entry or keep a sentinel such as -1 to
        ''' mark gaps.
        ''' </summary>
        Private _sLabIndexMap() As Integer
        ''' <summary>
        ''' Array.IndexOf on an Integer array returns -1 when the value is absent. That result must
        ''' be checked before it is used as an index into another array or list, or the lookup
        ''' throws.
        ''' </summary>
        Private _vLabIndexMap() As Integer
        ''' <summary>
        ''' SplitterDistance is an Integer pixel offset, matching this field. Restoring a saved
        ''' value can throw if it falls outside Panel1MinSize and the width less Panel2MinSize, for
        ''' example after the form has been made smaller.
        ''' </summary>
        Private _savedSplitterDistance As Integer
        ''' <summary>
        ''' Starts at 0, which is also a legal SplitterDistance, so an unset value cannot be told
        ''' apart from a splitter placed at the edge.
        ''' </summary>
        Private _initialSplitterDistance As Integer
        ''' <summary>
        ''' Nothing until assigned, so comparing it with a page or reading its members before then
        ''' needs a Nothing check.
        ''' </summary>
        Private _currentTabPage As System.Windows.Forms.TabPage
        ''' <summary>
        ''' Both label strings start as Nothing. VB string concatenation treats Nothing as "", but
        ''' member calls on it throw.
        ''' </summary>
        Private _xLabel As String
        Private _yLabel As String
        ''' <summary>
        ''' Starts False, so until it is set the form reads as not being a means plot.
        ''' </summary>
        Private _isMeansPlot As Boolean

    End Class
End Namespace
