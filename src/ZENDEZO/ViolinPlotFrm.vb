' Declares the controls and state of a non-inheritable Windows Forms dialog that gathers plot
' settings. It holds a long run of Friend WithEvents control fields followed by plain fields for
' counts, indexes, arrays and parameter records. No declaration gives a field a value, so every
' control field is Nothing and every value field holds its type's default until assigned. The
' control fields come in families that share a stem and differ by a suffix: numbered tab buttons,
' pages and panels, per-position title blocks, numbered percentile rows, and check box plus format
' button pairs for drawn elements. Declaration order has no effect on layout, tab order or the
' order in which events fire.
Imports RENLEVO1
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields are properties underneath: assigning a new control here detaches
    ''' every Handles-clause handler from the old instance and attaches it to the new one, and
    ''' assigning Nothing leaves no handler attached. Friend makes each control reachable and
    ''' replaceable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As PanelFormBack
    ''' <summary>
    ''' A SplitContainer splits its area into Panel1 and Panel2 with a movable bar. SplitterDistance
    ''' is the bar's offset in pixels from the left edge when Orientation is Vertical, or from the
    ''' top edge when it is Horizontal. For example, in a vertical container 900 pixels wide with
    ''' SplitterDistance 300, Panel1 is 300 pixels wide and Panel2 gets the remaining width less
    ''' SplitterWidth. Setting Panel1Collapsed or Panel2Collapsed to True hides that panel without
    ''' changing the stored distance.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Each SplitContainer keeps its own SplitterDistance and raises its own SplitterMoving and
    ''' SplitterMoved events. Moving one bar therefore never shifts the other unless a handler
    ''' copies the value across.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents TabButtonsPanel As PanelNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents Panel_Buttons As PanelNC
    ''' <summary>
    ''' A form shown with ShowDialog closes as soon as its DialogResult property is set to anything
    ''' other than None. Naming a button OK or Cancel does not set it, and neither does naming the
    ''' menu items Menu_File_OK and Menu_File_Cancel.
    ''' </summary>
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    ''' <summary>
    ''' The TabButton_ fields run from 1 to 18 and are declared out of numeric order. Neither the
    ''' declaration order nor the number in a name sets a button's position, its tab order or which
    ''' page it brings forward. Any link from a button to a page has to be made in code, for example
    ''' through the _tabButtonArray field declared further down.
    ''' </summary>
    Friend WithEvents TabButton_16 As ButtonOrange
    Friend WithEvents TabButton_14 As ButtonOrange
    Friend WithEvents TabButton_10 As ButtonOrange
    Friend WithEvents TabButton_3 As ButtonOrange
    Friend WithEvents TabButton_8 As ButtonOrange
    Friend WithEvents TabButton_5 As ButtonOrange
    Friend WithEvents TabButton_7 As ButtonOrange
    Friend WithEvents TabButton_13 As ButtonOrange
    Friend WithEvents TabButton_9 As ButtonOrange
    Friend WithEvents TabButton_12 As ButtonOrange
    ''' <summary>
    ''' TabControl raises Selecting before it switches pages, and setting e.Cancel in that handler
    ''' keeps the current page. SelectedIndexChanged follows only when the switch actually happens.
    ''' SelectedIndex reads -1 while the control has no pages.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The TabPage_ fields run from 0 to 17, while the TabButton_ and TabPanel_ fields run from 1
    ''' to 18. The three families do not share one numbering, so code should not assume that
    ''' TabPage_n goes with TabButton_n or TabPanel_n.
    ''' </summary>
    Friend WithEvents TabPage_9 As TabPage
    Friend WithEvents TabPanel_9 As PanelLabelTop
    Friend WithEvents TabPage_12 As TabPage
    Friend WithEvents TabPanel_12 As PanelLabelTop
    Friend WithEvents TabPage_3 As TabPage
    Friend WithEvents TabPanel_3 As PanelLabelTop
    Friend WithEvents TabPage_8 As TabPage
    Friend WithEvents TabPanel_8 As PanelLabelTop
    Friend WithEvents TabPage_16 As TabPage
    Friend WithEvents TabPanel_16 As PanelLabelTop
    ''' <summary>
    ''' This page is declared beside TabPanel_5, not TabPanel_6. In the same way, TabPage_1 sits
    ''' beside TabPanel_2, TabPage_5 beside TabPanel_6, TabPage_2 beside TabPanel_1 and TabPage_0
    ''' beside TabPanel_18. Which panel is placed on which page is decided only by the Controls
    ''' collections, never by the order of the field declarations.
    ''' </summary>
    Friend WithEvents TabPage_6 As TabPage
    Friend WithEvents TabPanel_5 As PanelLabelTop
    Friend WithEvents TabPage_7 As TabPage
    Friend WithEvents TabPanel_7 As PanelLabelTop
    Friend WithEvents TabPage_14 As TabPage
    Friend WithEvents TabPanel_14 As PanelLabelTop
    Friend WithEvents TabPage_1 As TabPage
    Friend WithEvents TabPanel_2 As PanelLabelTop
    Friend WithEvents Panel4 As PanelNC
    ''' <summary>
    ''' One ToolTip instance serves any number of controls; each control's text is set on this
    ''' instance through SetToolTip.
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
    Friend WithEvents ComboBoxNC4 As ComboBoxNC
    Friend WithEvents ComboBoxNC5 As ComboBoxNC
    Friend WithEvents Label5 As LabelNC
    Friend WithEvents Combo_Legend As ComboBoxNC
    Friend WithEvents Btn_LegendFont As ButtonNC
    ''' <summary>
    ''' Eight title positions (Top1, Top2, Bottom1, Bottom2, Left1, Left2, Right1 and Right2) each
    ''' have the same four controls: Check_Title…, Combo_Title…, Btn_Title…Font and Btn_Title…Shift.
    ''' The legend titles follow the same four-control shape under the Legend and Legend2 stems,
    ''' except that the second legend title's check box is named Check_LegendShowTitle2.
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
    ''' Check_Line1Hort, Check_Line1Vert, Check_Line2Hort and Check_Line2Vert each have a
    ''' SplitButton with the same stem, such as Btn_Line1Hort. The grid controls do not share stems:
    ''' Check_MajorGridX, Check_MajorGridY and Check_MinorGridY sit beside Btn_GridMajorH,
    ''' Btn_GridMajorV and Btn_GridMinorV. Matching the grid controls by name alone does not pair
    ''' them.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As CheckBoxNC
    Friend WithEvents Check_Line1Hort As CheckBoxNC
    Friend WithEvents Check_Line2Vert As CheckBoxNC
    Friend WithEvents Check_MajorGridY As CheckBoxNC
    Friend WithEvents Check_Line1Vert As CheckBoxNC
    Friend WithEvents Check_MinorGridY As CheckBoxNC
    Friend WithEvents Check_Line2Hort As CheckBoxNC
    ''' <summary>
    ''' Each side has Check_…Label, Combo_…Label and Btn_…AxisLabelFont, for Left, Top, Bottom and
    ''' Right. The four layout buttons are split up: Btn_LayoutGrpLabelUpper and
    ''' Btn_LayoutNumLabelLower are declared together, while Btn_LayoutGrpLabelLower sits with the
    ''' bottom label controls and Btn_LayoutNumLabelUpper sits with the right label controls.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLabelFont As ButtonNC
    Friend WithEvents Combo_LeftLabel As ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As ButtonNC
    Friend WithEvents Combo_TopLabel As ComboBoxNC
    Friend WithEvents Check_BottomLabel As CheckBoxNC
    Friend WithEvents Check_RightLabel As CheckBoxNC
    Friend WithEvents Check_LeftLabel As CheckBoxNC
    Friend WithEvents Check_RightLine As CheckBoxNC
    ''' <summary>
    ''' Each axis side pairs a check box with a SplitButton: Check_LeftLine with Btn_LeftAxisLine,
    ''' Check_RightLine with Btn_RightAxisLine, Check_TopLine with Btn_TopAxisLine and
    ''' Check_BottomLine with Btn_BottomAxisLine. The check boxes use the stem …Line, while the
    ''' buttons use …AxisLine.
    ''' </summary>
    Friend WithEvents Check_LeftLine As CheckBoxNC
    ''' <summary>
    ''' A TabPage's Visible property does not hide its tab header. Hiding a tab means removing the
    ''' page from its TabControl's TabPages collection. A removed page keeps its child controls and
    ''' can be put back at a chosen position with TabPages.Insert.
    ''' </summary>
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RENLEVO1.PanelLabelTop
    ''' <summary>
    ''' Reading Visible on a control that sits on an unselected page returns False even if the
    ''' control was set to True, because Visible reflects the whole parent chain. Tests based on
    ''' Visible therefore give different answers depending on which page is showing.
    ''' </summary>
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_13 As RENLEVO1.PanelLabelTop
    Friend WithEvents Check_BottomLine As CheckBoxNC
    Friend WithEvents Check_TopLine As CheckBoxNC
    Friend WithEvents Check_TopLabel As CheckBoxNC
    Friend WithEvents Btn_LeftAxisLine As SplitButton
    Friend WithEvents Btn_BottomAxisLine As SplitButton
    Friend WithEvents Btn_Line2Vert As SplitButton
    Friend WithEvents Btn_Line1Vert As SplitButton
    Friend WithEvents Btn_GridMinorV As SplitButton
    Friend WithEvents Btn_GridMajorV As SplitButton
    Friend WithEvents Btn_Line2Hort As SplitButton
    Friend WithEvents Btn_Line1Hort As SplitButton
    Friend WithEvents Btn_GridMajorH As SplitButton
    Friend WithEvents PanelNC17 As PanelNC
    Friend WithEvents Btn_LayoutGrpLabelUpper As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LayoutNumLabelLower As RENLEVO1.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As ButtonNC
    Friend WithEvents Btn_LegendShift As ButtonNC
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents HeadingUnderline11 As HeadingUnderline
    Friend WithEvents PanelNC9 As PanelNC
    Friend WithEvents Btn_LayoutGrpLabelLower As ButtonNC
    Friend WithEvents Combo_BottomLabel As ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As ButtonNC
    Friend WithEvents PanelNC11 As PanelNC
    Friend WithEvents Btn_LayoutNumLabelUpper As ButtonNC
    Friend WithEvents Combo_RightLabel As ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As ButtonNC
    Friend WithEvents Panel3 As PanelNC
    Friend WithEvents Btn_RightAxisLine As SplitButton
    Friend WithEvents Btn_TopAxisLine As SplitButton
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
    Friend WithEvents TabButton_15 As ButtonOrange
    Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_15 As RENLEVO1.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RENLEVO1.PanelBlueBorder
    Friend WithEvents LabelNC29 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC31 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC34 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC6 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC37 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC32 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC31 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC28 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC15 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC8 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC39 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC38 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC47 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC46 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC61 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC62 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC65 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC64 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC63 As RENLEVO1.PanelNC
    Friend WithEvents TabButton_17 As RENLEVO1.ButtonOrange
    Friend WithEvents TabButton_4 As RENLEVO1.ButtonOrange
    Friend WithEvents TabButton_11 As RENLEVO1.ButtonOrange
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_17 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RENLEVO1.PanelLabelTop
    Friend WithEvents TabPanel_4 As RENLEVO1.PanelLabelTop
    Friend WithEvents TabPanel_17 As RENLEVO1.PanelLabelTop
    Friend WithEvents PanelNC2 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline5 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC3 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline15 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC23 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline19 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC48 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline22 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC69 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline26 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC74 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline29 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC5 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline36 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC77 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline37 As RENLEVO1.HeadingUnderline
    Friend WithEvents TabButton_6 As RENLEVO1.ButtonOrange
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RENLEVO1.PanelLabelTop
    Friend WithEvents LabelNC10 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC106 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline46 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC11 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC16 As RENLEVO1.LabelNC
    Friend WithEvents HeadingUnderline42 As RENLEVO1.HeadingUnderline
    Friend WithEvents Spin_IntTransparency As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_BGTransparency As RENLEVO1.SpinBoxNC
    Friend WithEvents Label20 As RENLEVO1.LabelNC
    Friend WithEvents HeadingUnderline44 As RENLEVO1.HeadingUnderline
    Friend WithEvents Label162 As RENLEVO1.LabelNC
    Friend WithEvents Label163 As RENLEVO1.LabelNC
    Friend WithEvents HeadingUnderline43 As RENLEVO1.HeadingUnderline
    ''' <summary>
    ''' The legend frame and fill each pair a check box with a SplitButton (Check_LegendFrame with
    ''' Btn_LegendFrame, Check_LegendFill with Btn_LegendFill). Spin_LegendTransparency is declared
    ''' between them.
    ''' </summary>
    Friend WithEvents Check_LegendFrame As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_LegendFrame As RENLEVO1.SplitButton
    Friend WithEvents Spin_LegendTransparency As RENLEVO1.SpinBoxNC
    Friend WithEvents Label157 As RENLEVO1.LabelNC
    Friend WithEvents Btn_LegendFill As RENLEVO1.SplitButton
    Friend WithEvents Check_LegendFill As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC109 As RENLEVO1.PanelNC
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is attached to a control's ContextMenuStrip property
    ''' or when Show is called on it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' TMS6_1 through TMS6_11 are eleven menu items, and TSM2_1 through TSM2_11 are eleven more
    ''' under a different prefix. A ToolStripMenuItem appears only after it is added to a strip's
    ''' Items collection or to another item's DropDownItems. An item has one owner at a time, so
    ''' adding it to a second strip takes it out of the first.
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
    Friend WithEvents Spin_LegendShiftH As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_DataHeight As RENLEVO1.SpinBoxNC
    ''' <summary>
    ''' When one ContextMenuStrip is attached to several controls, its SourceControl property tells
    ''' a handler which control opened it. Opening is raised before the strip shows, and setting
    ''' e.Cancel there stops it from appearing.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Click is raised on one of these items when the user picks it. The strip then closes by
    ''' itself because AutoClose is True by default, so a handler that needs the menu to stay open
    ''' has to change that setting.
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
    Friend WithEvents Spin_LegendMarginLeft As RENLEVO1.SpinBoxNC
    Friend WithEvents Label167 As RENLEVO1.LabelNC
    Friend WithEvents Spin_NumGrp1s As RENLEVO1.SpinBoxNC
    Friend WithEvents Label169 As RENLEVO1.LabelNC
    Friend WithEvents Panel8 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline51 As RENLEVO1.HeadingUnderline
    Friend WithEvents TabControlNC1 As RENLEVO1.TabControlNC
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents PanelNC1 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC111 As RENLEVO1.PanelNC
    ''' <summary>
    ''' Radio_1 through Radio_21 are declared in this block, and Radio_22 through Radio_25 further
    ''' down. The numbers in the names do not show which buttons form one exclusive set. Exclusivity
    ''' comes from which container each button is placed in.
    ''' </summary>
    Friend WithEvents Radio_5 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_14 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_9 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_4 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_18 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_13 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_8 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_21 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_20 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_19 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_3 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_2 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_1 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_17 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_16 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_15 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_12 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_11 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_10 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_7 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_6 As RENLEVO1.RadioButtonNC
    Friend WithEvents PanelNC115 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC127 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline25 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC128 As RENLEVO1.PanelNC
    ''' <summary>
    ''' The reference-line, reference-symbol and comment controls each have their own text boxes, an
    ''' add button, a checked list and a delete button. They are Btn_AddLine, ListBox_ExtraLines and
    ''' Btn_DeleteLine for lines, Btn_AddSymbol, ListBox_ExtraSymbols and Btn_DeleteSymbol for
    ''' symbols, and Btn_AddComment, ListBox_Comment and Btn_DeleteComment for comments.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As RENLEVO1.TextBoxNC
    Friend WithEvents LabelNC38 As RENLEVO1.LabelNC
    Friend WithEvents TextBox_RefLineX2 As RENLEVO1.TextBoxNC
    Friend WithEvents LabelNC43 As RENLEVO1.LabelNC
    Friend WithEvents TextBox_RefLineY1 As RENLEVO1.TextBoxNC
    Friend WithEvents LabelNC44 As RENLEVO1.LabelNC
    Friend WithEvents TextBox_RefLineX1 As RENLEVO1.TextBoxNC
    Friend WithEvents Btn_RefLine As RENLEVO1.SplitButton
    Friend WithEvents Btn_AddLine As RENLEVO1.ButtonNC
    Friend WithEvents LabelNC2 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC3 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC14 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC47 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC48 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC49 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC46 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC129 As RENLEVO1.PanelNC
    Friend WithEvents Btn_AddComment As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC131 As RENLEVO1.PanelNC
    Friend WithEvents Btn_CommentFont As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_Comment As RENLEVO1.TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As RENLEVO1.TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As RENLEVO1.TextBoxNC
    Friend WithEvents Spin_CommentAngle As RENLEVO1.SpinBoxNC
    Friend WithEvents Label170 As RENLEVO1.LabelNC
    Friend WithEvents Spin_CommentShiftV As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As RENLEVO1.SpinBoxNC
    Friend WithEvents Label172 As RENLEVO1.LabelNC
    Friend WithEvents Btn_AddSymbol As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC73 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC50 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC51 As RENLEVO1.LabelNC
    Friend WithEvents TextBox_RefSymbolY As RENLEVO1.TextBoxNC
    Friend WithEvents LabelNC53 As RENLEVO1.LabelNC
    Friend WithEvents TextBox_RefSymbolX As RENLEVO1.TextBoxNC
    Friend WithEvents LabelNC55 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC57 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC59 As RENLEVO1.LabelNC
    Friend WithEvents Btn_RefSym As RENLEVO1.SplitButton
    Friend WithEvents Btn_GLabelFont As RENLEVO1.ButtonNC
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline38 As RENLEVO1.HeadingUnderline
    Friend WithEvents Btn_GLabelShift As RENLEVO1.ButtonNC
    Friend WithEvents Panel5 As RENLEVO1.PanelNC
    Friend WithEvents Label179 As RENLEVO1.LabelNC
    Friend WithEvents Label180 As RENLEVO1.LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As RENLEVO1.SpinBoxNC
    Friend WithEvents HeadingUnderline39 As RENLEVO1.HeadingUnderline
    Friend WithEvents Label173 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_GLabelColorSource As RENLEVO1.ComboBoxNC
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As RENLEVO1.PanelNC
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC82 As RENLEVO1.PanelNC
    Friend WithEvents Panel13 As RENLEVO1.PanelNC
    Friend WithEvents Label202 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_VLabelColorSource As RENLEVO1.ComboBoxNC
    Friend WithEvents Btn_VLabelShift As RENLEVO1.ButtonNC
    Friend WithEvents Btn_VLabelFont As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline60 As RENLEVO1.HeadingUnderline
    Friend WithEvents Panel16 As RENLEVO1.PanelNC
    Friend WithEvents Label208 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_SLabelColorSource As RENLEVO1.ComboBoxNC
    Friend WithEvents Btn_SLabelShift As RENLEVO1.ButtonNC
    Friend WithEvents Btn_SLabelFont As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline63 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC79 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline58 As RENLEVO1.HeadingUnderline
    Friend WithEvents Panel11 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC96 As RENLEVO1.PanelNC
    Friend WithEvents Spin_VLabelWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents Label192 As RENLEVO1.LabelNC
    Friend WithEvents Spin_VLabelLength As RENLEVO1.SpinBoxNC
    Friend WithEvents Label193 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC54 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_VLabelWidthSource As RENLEVO1.ComboBoxNC
    Friend WithEvents HeadingUnderline59 As RENLEVO1.HeadingUnderline
    Friend WithEvents Panel14 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline61 As RENLEVO1.HeadingUnderline
    Friend WithEvents Radio_25 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_24 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_23 As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_22 As RENLEVO1.RadioButtonNC
    Friend WithEvents Check_LegendSymbolDisplay As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_LegendSpacingAfter As RENLEVO1.SpinBoxNC
    Friend WithEvents Label216 As RENLEVO1.LabelNC
    Friend WithEvents Spin_LegendSpacingBefore As RENLEVO1.SpinBoxNC
    Friend WithEvents Label217 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC134 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline65 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC133 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline64 As RENLEVO1.HeadingUnderline
    Friend WithEvents Label218 As RENLEVO1.LabelNC
    Friend WithEvents Spin_LegendMarginRight As RENLEVO1.SpinBoxNC
    Friend WithEvents Label219 As RENLEVO1.LabelNC
    Friend WithEvents Label220 As RENLEVO1.LabelNC
    Friend WithEvents Spin_LegendMarginTop As RENLEVO1.SpinBoxNC
    Friend WithEvents PanelNC136 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline67 As RENLEVO1.HeadingUnderline
    Friend WithEvents Spin_LegendMarginBottom As RENLEVO1.SpinBoxNC
    Friend WithEvents Label229 As RENLEVO1.LabelNC
    ''' <summary>
    ''' The Spin_LegMargIn… fields (Left, Right, Top, Bottom and BetweenColumns) are separate from
    ''' the Spin_LegendMargin… fields (Left, Right, Top and Bottom) and from
    ''' Spin_LegendMargBetweenRows and Spin_LegendMargSymText. The stems differ by a few letters, so
    ''' a search for one stem misses the others.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_LegendVertSpacingGrp As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC64 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_LegendUseSizeGrp As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC41 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_LegendDispSymGrp As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC65 As RENLEVO1.LabelNC
    Friend WithEvents Check_LegendShowGroup As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC135 As RENLEVO1.PanelNC
    Friend WithEvents DropDown_LegendDispSymRefSym As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC66 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC67 As RENLEVO1.LabelNC
    Friend WithEvents Label215 As RENLEVO1.LabelNC
    Friend WithEvents Label221 As RENLEVO1.LabelNC
    Friend WithEvents Spin_SLabelSymbolSize As RENLEVO1.SpinBoxNC
    Friend WithEvents Label203 As RENLEVO1.LabelNC
    Friend WithEvents Spin_LegendMargSymText As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_NumLegendColumns As RENLEVO1.ComboBoxNC
    Friend WithEvents Label230 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC58 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_LegendEntryOrder As RENLEVO1.ComboBoxNC
    Friend WithEvents Label231 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC139 As RENLEVO1.PanelNC
    Friend WithEvents Check_LegendShowTitle2 As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC101 As RENLEVO1.PanelNC
    Friend WithEvents Btn_Legend2Shift As RENLEVO1.ButtonNC
    Friend WithEvents Combo_Legend2 As RENLEVO1.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RENLEVO1.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As RENLEVO1.SpinBoxNC
    Friend WithEvents Label174 As RENLEVO1.LabelNC
    ''' <summary>
    ''' For a CheckedListBox, ItemCheck is raised before the item's state changes, so CheckedItems
    ''' and GetItemChecked still report the old state inside the handler and only the event's
    ''' NewValue is current. Calling SetItemChecked or SetItemCheckState from code raises ItemCheck
    ''' as well.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label177 As RENLEVO1.LabelNC
    ''' <summary>
    ''' This list and the next two follow the same ItemCheck timing: the event's NewValue is
    ''' current, and the list's own checked state is not yet updated.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' CheckOnClick is False by default on a CheckedListBox. With that default, a click on an item
    ''' that is not selected only selects it, and a second click toggles its check mark. Setting
    ''' CheckOnClick to True makes a single click toggle the check.
    ''' </summary>
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Removing an item from a CheckedListBox shifts every later item down by one index. For
    ''' example, removing index 2 from five items moves the former items 3 and 4 to indexes 2 and 3,
    ''' and their checked states move with them. Any record kept in step with these indexes has to
    ''' be shifted the same way.
    ''' </summary>
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As RENLEVO1.PanelNC
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly, but a slow handler freezes the form. It starts disabled, and an Interval below 1
    ''' is rejected with ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelNC159 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline8 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC4 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC5 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC7 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC8 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC12 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC26 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC42 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC45 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC56 As RENLEVO1.LabelNC
    Friend WithEvents TabControlNC2 As RENLEVO1.TabControlNC
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents PanelNC45 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline21 As RENLEVO1.HeadingUnderline
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label22 As RENLEVO1.LabelNC
    Friend WithEvents Label43 As RENLEVO1.LabelNC
    Friend WithEvents Label42 As RENLEVO1.LabelNC
    Friend WithEvents Label24 As RENLEVO1.LabelNC
    Friend WithEvents Label23 As RENLEVO1.LabelNC
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents Btn_ExtendYAxis As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC4 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline2 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC13 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC15 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC1 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC9 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC20 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline18 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC17 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_ScaleY As RENLEVO1.ComboBoxNC
    Friend WithEvents PanelNC29 As RENLEVO1.PanelNC
    Friend WithEvents Label47 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_LogBaseY As RENLEVO1.ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As RENLEVO1.ComboBoxNC
    Friend WithEvents Label51 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC19 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC20 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC21 As RENLEVO1.LabelNC
    Friend WithEvents Label107 As RENLEVO1.LabelNC
    ''' <summary>
    ''' ListBox_LegendEntryOrder has Btn_LegendEntryOrderUp and Btn_LegendEntryOrderDown, and
    ''' ListBox_DrawOrder has Btn_PaintFirst, Btn_PaintUp, Btn_PaintDown and Btn_PaintLast.
    ''' Btn_LegendOrderUp and Btn_LegendOrderDown form a third, separately named pair.
    ''' </summary>
    Friend WithEvents ListBox_LegendEntryOrder As RENLEVO1.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RENLEVO1.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RENLEVO1.ButtonNC
    Friend WithEvents Btn_DeleteComment As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC66 As RENLEVO1.PanelNC
    Friend WithEvents ListBox_DrawOrder As RENLEVO1.ListBoxNC
    Friend WithEvents Label111 As RENLEVO1.LabelNC
    Friend WithEvents HeadingLine4 As RENLEVO1.HeadingLine
    Friend WithEvents Label108 As RENLEVO1.LabelNC
    ''' <summary>
    ''' The axis range, crossing and grid combos come in pairs: YAxis Min and Max, XLine Min and
    ''' Max, YLine Min and Max, YCrossesX Left and Right, XCrossesY Top and Bottom, and Grid1 and
    ''' Grid2 for each of X and Y. Only the Y axis range combos appear here; Combo_ExYMin and
    ''' Combo_ExYMax are a separate pair declared further down.
    ''' </summary>
    Friend WithEvents Combo_YAxisMax As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_XLineMax As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_XLineMin As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YLineMax As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YLineMin As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YCrossesXLeft As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YCrossesXRight As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_XCrossesYTop As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_XCrossesYBottom As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_XGrid2 As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YGrid2 As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_YGrid1 As RENLEVO1.ComboBoxNC
    Friend WithEvents Combo_XGrid1 As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC23 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC22 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC24 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC27 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC25 As RENLEVO1.LabelNC
    Friend WithEvents HeadingUnderline6 As RENLEVO1.HeadingUnderline
    Friend WithEvents Check_BackgroundFrame As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_BackgroundFrame As RENLEVO1.SplitButton
    Friend WithEvents PanelNC70 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline30 As RENLEVO1.HeadingUnderline
    Friend WithEvents Check_BackgroundFill As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC80 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC33 As RENLEVO1.LabelNC
    Friend WithEvents Check_InteriorFill As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_PicBox As RENLEVO1.PanelNC
    Friend WithEvents Check_ExActualSize As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelCurved_ExHide As RENLEVO1.PanelCurvedNC
    Friend WithEvents Btn_ExHide As RENLEVO1.ButtonNC
    Friend WithEvents Btn_Detach As RENLEVO1.ButtonNC
    Friend WithEvents DropDown_ShowLegend As RENLEVO1.ComboBoxNC
    ''' <summary>
    ''' Only the Rtf property carries the formatting of a RichTextBox; reading or storing Text keeps
    ''' the characters and drops the formatting.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSeparator only draws a divider and cannot be picked. It still takes up a slot in
    ''' DropDownItems, so positions counted in that collection include it.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RENLEVO1.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Help As RENLEVO1.ButtonOrange
    ''' <summary>
    ''' Box-plot parts come in Top and Bottom pairs, each a check box with a format button: outliers
    ''' severe and mild, box border, box fill and crossbar. Check_FenceTop and Check_FenceBottom
    ''' have no format button. Btn_FormatWhiskerTop and Btn_FormatWhiskerBottom have no check box.
    ''' </summary>
    Friend WithEvents Check_OutliersSevereTop As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_OutliersMildTop As RENLEVO1.CheckBoxNC
    Friend WithEvents LabelNC72 As RENLEVO1.LabelNC
    Friend WithEvents Spin_SevereIQR As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_WhiskerIQR As RENLEVO1.SpinBoxNC
    Friend WithEvents Check_BoxBorderTop As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_BoxFillTop As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_CrossbarBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_MedianLine As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_FormatOutlierSevereTop As RENLEVO1.ButtonNC
    Friend WithEvents Btn_FormatOutlierMildTop As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC165 As RENLEVO1.PanelNC
    Friend WithEvents Btn_FormatMedianLine As RENLEVO1.ButtonNC
    Friend WithEvents Btn_FormatBorderTop As RENLEVO1.ButtonNC
    Friend WithEvents Btn_FormatFillTop As RENLEVO1.ButtonNC
    Friend WithEvents Check_MedianSymbol As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_FormatMedianSymbol As RENLEVO1.ButtonNC
    Friend WithEvents Check_BoxFillBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_FenceBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC124 As RENLEVO1.PanelNC
    Friend WithEvents Btn_FormatWhiskerTop As RENLEVO1.ButtonNC
    Friend WithEvents Check_FenceTop As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_CrossbarTop As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_FormatFillBottom As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC169 As RENLEVO1.PanelNC
    Friend WithEvents Btn_FormatWhiskerBottom As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC173 As RENLEVO1.PanelNC
    Friend WithEvents Btn_FormatCrossbarBottom As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC153 As RENLEVO1.PanelNC
    Friend WithEvents Btn_FormatCrossbarTop As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC178 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC1979 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC62 As RENLEVO1.LabelNC
    Friend WithEvents Spin_SeverePercentile As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_WhiskerPercentile As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_TickLengthBottom As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_TickLengthTop As RENLEVO1.SpinBoxNC
    Friend WithEvents Check_BoxBorderBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_FormatBorderBottom As RENLEVO1.ButtonNC
    Friend WithEvents Btn_FormatOutlierMildBottom As RENLEVO1.ButtonNC
    Friend WithEvents Check_OutliersMildBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_FormatOutlierSevereBottom As RENLEVO1.ButtonNC
    Friend WithEvents Check_OutliersSevereBottom As RENLEVO1.CheckBoxNC
    ''' <summary>
    ''' Radio_WhiskerMethodPercentile and Radio_MethodClassical are a pair. Each is declared near
    ''' one spin box for a whisker limit and one for a severe limit: Spin_WhiskerPercentile and
    ''' Spin_SeverePercentile, or Spin_WhiskerIQR and Spin_SevereIQR.
    ''' </summary>
    Friend WithEvents Radio_WhiskerMethodPercentile As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_MethodClassical As RENLEVO1.RadioButtonNC
    Friend WithEvents LabelNC69 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC81 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC83 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC82 As RENLEVO1.LabelNC
    Friend WithEvents Check_Notched As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_FormatDataOverlay As RENLEVO1.ButtonNC
    ''' <summary>
    ''' Custom and Border radio pairs exist for whiskers (top and bottom), crossbars (top and
    ''' bottom), the median, and the error bar line (Radio_ErrorBarLineCustom and
    ''' Radio_ErrorBarLineBorder). Whether two pairs behave as one set or as separate sets depends
    ''' only on the containers they sit in.
    ''' </summary>
    Friend WithEvents Radio_WhiskerCustomBottom As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_WhiskerBorderBottom As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_WhiskerCustomTop As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_WhiskerBorderTop As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_CrossbarCustomBottom As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_CrossbarBorderBottom As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_CrossbarCustomTop As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_CrossbarBorderTop As RENLEVO1.RadioButtonNC
    Friend WithEvents LabelNC74 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PctWidthTop As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_PctWidthBottom As RENLEVO1.SpinBoxNC
    Friend WithEvents PanelNC181 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline41 As RENLEVO1.HeadingUnderline
    Friend WithEvents Spin_GapGroup As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_GapSubgroup As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_NumGrp2s As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC76 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC78 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC63 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC18 As RENLEVO1.LabelNC
    Friend WithEvents TabButton_1 As RENLEVO1.ButtonOrange
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As RENLEVO1.PanelLabelTop
    ''' <summary>
    ''' The percentile lines come in three fixed levels, 25, 50 and 75. Each level has a Within
    ''' check box and button, a Between check box and button, a Grid check box and button, and a
    ''' SplitButton Btn_Connect25, Btn_Connect50 or Btn_Connect75. The means have their own Within
    ''' and Between controls together with the SplitButton Btn_ConnectMeans.
    ''' </summary>
    Friend WithEvents Check_ConnectBetween25 As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_ConnectWithin50 As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_ConnectWithin75 As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_Grid75 As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_Grid25 As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_Grid50 As RENLEVO1.CheckBoxNC
    Friend WithEvents Label150 As RENLEVO1.LabelNC
    Friend WithEvents Label149 As RENLEVO1.LabelNC
    Friend WithEvents Label14 As RENLEVO1.LabelNC
    Friend WithEvents Panel_WhiskerBelowMedian As RENLEVO1.PanelNC
    Friend WithEvents Radio_MedianCustom As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_MedianBorder As RENLEVO1.RadioButtonNC
    Friend WithEvents Btn_ConnectBetween50 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ConnectWithin50 As RENLEVO1.ButtonNC
    Friend WithEvents Check_ConnectBetween50 As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_ConnectBetween75 As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_ConnectBetween75 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ConnectWithin75 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_Grid75 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_Grid25 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_Grid50 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ConnectBetween25 As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ConnectWithin25 As RENLEVO1.ButtonNC
    Friend WithEvents Check_ConnectWithin25 As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC182 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline1 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC37 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC40 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC39 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC6 As RENLEVO1.PanelNC
    Friend WithEvents HeadingLine1 As RENLEVO1.HeadingLine
    Friend WithEvents PanelNC125 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC126 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline7 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC205 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC100 As RENLEVO1.PanelNC
    Friend WithEvents HeadingLine6 As RENLEVO1.HeadingLine
    Friend WithEvents LabelNC68 As RENLEVO1.LabelNC
    Friend WithEvents HeadingLine7 As RENLEVO1.HeadingLine
    Friend WithEvents PanelNC151 As RENLEVO1.PanelNC
    Friend WithEvents Radio_OrientHort As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_OrientVert As RENLEVO1.RadioButtonNC
    Friend WithEvents Panel_ConnectWithinGroups As RENLEVO1.PanelNC
    Friend WithEvents Panel_ConnectBetweenGroups As RENLEVO1.PanelNC
    Friend WithEvents Check_GridBetweenX As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_GridBetweenX As RENLEVO1.SplitButton
    Friend WithEvents DropDown_TLabelShowSymbols As RENLEVO1.ComboBoxNC
    Friend WithEvents TextBox_TSeparator As RENLEVO1.TextBoxNC
    Friend WithEvents DropDown_LegendLabelOrder As RENLEVO1.ComboBoxNC
    Friend WithEvents Check_ShowByGroups As RENLEVO1.CheckBoxNC
    ''' <summary>
    ''' ItemCheck on this list fires before the new state is stored, as with the other checked
    ''' lists.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_TTitleLayout As RENLEVO1.ButtonNC
    Friend WithEvents Btn_TTitleFont As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_LegendTitleTrend As RENLEVO1.TextBoxNC
    Friend WithEvents Check_LegendTitleTrend As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_TLabVSpace As RENLEVO1.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_TLabelLengthI As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_TLabelWidthI As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As RENLEVO1.ButtonNC
    Friend WithEvents Btn_TLabelFontI As RENLEVO1.ButtonNC
    Friend WithEvents Combo_TrendLineLabel As RENLEVO1.ComboBoxNC
    Friend WithEvents Check_TLabelCustomLength As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_TLabelCustomLayout As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_TLabelWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_TLabelLength As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_TLabelWidthSource As RENLEVO1.ComboBoxNC
    Friend WithEvents Panel10 As RENLEVO1.PanelNC
    Friend WithEvents Label191 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_TLabelColorSource As RENLEVO1.ComboBoxNC
    Friend WithEvents Btn_TLabelShift As RENLEVO1.ButtonNC
    Friend WithEvents Btn_TLabelFont As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline57 As RENLEVO1.HeadingUnderline
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Check_Jitter As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_PercentJitterWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents PanelNC187 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC189 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC190 As RENLEVO1.PanelNC
    Friend WithEvents Check_PtileOutline As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_PtileOutlineFormat As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline33 As RENLEVO1.HeadingUnderline
    ''' <summary>
    ''' Fifteen percentile rows, Ptile01 through Ptile15, each have the same seven controls:
    ''' Check_Ptile, Panel_Ptile, Label_Ptile, Spin_PtileLimit, DropDown_PtileShape, Spin_PtileWidth
    ''' and Btn_PtileFormat. The rows are declared from 15 down to 2, with row 01 after a block of
    ''' labels. The two-digit suffixes mean a name built from a row number n must pad it, as
    ''' n.ToString("00") does.
    ''' </summary>
    Friend WithEvents Check_Ptile15 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile15 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile15 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit15 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape15 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth15 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat15 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile14 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile14 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile14 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit14 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape14 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth14 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat14 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile13 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile13 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile13 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit13 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape13 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth13 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat13 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile12 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile12 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile12 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit12 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape12 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth12 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat12 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile11 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile11 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile11 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit11 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape11 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth11 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat11 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile10 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile10 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile10 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit10 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape10 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth10 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat10 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile09 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile09 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile09 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit09 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape09 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth09 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat09 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile08 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile08 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile08 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit08 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape08 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth08 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat08 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile07 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile07 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile07 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit07 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape07 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth07 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat07 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile06 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile06 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile06 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit06 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape06 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth06 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat06 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile05 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile05 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile05 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit05 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape05 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth05 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat05 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile04 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile04 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile04 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit04 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape04 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth04 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat04 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile03 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile03 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile03 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit03 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape03 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth03 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat03 As RENLEVO1.ButtonNC
    Friend WithEvents Check_Ptile02 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile02 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile02 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit02 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape02 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth02 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat02 As RENLEVO1.ButtonNC
    Friend WithEvents LabelNC92 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC91 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC90 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC93 As RENLEVO1.LabelNC
    Friend WithEvents Check_Ptile01 As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel_Ptile01 As RENLEVO1.PanelNC
    Friend WithEvents Label_Ptile01 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PtileLimit01 As RENLEVO1.SpinBoxNC
    Friend WithEvents DropDown_PtileShape01 As RENLEVO1.ComboBoxNC
    Friend WithEvents Spin_PtileWidth01 As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_PtileFormat01 As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC196 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC199 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC200 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline34 As RENLEVO1.HeadingUnderline
    ''' <summary>
    ''' The error-bar line, fill, border and symbol each pair a check box with a button:
    ''' Check_ErrorBarLine with Btn_ErrorBarLine, Check_ErrorBarFill with Btn_ErrorBarFill, and so
    ''' on. Check_ErrorBarCrossBar has no button of its own, and its width is set by
    ''' Spin_ErrorBarCrossbarPercentWidth.
    ''' </summary>
    Friend WithEvents Check_ErrorBarLine As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC202 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC97 As RENLEVO1.LabelNC
    Friend WithEvents Btn_ErrorBarLine As RENLEVO1.ButtonNC
    Friend WithEvents Check_ErrorBarCrossBar As RENLEVO1.CheckBoxNC
    Friend WithEvents DropDown_ErrorBarDirection As RENLEVO1.ComboBoxNC
    Friend WithEvents DropDown_ErrorBarType As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC96 As RENLEVO1.LabelNC
    Friend WithEvents Combo_ErrorBarMultiplier As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC95 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC204 As RENLEVO1.PanelNC
    Friend WithEvents Btn_ErrorBarFill As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ErrorBarBorder As RENLEVO1.ButtonNC
    Friend WithEvents Check_ErrorBarSymbol As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_ErrorBarSymbol As RENLEVO1.ButtonNC
    Friend WithEvents Check_ErrorBarFill As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_ErrorBarBorder As RENLEVO1.CheckBoxNC
    Friend WithEvents HeadingUnderline40 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC192 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline47 As RENLEVO1.HeadingUnderline
    Friend WithEvents Check_NumSections As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC209 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC183 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC194 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC146 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC121 As RENLEVO1.PanelNC
    Friend WithEvents HeadingLine2 As RENLEVO1.HeadingLine
    Friend WithEvents PanelNC114 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC193 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC148 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC150 As RENLEVO1.PanelNC
    Friend WithEvents HeadingLine9 As RENLEVO1.HeadingLine
    Friend WithEvents PanelNC1888 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC116 As RENLEVO1.PanelNC
    Friend WithEvents HeadingLine8 As RENLEVO1.HeadingLine
    Friend WithEvents LabelNC80 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC70 As RENLEVO1.LabelNC
    Friend WithEvents PanelNC1992 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC84 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC85 As RENLEVO1.LabelNC
    Friend WithEvents HeadingLine14 As RENLEVO1.HeadingLine
    Friend WithEvents HeadingLine13 As RENLEVO1.HeadingLine
    Friend WithEvents HeadingLine15 As RENLEVO1.HeadingLine
    Friend WithEvents HeadingLine10 As RENLEVO1.HeadingLine
    Friend WithEvents Btn_Connect75 As RENLEVO1.SplitButton
    Friend WithEvents Btn_Connect50 As RENLEVO1.SplitButton
    Friend WithEvents Btn_Connect25 As RENLEVO1.SplitButton
    Friend WithEvents PanelNC12 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline48 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC13 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline49 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC98 As RENLEVO1.LabelNC
    ''' <summary>
    ''' Each plot kind has a width block made of a Panel_…Width and a Label_…Width, plus a spin box
    ''' for most kinds: Box, ErrBar, Percentile, Density and Histogram. The dot plot block
    ''' (Panel_DotPlotWidth and Label_DotPlotWidth) has no Spin_…PercentWidth, and
    ''' Spin_PercentJitterWidth is declared separately.
    ''' </summary>
    Friend WithEvents Panel_DotPlotWidth As RENLEVO1.PanelNC
    Friend WithEvents Label_DotPlotWidth As RENLEVO1.LabelNC
    Friend WithEvents LabelNC100 As RENLEVO1.LabelNC
    Friend WithEvents Panel_BoxPlotWidth As RENLEVO1.PanelNC
    Friend WithEvents Spin_BoxPercentWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC101 As RENLEVO1.LabelNC
    Friend WithEvents Label_BoxPlotWidth As RENLEVO1.LabelNC
    Friend WithEvents PanelNC33 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline50 As RENLEVO1.HeadingUnderline
    Friend WithEvents Panel_ErrBarPlotWidth As RENLEVO1.PanelNC
    Friend WithEvents Spin_ErrorBarPercentWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC103 As RENLEVO1.LabelNC
    Friend WithEvents Label_ErrBarPlotWidth As RENLEVO1.LabelNC
    Friend WithEvents Panel_PercentilePlotWidth As RENLEVO1.PanelNC
    Friend WithEvents Spin_PtilePercentWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents Label_PercentilePlotWidth As RENLEVO1.LabelNC
    Friend WithEvents Panel_DensityPlotWidth As RENLEVO1.PanelNC
    Friend WithEvents Spin_DensityPercentWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC107 As RENLEVO1.LabelNC
    Friend WithEvents Label_DensityPlotWidth As RENLEVO1.LabelNC
    Friend WithEvents LabelNC109 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC88 As RENLEVO1.LabelNC
    Friend WithEvents Spin_ErrorBarCrossbarPercentWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents PanelNC117 As RENLEVO1.PanelNC
    Friend WithEvents Spin_GapAddedPlots As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC77 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC110 As RENLEVO1.LabelNC
    Friend WithEvents Check_OverlayAddedPlots As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_ConnectWithinMeans As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_ConnectWithinMeans As RENLEVO1.ButtonNC
    Friend WithEvents Btn_ConnectMeans As RENLEVO1.SplitButton
    Friend WithEvents Btn_ConnectBetweenMeans As RENLEVO1.ButtonNC
    Friend WithEvents Check_ConnectBetweenMeans As RENLEVO1.CheckBoxNC
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC132 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC138 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC147 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC149 As RENLEVO1.PanelNC
    Friend WithEvents DropDown_PLabelShowSeg As RENLEVO1.ComboBoxNC
    Friend WithEvents TextBox_PSeparator As RENLEVO1.TextBoxNC
    Friend WithEvents LabelNC112 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_PLabelOrder As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC113 As RENLEVO1.LabelNC
    Friend WithEvents Check_ShowBySegment As RENLEVO1.CheckBoxNC
    ''' <summary>
    ''' ItemCheck here also fires before the new checked state is stored.
    ''' </summary>
    Friend WithEvents ListBox_Percentiles As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC157 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC158 As RENLEVO1.PanelNC
    Friend WithEvents Btn_PTitleLayout As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PTitleFont As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_PTitle As RENLEVO1.TextBoxNC
    Friend WithEvents Check_PTitle As RENLEVO1.CheckBoxNC
    Friend WithEvents Spin_PLabVSpace As RENLEVO1.SpinBoxNC
    Friend WithEvents Check_PVSpace As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_PNewCol As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_PLabelShiftI As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PLabelFontI As RENLEVO1.ButtonNC
    Friend WithEvents Check_PLayout As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_PFont As RENLEVO1.CheckBoxNC
    Friend WithEvents HeadingUnderline32 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC186 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline53 As RENLEVO1.HeadingUnderline
    Friend WithEvents PanelNC195 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC118 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_PLabelColorSource As RENLEVO1.ComboBoxNC
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so Btn_PlabelShift is the same identifier as
    ''' Btn_PLabelShift. Btn_PLabelShiftI is a different field, and with it, Check_PLayout and the
    ''' other P-label controls this follows the Custom-and-I pattern.
    ''' </summary>
    Friend WithEvents Btn_PlabelShift As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PLabelFont As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline66 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC115 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_PDisplayAs As RENLEVO1.ComboBoxNC
    Friend WithEvents LabelNC116 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC117 As RENLEVO1.LabelNC
    Friend WithEvents Spin_PPSize As RENLEVO1.SpinBoxNC
    Friend WithEvents PanelNC171 As RENLEVO1.PanelNC
    Friend WithEvents Spin_PPSizeI As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC120 As RENLEVO1.LabelNC
    Friend WithEvents Check_PSize As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC191 As RENLEVO1.PanelNC
    Friend WithEvents Check_LegendShowSegments As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC201 As RENLEVO1.PanelNC
    Friend WithEvents HeadingUnderline68 As RENLEVO1.HeadingUnderline
    Friend WithEvents TextBox_PLabel As RENLEVO1.TextBoxNC
    Friend WithEvents Check_PLabel As RENLEVO1.CheckBoxNC
    Friend WithEvents Radio_ErrorBarLineCustom As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_ErrorBarLineBorder As RENLEVO1.RadioButtonNC
    Friend WithEvents HeadingLine5 As RENLEVO1.HeadingLine
    Friend WithEvents PanelNC176 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC212 As RENLEVO1.PanelNC
    Friend WithEvents Btn_HistoFill As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC215 As RENLEVO1.PanelNC
    Friend WithEvents Btn_HistoBorder As RENLEVO1.ButtonNC
    Friend WithEvents Check_HistoFill As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_HistoBorder As RENLEVO1.CheckBoxNC
    Friend WithEvents HeadingUnderline69 As RENLEVO1.HeadingUnderline
    Friend WithEvents Panel_HistogramWidth As RENLEVO1.PanelNC
    Friend WithEvents Spin_HistoPercentWidth As RENLEVO1.SpinBoxNC
    Friend WithEvents LabelNC122 As RENLEVO1.LabelNC
    Friend WithEvents Label_HistogramWidth As RENLEVO1.LabelNC
    Friend WithEvents Check_InteriorLines As RENLEVO1.CheckBoxNC
    Friend WithEvents Panel6 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC213 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC111 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC114 As RENLEVO1.LabelNC
    ''' <summary>
    ''' The histogram bins are set by three radio buttons (Radio_BinAuto, Radio_BinInterval and
    ''' Radio_BinCount) together with Spin_BinCount, TextBox_BinNumMin, TextBox_BinNumMax,
    ''' DropDown_BinIntervalType, TextBox_BinIntMin and Combo_BinInterval.
    ''' </summary>
    Friend WithEvents Spin_BinCount As RENLEVO1.SpinBoxNC
    Friend WithEvents TextBox_BinNumMin As RENLEVO1.TextBoxNC
    Friend WithEvents TextBox_BinNumMax As RENLEVO1.TextBoxNC
    Friend WithEvents PanelNC218 As RENLEVO1.PanelNC
    Friend WithEvents LabelNC119 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_BinIntervalType As RENLEVO1.ComboBoxNC
    Friend WithEvents TextBox_BinIntMin As RENLEVO1.TextBoxNC
    Friend WithEvents Combo_BinInterval As RENLEVO1.ComboBoxNC
    Friend WithEvents Radio_BinAuto As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_BinInterval As RENLEVO1.RadioButtonNC
    Friend WithEvents Radio_BinCount As RENLEVO1.RadioButtonNC
    Friend WithEvents LabelNC121 As RENLEVO1.LabelNC
    Friend WithEvents Spin_MaxUniques As RENLEVO1.SpinBoxNC
    Friend WithEvents HeadingUnderline71 As RENLEVO1.HeadingUnderline
    Friend WithEvents LabelNC124 As RENLEVO1.LabelNC
    Friend WithEvents DropDown_HistoShape As RENLEVO1.ComboBoxNC
    Friend WithEvents PanelNC10 As RENLEVO1.PanelNC
    ''' <summary>
    ''' Major ticks have a check box and a button on all four sides, for example Check_MajorTicksTop
    ''' with Btn_TopMajorTick. Minor ticks exist only on Left and Right (Check_MinorTicksLeft and
    ''' Check_MinorTicksRight, with Btn_LeftMinorTick and Btn_RightMinorTick). Tick labels have a
    ''' font button on every side, but a format button only on Left and Right.
    ''' </summary>
    Friend WithEvents Btn_BottomMajorTick As RENLEVO1.ButtonNC
    Friend WithEvents Btn_TopMajorTick As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline12 As RENLEVO1.HeadingUnderline
    Friend WithEvents Check_TickLabelsBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_MajorTicksTop As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC35 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LayoutGrpTickLabelUpper As RENLEVO1.ButtonNC
    Friend WithEvents Btn_TopRefLabFont As RENLEVO1.ButtonNC
    Friend WithEvents Check_MajorTicksBottom As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC27 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LayoutGrpTickLabelLower As RENLEVO1.ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As RENLEVO1.ButtonNC
    Friend WithEvents Check_TickLabelsTop As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC43 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LeftMinorTick As RENLEVO1.ButtonNC
    Friend WithEvents Btn_RightMinorTick As RENLEVO1.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksY As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline20 As RENLEVO1.HeadingUnderline
    Friend WithEvents Check_MinorTicksRight As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_MinorTicksLeft As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC40 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LeftMajorTick As RENLEVO1.ButtonNC
    Friend WithEvents Btn_RightMajorTick As RENLEVO1.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC19 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LeftRefLabFormat As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LayoutNumTickLabelLower As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LeftRefLabFont As RENLEVO1.ButtonNC
    Friend WithEvents Check_MajorTicksRight As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_TickLabelsLeft As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC34 As RENLEVO1.PanelNC
    Friend WithEvents Btn_RightRefLabFormat As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LayoutNumTickLabelUpper As RENLEVO1.ButtonNC
    Friend WithEvents Btn_RightRefLabFont As RENLEVO1.ButtonNC
    Friend WithEvents HeadingUnderline17 As RENLEVO1.HeadingUnderline
    Friend WithEvents Check_MajorTicksLeft As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_TickLabelsRight As RENLEVO1.CheckBoxNC
    Friend WithEvents Btn_PaintLast As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PaintFirst As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PaintDown As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PaintUp As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderDown As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC120 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LegendOrderDown As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC92 As RENLEVO1.PanelNC
    Friend WithEvents Spin_GLabVSpace As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_GLabelShiftI As RENLEVO1.ButtonNC
    Friend WithEvents Btn_GLabelFontI As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_GLabelText As RENLEVO1.TextBoxNC
    Friend WithEvents PanelNC103 As RENLEVO1.PanelNC
    ''' <summary>
    ''' Five legend sections share one six-control title block: a layout button, a font button, a
    ''' title text box, a title check box, a VSpace check box and a NewCol check box. The sections
    ''' are Group, Value, RefSym, Trend (stems TTitle and LegendTitleTrend) and Percentile (stems
    ''' PTitle, PVSpace and PNewCol).
    ''' </summary>
    Friend WithEvents Btn_LegendTitleLayoutGroup As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_LegendTitleGroup As RENLEVO1.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendNewColGroup As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC137 As RENLEVO1.PanelNC
    Friend WithEvents Spin_GLabelSymbolSizeI As RENLEVO1.SpinBoxNC
    Friend WithEvents Label176 As RENLEVO1.LabelNC
    Friend WithEvents Check_GLabelCustomSize As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLabel As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As RENLEVO1.CheckBoxNC
    Friend WithEvents HeadingUnderline54 As RENLEVO1.HeadingUnderline
    ''' <summary>
    ''' ItemCheck here also fires before the new checked state is stored.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC81 As RENLEVO1.PanelNC
    Friend WithEvents Spin_VLabVSpace As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_VLabelLengthI As RENLEVO1.SpinBoxNC
    Friend WithEvents Spin_VLabelWidthI As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_VLabelShiftI As RENLEVO1.ButtonNC
    Friend WithEvents Btn_VLabelFontI As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC118 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LegendTitleLayoutValue As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LegendTitleFontValue As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_LegendTitleValue As RENLEVO1.TextBoxNC
    Friend WithEvents Check_LegendTitleValue As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendNewColValue As RENLEVO1.CheckBoxNC
    Friend WithEvents TextBox_ValueLineLabel As RENLEVO1.TextBoxNC
    Friend WithEvents Label186 As RENLEVO1.LabelNC
    Friend WithEvents Check_VLabCustomLength As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_VLabCustomWidth As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_VLabCustomLayout As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_VLabCustomFont As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC98 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC99 As RENLEVO1.PanelNC
    Friend WithEvents Spin_RLabVSpace As RENLEVO1.SpinBoxNC
    Friend WithEvents Btn_SLabelShiftI As RENLEVO1.ButtonNC
    Friend WithEvents Btn_SLabelFontI As RENLEVO1.ButtonNC
    Friend WithEvents PanelNC130 As RENLEVO1.PanelNC
    Friend WithEvents Btn_LegendTitleLayoutRefSym As RENLEVO1.ButtonNC
    Friend WithEvents Btn_LegendTitleFontRefSym As RENLEVO1.ButtonNC
    Friend WithEvents TextBox_LegendTitleRefSym As RENLEVO1.TextBoxNC
    Friend WithEvents Check_LegendTitleRefSym As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RENLEVO1.CheckBoxNC
    Friend WithEvents PanelNC140 As RENLEVO1.PanelNC
    Friend WithEvents Spin_SLabelSymbolSizeI As RENLEVO1.SpinBoxNC
    Friend WithEvents Label222 As RENLEVO1.LabelNC
    Friend WithEvents Check_SLabelCustomSize As RENLEVO1.CheckBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As RENLEVO1.TextBoxNC
    Friend WithEvents Label205 As RENLEVO1.LabelNC
    Friend WithEvents Check_SLabCustomLayout As RENLEVO1.CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As RENLEVO1.CheckBoxNC
    ''' <summary>
    ''' ItemCheck here also fires before the new checked state is stored.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents HeadingUnderline62 As RENLEVO1.HeadingUnderline
    Friend WithEvents HeadingLine16 As RENLEVO1.HeadingLine
    Friend WithEvents TabButton_18 As ButtonOrange
    Friend WithEvents TabPage_0 As TabPage
    Friend WithEvents TabPanel_18 As PanelLabelTop
    Friend WithEvents PanelNC25 As PanelNC
    Friend WithEvents HeadingUnderline73 As HeadingUnderline
    Friend WithEvents LabelNC28 As LabelNC
    Friend WithEvents Panel_GroupGap As PanelNC
    Friend WithEvents PanelNC14 As PanelNC
    Friend WithEvents Panel_PlotGap As PanelNC
    Friend WithEvents Panel_SubgroupGap As PanelNC
    Friend WithEvents PanelNC18 As PanelNC
    Friend WithEvents PanelNC22 As PanelNC
    ''' <summary>
    ''' Combo_ExYMin and Combo_ExYMax sit beside Radio_ExampleAuto and Radio_ExampleCustom. They are
    ''' separate from Combo_YAxisMin and Combo_YAxisMax, so one range set can change while the other
    ''' stays as it was.
    ''' </summary>
    Friend WithEvents Combo_ExYMin As ComboBoxNC
    Friend WithEvents LabelNC60 As LabelNC
    Friend WithEvents Combo_ExYMax As ComboBoxNC
    Friend WithEvents LabelNC35 As LabelNC
    Friend WithEvents LabelNC52 As LabelNC
    Friend WithEvents Radio_ExampleCustom As RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RadioButtonNC
    Friend WithEvents HeadingUnderline9 As HeadingUnderline
    Friend WithEvents PanelNC24 As PanelNC
    Friend WithEvents PanelNC26 As PanelNC
    Friend WithEvents LabelNC30 As LabelNC
    Friend WithEvents DropDown_DataLabelPosition As ComboBoxNC
    Friend WithEvents Btn_DataLabelLayout As ButtonNC
    Friend WithEvents Btn_DataLabelFont As ButtonNC
    Friend WithEvents Check_DataLabels As CheckBoxNC
    Friend WithEvents Menu_Help_CommonComponents As ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As CheckBoxNC
    Friend WithEvents Combo_ErrorBarConfLevel As ComboBoxNC
    Friend WithEvents Check_ShowRawDataSymbols As CheckBoxNC
    Friend WithEvents Btn_RawDataSymbols As ButtonNC
    Friend WithEvents Panel_Center As PanelNC
    Friend WithEvents DropDown_CenterType As ComboBoxNC
    Friend WithEvents Label_YCenter As LabelNC
    Friend WithEvents Check_JitterErrBarRawData As CheckBoxNC
    Friend WithEvents Spin_ErrBarRawDataPercentJitter As SpinBoxNC
    Friend WithEvents Panel_RawDataInfo As PanelNC
    Friend WithEvents Label_Perc2 As LabelNC
    Friend WithEvents Label_Perc1 As LabelNC
    Friend WithEvents Combo_ErrorYPercentileHigh As ComboBoxNC
    Friend WithEvents Combo_ErrorYPercentileLow As ComboBoxNC
    Friend WithEvents DropDown_ErrorYTypeMedian As ComboBoxNC
    Friend WithEvents Check_OverlaySubgroups As CheckBoxNC
    Friend WithEvents Check_ReverseGroupOrder As CheckBoxNC
    Friend WithEvents Check_ReverseSubgroupOrder As CheckBoxNC
    ''' <summary>
    ''' Check_ShowBoxPlot, Check_DotPlot, Check_ErrorBar, Check_Histo and Check_ShowPtile are
    ''' declared together. Check_Density is declared among the density controls below, with
    ''' Spin_DensityPcntData, Spin_DensityNumCalcs, DropDown_DensitySmoothType and the
    ''' Radio_IWidth_Pcnt and Radio_IWidth_Auto pair.
    ''' </summary>
    Friend WithEvents Check_ShowBoxPlot As CheckBoxNC
    Friend WithEvents Check_DotPlot As CheckBoxNC
    Friend WithEvents Check_ErrorBar As CheckBoxNC
    Friend WithEvents Check_Histo As CheckBoxNC
    Friend WithEvents Check_ShowPtile As CheckBoxNC
    Friend WithEvents TabButton_2 As ButtonOrange
    Friend WithEvents Spin_DensityPcntData As SpinBoxNC
    Friend WithEvents Spin_DensityNumCalcs As SpinBoxNC
    Friend WithEvents Radio_IWidth_Pcnt As RadioButtonNC
    Friend WithEvents Radio_IWidth_Auto As RadioButtonNC
    Friend WithEvents Check_Density As CheckBoxNC
    Friend WithEvents LabelNC89 As LabelNC
    Friend WithEvents DropDown_DensitySmoothType As ComboBoxNC
    Friend WithEvents PanelNC51 As PanelNC
    Friend WithEvents HeadingUnderline74 As HeadingUnderline
    ''' <summary>
    ''' Density fill and border follow the same check-and-button shape as the histogram:
    ''' Check_DensityFill with Btn_DensityFill, and Check_DensityBorder with Btn_DensityBorder.
    ''' </summary>
    Friend WithEvents Check_DensityFill As CheckBoxNC
    Friend WithEvents Btn_DensityBorder As ButtonNC
    Friend WithEvents Check_DensityBorder As CheckBoxNC
    Friend WithEvents Btn_DensityFill As ButtonNC
    Friend WithEvents PanelNC52 As PanelNC
    Friend WithEvents LabelNC94 As LabelNC
    Friend WithEvents DropDown_DensityShape As ComboBoxNC
    Friend WithEvents HeadingUnderline13 As HeadingUnderline

    ''' <summary>
    ''' Dim at class level declares a Private field, so _tabCount and _tabIndex can be reached only
    ''' from inside this class. Both start at 0.
    ''' </summary>
    Dim _tabCount As Integer
    Dim _tabIndex As Integer
    ''' <summary>
    ''' Each array field here is Nothing until it is sized, and reading Length or any element before
    ''' then throws NullReferenceException. ReDim without Preserve discards the existing entries.
    ''' </summary>
    Dim _tabButtonArray() As ButtonOrange
    ''' <summary>
    ''' A ReDim with an upper bound n gives n + 1 elements, indexed 0 to n. For example, ReDim
    ''' _labelTexts(17) gives 18 slots, and reading _labelTexts(18) throws IndexOutOfRangeException.
    ''' </summary>
    Dim _labelTexts() As String
    Dim _buttonTexts() As String
    ''' <summary>
    ''' FileName starts as Nothing, not as an empty string. String.IsNullOrEmpty treats both the
    ''' same, but FileName.Length throws on Nothing.
    ''' </summary>
    Friend FileName As String
    ''' <summary>
    ''' This is Private because it is declared with Dim, even though it sits between Friend fields.
    ''' Access comes from the keyword, not from where the field is placed.
    ''' </summary>
    Dim _ghostAction As Integer

    ''' <summary>
    ''' An enum field starts at the underlying value 0, and that value is held even when no member
    ''' of the enum is defined as 0.
    ''' </summary>
    Friend FormType As Enums._FormType
    ''' <summary>
    ''' CType from an Integer to an enum type succeeds for any value, including one that no member
    ''' names. After such a conversion, a Select Case over the named members falls through to Case
    ''' Else, or to no branch at all if there is none.
    ''' </summary>
    Friend DataInputType As Enums._ProcDataInputType
    ''' <summary>
    ''' 0 is a valid first index, so the starting value of ProcIndex cannot be told apart from a
    ''' real index of 0 without some other sign.
    ''' </summary>
    Friend ProcIndex As Integer

    Friend AxisParmsX As LegendStructures.AxisParmsType
    Friend AxisParmsY As LegendStructures.AxisParmsType

    Friend SymbolParms As LegendStructures.SymbolStructure
    Friend TextLineParms As LegendStructures.TextLineStructure
    ''' <summary>
    ''' These Friend fields can be read or replaced by any code in the same assembly, not only by
    ''' this form.
    ''' </summary>
    Friend TickmarkParms As TickmarkStructure
    Friend FillParms As FillStructure
    Friend FillGroupsParms As FillGroupsStructure
    Friend LineGroupsParms As LineGroupsStructure

    Friend LineAddEnds As LineAddEndsType
    Friend BarParms As BarType

    ''' <summary>
    ''' These counts are 0 until data is supplied. A For loop from 0 to a count minus 1 then runs no
    ''' iterations, and indexing with such a count finds nothing to read.
    ''' </summary>
    Friend _dataRowCount As Integer
    Friend _dataColumnCount As Integer
    Friend _dataGroupCount As Integer
    Friend _dataSegmentCount As Integer
    ''' <summary>
    ''' This Double starts at 0.0. Dividing by it gives Infinity or NaN and raises no exception, so
    ''' the bad value flows on silently.
    ''' </summary>
    Friend _jitterWidth As Double
    ''' <summary>
    ''' _ghostLinePart is an Integer that starts at 0, which reads the same as a value of 0 that was
    ''' actually stored.
    ''' </summary>
    Friend _ghostLinePart As Integer
    Friend BoxPlotBorder As BorderBoxPlotType
    Friend DotPlotBorder As BorderDotPlotType
    Friend TrendBorder As BorderDTraceType
    Friend HistoBorder As BorderHistoType

    ''' <summary>
    ''' _currentIndex starts at 0, which is also the first valid position in a zero-based
    ''' collection. It cannot mark "nothing chosen" on its own. A value of -1 would need to be
    ''' stored explicitly to mean that.
    ''' </summary>
    Friend _currentIndex As Integer
    Friend _metaParms As MetaType

    Friend _symbolGroups As SymbolGroupsStructure

    Friend _numberFormat As NumberFormatStructure
    ''' <summary>
    ''' A Boolean gives no nesting count. If two operations each set it True and one of them clears
    ''' it, it reads False while the other is still running.
    ''' </summary>
    Friend _isLoading As Boolean
    ''' <summary>
    ''' PlotInput is Friend, so other code in the assembly can set it. _violinPlot below is Private
    ''' and can be read or written only from inside this class.
    ''' </summary>
    Friend PlotInput As LegendRenderer.ViolinPlotInStructure

    ''' <summary>
    ''' Visual Basic checks integer overflow by default. Incrementing an Integer past 2,147,483,647
    ''' raises OverflowException rather than wrapping around to a negative number.
    ''' </summary>
    Private _pendingDraws As Integer
    ''' <summary>
    ''' These indexes start at 0. Measured against a count n, the valid zero-based positions run
    ''' from 0 to n - 1. For example, with a count of 3 the values 0, 1 and 2 are valid and 3 is one
    ''' past the end.
    ''' </summary>
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _groupIndex As Integer
    Private _segmentIndex As Integer

    Private _violinPlot As LegendRenderer.ViolinPlotStructure
    Private _fileTitle As String
    ''' <summary>
    ''' Putting a control into one of these arrays stores a reference to it and subscribes to none
    ''' of its events. Handles clauses bind only through the WithEvents fields, so replacing an
    ''' array element leaves the matching field and its handlers unchanged.
    ''' </summary>
    Private _checkBoxes() As CheckBoxNC
    Private _panels() As PanelNC
    Private _labels() As LabelNC
    Private _segmentLowerSpinBoxes() As SpinBoxNC
    Private _comboBoxes() As ComboBoxNC
    Private _buttons() As ButtonNC
    Private _segmentUpperSpinBoxes() As SpinBoxNC
    Private _splitButtons() As SplitButton

    Private _formIndex As Integer
    ''' <summary>
    ''' Element k of an index map holds whatever number was last stored at k. A lookup with k at or
    ''' past Length throws. For example, after ReDim _sLabIndexMap(3), the valid indexes are 0 to 3
    ''' and _sLabIndexMap(4) throws.
    ''' </summary>
    Private _sLabIndexMap() As Integer
    Private _vLabIndexMap() As Integer

    ''' <summary>
    ''' SplitterDistance is measured in pixels. A distance saved at one form size can be larger than
    ''' the space available after the container shrinks.
    ''' </summary>
    Private _savedSplitterDistance As Integer

    Private _defaultSplitterDistance As Integer
    ''' <summary>
    ''' _activeTabPage holds a reference to a page, not a copy of it. If that page is removed from
    ''' its TabControl, the field still points at it. Comparing it with SelectedTab should use Is,
    ''' which tests identity.
    ''' </summary>
    Private _activeTabPage As TabPage
    ''' <summary>
    ''' Like the other String fields, these start as Nothing. Len(s) returns 0 for Nothing, whereas
    ''' s.Length and instance methods such as Trim throw NullReferenceException.
    ''' </summary>
    Private _captionOne As String
    Private _captionTwo As String

    ''' <summary>
    ''' _controlsVisible starts False and changes only when it is assigned. Nothing ties it to any
    ''' control's Visible property.
    ''' </summary>
    Private _controlsVisible As Boolean
End Class
End Namespace
