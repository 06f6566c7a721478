' Declares the controls and the state of a Windows Forms dialog whose controls set up a plot's
' axes, titles, legend, fills, reference lines, symbols, comments and data labels. All controls
' and components are held in Friend WithEvents fields, so event handlers written with Handles
' clauses attach to whatever each field holds. Below the controls come Friend fields of
' Reporting.LegendStructures types, which other code in the assembly can fill before the form is
' shown, followed by private indexes, counters, arrays and strings. None of these fields has an
' initializer, so every Integer and Double starts at 0, every Boolean at False, and every array,
' String and control reference at Nothing until it is assigned. The class is NotInheritable, so a
' variant of this form has to be built around it rather than derived from it.
Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Partial class: every name declared here is shared with the other parts of CFPlotFrm and
    ''' cannot be declared again there. A handler with a Handles clause on a WithEvents field
    ''' follows whichever object the field holds. Assigning a new control detaches the handler from
    ''' the old one and attaches it to the new one, and setting the field to Nothing detaches it.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As PanelFormBack
    ''' <summary>
    ''' For SplitContainer1, 2 and 3, SplitterDistance must lie between Panel1MinSize and the
    ''' container's width minus Panel2MinSize (height when the split is horizontal). Setting it
    ''' outside that range throws, which can happen when a stored distance is put back after the
    ''' form has been made smaller.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' SplitContainer2 creates its own Panel1 and Panel2, and those panels can be filled but not
    ''' replaced. A child placed in either one keeps its Location relative to that panel. Moving the
    ''' splitter therefore shifts or clips the child unless it is docked or anchored.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents TabButtonsPanel As PanelNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents Panel_Buttons As PanelNC
    ''' <summary>
    ''' Btn_Cancel and Btn_OK are ButtonNC, not ButtonOrange, so code that picks out the tab buttons
    ''' by testing for ButtonOrange passes over them. Btn_Help, declared lower down, is a
    ''' ButtonOrange and would be caught by such a test.
    ''' </summary>
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    ''' <summary>
    ''' The TabButton_, TabPage_ and TabPanel_ fields each run from 1 to 16 under shared suffixes. A
    ''' new button, page and panel should take the same suffix.
    ''' </summary>
    Friend WithEvents TabButton_7 As ButtonOrange
    ''' <summary>
    ''' Like most groups in this class, these TabButton_ fields are declared out of numeric order.
    ''' The order of field declarations sets neither TabIndex, nor z-order, nor position on screen,
    ''' so sorting these lines changes nothing when the form runs.
    ''' </summary>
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
    ''' TabControl1 is the standard Windows Forms TabControl, while TabControlNC1 and TabControlNC2
    ''' are TabControlNC. TabPage_4 and TabPage4, and likewise the other underscored and plain
    ''' TabPage names, are different fields.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' A TabControl shows a tab for every page in its TabPages collection, and setting a TabPage's
    ''' Visible to False does not remove that tab. To hide a page, remove it from TabPages. To show
    ''' it again, insert it at its index, which shifts the index of every later page and can change
    ''' SelectedIndex.
    ''' </summary>
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As PanelLabelTop
    ''' <summary>
    ''' TabPage_1 names System.Windows.Forms.TabPage in full, while TabPage_2 and the fields after
    ''' it write only TabPage. They are the same type only as long as no type named TabPage is
    ''' declared in ZENDEZO or in an imported namespace such as RenlevoControls. Such a type would
    ''' either take over the short name or make it ambiguous.
    ''' </summary>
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
    Friend WithEvents Panel15 As PanelNC
    ''' <summary>
    ''' A single ToolTip serves many controls. Each control's tip text is kept by ToolTip1 through
    ''' SetToolTip, not on the control itself.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip
    ''' <summary>
    ''' Each of these check boxes has a format button with the same stem further down: Check_Connect
    ''' with Btn_Connect, Check_Spline with Btn_Spline, and Check_LOESS with Btn_LOESS.
    ''' Check_LinRegYXLine, Check_PLLine and Check_Resids pair with names that add Fmt, such as
    ''' Btn_ResidsFmt. Renaming one side of a pair means renaming the other.
    ''' </summary>
    Friend WithEvents Check_LinRegYXLine As CheckBoxNC
    Friend WithEvents Check_Connect As CheckBoxNC
    Friend WithEvents Check_Spline As CheckBoxNC
    Friend WithEvents Check_LOESS As CheckBoxNC
    Friend WithEvents Check_PLLine As CheckBoxNC
    Friend WithEvents Check_Resids As CheckBoxNC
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
    ''' The chart titles come in sets of four controls sharing one stem: a check box, a combo box, a
    ''' font button and a shift button, as in Check_TitleTop1, Combo_TitleTop1, Btn_TitleTop1Font
    ''' and Btn_TitleTop1Shift. Top, Bottom, Left and Right each have a 1 and a 2. Legend follows
    ''' the same pattern, but the check box for Legend2 is Check_LegendShowTitle2.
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
    ''' Btn_InteriorFill and Btn_BackgroundFill pair with Check_InteriorFill and
    ''' Check_BackgroundFill, declared much lower. The frame and legend split buttons follow the
    ''' same Btn_ and Check_ pattern, for example Btn_LegendFill with Check_LegendFill.
    ''' </summary>
    Friend WithEvents Btn_InteriorFill As SplitButton
    Friend WithEvents Btn_BackgroundFill As SplitButton
    ''' <summary>
    ''' The grid and reference-line check boxes use X and Y, as in Check_MajorGridX, while the
    ''' matching split buttons use H and V, as in Btn_GridMajorH and Btn_GridMajorV. The Line1 and
    ''' Line2 controls use Hort and Vert on both sides. A search written for one convention misses
    ''' the other.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As CheckBoxNC
    Friend WithEvents Check_MinorGridX As CheckBoxNC
    Friend WithEvents Check_Line1Hort As CheckBoxNC
    Friend WithEvents Check_Line2Vert As CheckBoxNC
    Friend WithEvents Check_MajorGridY As CheckBoxNC
    Friend WithEvents Check_Line1Vert As CheckBoxNC
    Friend WithEvents Check_MinorGridY As CheckBoxNC
    Friend WithEvents Check_Line2Hort As CheckBoxNC
    ''' <summary>
    ''' The data bar, tick and line check boxes exist for Left, Right, Top and Bottom. The bars and
    ''' ticks pair with Btn_DataBars and Btn_DataTicks names. The Check_DataLines boxes, however,
    ''' pair with Btn_DataRefLines buttons, so their stems differ.
    ''' </summary>
    Friend WithEvents Check_DataBarsLeft As CheckBoxNC
    Friend WithEvents Check_DataBarsRight As CheckBoxNC
    Friend WithEvents Check_DataBarsTop As CheckBoxNC
    Friend WithEvents Check_DataBarsBottom As CheckBoxNC
    Friend WithEvents Check_DataTicksLeft As CheckBoxNC
    Friend WithEvents Check_DataLinesLeft As CheckBoxNC
    Friend WithEvents Check_DataLinesTop As CheckBoxNC
    ''' <summary>
    ''' Check_HMean and Check_VMean pair with Btn_HMean and Btn_VMean, declared further down. Unlike
    ''' the grid controls, both sides of these pairs use H and V.
    ''' </summary>
    Friend WithEvents Check_HMean As CheckBoxNC
    Friend WithEvents Check_VMean As CheckBoxNC
    Friend WithEvents Panel49 As PanelNC
    Friend WithEvents Panel48 As PanelNC
    Friend WithEvents Panel47 As PanelNC
    Friend WithEvents Panel46 As PanelNC
    Friend WithEvents Panel44 As PanelNC
    Friend WithEvents Check_DataLinesRight As CheckBoxNC
    Friend WithEvents Check_DataLinesBottom As CheckBoxNC
    Friend WithEvents PanelNC7 As PanelNC
    ''' <summary>
    ''' Each axis label has a check box, a combo box, a font button and a shift button:
    ''' Check_LeftLabel, Combo_LeftLabel, Btn_LeftAxisLabelFont and Btn_LeftLabelShift, and likewise
    ''' for Top, Bottom and Right. Only the font button carries the word Axis.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLabelFont As ButtonNC
    Friend WithEvents Combo_LeftLabel As ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As ButtonNC
    Friend WithEvents Combo_TopLabel As ComboBoxNC
    Friend WithEvents Check_BottomLabel As CheckBoxNC
    Friend WithEvents Check_RightLabel As CheckBoxNC
    Friend WithEvents Check_LeftLabel As CheckBoxNC
    Friend WithEvents Panel50 As PanelNC
    ''' <summary>
    ''' The axis-line check boxes Check_LeftLine, Check_RightLine, Check_TopLine and
    ''' Check_BottomLine pair with split buttons named Btn_LeftAxisLine and so on, which also carry
    ''' the word Axis.
    ''' </summary>
    Friend WithEvents Check_RightLine As CheckBoxNC
    Friend WithEvents Check_LeftLine As CheckBoxNC
    Friend WithEvents Btn_TopMinorTick As ButtonNC
    Friend WithEvents Btn_TopMajorTick As ButtonNC
    Friend WithEvents Btn_LeftMajorTick As ButtonNC
    Friend WithEvents Btn_LeftMinorTick As ButtonNC
    Friend WithEvents Btn_LeftRefLabFont As ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As ButtonNC
    Friend WithEvents Btn_DataTicksTop As ButtonNC
    Friend WithEvents Check_DataTicksTop As CheckBoxNC
    Friend WithEvents Btn_DataTicksLeft As ButtonNC
    Friend WithEvents Check_DataTicksRight As CheckBoxNC
    Friend WithEvents Check_DataTicksBottom As CheckBoxNC
    Friend WithEvents TabPage_5 As TabPage
    Friend WithEvents TabButton_11 As ButtonOrange
    Friend WithEvents TabPanel_5 As PanelLabelTop
    Friend WithEvents TabPage_3 As TabPage
    Friend WithEvents TabPanel_3 As PanelLabelTop
    ''' <summary>
    ''' The tick check boxes put the kind before the side, as in Check_MajorTicksRight, while the
    ''' tick buttons put the side first, as in Btn_RightMajorTick. The Check_TickLabels boxes pair
    ''' with Btn_RefLabFont, Btn_RefLabShift and Btn_RefLabFormat names, not TickLabel ones.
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
    Friend WithEvents PanelNC19 As PanelNC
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
    Friend WithEvents Btn_LinRegYXLineFmt As ButtonNC
    Friend WithEvents Btn_HMean As ButtonNC
    Friend WithEvents Btn_VMean As ButtonNC
    Friend WithEvents Btn_Connect As ButtonNC
    Friend WithEvents Btn_Spline As ButtonNC
    Friend WithEvents Btn_LOESS As ButtonNC
    Friend WithEvents Btn_PLLineFmt As ButtonNC
    Friend WithEvents Btn_ResidsFmt As ButtonNC
    Friend WithEvents HeadingUnderline1 As HeadingUnderline
    Friend WithEvents PanelNC27 As PanelNC
    Friend WithEvents PanelNC17 As PanelNC
    Friend WithEvents PanelNC33 As PanelNC
    Friend WithEvents Label56 As LabelNC
    Friend WithEvents Label16 As LabelNC
    Friend WithEvents HeadingUnderline35 As HeadingUnderline
    Friend WithEvents PanelNC30 As PanelNC
    Friend WithEvents HeadingUnderline34 As HeadingUnderline
    Friend WithEvents PanelNC21 As PanelNC
    Friend WithEvents HeadingUnderline33 As HeadingUnderline
    Friend WithEvents Label141 As LabelNC
    Friend WithEvents Label144 As LabelNC
    Friend WithEvents Btn_TopLabelShift As ButtonNC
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
    Friend WithEvents Label14 As LabelNC
    Friend WithEvents HeadingUnderline11 As HeadingUnderline
    Friend WithEvents PanelNC9 As PanelNC
    Friend WithEvents Btn_BottomLabelShift As ButtonNC
    Friend WithEvents Combo_BottomLabel As ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As ButtonNC
    Friend WithEvents PanelNC11 As PanelNC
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
    Friend WithEvents Spin_BorderTop As SpinBoxNC
    Friend WithEvents Spin_BorderBottom As SpinBoxNC
    Friend WithEvents Spin_BorderRight As SpinBoxNC
    Friend WithEvents Spin_BorderLeft As SpinBoxNC
    Friend WithEvents TabButton_12 As ButtonOrange
    Friend WithEvents TabPage_12 As TabPage
    Friend WithEvents TabPanel_12 As PanelLabelTop
    Friend WithEvents PanelNC14 As PanelNC
    Friend WithEvents PanelNC44 As PanelNC
    Friend WithEvents PanelNC42 As PanelNC
    Friend WithEvents PanelNC47 As PanelNC
    Friend WithEvents PanelNC46 As PanelNC
    Friend WithEvents PanelNC52 As PanelNC
    Friend WithEvents PanelNC51 As PanelNC
    Friend WithEvents PanelNC50 As PanelNC
    Friend WithEvents PanelNC49 As PanelNC
    Friend WithEvents PanelNC54 As PanelNC
    Friend WithEvents PanelNC53 As PanelNC
    Friend WithEvents PanelNC61 As PanelNC
    Friend WithEvents PanelNC62 As PanelNC
    Friend WithEvents PanelNC65 As PanelNC
    Friend WithEvents PanelNC64 As PanelNC
    Friend WithEvents PanelNC63 As PanelNC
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
    Friend WithEvents TabButton_16 As ButtonOrange
    Friend WithEvents TabPage_16 As TabPage
    Friend WithEvents TabPanel_16 As PanelLabelTop
    Friend WithEvents LabelNC10 As LabelNC
    Friend WithEvents PanelNC106 As PanelNC
    Friend WithEvents HeadingUnderline46 As HeadingUnderline
    Friend WithEvents LabelNC11 As LabelNC
    Friend WithEvents LabelNC16 As LabelNC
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
    ''' A ContextMenuStrip opens on right-click only over controls whose ContextMenuStrip property
    ''' points to it, or when code calls its Show method. When one strip serves several controls,
    ''' its SourceControl property tells which control opened it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' The TMS6_ items and the TSM2_ items use different prefixes, so a search for one does not
    ''' find the other.
    ''' </summary>
    Friend WithEvents TMS6_1 As ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripMenuItem toggles its Checked state on click only when CheckOnClick is True.
    ''' Otherwise only code changes Checked, and checking one item leaves every other item's check
    ''' mark as it was.
    ''' </summary>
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
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    ''' <summary>
    ''' A ToolStripItem belongs to only one strip's Items collection at a time. Adding it to another
    ''' collection removes it from the strip that held it before, so a command that must appear in
    ''' two menus needs two item objects.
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
    Friend WithEvents Label167 As LabelNC
    Friend WithEvents Panel7 As PanelNC
    ''' <summary>
    ''' The controls with the Ex prefix are spread out: Spin_ExNumGroups here, Spin_ExNumPoints, the
    ''' Combo_Ex bounds and Btn_ExNewData further down, and Check_ExActualSize and Btn_ExHide near
    ''' PicBox. A search for the prefix finds them all, while reading in declaration order does not.
    ''' </summary>
    Friend WithEvents Spin_ExNumGroups As SpinBoxNC
    Friend WithEvents HeadingUnderline50 As HeadingUnderline
    Friend WithEvents Label169 As LabelNC
    Friend WithEvents Panel8 As PanelNC
    Friend WithEvents HeadingUnderline51 As HeadingUnderline
    Friend WithEvents TabControlNC1 As TabControlNC
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents PanelNC111 As PanelNC
    Friend WithEvents TabPage9 As TabPage
    ''' <summary>
    ''' Radio buttons exclude each other only among siblings in the same parent container. Moving
    ''' one of Radio_1 to Radio_25 into another panel puts it in a separate group.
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
    ''' Spin_GLabelSymbolSizeI and Spin_GLabelSymbolSize, like Btn_TLabelShiftI and Btn_TLabelShift,
    ''' differ only by the trailing I. Both fields of each pair exist and compile, so swapping one
    ''' for the other raises no error.
    ''' </summary>
    Friend WithEvents Spin_GLabelSymbolSizeI As SpinBoxNC
    Friend WithEvents Btn_GLabelFontI As ButtonNC
    Friend WithEvents PanelNC120 As PanelNC
    Friend WithEvents PanelNC127 As PanelNC
    Friend WithEvents HeadingUnderline25 As HeadingUnderline
    Friend WithEvents PanelNC128 As PanelNC
    ''' <summary>
    ''' Text read from these reference-line boxes is a String until it is parsed. Double.Parse
    ''' throws FormatException on text that is not a number, while Double.TryParse returns False
    ''' instead. Both read the decimal separator from the current culture unless a culture is
    ''' passed, so 1.5 and 1,5 are read differently on different machines.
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
    ''' The add and delete buttons sit far from the lists whose names they share: Btn_AddLine and
    ''' Btn_DeleteLine with ListBox_ExtraLines, Btn_AddSymbol and Btn_DeleteSymbol with
    ''' ListBox_ExtraSymbols, and Btn_AddComment and Btn_DeleteComment with ListBox_Comment.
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
    Friend WithEvents Label176 As LabelNC
    Friend WithEvents TextBox_GLabelText As TextBoxNC
    Friend WithEvents Btn_GLabelFont As ButtonNC
    Friend WithEvents Btn_GLabelShiftI As ButtonNC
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
    ''' <summary>
    ''' Fields prefixed DropDown_ and Combo_, as well as ComboBoxNC4 to ComboBoxNC7, are all
    ''' ComboBoxNC. The prefix does not change the type, so a search by type finds every one of them
    ''' and a search by prefix finds only some.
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
    Friend WithEvents Check_TLabelCustomLength As CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As CheckBoxNC
    Friend WithEvents Spin_TLabelLength As SpinBoxNC
    Friend WithEvents Label178 As LabelNC
    Friend WithEvents Spin_TLabelWidth As SpinBoxNC
    Friend WithEvents PanelNC76 As PanelNC
    Friend WithEvents Combo_TrendLineLabel As ComboBoxNC
    Friend WithEvents Label185 As LabelNC
    Friend WithEvents TabPage17 As TabPage
    Friend WithEvents PanelNC78 As PanelNC
    Friend WithEvents TabPage18 As TabPage
    Friend WithEvents PanelNC82 As PanelNC
    Friend WithEvents PanelNC86 As PanelNC
    Friend WithEvents PanelNC85 As PanelNC
    Friend WithEvents PanelNC84 As PanelNC
    Friend WithEvents PanelNC90 As PanelNC
    Friend WithEvents PanelNC89 As PanelNC
    Friend WithEvents PanelNC88 As PanelNC
    Friend WithEvents PanelNC87 As PanelNC
    Friend WithEvents PanelNC91 As PanelNC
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
    Friend WithEvents PanelNC83 As PanelNC
    Friend WithEvents Spin_VLabelLengthI As SpinBoxNC
    Friend WithEvents PanelNC93 As PanelNC
    Friend WithEvents Spin_VLabelWidthI As SpinBoxNC
    Friend WithEvents PanelNC94 As PanelNC
    Friend WithEvents Btn_VLabelShiftI As ButtonNC
    Friend WithEvents PanelNC95 As PanelNC
    Friend WithEvents Btn_VLabelFontI As ButtonNC
    Friend WithEvents Label186 As LabelNC
    ''' <summary>
    ''' The value-label check boxes are spelled VLab, as in Check_VLabCustomWidth, while the
    ''' matching spin boxes and buttons are spelled VLabel, as in Spin_VLabelWidth. The trend and
    ''' group check boxes use the full TLabel and GLabel spelling.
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
    Friend WithEvents PanelNC102 As PanelNC
    Friend WithEvents Btn_SLabelShiftI As ButtonNC
    Friend WithEvents PanelNC119 As PanelNC
    Friend WithEvents Btn_SLabelFontI As ButtonNC
    Friend WithEvents Label205 As LabelNC
    ''' <summary>
    ''' Check_SLabCustomLayout and Check_SLabCustomFont use SLab, but Check_SLabelCustomSize,
    ''' further down, uses SLabel. A search for one spelling does not find all three.
    ''' </summary>
    Friend WithEvents Check_SLabCustomLayout As CheckBoxNC
    Friend WithEvents Check_SLabCustomFont As CheckBoxNC
    Friend WithEvents HeadingUnderline62 As HeadingUnderline
    Friend WithEvents Panel14 As PanelNC
    Friend WithEvents HeadingUnderline61 As HeadingUnderline

    Friend WithEvents TextBox_ValueLineLabel As TextBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As TextBoxNC
    Friend WithEvents Check_ShowByGroups As CheckBoxNC
    ''' <summary>
    ''' Radio_22 to Radio_25 are declared apart from Radio_1 to Radio_21. Neither the declaration
    ''' order nor the number suffix decides which radio buttons exclude each other; only their
    ''' parent containers do.
    ''' </summary>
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
    ''' <summary>
    ''' Two sets of legend margin spin boxes use different stems: Spin_LegendMarginLeft, Right, Top
    ''' and Bottom, and Spin_LegMargInLeft, Right, Top, Bottom and InBetweenColumns.
    ''' Spin_LegendMargSymText and Spin_LegendMargBetweenRows use a third form.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As SpinBoxNC
    ''' <summary>
    ''' The group drop-downs end in Grp, as in DropDown_LegendDispSymGrp, while the other legend
    ''' controls spell out Group, as in Check_LegendNewColGroup. The reference-symbol counterparts
    ''' end in RefSym, as in DropDown_LegendDispSymRefSym.
    ''' </summary>
    Friend WithEvents DropDown_LegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents LabelNC64 As LabelNC
    Friend WithEvents DropDown_LegendUseSizeGrp As ComboBoxNC
    Friend WithEvents LabelNC41 As LabelNC
    Friend WithEvents DropDown_LegendDispSymGrp As ComboBoxNC
    Friend WithEvents LabelNC65 As LabelNC
    Friend WithEvents Check_GLabelCustomSize As CheckBoxNC
    Friend WithEvents PanelNC137 As PanelNC
    ''' <summary>
    ''' There are four Check_LegendNewCol boxes, for Value, RefSym, Group and Trend. Only the first
    ''' two are declared here; Group and Trend come further down.
    ''' </summary>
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
    Friend WithEvents DropDown_TLabelShowSymbols As ComboBoxNC
    Friend WithEvents Label204 As LabelNC
    Friend WithEvents PanelNC100 As PanelNC
    Friend WithEvents DropDown_LegendLabelOrder As ComboBoxNC
    Friend WithEvents TextBox_LegendSeparator As TextBoxNC
    Friend WithEvents Label223 As LabelNC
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
    Friend WithEvents Check_LegendNewColTrend As CheckBoxNC
    Friend WithEvents PanelNC141 As PanelNC
    ''' <summary>
    ''' Each Spin_LabVSpace box pairs with a Check_LegendVSpace box: GLab with Group, TLab with
    ''' Trend, VLab with Value, and RLab with RefSym. The letter R stands in where the check box
    ''' says RefSym.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As CheckBoxNC
    Friend WithEvents PanelNC142 As PanelNC
    Friend WithEvents Spin_TLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As CheckBoxNC
    Friend WithEvents PanelNC143 As PanelNC
    Friend WithEvents Spin_VLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As CheckBoxNC
    Friend WithEvents PanelNC144 As PanelNC
    Friend WithEvents Spin_RLabVSpace As SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As CheckBoxNC
    Friend WithEvents Label225 As LabelNC
    Friend WithEvents Spin_LegendMargBetweenRows As SpinBoxNC
    Friend WithEvents Label174 As LabelNC
    ''' <summary>
    ''' CheckedListBox raises ItemCheck before the check state changes. Inside that handler,
    ''' CheckedItems and GetItemChecked still show the old state, and e.NewValue holds the coming
    ''' one. Check state is kept apart from selection, so SelectedIndex says nothing about which
    ''' items are checked. With CheckOnClick left False, the first click on an unselected item only
    ''' selects it.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As CheckedListBox
    ''' <summary>
    ''' A CheckedListBox's Items.Add has an overload that takes the starting check state. The
    ''' one-argument form leaves the new item unchecked, and Items.Clear discards every check state
    ''' together with the items.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As CheckedListBox
    Friend WithEvents ListBox_LegendExtraLines As CheckedListBox
    Friend WithEvents ListBox_GroupLegend As CheckedListBox
    Friend WithEvents PanelNC97 As PanelNC
    Friend WithEvents Label177 As LabelNC
    ''' <summary>
    ''' ListBox_ExtraLines, ListBox_ExtraSymbols and ListBox_Comment are CheckedListBoxes as well.
    ''' Removing an item shifts the index of every later item, and its check state moves with it, so
    ''' any index stored elsewhere must be shifted too.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As CheckedListBox
    Friend WithEvents ListBox_Comment As CheckedListBox
    Friend WithEvents PanelNC72 As PanelNC
    Friend WithEvents PanelNC103 As PanelNC
    ''' <summary>
    ''' Each legend section title has a text box, a check box, a layout button and a font button
    ''' sharing one suffix: Group, Trend, Value or RefSym. For example, TextBox_LegendTitleGroup
    ''' goes with Check_LegendTitleGroup, Btn_LegendTitleLayoutGroup and Btn_LegendTitleFontGroup.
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
    Friend WithEvents Btn_DataTicksBottom As ButtonNC
    Friend WithEvents Btn_DataTicksRight As ButtonNC
    Friend WithEvents PanelNC145 As PanelNC
    Friend WithEvents PanelNC146 As PanelNC
    Friend WithEvents PanelNC132 As PanelNC
    Friend WithEvents PanelNC138 As PanelNC
    Friend WithEvents PanelNC147 As PanelNC
    Friend WithEvents PanelNC150 As PanelNC
    Friend WithEvents PanelNC149 As PanelNC
    Friend WithEvents PanelNC148 As PanelNC
    Friend WithEvents Btn_DataRefLinesBottom As ButtonNC
    Friend WithEvents Btn_DataRefLinesRight As ButtonNC
    Friend WithEvents Btn_DataRefLinesTop As ButtonNC
    Friend WithEvents Btn_DataRefLinesLeft As ButtonNC
    Friend WithEvents Btn_DataBarsBottom As ButtonNC
    Friend WithEvents Btn_DataBarsTop As ButtonNC
    Friend WithEvents Btn_DataBarsLeft As ButtonNC
    Friend WithEvents Btn_DataBarsRight As ButtonNC
    Friend WithEvents Check_ShowSymbols As CheckBoxNC
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents Btn_NumberMajorTicksX As ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As ButtonNC
    Friend WithEvents Btn_ExtendYAxis As ButtonNC
    Friend WithEvents Btn_ExtendXAxis As ButtonNC
    Friend WithEvents Btn_NumberMinorTicksX As ButtonNC
    ''' <summary>
    ''' The X scale controls DropDown_ScaleX, DropDown_LogBaseX and DropDown_LogFormatX have Y
    ''' counterparts declared a few lines lower. Btn_NumberMinorTicksY sits further still from its X
    ''' partner.
    ''' </summary>
    Friend WithEvents DropDown_ScaleX As ComboBoxNC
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
    Friend WithEvents HeadingUnderline20 As HeadingUnderline
    Friend WithEvents Panel17 As PanelNC
    Friend WithEvents HeadingUnderline16 As HeadingUnderline
    ''' <summary>
    ''' Btn_LegendOrderUp and Btn_LegendOrderDown differ from Btn_LegendEntryOrderUp and
    ''' Btn_LegendEntryOrderDown only by the word Entry. DropDown_LegendEntryOrder, a ComboBoxNC,
    ''' and ListBox_LegendEntryOrder, a ListBoxNC, also share a stem.
    ''' </summary>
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
    ''' The Btn_Paint buttons (Up, Down, First, Last) share no stem with ListBox_DrawOrder, so a
    ''' search for DrawOrder does not find them.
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
    ''' These eight combo boxes hold the minimum and maximum for the X and Y axes and for the X and
    ''' Y lines. They are distinct from Combo_ExXMin, Combo_ExXMax, Combo_ExYMin and Combo_ExYMax
    ''' below, whose names differ only by Ex and the position of Axis.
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
    Friend WithEvents LabelNC32 As LabelNC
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
    ''' <summary>
    ''' SplitContainer3 is written unqualified, while SplitContainer1 and SplitContainer2 name
    ''' System.Windows.Forms in full. Like TabPage, the short name resolves to the same type only as
    ''' long as no nearer or imported namespace declares a SplitContainer of its own.
    ''' </summary>
    Friend WithEvents SplitContainer3 As SplitContainer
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
    ''' Thread1 is a BackgroundWorker. Its DoWork handler runs on a pool thread and must not touch
    ''' any control on this form. ProgressChanged and RunWorkerCompleted come back on the creating
    ''' thread when that thread has a Windows Forms context. Calling RunWorkerAsync while IsBusy is
    ''' True throws InvalidOperationException, so a new run has to wait for RunWorkerCompleted or
    ''' check IsBusy first. An exception inside DoWork is not raised to the caller. It arrives as
    ''' e.Error in RunWorkerCompleted, and reading e.Result in that case throws. CancelAsync only
    ''' sets CancellationPending, and only when WorkerSupportsCancellation is True, so DoWork has to
    ''' poll it.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As ButtonNC
    Friend WithEvents DropDown_ShowLegend As ComboBoxNC
    ''' <summary>
    ''' Text returns the plain characters only, and the formatting lives in Rtf. Storing or
    ''' restoring only Text drops it.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Menu_File As ToolStripMenuItem
    Friend WithEvents Menu_File_New As ToolStripMenuItem
    Friend WithEvents Menu_File_Load As ToolStripMenuItem
    Friend WithEvents Menu_File_Save As ToolStripMenuItem
    ''' <summary>
    ''' _MnuFile_15 breaks the Menu_File_ naming, so a search for that prefix misses it. A
    ''' ToolStripSeparator cannot be selected or clicked.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As ToolStripSeparator
    ''' <summary>
    ''' Menu_File_OK is a separate object from Btn_OK, as Menu_File_Cancel is from Btn_Cancel. A
    ''' single Handles clause can list both events, as in Handles Btn_OK.Click, Menu_File_OK.Click,
    ''' so one method serves both.
    ''' </summary>
    Friend WithEvents Menu_File_OK As ToolStripMenuItem
    Friend WithEvents Menu_Help As ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As ToolStripMenuItem
    Friend WithEvents Panel_Help As PanelNC
    ''' <summary>
    ''' Menu_File_Cancel is declared after the Help items, but a menu shows its items in the order
    ''' of its DropDownItems collection, not in field order.
    ''' </summary>
    Friend WithEvents Menu_File_Cancel As ToolStripMenuItem
    ''' <summary>
    ''' Btn_Help is a ButtonOrange, the same type as the TabButton_ fields, even though its name
    ''' does not follow their pattern.
    ''' </summary>
    Friend WithEvents Btn_Help As ButtonOrange
    Friend WithEvents Btn_Symbols As ButtonNC
    Friend WithEvents Panel_Symbols As PanelNC
    Friend WithEvents Btn_LeftRefLabFormat As ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As ButtonNC
    Friend WithEvents Btn_TopRefLabFormat As ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As ButtonNC
    ''' <summary>
    ''' Btn_PLFillFmt pairs with Check_PLFill, as Btn_PLLineFmt pairs with Check_PLLine, so the Fmt
    ''' suffix runs through this family.
    ''' </summary>
    Friend WithEvents Btn_PLFillFmt As ButtonNC
    Friend WithEvents Check_PLFill As CheckBoxNC
    Friend WithEvents Spin_NumCalc As SpinBoxNC
    Friend WithEvents DropDown_ConnectionOrder As ComboBoxNC
    ''' <summary>
    ''' Loess appears as a suffix in Spin_CalcFracLoess and Spin_NumCalcLoess, as a prefix in
    ''' Spin_LoessRobIter, and in capitals in Check_LOESS and Btn_LOESS. Visual Basic identifiers
    ''' ignore case, so Btn_Loess would name the same field, and a search that ignores case finds
    ''' all five.
    ''' </summary>
    Friend WithEvents Spin_LoessRobIter As SpinBoxNC
    Friend WithEvents Spin_CalcFracLoess As SpinBoxNC
    Friend WithEvents Spin_NumCalcLoess As SpinBoxNC

    ''' <summary>
    ''' Dim at class level declares a Private field. Unlike the Friend fields, it can be reached
    ''' only from code in CFPlotFrm's own parts.
    ''' </summary>
    Dim _selectedTabIndex As Integer

    ''' <summary>
    ''' Arrays declared without bounds, such as _groupNames and _columnNames, are Nothing until
    ''' ReDim or assignment. Indexing them, reading Length or calling UBound before that throws.
    ''' </summary>
    Dim _groupNames() As String
    ''' <summary>
    ''' ReDim without Preserve throws away any earlier elements, and ReDim Preserve may change only
    ''' the last dimension of an array.
    ''' </summary>
    Dim _columnNames() As String

    ''' <summary>
    ''' _pendingTabIndex, _ghostAction and _dialogMode start at 0, and nothing in their type tells
    ''' an unset value from a deliberate 0.
    ''' </summary>
    Dim _pendingTabIndex As Integer
    ''' <summary>
    ''' _ghostAction is Private, while _ghostLinePart, declared lower down, is Friend. Only the
    ''' latter can be changed from outside the class.
    ''' </summary>
    Dim _ghostAction As Integer

    ''' <summary>
    ''' Friend fields can be read and replaced by any code in the same assembly, not only by this
    ''' form. A value set here before the form is shown can therefore change while it is open. With
    ''' _dataPointCount at its starting 0, a loop from 0 to _dataPointCount - 1 runs no times.
    ''' </summary>
    Friend _dataPointCount As Integer
    ''' <summary>
    ''' Assigning one of these Reporting.LegendStructures fields to a variable either copies it or
    ''' shares one object, depending on whether its type is a Structure or a Class. Which one
    ''' applies decides whether edits to the variable reach the field.
    ''' </summary>
    Friend _xAxisParams As Reporting.LegendStructures.AxisParmsType
    Friend _yAxisParams As Reporting.LegendStructures.AxisParmsType
    Friend _symbolGroups As Reporting.LegendStructures.SymbolGroupsStructure
    Friend _symbolSettings As Reporting.LegendStructures.SymbolStructure
    Friend _textLines As Reporting.LegendStructures.TextLineStructure
    Friend _tickmarkSettings As Reporting.LegendStructures.TickmarkStructure
    Friend _fillSettings As Reporting.LegendStructures.FillStructure
    Friend _fillGroups As Reporting.LegendStructures.FillGroupsStructure
    Friend _lineGroups As Reporting.LegendStructures.LineGroupsStructure
    Friend _lineAddEnds As Reporting.LegendStructures.LineAddEndsType
    Friend _barSettings As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' _barCount, _symbolCount, _lineCount and _textCount start at 0 until assigned. A loop from 1
    ''' to a count of 0 runs no times.
    ''' </summary>
    Friend _barCount As Integer
    Friend _symbolCount As Integer
    Friend _lineCount As Integer
    Friend _textCount As Integer
    ''' <summary>
    ''' _scaleFactor starts at 0.0. Dividing a Double by it does not throw; 10.0 / 0.0 gives
    ''' positive Infinity and 0.0 / 0.0 gives NaN, so a missing assignment carries those values into
    ''' later results instead of stopping with an error.
    ''' </summary>
    Friend _scaleFactor As Double
    Friend _ghostLinePart As Integer
    ''' <summary>
    ''' Each border field has its own type: BorderBoxPlotType, BorderDotPlotType, BorderDTraceType
    ''' and BorderHistoType. A value of one type cannot be assigned to another field unless a
    ''' conversion between the types exists.
    ''' </summary>
    Friend _boxPlotBorder As Reporting.LegendStructures.BorderBoxPlotType
    Friend _dotPlotBorder As Reporting.LegendStructures.BorderDotPlotType
    Friend _dTraceBorder As Reporting.LegendStructures.BorderDTraceType
    Friend _histogramBorder As Reporting.LegendStructures.BorderHistoType
    Friend _metaSettings As Reporting.LegendStructures.MetaType
    Friend _numberFormat As Reporting.LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' _isInteractive starts as False, so any branch that tests it takes the False path until
    ''' something sets it.
    ''' </summary>
    Friend _isInteractive As Boolean
    ''' <summary>
    ''' _plotInput, a Friend ScatterPlotInType, and _scatterPlot, a Private ScatterPlotType further
    ''' down, have different types and different access levels.
    ''' </summary>
    Friend _plotInput As Reporting.LegendStructures.ScatterPlotInType

    ''' <summary>
    ''' These indexes start at 0, which is also the first valid position in a zero-based collection.
    ''' An index left unset therefore selects the first item instead of failing.
    ''' </summary>
    Dim _gridRowIndex As Integer
    Dim _seriesIndex As Integer
    Dim _lowerMajorMarks As Integer
    Dim _groupIndex As Integer
    Dim _itemIndex As Integer
    Dim _scatterPlot As Reporting.LegendStructures.ScatterPlotType
    ''' <summary>
    ''' _currentFilePath starts as Nothing. Calling a String member such as Length or Trim on it
    ''' before assignment throws NullReferenceException.
    ''' </summary>
    Dim _currentFilePath As String
    ''' <summary>
    ''' These arrays hold references to controls. Clearing or reallocating an array does not dispose
    ''' any control it referred to, or remove it from the form.
    ''' </summary>
    Dim _comboBoxes() As ComboBoxNC
    ''' <summary>
    ''' ReDim takes an upper bound, not a count. ReDim _fillComboBoxes(3) makes four slots, 0 to 3,
    ''' each Nothing until a control is stored there, so reading slot 2 before it is filled gives
    ''' Nothing.
    ''' </summary>
    Dim _fillComboBoxes() As ComboBoxNC
    Dim _spinBoxes() As SpinBoxNC
    ''' <summary>
    ''' Typed LabelNC, so this array cannot hold Label8, Label11, Label13, Label15, Label17 or
    ''' Label18, which are plain Windows Forms Labels.
    ''' </summary>
    Dim _labels() As LabelNC
    ''' <summary>
    ''' Typed as the base Windows Forms Button, so this array accepts any control derived from
    ''' Button. Members added by a derived type need a cast to reach.
    ''' </summary>
    Dim _buttons() As System.Windows.Forms.Button
    ''' <summary>
    ''' Visual Basic checks Integer arithmetic by default. Adding 1 to _pendingChangeCount at
    ''' 2147483647 throws OverflowException unless the project turns integer overflow checks off.
    ''' </summary>
    Dim _pendingChangeCount As Integer
    Dim _sLabIndex() As Integer
    Dim _groupValues() As Integer
    ''' <summary>
    ''' _savedSplitterDistance and _initialSplitterDistance are pixel counts and start at 0. Before
    ''' writing either back to a SplitContainer, clamp it to the range the container accepts at its
    ''' current size. With the default Panel1MinSize of 25, a 0 left here would be rejected.
    ''' </summary>
    Dim _savedSplitterDistance As Integer
    ''' <summary>
    ''' To clamp a stored distance, take the larger of it and Panel1MinSize. With the default
    ''' minimum of 25, a stored 10 becomes 25, and values past the upper limit need a matching
    ''' smaller-of step.
    ''' </summary>
    Dim _initialSplitterDistance As Integer
    ''' <summary>
    ''' _currentLabel, _userName and _outputPath also start as Nothing, and the same holds for
    ''' calling String members on them.
    ''' </summary>
    Dim _currentLabel As String
    Dim _userName As String
    ''' <summary>
    ''' System.IO.Path.Combine throws ArgumentNullException when any argument is Nothing, so
    ''' _outputPath has to be assigned before it is combined with a file name.
    ''' </summary>
    Dim _outputPath As String
End Class
End Namespace
