' Declares a sealed Windows Forms window class in the ZENDEZO namespace, whose fields hold its
' controls and the state its other members work on. The control fields are Friend and WithEvents,
' so any handler with a Handles clause follows whatever instance the field holds, and other code
' in the same assembly can reach the controls directly. The controls come from
' System.Windows.Forms, from the RenlevoControls namespace and from
' Microsoft.VisualBasic.PowerPacks. The remaining fields hold counts, flags, arrays of controls,
' and settings typed from Reporting.LegendStructures, such as ChartInput of type PieChartInType.
' Every field starts at its type's default (Nothing, 0 or False), so each field of a reference
' type must be assigned before it is dereferenced or indexed.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every WithEvents field works the same way: assigning a new instance detaches Handles-clause
    ''' handlers from the old object and attaches them to the new one, and assigning Nothing
    ''' detaches them all. Replacing a control at run time therefore keeps its handlers only if the
    ''' new object goes through this field and not through a local variable.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' A SplitContainer exposes two panels, Panel1 and Panel2, and an Integer SplitterDistance in
    ''' pixels from the left or top edge, depending on its Orientation; content is placed in those
    ''' panels and not on the container itself.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' A second, independent SplitContainer; its SplitterDistance and Orientation are separate from
    ''' those of SplitContainer1, so a layout change to one does not move the other.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    ''' <summary>
    ''' Declared as PanelNC, the same RenlevoControls panel type used by most plain container fields
    ''' below.
    ''' </summary>
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_Cancel and Btn_OK are both ButtonNC, the same type as most command buttons in this
    ''' class.
    ''' </summary>
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The TabButton_, TabPage_ and TabPanel_ families use the same thirteen suffixes: 1 to 8, 10,
    ''' 12, 13, 15 and 16. No field exists in any of the three families for 9, 11 or 14, so code
    ''' that maps a number to one of these controls has nothing to return for those values.
    ''' Declaration order is not numeric and has no effect at run time.
    ''' </summary>
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' TabControl1 is a standard TabControl. Its pages are found through its TabPages collection,
    ''' and the selected page through SelectedIndex or SelectedTab. SelectedIndex is -1 when the
    ''' control has no pages.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Each TabPage_n field is a standard TabPage; TabPanel_n of the same suffix is declared as
    ''' RenlevoControls.PanelLabelTop.
    ''' </summary>
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' TabPage_6 has its matching TabPanel_6 declared much further down, next to the slice-related
    ''' controls, not here among the other page and panel pairs.
    ''' </summary>
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A single ToolTip component holds text for many controls. Text is set per control with
    ''' SetToolTip and read with GetToolTip, so this one field covers every control that shows a
    ''' tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' PanelBlueTop is another RenlevoControls panel type, distinct from PanelBlueBorder and
    ''' PanelNC.
    ''' </summary>
    Friend WithEvents PanelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    ''' <summary>
    ''' ComboBoxNC4 through ComboBoxNC7 keep their numbered names, unlike the Combo_ and DropDown_
    ''' fields, which are named by role.
    ''' </summary>
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents Panel33 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC6 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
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
    ''' SplitButton is the RenlevoControls type used for every Btn_ field whose name refers to a
    ''' fill, frame, line or grid; plain command buttons use ButtonNC instead.
    ''' </summary>
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    ''' <summary>
    ''' Check_MajorGridX, Check_MinorGridX, Check_MajorGridY and Check_MinorGridY are four separate
    ''' CheckBoxNC fields, so each can be read and set on its own.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridX As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_Line1Hort, Check_Line1Vert, Check_Line2Hort and Check_Line2Vert keep the spelling Hort
    ''' as written; code that refers to them must use that exact spelling.
    ''' </summary>
    Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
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
    ''' <summary>
    ''' The tick buttons come in pairs per side: Btn_TopMinorTick and Btn_TopMajorTick here, with
    ''' Left, Right and Bottom pairs declared separately. All eight are ButtonNC.
    ''' </summary>
    Friend WithEvents Btn_TopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' DropDown_LeftDecimals, DropDown_BottomDecimals, DropDown_RightDecimals and
    ''' DropDown_TopDecimals are four ComboBoxNC fields, one per side, each paired with a RefLabFont
    ''' button and a RefLabShift button of the same side.
    ''' </summary>
    Friend WithEvents DropDown_LeftDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_BottomDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' The Check_MajorTicks, Check_MinorTicks and Check_TickLabels fields each come in Left, Right,
    ''' Top and Bottom versions, which gives twelve CheckBoxNC fields across the next lines.
    ''' </summary>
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
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The four axis-line SplitButtons are Btn_LeftAxisLine and Btn_BottomAxisLine here and
    ''' Btn_RightAxisLine and Btn_TopAxisLine further down; all four are the same type.
    ''' </summary>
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
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Each Shift button below is a ButtonNC next to a Font button and a Combo_ field of the same
    ''' name stem, such as TopLabel or TitleBottom2. Code that handles one stem does not touch the
    ''' controls of another stem.
    ''' </summary>
    Friend WithEvents Btn_TopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_BottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_TopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents PanelNC34 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_RightDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_TopDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMajorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The TitleRight and TitleLeft sets follow the same pattern as the Top and Bottom title sets:
    ''' a Check_, a Combo_, a Font button and a Shift button for each of the suffixes 1 and 2.
    ''' </summary>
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
    ''' Spin_BorderTop, Spin_BorderBottom, Spin_BorderRight and Spin_BorderLeft are four separate
    ''' SpinBoxNC fields; each side's value is read from its own control.
    ''' </summary>
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' TabButton_12, TabPage_12 and TabPanel_12 complete one numbered page-button-panel set,
    ''' matching the other suffixes.
    ''' </summary>
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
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
    ''' <summary>
    ''' TabButton_15 and TabButton_13 are declared here in that order; as with the other families,
    ''' declaration order does not change how the controls behave.
    ''' </summary>
    Friend WithEvents TabButton_15 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_13 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_15 As RenlevoControls.PanelLabelTop
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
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
    ''' <summary>
    ''' TabButton_16, TabPage_16 and TabPanel_16 form the highest-numbered set. TabPage_16 is a
    ''' different field from TabPage16, which is declared later without an underscore.
    ''' </summary>
    Friend WithEvents TabButton_16 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_16 As RenlevoControls.PanelLabelTop
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC106 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Spin_IntTransparency and Spin_BGTransparency are SpinBoxNC fields; Spin_LegendTransparency,
    ''' declared later, is a third field of the same type.
    ''' </summary>
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label20 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label162 As RenlevoControls.LabelNC
    Friend WithEvents Label163 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Check_LegendFrame pairs with the SplitButton Btn_LegendFrame, and Check_LegendFill with
    ''' Btn_LegendFill, in the same way as Check_BackgroundFrame with Btn_BackgroundFrame later on.
    ''' </summary>
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC107 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    ''' <summary>
    ''' ContextMenuStrip1 is a standard ContextMenuStrip. A control shows it on right-click only if
    ''' that control's ContextMenuStrip property is set to it, or if code calls its Show method.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Eleven menu-item fields use the prefix TMS6_ with suffixes 1 to 11. Each is a standard
    ''' ToolStripMenuItem that raises Click when chosen.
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
    ''' Spin_LegendShiftH and Spin_LegendShiftV are separate horizontal and vertical SpinBoxNC
    ''' fields. The same H/V split recurs in Spin_CommentShiftH/V and Spin_CustomLabelShiftH/V.
    ''' </summary>
    Friend WithEvents Spin_LegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Spin_DataWidth and Spin_DataHeight are separate SpinBoxNC fields, so a width change and a
    ''' height change are read independently.
    ''' </summary>
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' ContextMenuStrip2 is a second standard ContextMenuStrip, independent of ContextMenuStrip1.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' This family uses the prefix TSM2_ with suffixes 1 to 11, a different spelling from the TMS6_
    ''' items above; each name must be used exactly as declared.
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
    ''' The Spin_LegendMargin fields (Left, Right, Top, Bottom) are distinct from the Spin_LegMargIn
    ''' fields (Left, Right, Top, Bottom, BetweenColumns) declared later; the two families differ in
    ''' name and are not interchangeable.
    ''' </summary>
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Label167 As RenlevoControls.LabelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Spin_ExNumGroups is one of several fields with the Ex prefix, next to Combo_ExYMin,
    ''' Combo_ExYMax, Check_ExYIntsOnly, Btn_ExNewData, Check_ExActualSize and Btn_ExHide.
    ''' </summary>
    Friend WithEvents Spin_ExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Legend_TabControl is declared as RenlevoControls.TabControlNC, not as the standard
    ''' TabControl used for TabControl1.
    ''' </summary>
    Friend WithEvents Legend_TabControl As RenlevoControls.TabControlNC
    ''' <summary>
    ''' TabPage8 has no underscore and is a different field from TabPage_8. TabPage16, TabPage10 and
    ''' TabPage11 follow the same naming and are also separate from any TabPage_ field.
    ''' </summary>
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Radio_1 through Radio_25 form one numbered family with each number declared once: 1 to 21 in
    ''' this block and 22 to 25 in a later block. RadioButtonNC1 to RadioButtonNC25, declared
    ''' further down, are a separate family with their own 25 fields.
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
    ''' <summary>
    ''' Spin_GLabelSymbolSizeI and Btn_GLabelFontI end in I; they are separate fields from
    ''' Spin_GLabelSymbolSize and Btn_GLabelFont, which have no suffix.
    ''' </summary>
    Friend WithEvents Spin_GLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC120 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The four reference-line text boxes (TextBox_RefLineX1, TextBox_RefLineY1, TextBox_RefLineX2,
    ''' TextBox_RefLineY2) are TextBoxNC fields. Any number read from them is text until it is
    ''' parsed, so an empty or non-numeric entry has to be handled wherever they are read.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC38 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC43 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC44 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineX1 As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Btn_RefLine is a SplitButton; Btn_AddLine and Btn_DeleteLine, declared elsewhere, are plain
    ''' ButtonNC fields.
    ''' </summary>
    Friend WithEvents Btn_RefLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_AddLine As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC14 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC47 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC48 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC49 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC46 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC129 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_AddComment, Btn_DeleteComment, TextBox_Comment and ListBox_Comment share the Comment
    ''' stem. TextBox_CommentLocationH and TextBox_CommentLocationV are TextBoxNC fields, so their
    ''' values reach code as strings.
    ''' </summary>
    Friend WithEvents Btn_AddComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC131 As RenlevoControls.PanelNC
    Friend WithEvents Btn_CommentFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_Comment As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Spin_CommentAngle, Spin_CommentShiftV and Spin_CommentShiftH are three separate SpinBoxNC
    ''' fields.
    ''' </summary>
    Friend WithEvents Spin_CommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Label170 As RenlevoControls.LabelNC
    Friend WithEvents Spin_CommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Label172 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Btn_AddSymbol, Btn_DeleteSymbol, Btn_RefSym, TextBox_RefSymbolX, TextBox_RefSymbolY and
    ''' ListBox_ExtraSymbols share the symbol stem; the two coordinate fields are text boxes, like
    ''' the reference-line ones.
    ''' </summary>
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
    ''' <summary>
    ''' TextBox_GLabelText has a counterpart TextBox_GLabelText_PieOut declared later. The two are
    ''' separate controls, and a value typed into one does not appear in the other unless code
    ''' copies it.
    ''' </summary>
    Friend WithEvents TextBox_GLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_GLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_GLabelShiftI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' TabPage16, without an underscore, is a standard TabPage separate from TabPage_16.
    ''' </summary>
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_GLabelShift As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The Check_GLabelCustom fields (Label, Font, Layout, Size) each have _PieOut versions
    ''' declared later, except Size, which has no _PieOut field.
    ''' </summary>
    Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Label179 As RenlevoControls.LabelNC
    Friend WithEvents Label180 As RenlevoControls.LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label173 As RenlevoControls.LabelNC
    ''' <summary>
    ''' DropDown_GLabelColorSource has _PieOut, _PieValue and _PiePercent counterparts declared
    ''' later; the four are independent ComboBoxNC fields.
    ''' </summary>
    Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_GLabelTextSource As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC86 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC85 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC92 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Radio_22 to Radio_25 continue the Radio_ numbering after Radio_21.
    ''' </summary>
    Friend WithEvents Radio_25 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_24 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_23 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_22 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Check_LegendSymbolDisplay is a single CheckBoxNC; the spacing spin boxes that follow are
    ''' separate controls.
    ''' </summary>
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
    ''' <summary>
    ''' Spin_LegMargInBetweenColumns, Spin_LegMargInBottom, Spin_LegMargInTop, Spin_LegMargInRight
    ''' and Spin_LegMargInLeft make up five SpinBoxNC fields.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The DropDown_Legend fields ending in Grp are ComboBoxNC. Each holds a list whose
    ''' SelectedIndex is -1 when nothing is selected, which any reader of these controls has to
    ''' allow for.
    ''' </summary>
    Friend WithEvents DropDown_LegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC41 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC65 As RenlevoControls.LabelNC
    Friend WithEvents Check_GLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC137 As RenlevoControls.PanelNC
    Friend WithEvents Check_LegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC135 As RenlevoControls.PanelNC
    Friend WithEvents Label203 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' DropDown_NumLegendColumns is a ComboBoxNC, so a column count chosen here reaches code as a
    ''' selected item or index, not as a number.
    ''' </summary>
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents Label230 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Label231 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC139 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Check_LegendShowTitle2 and Check_LegendShowTitle are separate check boxes. The second title
    ''' also has its own Combo_Legend2, Btn_Legend2Font and Btn_Legend2Shift.
    ''' </summary>
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC101 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC141 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Spin_GLabVSpace uses the stem GLab, not GLabel as the neighbouring fields do.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents Label174 As RenlevoControls.LabelNC
    ''' <summary>
    ''' A CheckedListBox keeps each item's check state separately from its selection: CheckedItems
    ''' and CheckedIndices report ticks, while SelectedIndex reports the highlighted row. Its
    ''' ItemCheck event fires before the state changes, so a handler has to read e.NewValue, since
    ''' GetItemChecked still returns the old state at that point.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    ''' <summary>
    ''' ListBox_ExtraLines, ListBox_ExtraSymbols and ListBox_Comment are also standard
    ''' CheckedListBox controls, each with its own item list and check states.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
    ''' <summary>
    ''' TextBox_LegendTitleGroup, Check_LegendTitleGroup, Btn_LegendTitleLayoutGroup and
    ''' Btn_LegendTitleFontGroup share the LegendTitle...Group stem.
    ''' </summary>
    Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly. It does nothing until Enabled is True or Start is called, and it keeps firing
    ''' every Interval milliseconds until stopped.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelNC159 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC42 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC45 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC56 As RenlevoControls.LabelNC
    ''' <summary>
    ''' TabControlNC2 is a second RenlevoControls.TabControlNC, separate from Legend_TabControl.
    ''' </summary>
    Friend WithEvents TabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label22 As RenlevoControls.LabelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label24 As RenlevoControls.LabelNC
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents Label104 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The major and minor tick-count buttons, Btn_NumberMajorTicksX/Y and Btn_NumberMinorTicksX/Y,
    ''' are four ButtonNC fields, one per axis and tick kind.
    ''' </summary>
    Friend WithEvents Btn_NumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Label109 As RenlevoControls.LabelNC
    Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NumberMinorTicksX As RenlevoControls.ButtonNC
    ''' <summary>
    ''' DropDown_ScaleX and DropDown_ScaleY each have their own DropDown_LogBase and
    ''' DropDown_LogFormat fields for the same axis letter.
    ''' </summary>
    Friend WithEvents DropDown_ScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC41 As RenlevoControls.PanelNC
    Friend WithEvents Label50 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents Label153 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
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
    Friend WithEvents PanelNC43 As RenlevoControls.PanelNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label26 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Btn_LegendOrderDown/Up and Btn_LegendEntryOrderDown/Up are two separate pairs. Moving an
    ''' item in a list box by index needs bounds checks at both ends: index 0 cannot move up, and
    ''' index Count-1 cannot move down.
    ''' </summary>
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBox_LegendEntryOrder is a RenlevoControls.ListBoxNC, not a CheckedListBox, so it has no
    ''' per-item check state.
    ''' </summary>
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_PaintDown, Btn_PaintUp, Btn_PaintFirst and Btn_PaintLast are grouped around
    ''' ListBox_DrawOrder.
    ''' </summary>
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBox_DrawOrder is a ListBoxNC. Its item order is held by the control's own Items
    ''' collection, so reordering the list changes what later code reads by index.
    ''' </summary>
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The Combo_ axis and line limit fields (XAxisMax/Min, YAxisMax/Min, XLineMax/Min,
    ''' YLineMax/Min) are ComboBoxNC, so their values arrive as text and must be parsed before
    ''' numeric use.
    ''' </summary>
    Friend WithEvents Combo_XAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YLineMin As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Combo_YCrossesXLeft/Right and Combo_XCrossesYTop/Bottom are four independent ComboBoxNC
    ''' fields.
    ''' </summary>
    Friend WithEvents Combo_YCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XCrossesYBottom As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Combo_XGrid1, Combo_XGrid2, Combo_YGrid1 and Combo_YGrid2 are declared out of numeric order;
    ''' each is its own control.
    ''' </summary>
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
    ''' <summary>
    ''' Check_ExYIntsOnly, Combo_ExYMax and Combo_ExYMin belong to the Ex-prefixed set; the two
    ''' combos deliver text just as the axis limit combos do.
    ''' </summary>
    Friend WithEvents Check_ExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ExNewData As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC67 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Check_BackgroundFrame pairs with Btn_BackgroundFrame, and Check_BackgroundFill with
    ''' Btn_BackgroundFill, in the same check-plus-SplitButton pattern as the legend frame and fill.
    ''' </summary>
    Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC68 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_BackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Check_InteriorFill pairs with Btn_InteriorFill, which is declared near the top of the class.
    ''' </summary>
    Friend WithEvents Check_InteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC71 As RenlevoControls.PanelNC
    ''' <summary>
    ''' SplitContainer3 is a third SplitContainer, with its own Panel1, Panel2 and SplitterDistance.
    ''' </summary>
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC104 As RenlevoControls.PanelNC
    ''' <summary>
    ''' PicBox is declared as RenlevoControls.PictureBoxNC. A PictureBox keeps a reference to its
    ''' Image, so an image replaced in code is not disposed automatically.
    ''' </summary>
    Friend WithEvents PicBox As RenlevoControls.PictureBoxNC
    Friend WithEvents Panel_PicBox As RenlevoControls.PanelNC
    Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' PanelCurved_ExHide is the only PanelCurvedNC field in this class.
    ''' </summary>
    Friend WithEvents PanelCurved_ExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_ExHide As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC108 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC105 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Thread1 is a BackgroundWorker, not a Thread. Its DoWork handler runs on a thread-pool thread
    ''' and must not touch controls. ProgressChanged and RunWorkerCompleted are raised back on the
    ''' creating UI thread. Calling RunWorkerAsync while IsBusy is True throws
    ''' InvalidOperationException, and cancellation only takes effect if WorkerSupportsCancellation
    ''' is True and DoWork checks CancellationPending.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    ''' <summary>
    ''' DropDown_ShowLegend is a ComboBoxNC, so its choice is read as a selected item or index.
    ''' </summary>
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' RichTextBox_Notes is a standard RichTextBox. Text gives its plain content, while Rtf gives
    ''' the formatted content, including fonts and colours.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' MenuStrip1 is a standard MenuStrip. The Menu_File and Menu_Help fields are ToolStripMenuItem
    ''' objects that raise Click, and the two ToolStripSeparator fields raise none.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' _MnuFile_15 begins with an underscore and follows a different naming pattern from the other
    ''' menu fields; it must be referenced exactly as declared.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' TabPanel_6 completes the suffix-6 set together with TabButton_6 and TabPage_6, declared
    ''' earlier.
    ''' </summary>
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' Btn_ExplodeSlices, Btn_SliceSizes, Btn_FormatSliceFill and Btn_FormatSliceBorder are
    ''' ButtonNC fields; Check_SliceFill and Check_SliceBorder are their check-box neighbours.
    ''' </summary>
    Friend WithEvents Btn_ExplodeSlices As RenlevoControls.ButtonNC
    Friend WithEvents Btn_SliceSizes As RenlevoControls.ButtonNC
    Friend WithEvents Btn_FormatSliceFill As RenlevoControls.ButtonNC
    Friend WithEvents Btn_FormatSliceBorder As RenlevoControls.ButtonNC
    Friend WithEvents Check_SliceFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SliceBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    ''' <summary>
    ''' DropDown_SliceDirection is a ComboBoxNC and Spin_StartAngle is a SpinBoxNC; they are read
    ''' separately.
    ''' </summary>
    Friend WithEvents DropDown_SliceDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
    Friend WithEvents Spin_StartAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    ''' <summary>
    ''' SplitButton1, SplitButton2, SpinBoxNC1 and the other fields with numbered type names keep
    ''' their generated names. Code must refer to them by those names, since nothing in the name
    ''' ties them to a role.
    ''' </summary>
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC54 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC66 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    ''' <summary>
    ''' RadioButtonNC1 to RadioButtonNC25 are a second numbered radio family, separate from Radio_1
    ''' to Radio_25. Both families have 25 members, but no field of one refers to a field of the
    ''' other.
    ''' </summary>
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC15 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC17 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC22 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC23 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC24 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC25 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' SpinBoxNC3 to SpinBoxNC7 are consecutive numbered spin boxes; SpinBoxNC19 appears further on
    ''' without SpinBoxNC8 to SpinBoxNC18 between them.
    ''' </summary>
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC67 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC69 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC70 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC71 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC7 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC72 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxNC1 As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC89 As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC89 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC11 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC90 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC91 As RenlevoControls.PanelNC
    Friend WithEvents TextBoxNC2 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNC10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC12 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline32 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' CheckedListBox1 is another standard CheckedListBox, with the same check-versus-selection
    ''' rules as ListBox_GroupLegend.
    ''' </summary>
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC93 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC90 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC12 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC91 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC92 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNC19 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNC13 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC93 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC94 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC95 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC94 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC14 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC95 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNC13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC13 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' TabPage10 and TabPage11 have no underscore and are separate from TabPage_10.
    ''' </summary>
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC97 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC96 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC16 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC97 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNC17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNC15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC16 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC14 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC119 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC125 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC98 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The _PieOut, _PieValue and _PiePercent fields repeat the same control kinds (a colour-source
    ''' combo, a font button, a show-groups check box, an angle combo and an extra-radius spin box)
    ''' for three separate label sets. Each field is its own control, so a setting changed in one
    ''' set stays out of the others.
    ''' </summary>
    Friend WithEvents DropDown_GLabelColorSource_PieOut As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_GLabelFont_PieOut As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowGroups_PieOut As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC99 As RenlevoControls.PanelNC
    Friend WithEvents Btn_GLabelFontI_PieOut As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_GLabelText_PieOut As RenlevoControls.TextBoxNC
    Friend WithEvents Check_GLabelCustomLabel_PieOut As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout_PieOut As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont_PieOut As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' ListBox_GroupLegend_PieOut is a CheckedListBox separate from ListBox_GroupLegend; their
    ''' items and check states are kept apart.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend_PieOut As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Spin_CustomLabelAngle, Spin_CustomLabelShiftH, Spin_CustomLabelShiftV and
    ''' Spin_CustomLabelExtraRadius are four SpinBoxNC fields for one custom label set.
    ''' </summary>
    Friend WithEvents Spin_CustomLabelAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CustomLabelShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CustomLabelShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CustomLabelExtraRadius As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Spin_ExtraRadiusAll has counterparts Spin_ExtraRadiusAll_Value and
    ''' Spin_ExtraRadiusAll_Percent, three separate controls.
    ''' </summary>
    Friend WithEvents Spin_ExtraRadiusAll As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_ExtraRadiusAll_Value As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_GLabelColorSource_PieValue As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_GLabelFont_PieValue As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_GLabelAngleAll_PieOut As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Radio_RotationCustom and Radio_RotationWithSlice form a two-option pair; like
    ''' Radio_ExampleCustom and Radio_ExampleAuto further down, they are RadioButtonNC.
    ''' </summary>
    Friend WithEvents Radio_RotationCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_RotationWithSlice As RenlevoControls.RadioButtonNC
    Friend WithEvents DropDown_GLabelAngleAll_PieValue As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendShowGroups_PieValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowGroups_PiePercent As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_GLabelAngleAll_PiePercent As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_ExtraRadiusAll_Percent As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_GLabelColorSource_PiePercent As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_GLabelFont_PiePercent As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The custom connecting-line offsets come as start and end pairs: Spin_CustomLineShiftStartX/Y
    ''' here and Spin_CustomLineShiftEndX/Y below, four SpinBoxNC fields in all.
    ''' </summary>
    Friend WithEvents Spin_CustomLineShiftStartY As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CustomLineShiftStartX As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_GLineCustomFormat As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLineCustomStart As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' ListBox_GroupLines is a CheckedListBox; DropDown_GLineStart and DropDown_GLineEnd sit beside
    ''' it, with custom versions DropDown_GLineCustomStart and DropDown_GLineCustomEnd declared
    ''' below.
    ''' </summary>
    Friend WithEvents ListBox_GroupLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents DropDown_GLineStart As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_GLineEnd As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_ShowConnectingLines As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline41 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Btn_GLineCustomConnectingLineFormat and Btn_ConnectingLineFormat are separate SplitButtons.
    ''' </summary>
    Friend WithEvents Btn_GLineCustomConnectingLineFormat As RenlevoControls.SplitButton
    Friend WithEvents Btn_ConnectingLineFormat As RenlevoControls.SplitButton
    Friend WithEvents PanelNC130 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC111 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_GLineCustomEnd As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_CustomLineShiftEndY As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC114 As RenlevoControls.LabelNC
    Friend WithEvents Spin_CustomLineShiftEndX As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC115 As RenlevoControls.LabelNC
    Friend WithEvents Check_GLineCustomEnd As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC99 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_GLineCustomStart As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC138 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline49 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC96 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC140 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Radio_ExampleCustom and Radio_ExampleAuto are RadioButtonNC fields outside the numbered
    ''' Radio_ family.
    ''' </summary>
    Friend WithEvents Radio_ExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Btn_ValueFormat and Btn_PercentFormat are two ButtonNC fields.
    ''' </summary>
    Friend WithEvents Btn_ValueFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PercentFormat As RenlevoControls.ButtonNC
    Friend WithEvents HeadingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine2 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents ButtonNC17 As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Menu_Help_CommonComponents is a third Menu_Help item, next to Menu_Help_Plot.
    ''' </summary>
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Check_CancelInteractive is a single CheckBoxNC; its Checked state is read wherever the
    ''' form's code needs it.
    ''' </summary>
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' PowerPacks shapes are not Controls. A RectangleShape is drawn only while it belongs to a
    ''' ShapeContainer's Shapes collection, and the ShapeContainer is the control that sits on a
    ''' form or panel.
    ''' </summary>
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    ''' <summary>
    ''' Two ShapeContainer fields and two RectangleShape fields are declared. Each shape can belong
    ''' to only one container at a time, through its Parent property.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape

    ''' <summary>
    ''' _pieSliceCount and the other Integer fields start at 0 until code assigns them, so a zero
    ''' cannot be told apart from an unset value.
    ''' </summary>
    Private _pieSliceCount As Integer
    ''' <summary>
    ''' _labelTexts and _buttonTexts are String arrays that are Nothing until assigned or ReDim-ed.
    ''' Reading Length or indexing before that raises NullReferenceException, and ReDim without
    ''' Preserve discards any existing elements.
    ''' </summary>
    Private _labelTexts() As String
    Private _buttonTexts() As String
    ''' <summary>
    ''' _lastIndex starts at 0, which is also a valid array and list index; a first use cannot rely
    ''' on it meaning nothing has been chosen.
    ''' </summary>
    Private _lastIndex As Integer
    Private _ghostAction As Integer
    ''' <summary>
    ''' _chartIndex is Friend, so code elsewhere in the assembly can read and set it directly.
    ''' </summary>
    Friend _chartIndex As Integer
    ''' <summary>
    ''' _axisParmsX and _axisParmsY share the type AxisParmsType but are separate fields, so code
    ''' must pick the one whose letter matches the axis it changes.
    ''' </summary>
    Friend _axisParmsX As Reporting.LegendStructures.AxisParmsType
    Friend _axisParmsY As Reporting.LegendStructures.AxisParmsType
    ''' <summary>
    ''' The Friend fields typed from Reporting.LegendStructures, from _symbolData through _metaType,
    ''' can be reached by any code in the assembly that has a reference to this form.
    ''' </summary>
    Friend _symbolData As Reporting.LegendStructures.SymbolStructure
    Friend _textLineData As Reporting.LegendStructures.TextLineStructure
    Friend _textPieLineData As Reporting.LegendStructures.TextPieLineStructure
    Friend _tickmarkData As Reporting.LegendStructures.TickmarkStructure
    Friend _fillData As Reporting.LegendStructures.FillStructure
    Friend _lineGroupsData As Reporting.LegendStructures.LineGroupsStructure
    Friend _fillGroupsData As Reporting.LegendStructures.FillGroupsStructure
    Friend _valueGroupsData As Reporting.LegendStructures.ValueGroupsStructure
    Friend _lineAddEnds As Reporting.LegendStructures.LineAddEndsType
    Friend _numberFormatData As Reporting.LegendStructures.NumberFormatStructure
    Friend _barType As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' _rowCount, _columnCount, _pointCount and _seriesCount are Integers that are 0 until set;
    ''' code that divides by or loops to one of them must allow for zero.
    ''' </summary>
    Friend _rowCount As Integer
    Friend _columnCount As Integer
    Friend _pointCount As Integer
    Friend _seriesCount As Integer
    ''' <summary>
    ''' _sliceScale is a Double that is 0.0 until set. Multiplying by it before assignment yields
    ''' zero, and dividing by it yields infinity or NaN rather than an exception.
    ''' </summary>
    Friend _sliceScale As Double
    Friend _ghostLinePart As Integer
    Friend _metaType As Reporting.LegendStructures.MetaType
    ''' <summary>
    ''' _isDirty is a Friend Boolean that starts False, so it is True only after code sets it.
    ''' </summary>
    Friend _isDirty As Boolean
    ''' <summary>
    ''' ChartInput is Friend and named in PascalCase without a leading underscore, unlike the other
    ''' state fields; references must use this exact name.
    ''' </summary>
    Friend ChartInput As Reporting.LegendStructures.PieChartInType
    Private _pieFieldA As Integer
    ''' <summary>
    ''' The four flag fields _majorAxis23Flag, _majorAxis01Flag, _minorAxis23Flag and
    ''' _minorAxis01Flag are Integers, not Booleans, so they can hold values other than 0 and 1.
    ''' </summary>
    Private _majorAxis23Flag As Integer
    Private _majorAxis01Flag As Integer
    Private _minorAxis23Flag As Integer
    Private _minorAxis01Flag As Integer
    ''' <summary>
    ''' _pieChart is Private and of type PieChartType, a different type from the Friend ChartInput
    ''' field of type PieChartInType.
    ''' </summary>
    Private _pieChart As Reporting.LegendStructures.PieChartType
    ''' <summary>
    ''' _pieTitleText and _pieTitleBuffer are separate String fields, both Nothing until assigned.
    ''' </summary>
    Private _pieTitleText As String
    ''' <summary>
    ''' _comboBoxArray1, _comboBoxArray2, _spinBoxArray and _labelArray are Nothing until built.
    ''' Their elements are references to control objects, so an entry reads or changes the same
    ''' control as the corresponding WithEvents field.
    ''' </summary>
    Private _comboBoxArray1() As RenlevoControls.ComboBoxNC
    Private _comboBoxArray2() As RenlevoControls.ComboBoxNC
    Private _spinBoxArray() As RenlevoControls.SpinBoxNC
    Private _labelArray() As RenlevoControls.LabelNC
    ''' <summary>
    ''' The element type here is System.Windows.Forms.Button, not RenlevoControls.ButtonNC. Only
    ''' controls of type Button, or a type derived from it, can be stored in this array.
    ''' </summary>
    Private _buttonArray() As System.Windows.Forms.Button
    ''' <summary>
    ''' _splitButtonArray holds SplitButton references and is Nothing until assigned.
    ''' </summary>
    Private _splitButtonArray() As RenlevoControls.SplitButton
    Private _pieFieldK As Integer
    ''' <summary>
    ''' _intArray2 and _intArray3 are Integer arrays that are Nothing until assigned; their elements
    ''' start at 0 once an array is created.
    ''' </summary>
    Private _intArray2() As Integer
    Private _intArray3() As Integer
    Private _pieFieldL As Integer
    ''' <summary>
    ''' _defaultSplitterDistance is an Integer, the same type as SplitContainer.SplitterDistance,
    ''' and it stays 0 until code assigns it.
    ''' </summary>
    Private _defaultSplitterDistance As Integer
    ''' <summary>
    ''' _pieTitleBuffer is a private String that is Nothing until assigned; it is a separate field
    ''' from _pieTitleText.
    ''' </summary>
    Private _pieTitleBuffer As String
End Class
End Namespace
